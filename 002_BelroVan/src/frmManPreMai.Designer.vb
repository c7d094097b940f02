<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManPreMai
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManPreMai))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.grdAreas = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.grdRooms = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.pbForecast = New System.Windows.Forms.PictureBox()
        Me.pbAssignAll = New System.Windows.Forms.PictureBox()
        Me.lblAlreadyCompleted = New System.Windows.Forms.Label()
        Me.lblAlreadyAssigned = New System.Windows.Forms.Label()
        Me.cboMaintenanceItem = New System.Windows.Forms.ComboBox()
        Me.lblMaintenanceItem = New System.Windows.Forms.Label()
        Me.cboRoomType = New System.Windows.Forms.ComboBox()
        Me.lblRoomType = New System.Windows.Forms.Label()
        Me.lblAssignedTo = New System.Windows.Forms.Label()
        Me.cboAssignedTo = New System.Windows.Forms.ComboBox()
        Me.txtDateToAssign = New System.Windows.Forms.TextBox()
        Me.lblDateToAssign = New System.Windows.Forms.Label()
        Me.pbCalStart = New System.Windows.Forms.PictureBox()
        Me.pbRepClose = New System.Windows.Forms.PictureBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.m_CrystalViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdAreas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdRooms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbForecast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAssignAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRepClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.lblAssignedTo)
        Me.GroupBox1.Controls.Add(Me.cboAssignedTo)
        Me.GroupBox1.Controls.Add(Me.txtDateToAssign)
        Me.GroupBox1.Controls.Add(Me.lblDateToAssign)
        Me.GroupBox1.Controls.Add(Me.pbCalStart)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PREVENTATIVE MAINTENANCE"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdAreas)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 338)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(888, 174)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "COMMON AREAS"
        '
        'grdAreas
        '
        Me.grdAreas.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdAreas.BackColor = System.Drawing.Color.White
        Me.grdAreas.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdAreas.ExtendLastCol = True
        Me.grdAreas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAreas.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.grdAreas.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdAreas.Location = New System.Drawing.Point(12, 21)
        Me.grdAreas.Name = "grdAreas"
        Me.grdAreas.Rows.Count = 5
        Me.grdAreas.Rows.DefaultSize = 21
        Me.grdAreas.Rows.Fixed = 0
        Me.grdAreas.Size = New System.Drawing.Size(864, 145)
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
        Me.GroupBox3.Location = New System.Drawing.Point(16, 156)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(888, 174)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ROOMS"
        '
        'grdRooms
        '
        Me.grdRooms.BackColor = System.Drawing.Color.White
        Me.grdRooms.ColumnInfo = "12,0,0,0,0,105,Columns:"
        Me.grdRooms.ExtendLastCol = True
        Me.grdRooms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRooms.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.grdRooms.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdRooms.Location = New System.Drawing.Point(12, 20)
        Me.grdRooms.Name = "grdRooms"
        Me.grdRooms.Rows.Count = 5
        Me.grdRooms.Rows.DefaultSize = 21
        Me.grdRooms.Rows.Fixed = 0
        Me.grdRooms.Size = New System.Drawing.Size(864, 145)
        Me.grdRooms.StyleInfo = resources.GetString("grdRooms.StyleInfo")
        Me.grdRooms.TabIndex = 0
        Me.grdRooms.TabStop = False
        Me.grdRooms.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRooms.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRooms.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRooms.Tree.NodeImageExpanded = CType(resources.GetObject("grdRooms.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pbRefresh)
        Me.GroupBox2.Controls.Add(Me.pbForecast)
        Me.GroupBox2.Controls.Add(Me.pbAssignAll)
        Me.GroupBox2.Controls.Add(Me.lblAlreadyCompleted)
        Me.GroupBox2.Controls.Add(Me.lblAlreadyAssigned)
        Me.GroupBox2.Controls.Add(Me.cboMaintenanceItem)
        Me.GroupBox2.Controls.Add(Me.lblMaintenanceItem)
        Me.GroupBox2.Controls.Add(Me.cboRoomType)
        Me.GroupBox2.Controls.Add(Me.lblRoomType)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 17)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(888, 133)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(598, 21)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 36
        Me.pbRefresh.TabStop = False
        '
        'pbForecast
        '
        Me.pbForecast.Location = New System.Drawing.Point(692, 21)
        Me.pbForecast.Name = "pbForecast"
        Me.pbForecast.Size = New System.Drawing.Size(90, 45)
        Me.pbForecast.TabIndex = 35
        Me.pbForecast.TabStop = False
        '
        'pbAssignAll
        '
        Me.pbAssignAll.Location = New System.Drawing.Point(785, 21)
        Me.pbAssignAll.Name = "pbAssignAll"
        Me.pbAssignAll.Size = New System.Drawing.Size(90, 45)
        Me.pbAssignAll.TabIndex = 34
        Me.pbAssignAll.TabStop = False
        '
        'lblAlreadyCompleted
        '
        Me.lblAlreadyCompleted.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAlreadyCompleted.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAlreadyCompleted.Location = New System.Drawing.Point(426, 44)
        Me.lblAlreadyCompleted.Name = "lblAlreadyCompleted"
        Me.lblAlreadyCompleted.Size = New System.Drawing.Size(132, 23)
        Me.lblAlreadyCompleted.TabIndex = 32
        Me.lblAlreadyCompleted.Text = "COMPLETED"
        Me.lblAlreadyCompleted.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAlreadyAssigned
        '
        Me.lblAlreadyAssigned.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAlreadyAssigned.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAlreadyAssigned.Location = New System.Drawing.Point(260, 44)
        Me.lblAlreadyAssigned.Name = "lblAlreadyAssigned"
        Me.lblAlreadyAssigned.Size = New System.Drawing.Size(126, 23)
        Me.lblAlreadyAssigned.TabIndex = 31
        Me.lblAlreadyAssigned.Text = "ASSIGNED"
        Me.lblAlreadyAssigned.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboMaintenanceItem
        '
        Me.cboMaintenanceItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMaintenanceItem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMaintenanceItem.Location = New System.Drawing.Point(26, 44)
        Me.cboMaintenanceItem.Name = "cboMaintenanceItem"
        Me.cboMaintenanceItem.Size = New System.Drawing.Size(194, 22)
        Me.cboMaintenanceItem.TabIndex = 0
        '
        'lblMaintenanceItem
        '
        Me.lblMaintenanceItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMaintenanceItem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaintenanceItem.Location = New System.Drawing.Point(26, 18)
        Me.lblMaintenanceItem.Name = "lblMaintenanceItem"
        Me.lblMaintenanceItem.Size = New System.Drawing.Size(194, 23)
        Me.lblMaintenanceItem.TabIndex = 27
        Me.lblMaintenanceItem.Text = "MAINTENANCE ITEM"
        Me.lblMaintenanceItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboRoomType
        '
        Me.cboRoomType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoomType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRoomType.Location = New System.Drawing.Point(26, 100)
        Me.cboRoomType.Name = "cboRoomType"
        Me.cboRoomType.Size = New System.Drawing.Size(194, 22)
        Me.cboRoomType.TabIndex = 1
        '
        'lblRoomType
        '
        Me.lblRoomType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRoomType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoomType.Location = New System.Drawing.Point(26, 74)
        Me.lblRoomType.Name = "lblRoomType"
        Me.lblRoomType.Size = New System.Drawing.Size(194, 23)
        Me.lblRoomType.TabIndex = 19
        Me.lblRoomType.Text = "ROOM TYPE"
        Me.lblRoomType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAssignedTo
        '
        Me.lblAssignedTo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAssignedTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssignedTo.Location = New System.Drawing.Point(455, 528)
        Me.lblAssignedTo.Name = "lblAssignedTo"
        Me.lblAssignedTo.Size = New System.Drawing.Size(188, 23)
        Me.lblAssignedTo.TabIndex = 20
        Me.lblAssignedTo.Text = "ASSIGN TO"
        Me.lblAssignedTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboAssignedTo
        '
        Me.cboAssignedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssignedTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAssignedTo.Location = New System.Drawing.Point(455, 552)
        Me.cboAssignedTo.Name = "cboAssignedTo"
        Me.cboAssignedTo.Size = New System.Drawing.Size(188, 22)
        Me.cboAssignedTo.TabIndex = 3
        '
        'txtDateToAssign
        '
        Me.txtDateToAssign.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateToAssign.Location = New System.Drawing.Point(241, 552)
        Me.txtDateToAssign.Name = "txtDateToAssign"
        Me.txtDateToAssign.Size = New System.Drawing.Size(174, 22)
        Me.txtDateToAssign.TabIndex = 2
        '
        'lblDateToAssign
        '
        Me.lblDateToAssign.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDateToAssign.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateToAssign.Location = New System.Drawing.Point(241, 528)
        Me.lblDateToAssign.Name = "lblDateToAssign"
        Me.lblDateToAssign.Size = New System.Drawing.Size(174, 23)
        Me.lblDateToAssign.TabIndex = 21
        Me.lblDateToAssign.Text = "DATE TO ASSIGN"
        Me.lblDateToAssign.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbCalStart
        '
        Me.pbCalStart.Image = CType(resources.GetObject("pbCalStart.Image"), System.Drawing.Image)
        Me.pbCalStart.Location = New System.Drawing.Point(419, 552)
        Me.pbCalStart.Name = "pbCalStart"
        Me.pbCalStart.Size = New System.Drawing.Size(25, 22)
        Me.pbCalStart.TabIndex = 33
        Me.pbCalStart.TabStop = False
        '
        'pbRepClose
        '
        Me.pbRepClose.Enabled = False
        Me.pbRepClose.Image = CType(resources.GetObject("pbRepClose.Image"), System.Drawing.Image)
        Me.pbRepClose.Location = New System.Drawing.Point(432, 600)
        Me.pbRepClose.Name = "pbRepClose"
        Me.pbRepClose.Size = New System.Drawing.Size(90, 45)
        Me.pbRepClose.TabIndex = 47
        Me.pbRepClose.TabStop = False
        Me.pbRepClose.Visible = False
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(232, 576)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 37
        Me.Cal1.Visible = False
        '
        'm_CrystalViewer
        '
        Me.m_CrystalViewer.ActiveViewIndex = -1
        Me.m_CrystalViewer.AutoScroll = True
        Me.m_CrystalViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_CrystalViewer.CachedPageNumberPerDoc = 10
        Me.m_CrystalViewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_CrystalViewer.Enabled = False
        Me.m_CrystalViewer.EnableDrillDown = False
        Me.m_CrystalViewer.Location = New System.Drawing.Point(496, 608)
        Me.m_CrystalViewer.Name = "m_CrystalViewer"
        Me.m_CrystalViewer.ShowCloseButton = False
        Me.m_CrystalViewer.ShowCopyButton = False
        Me.m_CrystalViewer.ShowGroupTreeButton = False
        Me.m_CrystalViewer.ShowLogo = False
        Me.m_CrystalViewer.ShowParameterPanelButton = False
        Me.m_CrystalViewer.ShowRefreshButton = False
        Me.m_CrystalViewer.Size = New System.Drawing.Size(188, 100)
        Me.m_CrystalViewer.TabIndex = 46
        Me.m_CrystalViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        Me.m_CrystalViewer.Visible = False
        '
        'frmManPreMai
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 688)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.m_CrystalViewer)
        Me.Controls.Add(Me.pbRepClose)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmManPreMai"
        Me.Text = "frmManPreMai"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdAreas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdRooms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbForecast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAssignAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRepClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboAssignedTo As System.Windows.Forms.ComboBox
    Friend WithEvents cboMaintenanceItem As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaintenanceItem As System.Windows.Forms.Label
    Friend WithEvents txtDateToAssign As System.Windows.Forms.TextBox
    Friend WithEvents cboRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDateToAssign As System.Windows.Forms.Label
    Friend WithEvents lblAssignedTo As System.Windows.Forms.Label
    Friend WithEvents lblRoomType As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grdAreas As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdRooms As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblAlreadyCompleted As System.Windows.Forms.Label
    Friend WithEvents lblAlreadyAssigned As System.Windows.Forms.Label
    Friend WithEvents pbAssignAll As System.Windows.Forms.PictureBox
    Friend WithEvents pbForecast As System.Windows.Forms.PictureBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents pbCalStart As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents m_CrystalViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents pbRepClose As System.Windows.Forms.PictureBox
End Class
