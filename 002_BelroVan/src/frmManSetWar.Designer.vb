<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManSetWar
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
	Friend WithEvents grdWarrantyItems As C1.Win.C1TrueDBGrid.C1TrueDBGrid
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManSetWar))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdWarrantyItems = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdWarrantyItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdWarrantyItems)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'grdWarrantyItems
        '
        Me.grdWarrantyItems.AllowAddNew = True
        Me.grdWarrantyItems.AllowDelete = True
        Me.grdWarrantyItems.BackColor = System.Drawing.Color.White
        Me.grdWarrantyItems.CaptionHeight = 17
        Me.grdWarrantyItems.EditDropDown = False
        Me.grdWarrantyItems.ExtendRightColumn = True
        Me.grdWarrantyItems.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdWarrantyItems.Images.Add(CType(resources.GetObject("grdWarrantyItems.Images"), System.Drawing.Image))
        Me.grdWarrantyItems.Location = New System.Drawing.Point(10, 15)
        Me.grdWarrantyItems.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdWarrantyItems.Name = "grdWarrantyItems"
        Me.grdWarrantyItems.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdWarrantyItems.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdWarrantyItems.PreviewInfo.ZoomFactor = 75.0R
        Me.grdWarrantyItems.PrintInfo.PageSettings = CType(resources.GetObject("grdWarrantyItems.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdWarrantyItems.PropBag = resources.GetString("grdWarrantyItems.PropBag")
        Me.grdWarrantyItems.RowHeight = 15
        Me.grdWarrantyItems.Size = New System.Drawing.Size(894, 570)
        Me.grdWarrantyItems.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdWarrantyItems.TabIndex = 0
        Me.grdWarrantyItems.TabStop = False
        Me.grdWarrantyItems.Text = "C1TrueDBGrid1"
        '
        'frmManSetWar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 610)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmManSetWar"
        Me.Text = "frmManSetWar"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdWarrantyItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
