<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmManWarran
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdWarrantyItem As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdRoomLocations As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdCommonLocations As C1.Win.C1FlexGrid.C1FlexGrid
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManWarran))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdWarrantyItem = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdRoomLocations = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.grdCommonLocations = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdWarrantyItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdRoomLocations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdCommonLocations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdWarrantyItem)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(617, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "WARRANTY ITEMS"
        '
        'grdWarrantyItem
        '
        Me.grdWarrantyItem.BackColor = System.Drawing.Color.White
        Me.grdWarrantyItem.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.grdWarrantyItem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdWarrantyItem.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdWarrantyItem.Location = New System.Drawing.Point(10, 15)
        Me.grdWarrantyItem.Name = "grdWarrantyItem"
        Me.grdWarrantyItem.Rows.DefaultSize = 21
        Me.grdWarrantyItem.Size = New System.Drawing.Size(598, 569)
        Me.grdWarrantyItem.StyleInfo = resources.GetString("grdWarrantyItem.StyleInfo")
        Me.grdWarrantyItem.TabIndex = 0
        Me.grdWarrantyItem.TabStop = False
        Me.grdWarrantyItem.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdWarrantyItem.Tree.NodeImageCollapsed = CType(resources.GetObject("grdWarrantyItem.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdWarrantyItem.Tree.NodeImageExpanded = CType(resources.GetObject("grdWarrantyItem.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdRoomLocations)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(615, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(300, 386)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ROOM LOCATIONS"
        '
        'grdRoomLocations
        '
        Me.grdRoomLocations.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.grdRoomLocations.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRoomLocations.BackColor = System.Drawing.Color.White
        Me.grdRoomLocations.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.grdRoomLocations.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRoomLocations.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRoomLocations.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdRoomLocations.Location = New System.Drawing.Point(8, 16)
        Me.grdRoomLocations.Name = "grdRoomLocations"
        Me.grdRoomLocations.Rows.DefaultSize = 21
        Me.grdRoomLocations.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdRoomLocations.Size = New System.Drawing.Size(270, 352)
        Me.grdRoomLocations.StyleInfo = resources.GetString("grdRoomLocations.StyleInfo")
        Me.grdRoomLocations.TabIndex = 1
        Me.grdRoomLocations.TabStop = False
        Me.grdRoomLocations.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRoomLocations.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRoomLocations.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRoomLocations.Tree.NodeImageExpanded = CType(resources.GetObject("grdRoomLocations.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCommonLocations)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(615, 378)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(300, 217)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "COMMON AREA LOCATIONS"
        '
        'grdCommonLocations
        '
        Me.grdCommonLocations.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdCommonLocations.BackColor = System.Drawing.Color.White
        Me.grdCommonLocations.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.grdCommonLocations.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCommonLocations.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdCommonLocations.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdCommonLocations.Location = New System.Drawing.Point(8, 16)
        Me.grdCommonLocations.Name = "grdCommonLocations"
        Me.grdCommonLocations.Rows.DefaultSize = 21
        Me.grdCommonLocations.Size = New System.Drawing.Size(270, 192)
        Me.grdCommonLocations.StyleInfo = resources.GetString("grdCommonLocations.StyleInfo")
        Me.grdCommonLocations.TabIndex = 1
        Me.grdCommonLocations.TabStop = False
        Me.grdCommonLocations.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdCommonLocations.Tree.NodeImageCollapsed = CType(resources.GetObject("grdCommonLocations.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdCommonLocations.Tree.NodeImageExpanded = CType(resources.GetObject("grdCommonLocations.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'frmManWarran
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 610)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmManWarran"
        Me.Text = "frmManWarran"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdWarrantyItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdRoomLocations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdCommonLocations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
