<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccOwn_HistoryCheck
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdOwnerCheck As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnPrint As System.Windows.Forms.PictureBox
    Friend WithEvents btnExit As System.Windows.Forms.PictureBox
    Friend WithEvents CkAmt As System.Windows.Forms.Label
    Friend WithEvents CkAmountTotal As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccOwn_HistoryCheck))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CkAmountTotal = New System.Windows.Forms.Label()
        Me.CkAmt = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.PictureBox()
        Me.btnPrint = New System.Windows.Forms.PictureBox()
        Me.grdOwnerCheck = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.btnExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdOwnerCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CkAmountTotal)
        Me.GroupBox1.Controls.Add(Me.CkAmt)
        Me.GroupBox1.Controls.Add(Me.btnExit)
        Me.GroupBox1.Controls.Add(Me.btnPrint)
        Me.GroupBox1.Controls.Add(Me.grdOwnerCheck)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(800, 328)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CHECK DETAIL"
        '
        'CkAmountTotal
        '
        Me.CkAmountTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkAmountTotal.Location = New System.Drawing.Point(128, 32)
        Me.CkAmountTotal.Name = "CkAmountTotal"
        Me.CkAmountTotal.Size = New System.Drawing.Size(128, 23)
        Me.CkAmountTotal.TabIndex = 204
        '
        'CkAmt
        '
        Me.CkAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CkAmt.Location = New System.Drawing.Point(16, 32)
        Me.CkAmt.Name = "CkAmt"
        Me.CkAmt.Size = New System.Drawing.Size(112, 23)
        Me.CkAmt.TabIndex = 203
        Me.CkAmt.Text = "CHECK AMOUNT:"
        '
        'btnExit
        '
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(696, 40)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(91, 44)
        Me.btnExit.TabIndex = 202
        Me.btnExit.TabStop = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(592, 40)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 46)
        Me.btnPrint.TabIndex = 103
        Me.btnPrint.TabStop = False
        '
        'grdOwnerCheck
        '
        Me.grdOwnerCheck.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdOwnerCheck.AllowEditing = False
        Me.grdOwnerCheck.BackColor = System.Drawing.Color.White
        Me.grdOwnerCheck.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdOwnerCheck.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdOwnerCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdOwnerCheck.Location = New System.Drawing.Point(8, 96)
        Me.grdOwnerCheck.Name = "grdOwnerCheck"
        Me.grdOwnerCheck.Rows.Count = 2
        Me.grdOwnerCheck.Rows.DefaultSize = 21
        Me.grdOwnerCheck.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdOwnerCheck.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdOwnerCheck.Size = New System.Drawing.Size(784, 224)
        Me.grdOwnerCheck.StyleInfo = resources.GetString("grdOwnerCheck.StyleInfo")
        Me.grdOwnerCheck.TabIndex = 102
        Me.grdOwnerCheck.TabStop = False
        Me.grdOwnerCheck.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdOwnerCheck.Tree.NodeImageCollapsed = CType(resources.GetObject("grdOwnerCheck.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdOwnerCheck.Tree.NodeImageExpanded = CType(resources.GetObject("grdOwnerCheck.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'frmAccOwn_HistoryCheck
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(814, 342)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmAccOwn_HistoryCheck"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.btnExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdOwnerCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
