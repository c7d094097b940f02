Partial Class frmSetIntAccBWTW
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntAccBWTW))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GrpRateLevel = New System.Windows.Forms.GroupBox()
        Me.grdTWRateLevelAlloc = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.grdTWRT = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBoxSeasons = New System.Windows.Forms.GroupBox()
        Me.grdSeasons = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnRateLevelAlloc = New System.Windows.Forms.Button()
        Me.pbGroupAlloc = New System.Windows.Forms.Button()
        Me.btnPlanCodes = New System.Windows.Forms.Button()
        Me.pbAvail = New System.Windows.Forms.Button()
        Me.btnPCAlloc = New System.Windows.Forms.Button()
        Me.pbRmType = New System.Windows.Forms.Button()
        Me.pbSendRes = New System.Windows.Forms.Button()
        Me.gbCom2 = New System.Windows.Forms.GroupBox()
        Me.lblMCIInterval = New System.Windows.Forms.Label()
        Me.cboMCIInterval = New System.Windows.Forms.ComboBox()
        Me.txtWS_ClientID = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkJS_Enabled = New System.Windows.Forms.CheckBox()
        Me.txtJS_URL = New System.Windows.Forms.TextBox()
        Me.lblJS_URL = New System.Windows.Forms.Label()
        Me.lblOBMaxRooms = New System.Windows.Forms.Label()
        Me.chkEnforceLocalRateLevel = New System.Windows.Forms.CheckBox()
        Me.txtRemoveConfNumMonths = New BelroVan.Controls.DataColumnBox()
        Me.chkUpdLORDATIXArrivals = New System.Windows.Forms.CheckBox()
        Me.chkConvertCurrency = New System.Windows.Forms.CheckBox()
        Me.ChkEnrollPopUp = New System.Windows.Forms.CheckBox()
        Me.chkEmailReq4LORDATIXEnroll = New System.Windows.Forms.CheckBox()
        Me.chkResyncGroups = New System.Windows.Forms.CheckBox()
        Me.txtOBMaxRooms = New System.Windows.Forms.TextBox()
        Me.chkEmailLog = New System.Windows.Forms.CheckBox()
        Me.chkEmailReq4LORDATIXCheckIn = New System.Windows.Forms.CheckBox()
        Me.chkOBEnabled = New System.Windows.Forms.CheckBox()
        Me.chkUpdLORDATIXInHouse = New System.Windows.Forms.CheckBox()
        Me.chkGroupOverlay = New System.Windows.Forms.CheckBox()
        Me.chkEnablePlanPkgMap = New System.Windows.Forms.CheckBox()
        Me.txtWS_Port = New System.Windows.Forms.TextBox()
        Me.txtWS_URL = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkSSL = New System.Windows.Forms.CheckBox()
        Me.lblRemoveConfNumMonths = New System.Windows.Forms.Label()
        Me.txtIPport = New System.Windows.Forms.TextBox()
        Me.txtIPaddress = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkTA = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblSS_Chk = New System.Windows.Forms.Label()
        Me.chkIsSureStay = New System.Windows.Forms.CheckBox()
        Me.cboDefCityLgr = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboMktSeg = New System.Windows.Forms.ComboBox()
        Me.txtMaxStayDays = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboHoldPolicy = New System.Windows.Forms.ComboBox()
        Me.cboRoomType = New System.Windows.Forms.ComboBox()
        Me.lblMaxStayDays = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboDefReason = New System.Windows.Forms.ComboBox()
        Me.cboRefMet = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pbCheckCompare = New System.Windows.Forms.PictureBox()
        Me.pbLORDATIXSetup = New System.Windows.Forms.PictureBox()
        Me.txtRouterMAC = New System.Windows.Forms.TextBox()
        Me.txtRouter = New System.Windows.Forms.TextBox()
        Me.lblRouter = New System.Windows.Forms.Label()
        Me.pbRecap = New System.Windows.Forms.PictureBox()
        Me.pbUpdate = New System.Windows.Forms.PictureBox()
        Me.pbMonitor = New System.Windows.Forms.PictureBox()
        Me.pbAssignAll = New System.Windows.Forms.PictureBox()
        Me.lblMACAddress = New System.Windows.Forms.Label()
        Me.pbCopy = New System.Windows.Forms.PictureBox()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.grdTWAlloc = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tmrCancel = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GrpRateLevel.SuspendLayout()
        CType(Me.grdTWRateLevelAlloc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdTWRT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxSeasons.SuspendLayout()
        CType(Me.grdSeasons, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCom2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.pbCheckCompare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLORDATIXSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRecap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAssignAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdTWAlloc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GrpRateLevel)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBoxSeasons)
        Me.GroupBox1.Controls.Add(Me.gbCom2)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.pbCheckCompare)
        Me.GroupBox1.Controls.Add(Me.pbLORDATIXSetup)
        Me.GroupBox1.Controls.Add(Me.txtRouterMAC)
        Me.GroupBox1.Controls.Add(Me.txtRouter)
        Me.GroupBox1.Controls.Add(Me.lblRouter)
        Me.GroupBox1.Controls.Add(Me.pbRecap)
        Me.GroupBox1.Controls.Add(Me.pbUpdate)
        Me.GroupBox1.Controls.Add(Me.pbMonitor)
        Me.GroupBox1.Controls.Add(Me.pbAssignAll)
        Me.GroupBox1.Controls.Add(Me.lblMACAddress)
        Me.GroupBox1.Controls.Add(Me.pbCopy)
        Me.GroupBox1.Controls.Add(Me.pbSave)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 632)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CENTRAL RESERVATIONS"
        '
        'GrpRateLevel
        '
        Me.GrpRateLevel.Controls.Add(Me.grdTWRateLevelAlloc)
        Me.GrpRateLevel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpRateLevel.Location = New System.Drawing.Point(237, 402)
        Me.GrpRateLevel.Name = "GrpRateLevel"
        Me.GrpRateLevel.Size = New System.Drawing.Size(667, 175)
        Me.GrpRateLevel.TabIndex = 600
        Me.GrpRateLevel.TabStop = False
        Me.GrpRateLevel.Text = "Room Allocations"
        '
        'grdTWRateLevelAlloc
        '
        Me.grdTWRateLevelAlloc.ColumnInfo = "6,0,0,0,0,100,Columns:"
        Me.grdTWRateLevelAlloc.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdTWRateLevelAlloc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTWRateLevelAlloc.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdTWRateLevelAlloc.Location = New System.Drawing.Point(7, 16)
        Me.grdTWRateLevelAlloc.Name = "grdTWRateLevelAlloc"
        Me.grdTWRateLevelAlloc.Rows.Count = 1
        Me.grdTWRateLevelAlloc.Rows.DefaultSize = 20
        Me.grdTWRateLevelAlloc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdTWRateLevelAlloc.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdTWRateLevelAlloc.Size = New System.Drawing.Size(657, 152)
        Me.grdTWRateLevelAlloc.StyleInfo = resources.GetString("grdTWRateLevelAlloc.StyleInfo")
        Me.grdTWRateLevelAlloc.TabIndex = 601
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.grdTWRT)
        Me.GroupBox5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(8, 402)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(228, 175)
        Me.GroupBox5.TabIndex = 500
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Room Types"
        '
        'grdTWRT
        '
        Me.grdTWRT.ColumnInfo = "6,0,0,0,0,100,Columns:"
        Me.grdTWRT.Enabled = False
        Me.grdTWRT.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdTWRT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTWRT.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdTWRT.Location = New System.Drawing.Point(8, 16)
        Me.grdTWRT.Name = "grdTWRT"
        Me.grdTWRT.Rows.Count = 1
        Me.grdTWRT.Rows.DefaultSize = 20
        Me.grdTWRT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdTWRT.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdTWRT.Size = New System.Drawing.Size(212, 152)
        Me.grdTWRT.StyleInfo = resources.GetString("grdTWRT.StyleInfo")
        Me.grdTWRT.TabIndex = 501
        Me.grdTWRT.Visible = False
        '
        'GroupBoxSeasons
        '
        Me.GroupBoxSeasons.Controls.Add(Me.grdSeasons)
        Me.GroupBoxSeasons.Controls.Add(Me.btnRateLevelAlloc)
        Me.GroupBoxSeasons.Controls.Add(Me.pbGroupAlloc)
        Me.GroupBoxSeasons.Controls.Add(Me.btnPlanCodes)
        Me.GroupBoxSeasons.Controls.Add(Me.pbAvail)
        Me.GroupBoxSeasons.Controls.Add(Me.btnPCAlloc)
        Me.GroupBoxSeasons.Controls.Add(Me.pbRmType)
        Me.GroupBoxSeasons.Controls.Add(Me.pbSendRes)
        Me.GroupBoxSeasons.Location = New System.Drawing.Point(8, 244)
        Me.GroupBoxSeasons.Name = "GroupBoxSeasons"
        Me.GroupBoxSeasons.Size = New System.Drawing.Size(896, 163)
        Me.GroupBoxSeasons.TabIndex = 400
        Me.GroupBoxSeasons.TabStop = False
        Me.GroupBoxSeasons.Text = "Seasons"
        '
        'grdSeasons
        '
        Me.grdSeasons.ColumnInfo = "16,0,0,0,0,110,Columns:"
        Me.grdSeasons.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdSeasons.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdSeasons.Location = New System.Drawing.Point(8, 16)
        Me.grdSeasons.Name = "grdSeasons"
        Me.grdSeasons.Rows.Count = 3
        Me.grdSeasons.Rows.DefaultSize = 22
        Me.grdSeasons.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdSeasons.ShowCursor = True
        Me.grdSeasons.Size = New System.Drawing.Size(880, 110)
        Me.grdSeasons.StyleInfo = resources.GetString("grdSeasons.StyleInfo")
        Me.grdSeasons.TabIndex = 401
        '
        'btnRateLevelAlloc
        '
        Me.btnRateLevelAlloc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRateLevelAlloc.ForeColor = System.Drawing.Color.Transparent
        Me.btnRateLevelAlloc.Image = CType(resources.GetObject("btnRateLevelAlloc.Image"), System.Drawing.Image)
        Me.btnRateLevelAlloc.Location = New System.Drawing.Point(780, 129)
        Me.btnRateLevelAlloc.Name = "btnRateLevelAlloc"
        Me.btnRateLevelAlloc.Size = New System.Drawing.Size(108, 28)
        Me.btnRateLevelAlloc.TabIndex = 7
        '
        'pbGroupAlloc
        '
        Me.pbGroupAlloc.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbGroupAlloc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbGroupAlloc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbGroupAlloc.ForeColor = System.Drawing.Color.Transparent
        Me.pbGroupAlloc.Image = CType(resources.GetObject("pbGroupAlloc.Image"), System.Drawing.Image)
        Me.pbGroupAlloc.Location = New System.Drawing.Point(6, 129)
        Me.pbGroupAlloc.Name = "pbGroupAlloc"
        Me.pbGroupAlloc.Size = New System.Drawing.Size(106, 28)
        Me.pbGroupAlloc.TabIndex = 1
        Me.pbGroupAlloc.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.pbGroupAlloc.UseVisualStyleBackColor = False
        '
        'btnPlanCodes
        '
        Me.btnPlanCodes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlanCodes.ForeColor = System.Drawing.Color.Transparent
        Me.btnPlanCodes.Image = CType(resources.GetObject("btnPlanCodes.Image"), System.Drawing.Image)
        Me.btnPlanCodes.Location = New System.Drawing.Point(402, 129)
        Me.btnPlanCodes.Name = "btnPlanCodes"
        Me.btnPlanCodes.Size = New System.Drawing.Size(128, 28)
        Me.btnPlanCodes.TabIndex = 4
        '
        'pbAvail
        '
        Me.pbAvail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbAvail.ForeColor = System.Drawing.Color.Transparent
        Me.pbAvail.Image = CType(resources.GetObject("pbAvail.Image"), System.Drawing.Image)
        Me.pbAvail.Location = New System.Drawing.Point(666, 129)
        Me.pbAvail.Name = "pbAvail"
        Me.pbAvail.Size = New System.Drawing.Size(108, 28)
        Me.pbAvail.TabIndex = 6
        '
        'btnPCAlloc
        '
        Me.btnPCAlloc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPCAlloc.ForeColor = System.Drawing.Color.Transparent
        Me.btnPCAlloc.Image = CType(resources.GetObject("btnPCAlloc.Image"), System.Drawing.Image)
        Me.btnPCAlloc.Location = New System.Drawing.Point(536, 129)
        Me.btnPCAlloc.Name = "btnPCAlloc"
        Me.btnPCAlloc.Size = New System.Drawing.Size(124, 28)
        Me.btnPCAlloc.TabIndex = 5
        '
        'pbRmType
        '
        Me.pbRmType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbRmType.ForeColor = System.Drawing.Color.Transparent
        Me.pbRmType.Image = CType(resources.GetObject("pbRmType.Image"), System.Drawing.Image)
        Me.pbRmType.Location = New System.Drawing.Point(264, 129)
        Me.pbRmType.Name = "pbRmType"
        Me.pbRmType.Size = New System.Drawing.Size(132, 28)
        Me.pbRmType.TabIndex = 3
        Me.pbRmType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbSendRes
        '
        Me.pbSendRes.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbSendRes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbSendRes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbSendRes.ForeColor = System.Drawing.Color.Transparent
        Me.pbSendRes.Image = CType(resources.GetObject("pbSendRes.Image"), System.Drawing.Image)
        Me.pbSendRes.Location = New System.Drawing.Point(112, 129)
        Me.pbSendRes.Name = "pbSendRes"
        Me.pbSendRes.Size = New System.Drawing.Size(148, 28)
        Me.pbSendRes.TabIndex = 2
        Me.pbSendRes.UseVisualStyleBackColor = False
        '
        'gbCom2
        '
        Me.gbCom2.Controls.Add(Me.chkEmailReq4LORDATIXCheckIn)
        Me.gbCom2.Controls.Add(Me.lblMCIInterval)
        Me.gbCom2.Controls.Add(Me.cboMCIInterval)
        Me.gbCom2.Controls.Add(Me.txtWS_ClientID)
        Me.gbCom2.Controls.Add(Me.Label12)
        Me.gbCom2.Controls.Add(Me.chkJS_Enabled)
        Me.gbCom2.Controls.Add(Me.txtJS_URL)
        Me.gbCom2.Controls.Add(Me.lblJS_URL)
        Me.gbCom2.Controls.Add(Me.lblOBMaxRooms)
        Me.gbCom2.Controls.Add(Me.chkEnforceLocalRateLevel)
        Me.gbCom2.Controls.Add(Me.txtRemoveConfNumMonths)
        Me.gbCom2.Controls.Add(Me.chkUpdLORDATIXArrivals)
        Me.gbCom2.Controls.Add(Me.chkConvertCurrency)
        Me.gbCom2.Controls.Add(Me.ChkEnrollPopUp)
        Me.gbCom2.Controls.Add(Me.chkEmailReq4LORDATIXEnroll)
        Me.gbCom2.Controls.Add(Me.chkResyncGroups)
        Me.gbCom2.Controls.Add(Me.txtOBMaxRooms)
        Me.gbCom2.Controls.Add(Me.chkEmailLog)
        Me.gbCom2.Controls.Add(Me.chkOBEnabled)
        Me.gbCom2.Controls.Add(Me.chkUpdLORDATIXInHouse)
        Me.gbCom2.Controls.Add(Me.chkGroupOverlay)
        Me.gbCom2.Controls.Add(Me.chkEnablePlanPkgMap)
        Me.gbCom2.Controls.Add(Me.txtWS_Port)
        Me.gbCom2.Controls.Add(Me.txtWS_URL)
        Me.gbCom2.Controls.Add(Me.Label9)
        Me.gbCom2.Controls.Add(Me.Label11)
        Me.gbCom2.Controls.Add(Me.chkSSL)
        Me.gbCom2.Controls.Add(Me.lblRemoveConfNumMonths)
        Me.gbCom2.Controls.Add(Me.txtIPport)
        Me.gbCom2.Controls.Add(Me.txtIPaddress)
        Me.gbCom2.Controls.Add(Me.Label7)
        Me.gbCom2.Controls.Add(Me.Label8)
        Me.gbCom2.Controls.Add(Me.chkTA)
        Me.gbCom2.Location = New System.Drawing.Point(272, 14)
        Me.gbCom2.Name = "gbCom2"
        Me.gbCom2.Size = New System.Drawing.Size(632, 236)
        Me.gbCom2.TabIndex = 300
        Me.gbCom2.TabStop = False
        Me.gbCom2.Text = "Communications Settings"
        Me.gbCom2.Visible = False
        '
        'lblMCIInterval
        '
        Me.lblMCIInterval.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMCIInterval.Location = New System.Drawing.Point(353, 95)
        Me.lblMCIInterval.Name = "lblMCIInterval"
        Me.lblMCIInterval.Size = New System.Drawing.Size(92, 18)
        Me.lblMCIInterval.TabIndex = 316
        Me.lblMCIInterval.Text = "MCI Interval"
        Me.lblMCIInterval.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboMCIInterval
        '
        Me.cboMCIInterval.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMCIInterval.ItemHeight = 14
        Me.cboMCIInterval.Items.AddRange(New Object() {"Off", "1 Hr", "2 Hr", "3 Hr", "4 Hr", "6 Hr", "8 Hr", "12 Hr"})
        Me.cboMCIInterval.Location = New System.Drawing.Point(353, 113)
        Me.cboMCIInterval.Name = "cboMCIInterval"
        Me.cboMCIInterval.Size = New System.Drawing.Size(72, 22)
        Me.cboMCIInterval.TabIndex = 317
        '
        'txtWS_ClientID
        '
        Me.txtWS_ClientID.Location = New System.Drawing.Point(353, 71)
        Me.txtWS_ClientID.Name = "txtWS_ClientID"
        Me.txtWS_ClientID.Size = New System.Drawing.Size(92, 23)
        Me.txtWS_ClientID.TabIndex = 312
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(353, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(92, 18)
        Me.Label12.TabIndex = 311
        Me.Label12.Text = "WS Client ID"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkJS_Enabled
        '
        Me.chkJS_Enabled.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkJS_Enabled.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkJS_Enabled.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkJS_Enabled.Location = New System.Drawing.Point(294, 96)
        Me.chkJS_Enabled.Name = "chkJS_Enabled"
        Me.chkJS_Enabled.Size = New System.Drawing.Size(53, 37)
        Me.chkJS_Enabled.TabIndex = 315
        Me.chkJS_Enabled.Text = "STR"
        Me.chkJS_Enabled.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkJS_Enabled.UseVisualStyleBackColor = False
        '
        'txtJS_URL
        '
        Me.txtJS_URL.Location = New System.Drawing.Point(4, 112)
        Me.txtJS_URL.Name = "txtJS_URL"
        Me.txtJS_URL.Size = New System.Drawing.Size(284, 23)
        Me.txtJS_URL.TabIndex = 314
        '
        'lblJS_URL
        '
        Me.lblJS_URL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJS_URL.Location = New System.Drawing.Point(4, 96)
        Me.lblJS_URL.Name = "lblJS_URL"
        Me.lblJS_URL.Size = New System.Drawing.Size(284, 18)
        Me.lblJS_URL.TabIndex = 313
        Me.lblJS_URL.Text = "JSON Services URL"
        Me.lblJS_URL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOBMaxRooms
        '
        Me.lblOBMaxRooms.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOBMaxRooms.Location = New System.Drawing.Point(141, 182)
        Me.lblOBMaxRooms.Name = "lblOBMaxRooms"
        Me.lblOBMaxRooms.Size = New System.Drawing.Size(72, 16)
        Me.lblOBMaxRooms.TabIndex = 321
        Me.lblOBMaxRooms.Text = "# Rooms"
        Me.lblOBMaxRooms.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkEnforceLocalRateLevel
        '
        Me.chkEnforceLocalRateLevel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnforceLocalRateLevel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnforceLocalRateLevel.Location = New System.Drawing.Point(444, 129)
        Me.chkEnforceLocalRateLevel.Name = "chkEnforceLocalRateLevel"
        Me.chkEnforceLocalRateLevel.Size = New System.Drawing.Size(180, 16)
        Me.chkEnforceLocalRateLevel.TabIndex = 334
        Me.chkEnforceLocalRateLevel.Text = "Enforce Local Rate Level"
        '
        'txtRemoveConfNumMonths
        '
        Me.txtRemoveConfNumMonths.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.NO
        Me.txtRemoveConfNumMonths.DataType = BelroVan.Controls.DataColumnBox.DataTypes.INTEGER
        Me.txtRemoveConfNumMonths.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemoveConfNumMonths.Format = BelroVan.Controls.DataColumnBox.FormatTypes.NONE
        Me.txtRemoveConfNumMonths.Location = New System.Drawing.Point(224, 208)
        Me.txtRemoveConfNumMonths.MaxLength = 2
        Me.txtRemoveConfNumMonths.Name = "txtRemoveConfNumMonths"
        Me.txtRemoveConfNumMonths.Size = New System.Drawing.Size(64, 21)
        Me.txtRemoveConfNumMonths.TabIndex = 324
        Me.txtRemoveConfNumMonths.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRemoveConfNumMonths.Value = ""
        '
        'chkUpdLORDATIXArrivals
        '
        Me.chkUpdLORDATIXArrivals.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkUpdLORDATIXArrivals.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUpdLORDATIXArrivals.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUpdLORDATIXArrivals.Location = New System.Drawing.Point(348, 208)
        Me.chkUpdLORDATIXArrivals.Name = "chkUpdLORDATIXArrivals"
        Me.chkUpdLORDATIXArrivals.Size = New System.Drawing.Size(182, 21)
        Me.chkUpdLORDATIXArrivals.TabIndex = 337
        Me.chkUpdLORDATIXArrivals.Text = "NA LORDATIX Update Arrivals"
        Me.chkUpdLORDATIXArrivals.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUpdLORDATIXArrivals.UseVisualStyleBackColor = False
        '
        'chkConvertCurrency
        '
        Me.chkConvertCurrency.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkConvertCurrency.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkConvertCurrency.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkConvertCurrency.Location = New System.Drawing.Point(394, 152)
        Me.chkConvertCurrency.Name = "chkConvertCurrency"
        Me.chkConvertCurrency.Size = New System.Drawing.Size(230, 21)
        Me.chkConvertCurrency.TabIndex = 335
        Me.chkConvertCurrency.Text = "Convert CRS / Local Currencies"
        Me.chkConvertCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkConvertCurrency.UseVisualStyleBackColor = False
        '
        'ChkEnrollPopUp
        '
        Me.ChkEnrollPopUp.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkEnrollPopUp.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkEnrollPopUp.Location = New System.Drawing.Point(515, 75)
        Me.ChkEnrollPopUp.Name = "ChkEnrollPopUp"
        Me.ChkEnrollPopUp.Size = New System.Drawing.Size(109, 20)
        Me.ChkEnrollPopUp.TabIndex = 332
        Me.ChkEnrollPopUp.Text = "Enroll PopUp"
        '
        'chkEmailReq4LORDATIXEnroll
        '
        Me.chkEmailReq4LORDATIXEnroll.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkEmailReq4LORDATIXEnroll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEmailReq4LORDATIXEnroll.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmailReq4LORDATIXEnroll.Location = New System.Drawing.Point(457, 48)
        Me.chkEmailReq4LORDATIXEnroll.Name = "chkEmailReq4LORDATIXEnroll"
        Me.chkEmailReq4LORDATIXEnroll.Size = New System.Drawing.Size(167, 20)
        Me.chkEmailReq4LORDATIXEnroll.TabIndex = 331
        Me.chkEmailReq4LORDATIXEnroll.Text = "Email Req LORDATIX Enroll"
        Me.chkEmailReq4LORDATIXEnroll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEmailReq4LORDATIXEnroll.UseVisualStyleBackColor = False
        '
        'chkResyncGroups
        '
        Me.chkResyncGroups.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkResyncGroups.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkResyncGroups.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResyncGroups.Location = New System.Drawing.Point(7, 150)
        Me.chkResyncGroups.Name = "chkResyncGroups"
        Me.chkResyncGroups.Size = New System.Drawing.Size(196, 20)
        Me.chkResyncGroups.TabIndex = 318
        Me.chkResyncGroups.Text = "Resync Groups After Audit:"
        Me.chkResyncGroups.UseVisualStyleBackColor = False
        '
        'txtOBMaxRooms
        '
        Me.txtOBMaxRooms.Location = New System.Drawing.Point(224, 179)
        Me.txtOBMaxRooms.MaxLength = 2
        Me.txtOBMaxRooms.Name = "txtOBMaxRooms"
        Me.txtOBMaxRooms.Size = New System.Drawing.Size(36, 23)
        Me.txtOBMaxRooms.TabIndex = 322
        Me.txtOBMaxRooms.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkEmailLog
        '
        Me.chkEmailLog.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkEmailLog.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEmailLog.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmailLog.Location = New System.Drawing.Point(482, 311)
        Me.chkEmailLog.Name = "chkEmailLog"
        Me.chkEmailLog.Size = New System.Drawing.Size(128, 20)
        Me.chkEmailLog.TabIndex = 130
        Me.chkEmailLog.Text = "Email Error Logs"
        Me.chkEmailLog.UseVisualStyleBackColor = False
        Me.chkEmailLog.Visible = False
        '
        'chkEmailReq4LORDATIXCheckIn
        '
        Me.chkEmailReq4LORDATIXCheckIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkEmailReq4LORDATIXCheckIn.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEmailReq4LORDATIXCheckIn.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmailReq4LORDATIXCheckIn.Location = New System.Drawing.Point(444, 102)
        Me.chkEmailReq4LORDATIXCheckIn.Name = "chkEmailReq4LORDATIXCheckIn"
        Me.chkEmailReq4LORDATIXCheckIn.Size = New System.Drawing.Size(180, 20)
        Me.chkEmailReq4LORDATIXCheckIn.TabIndex = 333
        Me.chkEmailReq4LORDATIXCheckIn.Text = "Email Req LORDATIX Check In"
        Me.chkEmailReq4LORDATIXCheckIn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEmailReq4LORDATIXCheckIn.UseVisualStyleBackColor = False
        '
        'chkOBEnabled
        '
        Me.chkOBEnabled.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOBEnabled.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOBEnabled.Location = New System.Drawing.Point(7, 183)
        Me.chkOBEnabled.Name = "chkOBEnabled"
        Me.chkOBEnabled.Size = New System.Drawing.Size(128, 16)
        Me.chkOBEnabled.TabIndex = 320
        Me.chkOBEnabled.Text = "Allow Overbook"
        '
        'chkUpdLORDATIXInHouse
        '
        Me.chkUpdLORDATIXInHouse.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkUpdLORDATIXInHouse.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUpdLORDATIXInHouse.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUpdLORDATIXInHouse.Location = New System.Drawing.Point(536, 208)
        Me.chkUpdLORDATIXInHouse.Name = "chkUpdLORDATIXInHouse"
        Me.chkUpdLORDATIXInHouse.Size = New System.Drawing.Size(88, 21)
        Me.chkUpdLORDATIXInHouse.TabIndex = 338
        Me.chkUpdLORDATIXInHouse.Text = "In House"
        Me.chkUpdLORDATIXInHouse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUpdLORDATIXInHouse.UseVisualStyleBackColor = False
        '
        'chkGroupOverlay
        '
        Me.chkGroupOverlay.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkGroupOverlay.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGroupOverlay.Checked = True
        Me.chkGroupOverlay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGroupOverlay.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupOverlay.Location = New System.Drawing.Point(239, 150)
        Me.chkGroupOverlay.Name = "chkGroupOverlay"
        Me.chkGroupOverlay.Size = New System.Drawing.Size(132, 20)
        Me.chkGroupOverlay.TabIndex = 319
        Me.chkGroupOverlay.Text = "Group Overlay"
        Me.chkGroupOverlay.UseVisualStyleBackColor = False
        '
        'chkEnablePlanPkgMap
        '
        Me.chkEnablePlanPkgMap.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkEnablePlanPkgMap.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnablePlanPkgMap.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnablePlanPkgMap.Location = New System.Drawing.Point(366, 180)
        Me.chkEnablePlanPkgMap.Name = "chkEnablePlanPkgMap"
        Me.chkEnablePlanPkgMap.Size = New System.Drawing.Size(258, 21)
        Me.chkEnablePlanPkgMap.TabIndex = 336
        Me.chkEnablePlanPkgMap.Text = "Enable PlanCode/Package Mapping"
        Me.chkEnablePlanPkgMap.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnablePlanPkgMap.UseVisualStyleBackColor = False
        '
        'txtWS_Port
        '
        Me.txtWS_Port.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWS_Port.Location = New System.Drawing.Point(294, 71)
        Me.txtWS_Port.Name = "txtWS_Port"
        Me.txtWS_Port.Size = New System.Drawing.Size(53, 23)
        Me.txtWS_Port.TabIndex = 310
        '
        'txtWS_URL
        '
        Me.txtWS_URL.Location = New System.Drawing.Point(4, 71)
        Me.txtWS_URL.Name = "txtWS_URL"
        Me.txtWS_URL.Size = New System.Drawing.Size(284, 23)
        Me.txtWS_URL.TabIndex = 308
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(292, 55)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 18)
        Me.Label9.TabIndex = 309
        Me.Label9.Text = "WS Port"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(4, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(176, 18)
        Me.Label11.TabIndex = 307
        Me.Label11.Text = "WS URL"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSSL
        '
        Me.chkSSL.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkSSL.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkSSL.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSSL.Location = New System.Drawing.Point(353, 16)
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.Size = New System.Drawing.Size(43, 36)
        Me.chkSSL.TabIndex = 305
        Me.chkSSL.Text = "SSL"
        Me.chkSSL.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkSSL.UseVisualStyleBackColor = False
        '
        'lblRemoveConfNumMonths
        '
        Me.lblRemoveConfNumMonths.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemoveConfNumMonths.Location = New System.Drawing.Point(4, 209)
        Me.lblRemoveConfNumMonths.Name = "lblRemoveConfNumMonths"
        Me.lblRemoveConfNumMonths.Size = New System.Drawing.Size(214, 21)
        Me.lblRemoveConfNumMonths.TabIndex = 323
        Me.lblRemoveConfNumMonths.Text = "# Months to Remove CRS Conf #"
        Me.lblRemoveConfNumMonths.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIPport
        '
        Me.txtIPport.Location = New System.Drawing.Point(295, 32)
        Me.txtIPport.Name = "txtIPport"
        Me.txtIPport.Size = New System.Drawing.Size(52, 23)
        Me.txtIPport.TabIndex = 304
        '
        'txtIPaddress
        '
        Me.txtIPaddress.Location = New System.Drawing.Point(4, 32)
        Me.txtIPaddress.Name = "txtIPaddress"
        Me.txtIPaddress.Size = New System.Drawing.Size(284, 23)
        Me.txtIPaddress.TabIndex = 302
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(292, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 18)
        Me.Label7.TabIndex = 303
        Me.Label7.Text = "IP Port"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(176, 18)
        Me.Label8.TabIndex = 301
        Me.Label8.Text = "IP Address"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkTA
        '
        Me.chkTA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkTA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTA.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTA.Location = New System.Drawing.Point(437, 21)
        Me.chkTA.Name = "chkTA"
        Me.chkTA.Size = New System.Drawing.Size(187, 20)
        Me.chkTA.TabIndex = 330
        Me.chkTA.Text = "Pay TA Commission"
        Me.chkTA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTA.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblSS_Chk)
        Me.GroupBox4.Controls.Add(Me.chkIsSureStay)
        Me.GroupBox4.Controls.Add(Me.cboDefCityLgr)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtID)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.cboMktSeg)
        Me.GroupBox4.Controls.Add(Me.txtMaxStayDays)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.cboHoldPolicy)
        Me.GroupBox4.Controls.Add(Me.cboRoomType)
        Me.GroupBox4.Controls.Add(Me.lblMaxStayDays)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.cboDefReason)
        Me.GroupBox4.Controls.Add(Me.cboRefMet)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(8, 14)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(265, 236)
        Me.GroupBox4.TabIndex = 100
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Format"
        '
        'lblSS_Chk
        '
        Me.lblSS_Chk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblSS_Chk.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSS_Chk.Location = New System.Drawing.Point(9, 212)
        Me.lblSS_Chk.Name = "lblSS_Chk"
        Me.lblSS_Chk.Size = New System.Drawing.Size(133, 18)
        Me.lblSS_Chk.TabIndex = 117
        Me.lblSS_Chk.Text = "SureStay:"
        '
        'chkIsSureStay
        '
        Me.chkIsSureStay.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsSureStay.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsSureStay.Location = New System.Drawing.Point(148, 209)
        Me.chkIsSureStay.Name = "chkIsSureStay"
        Me.chkIsSureStay.Size = New System.Drawing.Size(80, 23)
        Me.chkIsSureStay.TabIndex = 118
        Me.chkIsSureStay.Text = "Enabled"
        '
        'cboDefCityLgr
        '
        Me.cboDefCityLgr.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefCityLgr.Location = New System.Drawing.Point(148, 39)
        Me.cboDefCityLgr.Name = "cboDefCityLgr"
        Me.cboDefCityLgr.Size = New System.Drawing.Size(100, 22)
        Me.cboDefCityLgr.TabIndex = 104
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(133, 18)
        Me.Label3.TabIndex = 103
        Me.Label3.Text = "City Ledger:"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(148, 14)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(100, 23)
        Me.txtID.TabIndex = 102
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(133, 18)
        Me.Label5.TabIndex = 101
        Me.Label5.Text = "Property ID:"
        '
        'cboMktSeg
        '
        Me.cboMktSeg.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMktSeg.ItemHeight = 14
        Me.cboMktSeg.Location = New System.Drawing.Point(148, 63)
        Me.cboMktSeg.Name = "cboMktSeg"
        Me.cboMktSeg.Size = New System.Drawing.Size(100, 22)
        Me.cboMktSeg.TabIndex = 106
        '
        'txtMaxStayDays
        '
        Me.txtMaxStayDays.Location = New System.Drawing.Point(149, 183)
        Me.txtMaxStayDays.Name = "txtMaxStayDays"
        Me.txtMaxStayDays.Size = New System.Drawing.Size(99, 23)
        Me.txtMaxStayDays.TabIndex = 116
        Me.txtMaxStayDays.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 138)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 18)
        Me.Label4.TabIndex = 111
        Me.Label4.Text = "Room Type:"
        '
        'cboHoldPolicy
        '
        Me.cboHoldPolicy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHoldPolicy.ItemHeight = 14
        Me.cboHoldPolicy.Items.AddRange(New Object() {"4PM", "6PM"})
        Me.cboHoldPolicy.Location = New System.Drawing.Point(148, 159)
        Me.cboHoldPolicy.Name = "cboHoldPolicy"
        Me.cboHoldPolicy.Size = New System.Drawing.Size(100, 22)
        Me.cboHoldPolicy.TabIndex = 114
        '
        'cboRoomType
        '
        Me.cboRoomType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRoomType.ItemHeight = 14
        Me.cboRoomType.Location = New System.Drawing.Point(148, 135)
        Me.cboRoomType.Name = "cboRoomType"
        Me.cboRoomType.Size = New System.Drawing.Size(100, 22)
        Me.cboRoomType.TabIndex = 112
        '
        'lblMaxStayDays
        '
        Me.lblMaxStayDays.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxStayDays.Location = New System.Drawing.Point(9, 187)
        Me.lblMaxStayDays.Name = "lblMaxStayDays"
        Me.lblMaxStayDays.Size = New System.Drawing.Size(111, 18)
        Me.lblMaxStayDays.TabIndex = 115
        Me.lblMaxStayDays.Text = "Max Stay Days:"
        Me.lblMaxStayDays.Visible = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(9, 115)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(133, 18)
        Me.Label10.TabIndex = 109
        Me.Label10.Text = "Reason For Stay:"
        '
        'cboDefReason
        '
        Me.cboDefReason.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefReason.ItemHeight = 14
        Me.cboDefReason.Location = New System.Drawing.Point(148, 111)
        Me.cboDefReason.Name = "cboDefReason"
        Me.cboDefReason.Size = New System.Drawing.Size(100, 22)
        Me.cboDefReason.TabIndex = 110
        '
        'cboRefMet
        '
        Me.cboRefMet.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRefMet.ItemHeight = 14
        Me.cboRefMet.Location = New System.Drawing.Point(148, 87)
        Me.cboRefMet.Name = "cboRefMet"
        Me.cboRefMet.Size = New System.Drawing.Size(100, 22)
        Me.cboRefMet.TabIndex = 108
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 18)
        Me.Label1.TabIndex = 107
        Me.Label1.Text = "Referral Methods:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(133, 18)
        Me.Label6.TabIndex = 105
        Me.Label6.Text = "Market Segment:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 161)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 18)
        Me.Label2.TabIndex = 113
        Me.Label2.Text = "Hold Policy:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbCheckCompare
        '
        Me.pbCheckCompare.Image = CType(resources.GetObject("pbCheckCompare.Image"), System.Drawing.Image)
        Me.pbCheckCompare.Location = New System.Drawing.Point(264, 588)
        Me.pbCheckCompare.Name = "pbCheckCompare"
        Me.pbCheckCompare.Size = New System.Drawing.Size(148, 28)
        Me.pbCheckCompare.TabIndex = 263
        Me.pbCheckCompare.TabStop = False
        Me.pbCheckCompare.Tag = ""
        '
        'pbLORDATIXSetup
        '
        Me.pbLORDATIXSetup.BackColor = System.Drawing.Color.Transparent
        Me.pbLORDATIXSetup.Image = CType(resources.GetObject("pbLORDATIXSetup.Image"), System.Drawing.Image)
        Me.pbLORDATIXSetup.Location = New System.Drawing.Point(8, 588)
        Me.pbLORDATIXSetup.Name = "pbLORDATIXSetup"
        Me.pbLORDATIXSetup.Size = New System.Drawing.Size(152, 28)
        Me.pbLORDATIXSetup.TabIndex = 261
        Me.pbLORDATIXSetup.TabStop = False
        '
        'txtRouterMAC
        '
        Me.txtRouterMAC.Location = New System.Drawing.Point(654, 604)
        Me.txtRouterMAC.Name = "txtRouterMAC"
        Me.txtRouterMAC.Size = New System.Drawing.Size(156, 23)
        Me.txtRouterMAC.TabIndex = 11
        Me.txtRouterMAC.Visible = False
        '
        'txtRouter
        '
        Me.txtRouter.Location = New System.Drawing.Point(654, 580)
        Me.txtRouter.Name = "txtRouter"
        Me.txtRouter.Size = New System.Drawing.Size(156, 23)
        Me.txtRouter.TabIndex = 9
        Me.txtRouter.Visible = False
        '
        'lblRouter
        '
        Me.lblRouter.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRouter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRouter.Location = New System.Drawing.Point(535, 584)
        Me.lblRouter.Name = "lblRouter"
        Me.lblRouter.Size = New System.Drawing.Size(122, 18)
        Me.lblRouter.TabIndex = 8
        Me.lblRouter.Text = "Router IP Address:"
        Me.lblRouter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRouter.Visible = False
        '
        'pbRecap
        '
        Me.pbRecap.BackColor = System.Drawing.Color.Transparent
        Me.pbRecap.Image = CType(resources.GetObject("pbRecap.Image"), System.Drawing.Image)
        Me.pbRecap.Location = New System.Drawing.Point(430, 580)
        Me.pbRecap.Name = "pbRecap"
        Me.pbRecap.Size = New System.Drawing.Size(92, 44)
        Me.pbRecap.TabIndex = 215
        Me.pbRecap.TabStop = False
        '
        'pbUpdate
        '
        Me.pbUpdate.BackColor = System.Drawing.Color.Transparent
        Me.pbUpdate.Enabled = False
        Me.pbUpdate.Image = CType(resources.GetObject("pbUpdate.Image"), System.Drawing.Image)
        Me.pbUpdate.Location = New System.Drawing.Point(335, 580)
        Me.pbUpdate.Name = "pbUpdate"
        Me.pbUpdate.Size = New System.Drawing.Size(92, 44)
        Me.pbUpdate.TabIndex = 148
        Me.pbUpdate.TabStop = False
        Me.pbUpdate.Visible = False
        '
        'pbMonitor
        '
        Me.pbMonitor.BackColor = System.Drawing.Color.Transparent
        Me.pbMonitor.Image = CType(resources.GetObject("pbMonitor.Image"), System.Drawing.Image)
        Me.pbMonitor.Location = New System.Drawing.Point(813, 580)
        Me.pbMonitor.Name = "pbMonitor"
        Me.pbMonitor.Size = New System.Drawing.Size(92, 44)
        Me.pbMonitor.TabIndex = 147
        Me.pbMonitor.TabStop = False
        '
        'pbAssignAll
        '
        Me.pbAssignAll.Enabled = False
        Me.pbAssignAll.Image = CType(resources.GetObject("pbAssignAll.Image"), System.Drawing.Image)
        Me.pbAssignAll.Location = New System.Drawing.Point(40, 580)
        Me.pbAssignAll.Name = "pbAssignAll"
        Me.pbAssignAll.Size = New System.Drawing.Size(92, 44)
        Me.pbAssignAll.TabIndex = 213
        Me.pbAssignAll.TabStop = False
        Me.pbAssignAll.Visible = False
        '
        'lblMACAddress
        '
        Me.lblMACAddress.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMACAddress.Location = New System.Drawing.Point(521, 608)
        Me.lblMACAddress.Name = "lblMACAddress"
        Me.lblMACAddress.Size = New System.Drawing.Size(135, 18)
        Me.lblMACAddress.TabIndex = 10
        Me.lblMACAddress.Text = "Router MAC Address:"
        Me.lblMACAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMACAddress.Visible = False
        '
        'pbCopy
        '
        Me.pbCopy.BackColor = System.Drawing.Color.Transparent
        Me.pbCopy.Enabled = False
        Me.pbCopy.Image = CType(resources.GetObject("pbCopy.Image"), System.Drawing.Image)
        Me.pbCopy.Location = New System.Drawing.Point(160, 588)
        Me.pbCopy.Name = "pbCopy"
        Me.pbCopy.Size = New System.Drawing.Size(76, 32)
        Me.pbCopy.TabIndex = 213
        Me.pbCopy.TabStop = False
        Me.pbCopy.Visible = False
        '
        'pbSave
        '
        Me.pbSave.Enabled = False
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(160, 588)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(76, 32)
        Me.pbSave.TabIndex = 150
        Me.pbSave.TabStop = False
        Me.pbSave.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.grdTWAlloc)
        Me.GroupBox6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(237, 402)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(667, 175)
        Me.GroupBox6.TabIndex = 700
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Room Allocations"
        Me.GroupBox6.Visible = False
        '
        'grdTWAlloc
        '
        Me.grdTWAlloc.ColumnInfo = "12,0,0,0,0,100,Columns:"
        Me.grdTWAlloc.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdTWAlloc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTWAlloc.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdTWAlloc.Location = New System.Drawing.Point(8, 16)
        Me.grdTWAlloc.Name = "grdTWAlloc"
        Me.grdTWAlloc.Rows.Count = 1
        Me.grdTWAlloc.Rows.DefaultSize = 20
        Me.grdTWAlloc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdTWAlloc.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdTWAlloc.Size = New System.Drawing.Size(652, 152)
        Me.grdTWAlloc.StyleInfo = resources.GetString("grdTWAlloc.StyleInfo")
        Me.grdTWAlloc.TabIndex = 701
        '
        'tmrCancel
        '
        Me.tmrCancel.Interval = 6000
        '
        'frmSetIntAccBWTW
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetIntAccBWTW"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSetIntAccBWTW"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GrpRateLevel.ResumeLayout(False)
        CType(Me.grdTWRateLevelAlloc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.grdTWRT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxSeasons.ResumeLayout(False)
        CType(Me.grdSeasons, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCom2.ResumeLayout(False)
        Me.gbCom2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.pbCheckCompare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLORDATIXSetup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRecap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAssignAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.grdTWAlloc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
