<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManPreSea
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
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents cboAssignedTo As System.Windows.Forms.ComboBox
	Friend WithEvents cboMaintenanceItem As System.Windows.Forms.ComboBox
	Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
	Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
	Friend WithEvents cboRoom As System.Windows.Forms.ComboBox
	Friend WithEvents cboCommonArea As System.Windows.Forms.ComboBox
	Friend WithEvents pbCalEnd As System.Windows.Forms.PictureBox
	Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
	Friend WithEvents pbComplete As System.Windows.Forms.PictureBox
	Friend WithEvents pbCalStart As System.Windows.Forms.PictureBox
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents grdRooms As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents grdAreas As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManPreSea))
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.GroupBox4 = New System.Windows.Forms.GroupBox()
		Me.Cal1 = New System.Windows.Forms.MonthCalendar()
		Me.grdAreas = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.grdRooms = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.pbComplete = New System.Windows.Forms.PictureBox()
		Me.pbCalStart = New System.Windows.Forms.PictureBox()
		Me.pbCalEnd = New System.Windows.Forms.PictureBox()
		Me.pbRefresh = New System.Windows.Forms.PictureBox()
		Me.cboAssignedTo = New System.Windows.Forms.ComboBox()
		Me.txtEndDate = New System.Windows.Forms.TextBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.txtStartDate = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.cboMaintenanceItem = New System.Windows.Forms.ComboBox()
		Me.cboRoom = New System.Windows.Forms.ComboBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cboCommonArea = New System.Windows.Forms.ComboBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		CType(Me.grdAreas, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox3.SuspendLayout()
		CType(Me.grdRooms, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pbComplete, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.GroupBox4)
		Me.GroupBox2.Controls.Add(Me.GroupBox3)
		Me.GroupBox2.Controls.Add(Me.pbComplete)
		Me.GroupBox2.Controls.Add(Me.pbCalStart)
		Me.GroupBox2.Controls.Add(Me.pbCalEnd)
		Me.GroupBox2.Controls.Add(Me.pbRefresh)
		Me.GroupBox2.Controls.Add(Me.cboAssignedTo)
		Me.GroupBox2.Controls.Add(Me.txtEndDate)
		Me.GroupBox2.Controls.Add(Me.Label6)
		Me.GroupBox2.Controls.Add(Me.txtStartDate)
		Me.GroupBox2.Controls.Add(Me.Label3)
		Me.GroupBox2.Controls.Add(Me.cboMaintenanceItem)
		Me.GroupBox2.Controls.Add(Me.cboRoom)
		Me.GroupBox2.Controls.Add(Me.Label1)
		Me.GroupBox2.Controls.Add(Me.cboCommonArea)
		Me.GroupBox2.Controls.Add(Me.Label5)
		Me.GroupBox2.Controls.Add(Me.Label4)
		Me.GroupBox2.Controls.Add(Me.Label2)
		Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(914, 591)
		Me.GroupBox2.TabIndex = 1
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "PREVENTATIVE MAINTENANCE SEARCH"
		'
		'GroupBox4
		'
		Me.GroupBox4.Controls.Add(Me.Cal1)
		Me.GroupBox4.Controls.Add(Me.grdAreas)
		Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox4.Location = New System.Drawing.Point(12, 355)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(890, 220)
		Me.GroupBox4.TabIndex = 51
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "COMMON AREAS"
		'
		'Cal1
		'
		Me.Cal1.Enabled = False
		Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.Cal1.Location = New System.Drawing.Point(557, 166)
		Me.Cal1.Name = "Cal1"
		Me.Cal1.TabIndex = 43
		Me.Cal1.Visible = False
		'
		'grdAreas
		'
		Me.grdAreas.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
		Me.grdAreas.BackColor = System.Drawing.Color.White
		Me.grdAreas.ColumnInfo = resources.GetString("grdAreas.ColumnInfo")
		Me.grdAreas.ExtendLastCol = True
		Me.grdAreas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grdAreas.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.grdAreas.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
		Me.grdAreas.Location = New System.Drawing.Point(14, 21)
		Me.grdAreas.Name = "grdAreas"
		Me.grdAreas.Rows.Count = 5
		Me.grdAreas.Rows.DefaultSize = 21
		Me.grdAreas.Size = New System.Drawing.Size(864, 178)
		Me.grdAreas.StyleInfo = resources.GetString("grdAreas.StyleInfo")
		Me.grdAreas.TabIndex = 0
		Me.grdAreas.TabStop = False
		Me.grdAreas.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.grdAreas.Tree.NodeImageCollapsed = CType(resources.GetObject("grdAreas.Tree.NodeImageCollapsed"), System.Drawing.Image)
		Me.grdAreas.Tree.NodeImageExpanded = CType(resources.GetObject("grdAreas.Tree.NodeImageExpanded"), System.Drawing.Image)
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.grdRooms)
		Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox3.Location = New System.Drawing.Point(12, 138)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(889, 223)
		Me.GroupBox3.TabIndex = 50
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "ROOMS"
		'
		'grdRooms
		'
		Me.grdRooms.BackColor = System.Drawing.Color.White
		Me.grdRooms.ColumnInfo = resources.GetString("grdRooms.ColumnInfo")
		Me.grdRooms.ExtendLastCol = True
		Me.grdRooms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grdRooms.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.grdRooms.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
		Me.grdRooms.Location = New System.Drawing.Point(13, 20)
		Me.grdRooms.Name = "grdRooms"
		Me.grdRooms.Rows.Count = 5
		Me.grdRooms.Rows.DefaultSize = 21
		Me.grdRooms.Size = New System.Drawing.Size(864, 191)
		Me.grdRooms.StyleInfo = resources.GetString("grdRooms.StyleInfo")
		Me.grdRooms.TabIndex = 0
		Me.grdRooms.TabStop = False
		Me.grdRooms.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.grdRooms.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRooms.Tree.NodeImageCollapsed"), System.Drawing.Image)
		Me.grdRooms.Tree.NodeImageExpanded = CType(resources.GetObject("grdRooms.Tree.NodeImageExpanded"), System.Drawing.Image)
		'
		'pbComplete
		'
		Me.pbComplete.Image = CType(resources.GetObject("pbComplete.Image"), System.Drawing.Image)
		Me.pbComplete.Location = New System.Drawing.Point(792, 32)
		Me.pbComplete.Name = "pbComplete"
		Me.pbComplete.Size = New System.Drawing.Size(90, 45)
		Me.pbComplete.TabIndex = 38
		Me.pbComplete.TabStop = False
		'
		'pbCalStart
		'
		Me.pbCalStart.Image = CType(resources.GetObject("pbCalStart.Image"), System.Drawing.Image)
		Me.pbCalStart.Location = New System.Drawing.Point(466, 69)
		Me.pbCalStart.Name = "pbCalStart"
		Me.pbCalStart.Size = New System.Drawing.Size(24, 22)
		Me.pbCalStart.TabIndex = 37
		Me.pbCalStart.TabStop = False
		'
		'pbCalEnd
		'
		Me.pbCalEnd.Image = CType(resources.GetObject("pbCalEnd.Image"), System.Drawing.Image)
		Me.pbCalEnd.Location = New System.Drawing.Point(645, 69)
		Me.pbCalEnd.Name = "pbCalEnd"
		Me.pbCalEnd.Size = New System.Drawing.Size(25, 22)
		Me.pbCalEnd.TabIndex = 36
		Me.pbCalEnd.TabStop = False
		'
		'pbRefresh
		'
		Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
		Me.pbRefresh.Location = New System.Drawing.Point(696, 32)
		Me.pbRefresh.Name = "pbRefresh"
		Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
		Me.pbRefresh.TabIndex = 34
		Me.pbRefresh.TabStop = False
		'
		'cboAssignedTo
		'
		Me.cboAssignedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAssignedTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboAssignedTo.Location = New System.Drawing.Point(177, 105)
		Me.cboAssignedTo.Name = "cboAssignedTo"
		Me.cboAssignedTo.Size = New System.Drawing.Size(141, 22)
		Me.cboAssignedTo.TabIndex = 3
		'
		'txtEndDate
		'
		Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEndDate.Location = New System.Drawing.Point(537, 69)
		Me.txtEndDate.Name = "txtEndDate"
		Me.txtEndDate.Size = New System.Drawing.Size(105, 22)
		Me.txtEndDate.TabIndex = 5
		'
		'Label6
		'
		Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.Location = New System.Drawing.Point(537, 43)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(133, 23)
		Me.Label6.TabIndex = 33
		Me.Label6.Text = "END DATE"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'txtStartDate
		'
		Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtStartDate.Location = New System.Drawing.Point(357, 69)
		Me.txtStartDate.Name = "txtStartDate"
		Me.txtStartDate.Size = New System.Drawing.Size(106, 22)
		Me.txtStartDate.TabIndex = 4
		'
		'Label3
		'
		Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Location = New System.Drawing.Point(357, 43)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(133, 23)
		Me.Label3.TabIndex = 31
		Me.Label3.Text = "START DATE"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'cboMaintenanceItem
		'
		Me.cboMaintenanceItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboMaintenanceItem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboMaintenanceItem.Location = New System.Drawing.Point(177, 44)
		Me.cboMaintenanceItem.Name = "cboMaintenanceItem"
		Me.cboMaintenanceItem.Size = New System.Drawing.Size(141, 22)
		Me.cboMaintenanceItem.TabIndex = 2
		'
		'cboRoom
		'
		Me.cboRoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboRoom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboRoom.Location = New System.Drawing.Point(26, 44)
		Me.cboRoom.Name = "cboRoom"
		Me.cboRoom.Size = New System.Drawing.Size(123, 22)
		Me.cboRoom.TabIndex = 0
		'
		'Label1
		'
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(26, 18)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(123, 23)
		Me.Label1.TabIndex = 27
		Me.Label1.Text = "ROOM #"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'cboCommonArea
		'
		Me.cboCommonArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCommonArea.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboCommonArea.Location = New System.Drawing.Point(26, 104)
		Me.cboCommonArea.Name = "cboCommonArea"
		Me.cboCommonArea.Size = New System.Drawing.Size(123, 22)
		Me.cboCommonArea.TabIndex = 1
		'
		'Label5
		'
		Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.Location = New System.Drawing.Point(177, 79)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(141, 23)
		Me.Label5.TabIndex = 21
		Me.Label5.Text = "ASSIGNED TO"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label4
		'
		Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(177, 18)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(141, 23)
		Me.Label4.TabIndex = 20
		Me.Label4.Text = "PREVENT ITEM"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label2
		'
		Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(26, 78)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(123, 23)
		Me.Label2.TabIndex = 19
		Me.Label2.Text = "COMMON AREA"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'frmManPreSea
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(1024, 610)
		Me.Controls.Add(Me.GroupBox2)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Name = "frmManPreSea"
		Me.Text = "frmManPreSea"
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox4.ResumeLayout(False)
		CType(Me.grdAreas, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox3.ResumeLayout(False)
		CType(Me.grdRooms, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pbComplete, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
