<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManSetMai
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCommonAreas As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grdWorkOrderItems As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grdPreventative As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManSetMai))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdCommonAreas = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdWorkOrderItems = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.grdPreventative = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCommonAreas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdWorkOrderItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdPreventative, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCommonAreas)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(271, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "COMMON AREAS"
        '
        'grdCommonAreas
        '
        Me.grdCommonAreas.AllowAddNew = True
        Me.grdCommonAreas.AllowDelete = True
        Me.grdCommonAreas.BackColor = System.Drawing.Color.White
        Me.grdCommonAreas.CaptionHeight = 17
        Me.grdCommonAreas.EditDropDown = False
        Me.grdCommonAreas.ExtendRightColumn = True
        Me.grdCommonAreas.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCommonAreas.Images.Add(CType(resources.GetObject("grdCommonAreas.Images"), System.Drawing.Image))
        Me.grdCommonAreas.Location = New System.Drawing.Point(10, 15)
        Me.grdCommonAreas.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdCommonAreas.Name = "grdCommonAreas"
        Me.grdCommonAreas.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdCommonAreas.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdCommonAreas.PreviewInfo.ZoomFactor = 75
        Me.grdCommonAreas.PrintInfo.PageSettings = CType(resources.GetObject("grdCommonAreas.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdCommonAreas.PropBag = resources.GetString("grdCommonAreas.PropBag")
        Me.grdCommonAreas.RowHeight = 15
        Me.grdCommonAreas.Size = New System.Drawing.Size(251, 570)
        Me.grdCommonAreas.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdCommonAreas.TabIndex = 0
        Me.grdCommonAreas.TabStop = False
        Me.grdCommonAreas.Text = "C1TrueDBGrid1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdWorkOrderItems)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(269, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(187, 595)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "WORK ORDER ITEMS"
        '
        'grdWorkOrderItems
        '
        Me.grdWorkOrderItems.AllowAddNew = True
        Me.grdWorkOrderItems.AllowDelete = True
        Me.grdWorkOrderItems.BackColor = System.Drawing.Color.White
        Me.grdWorkOrderItems.CaptionHeight = 17
        Me.grdWorkOrderItems.EditDropDown = False
        Me.grdWorkOrderItems.ExtendRightColumn = True
        Me.grdWorkOrderItems.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdWorkOrderItems.Images.Add(CType(resources.GetObject("grdWorkOrderItems.Images"), System.Drawing.Image))
        Me.grdWorkOrderItems.Location = New System.Drawing.Point(10, 15)
        Me.grdWorkOrderItems.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdWorkOrderItems.Name = "grdWorkOrderItems"
        Me.grdWorkOrderItems.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdWorkOrderItems.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdWorkOrderItems.PreviewInfo.ZoomFactor = 75
        Me.grdWorkOrderItems.PrintInfo.PageSettings = CType(resources.GetObject("grdWorkOrderItems.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdWorkOrderItems.PropBag = resources.GetString("grdWorkOrderItems.PropBag")
        Me.grdWorkOrderItems.RowHeight = 15
        Me.grdWorkOrderItems.Size = New System.Drawing.Size(167, 570)
        Me.grdWorkOrderItems.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdWorkOrderItems.TabIndex = 0
        Me.grdWorkOrderItems.TabStop = False
        Me.grdWorkOrderItems.Text = "C1TrueDBGrid2"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdPreventative)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(454, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(460, 595)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "PREVENTATIVE MAINTENANCE ITEMS"
        '
        'grdPreventative
        '
        Me.grdPreventative.AllowAddNew = True
        Me.grdPreventative.AllowDelete = True
        Me.grdPreventative.BackColor = System.Drawing.Color.White
        Me.grdPreventative.CaptionHeight = 17
        Me.grdPreventative.EditDropDown = False
        Me.grdPreventative.ExtendRightColumn = True
        Me.grdPreventative.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPreventative.Images.Add(CType(resources.GetObject("grdPreventative.Images"), System.Drawing.Image))
        Me.grdPreventative.Location = New System.Drawing.Point(10, 15)
        Me.grdPreventative.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdPreventative.Name = "grdPreventative"
        Me.grdPreventative.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdPreventative.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdPreventative.PreviewInfo.ZoomFactor = 75
        Me.grdPreventative.PrintInfo.PageSettings = CType(resources.GetObject("grdPreventative.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdPreventative.PropBag = resources.GetString("grdPreventative.PropBag")
        Me.grdPreventative.RowHeight = 15
        Me.grdPreventative.Size = New System.Drawing.Size(438, 570)
        Me.grdPreventative.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdPreventative.TabIndex = 0
        Me.grdPreventative.TabStop = False
        Me.grdPreventative.Text = "C1TrueDBGrid3"
        '
        'frmManSetMai
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 610)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmManSetMai"
        Me.Text = "frmManSetMai"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCommonAreas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdWorkOrderItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdPreventative, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
