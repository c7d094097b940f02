<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManSetAss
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdRoomType As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdPreventiveItems As C1.Win.C1FlexGrid.C1FlexGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManSetAss))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdPreventiveItems = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdRoomType = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdPreventiveItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdRoomType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdPreventiveItems)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(307, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(607, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PREVENTATIVE MAINTENANCE"
        '
        'grdPreventiveItems
        '
        Me.grdPreventiveItems.BackColor = System.Drawing.Color.White
        Me.grdPreventiveItems.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:90;Style:""TextAlign:RightCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Style:""DataType:System.Boolean;ImageAlign:CenterCente" & _
    "r;""" & _
    ";}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Style:""Format:""""d"""";"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdPreventiveItems.ExtendLastCol = True
        Me.grdPreventiveItems.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Raised
        Me.grdPreventiveItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPreventiveItems.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdPreventiveItems.Location = New System.Drawing.Point(10, 15)
        Me.grdPreventiveItems.Name = "grdPreventiveItems"
        Me.grdPreventiveItems.Rows.DefaultSize = 21
        Me.grdPreventiveItems.Size = New System.Drawing.Size(587, 570)
        Me.grdPreventiveItems.StyleInfo = resources.GetString("grdPreventiveItems.StyleInfo")
        Me.grdPreventiveItems.TabIndex = 0
        Me.grdPreventiveItems.TabStop = False
        Me.grdPreventiveItems.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdPreventiveItems.Tree.NodeImageCollapsed = CType(resources.GetObject("grdPreventiveItems.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdPreventiveItems.Tree.NodeImageExpanded = CType(resources.GetObject("grdPreventiveItems.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdRoomType)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(309, 595)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'grdRoomType
        '
        Me.grdRoomType.AllowEditing = False
        Me.grdRoomType.BackColor = System.Drawing.Color.White
        Me.grdRoomType.ColumnInfo = "3,1,0,0,0,105,Columns:0{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdRoomType.ExtendLastCol = True
        Me.grdRoomType.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdRoomType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRoomType.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdRoomType.Location = New System.Drawing.Point(10, 15)
        Me.grdRoomType.Name = "grdRoomType"
        Me.grdRoomType.Rows.DefaultSize = 21
        Me.grdRoomType.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdRoomType.Size = New System.Drawing.Size(290, 570)
        Me.grdRoomType.StyleInfo = resources.GetString("grdRoomType.StyleInfo")
        Me.grdRoomType.TabIndex = 0
        Me.grdRoomType.TabStop = False
        Me.grdRoomType.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRoomType.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRoomType.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRoomType.Tree.NodeImageExpanded = CType(resources.GetObject("grdRoomType.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'frmManSetAss
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 610)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmManSetAss"
        Me.Text = "frmManSetAss"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdPreventiveItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdRoomType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
