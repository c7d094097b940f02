<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroRooMsg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents grpMessages As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdRmAllocation As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnPending As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents btnRead As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroRooMsg))
        Me.grpMessages = New System.Windows.Forms.GroupBox()
        Me.grdRmAllocation = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnPending = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.btnRead = New System.Windows.Forms.Button()
        CType(Me.grdRmAllocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpMessages
        '
        Me.grpMessages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpMessages.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpMessages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpMessages.Location = New System.Drawing.Point(8, 371)
        Me.grpMessages.Name = "grpMessages"
        Me.grpMessages.Size = New System.Drawing.Size(904, 225)
        Me.grpMessages.TabIndex = 3
        Me.grpMessages.TabStop = False
        Me.grpMessages.Text = "Messages"
        '
        'grdRmAllocation
        '
        Me.grdRmAllocation.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRmAllocation.AllowEditing = False
        Me.grdRmAllocation.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
        Me.grdRmAllocation.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.MultiColumn
        Me.grdRmAllocation.BackColor = System.Drawing.Color.White
        Me.grdRmAllocation.ColumnInfo = resources.GetString("grdRmAllocation.ColumnInfo")
        Me.grdRmAllocation.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdRmAllocation.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRmAllocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdRmAllocation.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRmAllocation.Location = New System.Drawing.Point(13, 80)
        Me.grdRmAllocation.Name = "grdRmAllocation"
        Me.grdRmAllocation.Rows.DefaultSize = 21
        Me.grdRmAllocation.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdRmAllocation.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdRmAllocation.Size = New System.Drawing.Size(859, 136)
        Me.grdRmAllocation.StyleInfo = resources.GetString("grdRmAllocation.StyleInfo")
        Me.grdRmAllocation.TabIndex = 3
        Me.grdRmAllocation.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRmAllocation.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRmAllocation.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRmAllocation.Tree.NodeImageExpanded = CType(resources.GetObject("grdRmAllocation.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'btnPending
        '
        Me.btnPending.BackColor = System.Drawing.Color.Transparent
        Me.btnPending.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPending.ForeColor = System.Drawing.Color.Transparent
        Me.btnPending.Image = CType(resources.GetObject("btnPending.Image"), System.Drawing.Image)
        Me.btnPending.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnPending.Location = New System.Drawing.Point(288, 24)
        Me.btnPending.Name = "btnPending"
        Me.btnPending.Size = New System.Drawing.Size(93, 46)
        Me.btnPending.TabIndex = 1
        Me.btnPending.UseVisualStyleBackColor = False
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.Transparent
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.ForeColor = System.Drawing.Color.Transparent
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNew.Location = New System.Drawing.Point(88, 24)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(93, 46)
        Me.btnNew.TabIndex = 0
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.btnRead)
        Me.GroupBox1.Controls.Add(Me.grdRmAllocation)
        Me.GroupBox1.Controls.Add(Me.btnPending)
        Me.GroupBox1.Controls.Add(Me.btnNew)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 225)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Messages"
        '
        'pbCancel
        '
        Me.pbCancel.BackColor = System.Drawing.Color.Transparent
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbCancel.Location = New System.Drawing.Point(688, 24)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(93, 46)
        Me.pbCancel.TabIndex = 143
        Me.pbCancel.TabStop = False
        '
        'btnRead
        '
        Me.btnRead.BackColor = System.Drawing.Color.Transparent
        Me.btnRead.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRead.ForeColor = System.Drawing.Color.Transparent
        Me.btnRead.Image = CType(resources.GetObject("btnRead.Image"), System.Drawing.Image)
        Me.btnRead.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRead.Location = New System.Drawing.Point(488, 24)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(93, 46)
        Me.btnRead.TabIndex = 2
        Me.btnRead.UseVisualStyleBackColor = False
        '
        'frmFroRooMsg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(936, 258)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpMessages)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmFroRooMsg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Messages"
        CType(Me.grdRmAllocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
