Partial Class frm_WISetIntAcc
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
     Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_WISetIntAcc))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.grdILAlloc = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.grdILRT = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbRecap = New System.Windows.Forms.PictureBox()
        Me.GroupBoxSeasons = New System.Windows.Forms.GroupBox()
        Me.pbRmType = New System.Windows.Forms.Button()
        Me.pbGroupAlloc = New System.Windows.Forms.Button()
        Me.grdSeasons = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.btnPlanCodes = New System.Windows.Forms.Button()
        Me.pbSendRes = New System.Windows.Forms.Button()
        Me.pbAvail = New System.Windows.Forms.Button()
        Me.btnPCAlloc = New System.Windows.Forms.Button()
        Me.pbAssignAll = New System.Windows.Forms.PictureBox()
        Me.pbUpdate = New System.Windows.Forms.PictureBox()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.pbMonitor = New System.Windows.Forms.PictureBox()
        Me.gbCom2 = New System.Windows.Forms.GroupBox()
        Me.ChkSyncRatesNightly = New System.Windows.Forms.CheckBox()
        Me.chkSendRes = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTimeBR = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnPing = New System.Windows.Forms.Button()
        Me.cboHoldPolicy = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtURLRequest = New System.Windows.Forms.TextBox()
        Me.txtURLUpdate = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboMktSeg = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboRefMet = New System.Windows.Forms.ComboBox()
        Me.cboDefReason = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboRoomType = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkTA = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.txtUsr = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtNumDays = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboDefCityLgr = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pbCopy = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdILAlloc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdILRT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRecap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxSeasons.SuspendLayout()
        CType(Me.grdSeasons, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAssignAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCom2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.pbCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.pbRecap)
        Me.GroupBox1.Controls.Add(Me.GroupBoxSeasons)
        Me.GroupBox1.Controls.Add(Me.pbAssignAll)
        Me.GroupBox1.Controls.Add(Me.pbUpdate)
        Me.GroupBox1.Controls.Add(Me.pbSave)
        Me.GroupBox1.Controls.Add(Me.pbMonitor)
        Me.GroupBox1.Controls.Add(Me.gbCom2)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.pbCopy)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 632)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CENTRAL RESERVATIONS"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 600)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(436, 18)
        Me.Label16.TabIndex = 218
        Me.Label16.Text = "THRESHOLD = # of remaining rooms to report availability realtime"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(12, 580)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(436, 18)
        Me.Label15.TabIndex = 217
        Me.Label15.Text = "# CLOSE = # of rooms at which to send a close && reduce availability"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.grdILAlloc)
        Me.GroupBox6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(320, 360)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(584, 216)
        Me.GroupBox6.TabIndex = 149
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Room Allocations"
        '
        'grdILAlloc
        '
        Me.grdILAlloc.ColumnInfo = "12,0,0,0,0,100,Columns:"
        Me.grdILAlloc.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdILAlloc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdILAlloc.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdILAlloc.Location = New System.Drawing.Point(12, 26)
        Me.grdILAlloc.Name = "grdILAlloc"
        Me.grdILAlloc.Rows.Count = 1
        Me.grdILAlloc.Rows.DefaultSize = 20
        Me.grdILAlloc.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdILAlloc.Size = New System.Drawing.Size(564, 184)
        Me.grdILAlloc.TabIndex = 136
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.grdILRT)
        Me.GroupBox5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(8, 360)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(316, 216)
        Me.GroupBox5.TabIndex = 132
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Room Types"
        '
        'grdILRT
        '
        Me.grdILRT.ColumnInfo = "7,0,0,0,0,100,Columns:"
        Me.grdILRT.Enabled = False
        Me.grdILRT.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdILRT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdILRT.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdILRT.Location = New System.Drawing.Point(8, 27)
        Me.grdILRT.Name = "grdILRT"
        Me.grdILRT.Rows.Count = 1
        Me.grdILRT.Rows.DefaultSize = 20
        Me.grdILRT.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdILRT.Size = New System.Drawing.Size(296, 184)
        Me.grdILRT.TabIndex = 135
        Me.grdILRT.Visible = False
        '
        'pbRecap
        '
        Me.pbRecap.BackColor = System.Drawing.Color.Transparent
        Me.pbRecap.Location = New System.Drawing.Point(452, 580)
        Me.pbRecap.Name = "pbRecap"
        Me.pbRecap.Size = New System.Drawing.Size(92, 44)
        Me.pbRecap.TabIndex = 215
        Me.pbRecap.TabStop = False
        Me.pbRecap.Visible = False
        '
        'GroupBoxSeasons
        '
        Me.GroupBoxSeasons.Controls.Add(Me.pbRmType)
        Me.GroupBoxSeasons.Controls.Add(Me.pbGroupAlloc)
        Me.GroupBoxSeasons.Controls.Add(Me.grdSeasons)
        Me.GroupBoxSeasons.Controls.Add(Me.btnPlanCodes)
        Me.GroupBoxSeasons.Controls.Add(Me.pbSendRes)
        Me.GroupBoxSeasons.Controls.Add(Me.pbAvail)
        Me.GroupBoxSeasons.Controls.Add(Me.btnPCAlloc)
        Me.GroupBoxSeasons.Location = New System.Drawing.Point(7, 156)
        Me.GroupBoxSeasons.Name = "GroupBoxSeasons"
        Me.GroupBoxSeasons.Size = New System.Drawing.Size(896, 200)
        Me.GroupBoxSeasons.TabIndex = 100
        Me.GroupBoxSeasons.TabStop = False
        Me.GroupBoxSeasons.Text = "Seasons"
        '
        'pbRmType
        '
        Me.pbRmType.BackColor = System.Drawing.Color.Transparent
        Me.pbRmType.BackgroundImage = CType(resources.GetObject("pbRmType.BackgroundImage"), System.Drawing.Image)
        Me.pbRmType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbRmType.ForeColor = System.Drawing.Color.Transparent
        Me.pbRmType.Location = New System.Drawing.Point(271, 164)
        Me.pbRmType.Name = "pbRmType"
        Me.pbRmType.Size = New System.Drawing.Size(148, 28)
        Me.pbRmType.TabIndex = 183
        Me.pbRmType.UseVisualStyleBackColor = False
        '
        'pbGroupAlloc
        '
        Me.pbGroupAlloc.Enabled = False
        Me.pbGroupAlloc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbGroupAlloc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbGroupAlloc.ForeColor = System.Drawing.Color.Transparent
        Me.pbGroupAlloc.Location = New System.Drawing.Point(6, 164)
        Me.pbGroupAlloc.Name = "pbGroupAlloc"
        Me.pbGroupAlloc.Size = New System.Drawing.Size(103, 28)
        Me.pbGroupAlloc.TabIndex = 182
        Me.pbGroupAlloc.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.pbGroupAlloc.UseVisualStyleBackColor = False
        Me.pbGroupAlloc.Visible = False
        '
        'grdSeasons
        '
        Me.grdSeasons.ColumnInfo = "16,0,0,0,0,110,Columns:"
        Me.grdSeasons.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdSeasons.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdSeasons.Location = New System.Drawing.Point(8, 24)
        Me.grdSeasons.Name = "grdSeasons"
        Me.grdSeasons.Rows.Count = 3
        Me.grdSeasons.Rows.DefaultSize = 22
        Me.grdSeasons.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdSeasons.ShowCursor = True
        Me.grdSeasons.Size = New System.Drawing.Size(880, 136)
        Me.grdSeasons.StyleInfo = resources.GetString("grdSeasons.StyleInfo")
        Me.grdSeasons.TabIndex = 134
        '
        'btnPlanCodes
        '
        Me.btnPlanCodes.BackColor = System.Drawing.Color.Transparent
        Me.btnPlanCodes.BackgroundImage = CType(resources.GetObject("btnPlanCodes.BackgroundImage"), System.Drawing.Image)
        Me.btnPlanCodes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlanCodes.ForeColor = System.Drawing.Color.Transparent
        Me.btnPlanCodes.Location = New System.Drawing.Point(426, 164)
        Me.btnPlanCodes.Name = "btnPlanCodes"
        Me.btnPlanCodes.Size = New System.Drawing.Size(148, 28)
        Me.btnPlanCodes.TabIndex = 180
        Me.btnPlanCodes.UseVisualStyleBackColor = False
        '
        'pbSendRes
        '
        Me.pbSendRes.Enabled = False
        Me.pbSendRes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbSendRes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbSendRes.ForeColor = System.Drawing.Color.Transparent
        Me.pbSendRes.Location = New System.Drawing.Point(116, 164)
        Me.pbSendRes.Name = "pbSendRes"
        Me.pbSendRes.Size = New System.Drawing.Size(148, 28)
        Me.pbSendRes.TabIndex = 172
        Me.pbSendRes.UseVisualStyleBackColor = False
        Me.pbSendRes.Visible = False
        '
        'pbAvail
        '
        Me.pbAvail.BackColor = System.Drawing.Color.Transparent
        Me.pbAvail.BackgroundImage = CType(resources.GetObject("pbAvail.BackgroundImage"), System.Drawing.Image)
        Me.pbAvail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbAvail.ForeColor = System.Drawing.Color.Transparent
        Me.pbAvail.Location = New System.Drawing.Point(736, 164)
        Me.pbAvail.Name = "pbAvail"
        Me.pbAvail.Size = New System.Drawing.Size(148, 28)
        Me.pbAvail.TabIndex = 181
        Me.pbAvail.UseVisualStyleBackColor = False
        '
        'btnPCAlloc
        '
        Me.btnPCAlloc.Enabled = False
        Me.btnPCAlloc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPCAlloc.ForeColor = System.Drawing.Color.Transparent
        Me.btnPCAlloc.Location = New System.Drawing.Point(581, 164)
        Me.btnPCAlloc.Name = "btnPCAlloc"
        Me.btnPCAlloc.Size = New System.Drawing.Size(148, 28)
        Me.btnPCAlloc.TabIndex = 214
        Me.btnPCAlloc.Visible = False
        '
        'pbAssignAll
        '
        Me.pbAssignAll.Enabled = False
        Me.pbAssignAll.Location = New System.Drawing.Point(548, 580)
        Me.pbAssignAll.Name = "pbAssignAll"
        Me.pbAssignAll.Size = New System.Drawing.Size(92, 44)
        Me.pbAssignAll.TabIndex = 213
        Me.pbAssignAll.TabStop = False
        Me.pbAssignAll.Visible = False
        '
        'pbUpdate
        '
        Me.pbUpdate.BackColor = System.Drawing.Color.Transparent
        Me.pbUpdate.Enabled = False
        Me.pbUpdate.Location = New System.Drawing.Point(348, 580)
        Me.pbUpdate.Name = "pbUpdate"
        Me.pbUpdate.Size = New System.Drawing.Size(92, 44)
        Me.pbUpdate.TabIndex = 148
        Me.pbUpdate.TabStop = False
        Me.pbUpdate.Visible = False
        '
        'pbSave
        '
        Me.pbSave.Enabled = False
        Me.pbSave.Location = New System.Drawing.Point(724, 584)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(76, 32)
        Me.pbSave.TabIndex = 150
        Me.pbSave.TabStop = False
        Me.pbSave.Visible = False
        '
        'pbMonitor
        '
        Me.pbMonitor.BackColor = System.Drawing.Color.Transparent
        Me.pbMonitor.Location = New System.Drawing.Point(812, 580)
        Me.pbMonitor.Name = "pbMonitor"
        Me.pbMonitor.Size = New System.Drawing.Size(92, 44)
        Me.pbMonitor.TabIndex = 147
        Me.pbMonitor.TabStop = False
        '
        'gbCom2
        '
        Me.gbCom2.Controls.Add(Me.ChkSyncRatesNightly)
        Me.gbCom2.Controls.Add(Me.chkSendRes)
        Me.gbCom2.Controls.Add(Me.Label14)
        Me.gbCom2.Controls.Add(Me.txtTimeBR)
        Me.gbCom2.Controls.Add(Me.Label13)
        Me.gbCom2.Controls.Add(Me.btnPing)
        Me.gbCom2.Controls.Add(Me.cboHoldPolicy)
        Me.gbCom2.Controls.Add(Me.Label2)
        Me.gbCom2.Controls.Add(Me.txtURLRequest)
        Me.gbCom2.Controls.Add(Me.txtURLUpdate)
        Me.gbCom2.Controls.Add(Me.Label7)
        Me.gbCom2.Controls.Add(Me.Label8)
        Me.gbCom2.Controls.Add(Me.cboMktSeg)
        Me.gbCom2.Controls.Add(Me.Label6)
        Me.gbCom2.Controls.Add(Me.Label1)
        Me.gbCom2.Controls.Add(Me.cboRefMet)
        Me.gbCom2.Controls.Add(Me.cboDefReason)
        Me.gbCom2.Controls.Add(Me.Label10)
        Me.gbCom2.Controls.Add(Me.cboRoomType)
        Me.gbCom2.Controls.Add(Me.Label4)
        Me.gbCom2.Controls.Add(Me.chkTA)
        Me.gbCom2.Location = New System.Drawing.Point(292, 16)
        Me.gbCom2.Name = "gbCom2"
        Me.gbCom2.Size = New System.Drawing.Size(612, 140)
        Me.gbCom2.TabIndex = 164
        Me.gbCom2.TabStop = False
        Me.gbCom2.Text = "Communications Settings"
        Me.gbCom2.Visible = False
        '
        'ChkSyncRatesNightly
        '
        Me.ChkSyncRatesNightly.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSyncRatesNightly.Checked = True
        Me.ChkSyncRatesNightly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSyncRatesNightly.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSyncRatesNightly.Location = New System.Drawing.Point(220, 116)
        Me.ChkSyncRatesNightly.Name = "ChkSyncRatesNightly"
        Me.ChkSyncRatesNightly.Size = New System.Drawing.Size(154, 20)
        Me.ChkSyncRatesNightly.TabIndex = 142
        Me.ChkSyncRatesNightly.Text = "Sync Rates Nightly"
        Me.ChkSyncRatesNightly.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSyncRatesNightly.UseVisualStyleBackColor = False
        '
        'chkSendRes
        '
        Me.chkSendRes.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSendRes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSendRes.Location = New System.Drawing.Point(12, 116)
        Me.chkSendRes.Name = "chkSendRes"
        Me.chkSendRes.Size = New System.Drawing.Size(200, 20)
        Me.chkSendRes.TabIndex = 139
        Me.chkSendRes.Text = "Send Reservation to CRS"
        Me.chkSendRes.UseVisualStyleBackColor = False
        Me.chkSendRes.Visible = False
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(160, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 18)
        Me.Label14.TabIndex = 138
        Me.Label14.Text = "minutes"
        '
        'txtTimeBR
        '
        Me.txtTimeBR.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeBR.Location = New System.Drawing.Point(100, 68)
        Me.txtTimeBR.Name = "txtTimeBR"
        Me.txtTimeBR.Size = New System.Drawing.Size(56, 23)
        Me.txtTimeBR.TabIndex = 137
        Me.txtTimeBR.Text = "10"
        Me.txtTimeBR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 68)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(84, 18)
        Me.Label13.TabIndex = 136
        Me.Label13.Text = "Time to BR"
        '
        'btnPing
        '
        Me.btnPing.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnPing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPing.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPing.ForeColor = System.Drawing.Color.White
        Me.btnPing.Location = New System.Drawing.Point(320, 72)
        Me.btnPing.Name = "btnPing"
        Me.btnPing.Size = New System.Drawing.Size(56, 32)
        Me.btnPing.TabIndex = 129
        Me.btnPing.Text = "PING"
        Me.btnPing.UseVisualStyleBackColor = False
        '
        'cboHoldPolicy
        '
        Me.cboHoldPolicy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHoldPolicy.ItemHeight = 14
        Me.cboHoldPolicy.Items.AddRange(New Object() {"4PM", "6PM"})
        Me.cboHoldPolicy.Location = New System.Drawing.Point(100, 96)
        Me.cboHoldPolicy.Name = "cboHoldPolicy"
        Me.cboHoldPolicy.Size = New System.Drawing.Size(56, 22)
        Me.cboHoldPolicy.TabIndex = 134
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 18)
        Me.Label2.TabIndex = 133
        Me.Label2.Text = "Hold Policy"
        '
        'txtURLRequest
        '
        Me.txtURLRequest.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtURLRequest.Location = New System.Drawing.Point(100, 44)
        Me.txtURLRequest.MaxLength = 200
        Me.txtURLRequest.Name = "txtURLRequest"
        Me.txtURLRequest.Size = New System.Drawing.Size(276, 23)
        Me.txtURLRequest.TabIndex = 2
        '
        'txtURLUpdate
        '
        Me.txtURLUpdate.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtURLUpdate.Location = New System.Drawing.Point(100, 20)
        Me.txtURLUpdate.MaxLength = 200
        Me.txtURLUpdate.Name = "txtURLUpdate"
        Me.txtURLUpdate.Size = New System.Drawing.Size(276, 23)
        Me.txtURLUpdate.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 18)
        Me.Label7.TabIndex = 77
        Me.Label7.Text = "URL Retrieve"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 18)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "URL Update"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboMktSeg
        '
        Me.cboMktSeg.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMktSeg.ItemHeight = 14
        Me.cboMktSeg.Location = New System.Drawing.Point(504, 20)
        Me.cboMktSeg.Name = "cboMktSeg"
        Me.cboMktSeg.Size = New System.Drawing.Size(100, 22)
        Me.cboMktSeg.TabIndex = 122
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(388, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(116, 18)
        Me.Label6.TabIndex = 122
        Me.Label6.Text = "Market Segment:"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(388, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 18)
        Me.Label1.TabIndex = 124
        Me.Label1.Text = "Referral Methods:"
        '
        'cboRefMet
        '
        Me.cboRefMet.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRefMet.ItemHeight = 14
        Me.cboRefMet.Location = New System.Drawing.Point(504, 42)
        Me.cboRefMet.Name = "cboRefMet"
        Me.cboRefMet.Size = New System.Drawing.Size(100, 22)
        Me.cboRefMet.TabIndex = 123
        '
        'cboDefReason
        '
        Me.cboDefReason.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefReason.ItemHeight = 14
        Me.cboDefReason.Location = New System.Drawing.Point(504, 64)
        Me.cboDefReason.Name = "cboDefReason"
        Me.cboDefReason.Size = New System.Drawing.Size(100, 22)
        Me.cboDefReason.TabIndex = 126
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(388, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 18)
        Me.Label10.TabIndex = 132
        Me.Label10.Text = "Reason For Stay:"
        '
        'cboRoomType
        '
        Me.cboRoomType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRoomType.ItemHeight = 14
        Me.cboRoomType.Location = New System.Drawing.Point(504, 86)
        Me.cboRoomType.Name = "cboRoomType"
        Me.cboRoomType.Size = New System.Drawing.Size(100, 22)
        Me.cboRoomType.TabIndex = 124
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(388, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 18)
        Me.Label4.TabIndex = 126
        Me.Label4.Text = "Room Type:"
        '
        'chkTA
        '
        Me.chkTA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTA.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTA.Location = New System.Drawing.Point(380, 115)
        Me.chkTA.Name = "chkTA"
        Me.chkTA.Size = New System.Drawing.Size(224, 20)
        Me.chkTA.TabIndex = 127
        Me.chkTA.Text = "Pay Travel Agent Commission"
        Me.chkTA.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtPwd)
        Me.GroupBox4.Controls.Add(Me.txtUsr)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.txtNumDays)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.cboDefCityLgr)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtID)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(288, 140)
        Me.GroupBox4.TabIndex = 123
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Format"
        '
        'txtPwd
        '
        Me.txtPwd.Location = New System.Drawing.Point(164, 112)
        Me.txtPwd.MaxLength = 30
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.Size = New System.Drawing.Size(100, 23)
        Me.txtPwd.TabIndex = 133
        '
        'txtUsr
        '
        Me.txtUsr.Location = New System.Drawing.Point(164, 88)
        Me.txtUsr.MaxLength = 30
        Me.txtUsr.Name = "txtUsr"
        Me.txtUsr.Size = New System.Drawing.Size(100, 23)
        Me.txtUsr.TabIndex = 132
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(24, 112)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(133, 18)
        Me.Label12.TabIndex = 131
        Me.Label12.Text = "Password"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(24, 88)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(133, 18)
        Me.Label11.TabIndex = 130
        Me.Label11.Text = "Username"
        '
        'txtNumDays
        '
        Me.txtNumDays.Location = New System.Drawing.Point(164, 64)
        Me.txtNumDays.Name = "txtNumDays"
        Me.txtNumDays.Size = New System.Drawing.Size(100, 23)
        Me.txtNumDays.TabIndex = 129
        Me.txtNumDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(24, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(133, 18)
        Me.Label9.TabIndex = 128
        Me.Label9.Text = "Max GDS Days"
        '
        'cboDefCityLgr
        '
        Me.cboDefCityLgr.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefCityLgr.Location = New System.Drawing.Point(164, 40)
        Me.cboDefCityLgr.Name = "cboDefCityLgr"
        Me.cboDefCityLgr.Size = New System.Drawing.Size(100, 22)
        Me.cboDefCityLgr.TabIndex = 127
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(133, 18)
        Me.Label3.TabIndex = 126
        Me.Label3.Text = "City Ledger:"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(164, 17)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(100, 23)
        Me.txtID.TabIndex = 125
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(133, 18)
        Me.Label5.TabIndex = 124
        Me.Label5.Text = "Property ID:"
        '
        'pbCopy
        '
        Me.pbCopy.BackColor = System.Drawing.Color.Transparent
        Me.pbCopy.Enabled = False
        Me.pbCopy.Location = New System.Drawing.Point(644, 584)
        Me.pbCopy.Name = "pbCopy"
        Me.pbCopy.Size = New System.Drawing.Size(76, 32)
        Me.pbCopy.TabIndex = 213
        Me.pbCopy.TabStop = False
        Me.pbCopy.Visible = False
        '
        'frm_WISetIntAcc
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_WISetIntAcc"
        Me.ShowInTaskbar = False
        Me.Text = "frm_WISetIntAcc"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.grdILAlloc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.grdILRT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRecap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxSeasons.ResumeLayout(False)
        CType(Me.grdSeasons, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAssignAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCom2.ResumeLayout(False)
        Me.gbCom2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.pbCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
