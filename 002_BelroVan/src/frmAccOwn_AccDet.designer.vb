<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccOwn_AccDet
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

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboRoom As System.Windows.Forms.ComboBox
    Friend WithEvents grdOwner As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboOwnerName As System.Windows.Forms.ComboBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccOwn_AccDet))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cboRoom = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboOwnerName = New System.Windows.Forms.ComboBox
        Me.grdOwner = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboRoom)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cboOwnerName)
        Me.GroupBox2.Controls.Add(Me.grdOwner)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(872, 595)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'cboRoom
        '
        Me.cboRoom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRoom.Location = New System.Drawing.Point(260, 24)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(208, 22)
        Me.cboRoom.TabIndex = 7
        Me.cboRoom.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(127, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "ROOM #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(84, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(170, 20)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "OWNER NAME"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Visible = False
        '
        'cboOwnerName
        '
        Me.cboOwnerName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOwnerName.Location = New System.Drawing.Point(260, 48)
        Me.cboOwnerName.Name = "cboOwnerName"
        Me.cboOwnerName.Size = New System.Drawing.Size(288, 21)
        Me.cboOwnerName.TabIndex = 9
        Me.cboOwnerName.TabStop = False
        Me.cboOwnerName.Visible = False
        '
        'grdOwner
        '
        Me.grdOwner.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdOwner.BackColor = System.Drawing.Color.White
        Me.grdOwner.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdOwner.ExtendLastCol = True
        Me.grdOwner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdOwner.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdOwner.Location = New System.Drawing.Point(24, 96)
        Me.grdOwner.Name = "grdOwner"
        Me.grdOwner.Rows.DefaultSize = 21
        Me.grdOwner.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdOwner.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdOwner.Size = New System.Drawing.Size(832, 480)
        Me.grdOwner.StyleInfo = resources.GetString("grdOwner.StyleInfo")
        Me.grdOwner.TabIndex = 5
        Me.grdOwner.TabStop = False
        Me.grdOwner.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdOwner.Tree.NodeImageCollapsed = CType(resources.GetObject("grdOwner.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdOwner.Tree.NodeImageExpanded = CType(resources.GetObject("grdOwner.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'frmAccOwn_AccDet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAccOwn_AccDet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdOwner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
