Partial Class frmSetIntAccCC
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntAccCC))
        Dim Style15 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style16 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style17 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style18 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style19 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style20 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style21 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Dim Style22 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnCONTACTNETVU = New System.Windows.Forms.Button()
        Me.btnCONNECTTEST = New System.Windows.Forms.Button()
        Me.btnIDDETAIL = New System.Windows.Forms.Button()
        Me.lblIPaddress = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtIPport2 = New System.Windows.Forms.TextBox()
        Me.lblIPaddress2 = New System.Windows.Forms.Label()
        Me.txtIPport = New System.Windows.Forms.TextBox()
        Me.cboMLVersion = New System.Windows.Forms.ComboBox()
        Me.lblIPport2 = New System.Windows.Forms.Label()
        Me.lblServiceName = New System.Windows.Forms.Label()
        Me.lblIPport = New System.Windows.Forms.Label()
        Me.txtIPaddress = New System.Windows.Forms.TextBox()
        Me.txtServiceName = New System.Windows.Forms.TextBox()
        Me.txtIPaddress2 = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.btnGETVER = New System.Windows.Forms.Button()
        Me.btnRESET = New System.Windows.Forms.Button()
        Me.btnREBOOT = New System.Windows.Forms.Button()
        Me.btnDIAG = New System.Windows.Forms.Button()
        Me.btnResetPinPad = New System.Windows.Forms.Button()
        Me.grdCCLane = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.rbTokenize = New System.Windows.Forms.RadioButton()
        Me.btnTokenize = New System.Windows.Forms.Button()
        Me.btnReleasePendingAuths = New System.Windows.Forms.Button()
        Me.rbFinished = New System.Windows.Forms.RadioButton()
        Me.rbTotals = New System.Windows.Forms.RadioButton()
        Me.rbDetail = New System.Windows.Forms.RadioButton()
        Me.rbSum = New System.Windows.Forms.RadioButton()
        Me.rbReversal = New System.Windows.Forms.RadioButton()
        Me.rbINC = New System.Windows.Forms.RadioButton()
        Me.rbAUTH = New System.Windows.Forms.RadioButton()
        Me.rbMT = New System.Windows.Forms.RadioButton()
        Me.txtAuthCode = New System.Windows.Forms.TextBox()
        Me.lblAuthCode = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.txtCCexp = New System.Windows.Forms.TextBox()
        Me.lblCCexp = New System.Windows.Forms.Label()
        Me.txtCCnum = New System.Windows.Forms.TextBox()
        Me.lblCCnum = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnModify = New System.Windows.Forms.PictureBox()
        Me.lblUSCntry = New System.Windows.Forms.Label()
        Me.lblUSCrncy = New System.Windows.Forms.Label()
        Me.lblUS = New System.Windows.Forms.Label()
        Me.txtCountryCode = New System.Windows.Forms.TextBox()
        Me.txtCurrencyCode = New System.Windows.Forms.TextBox()
        Me.lblCountryCode = New System.Windows.Forms.Label()
        Me.lblCurrencyCode = New System.Windows.Forms.Label()
        Me.txtPropertyName = New System.Windows.Forms.Label()
        Me.lblPropertyName = New System.Windows.Forms.Label()
        Me.txtMCC = New System.Windows.Forms.TextBox()
        Me.lblMCC = New System.Windows.Forms.Label()
        Me.cboTZ = New System.Windows.Forms.ComboBox()
        Me.lblTZ = New System.Windows.Forms.Label()
        Me.txtTerminal = New System.Windows.Forms.TextBox()
        Me.lblTerminal = New System.Windows.Forms.Label()
        Me.txtAgent = New System.Windows.Forms.TextBox()
        Me.lblAgent = New System.Windows.Forms.Label()
        Me.txtStore = New System.Windows.Forms.TextBox()
        Me.lblStore = New System.Windows.Forms.Label()
        Me.txtChain = New System.Windows.Forms.TextBox()
        Me.lblChain = New System.Windows.Forms.Label()
        Me.txtBIN = New System.Windows.Forms.TextBox()
        Me.lblBIN = New System.Windows.Forms.Label()
        Me.txtPortID = New System.Windows.Forms.TextBox()
        Me.lblPortID = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkPartialAuths = New System.Windows.Forms.CheckBox()
        Me.txtMaxDaysToAuth = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFutureDays = New System.Windows.Forms.TextBox()
        Me.txtPerDay = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.rbCES = New System.Windows.Forms.RadioButton()
        Me.rbCFN = New System.Windows.Forms.RadioButton()
        Me.rbAES = New System.Windows.Forms.RadioButton()
        Me.rbAFN = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkOneTime = New System.Windows.Forms.CheckBox()
        Me.txtTerminalID = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMerchantID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnViewLog = New System.Windows.Forms.Button()
        Me.pbUpdate = New System.Windows.Forms.PictureBox()
        Me.pbMonitor = New System.Windows.Forms.PictureBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lstAccType = New System.Windows.Forms.CheckedListBox()
        Me.txtTrack1 = New System.Windows.Forms.TextBox()
        Me.txtTrack2 = New System.Windows.Forms.TextBox()
        Me.lblTokenize = New System.Windows.Forms.Label()
        Me.prgTokenize = New System.Windows.Forms.ProgressBar()
        Me.gbSettings1 = New System.Windows.Forms.GroupBox()
        Me.txtModemInit = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtPhoneNum2 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPhoneNum1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboPort = New System.Windows.Forms.ComboBox()
        Me.cboParity = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cboStop = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cboData = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cboBaud = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpCCLane = New System.Windows.Forms.GroupBox()
        Me.lblPacket = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cboPinPad = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.grdCCLane, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.btnModify, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.gbSettings1.SuspendLayout()
        CType(Me.cboPinPad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Controls.Add(Me.rbTokenize)
        Me.GroupBox1.Controls.Add(Me.btnTokenize)
        Me.GroupBox1.Controls.Add(Me.btnReleasePendingAuths)
        Me.GroupBox1.Controls.Add(Me.rbFinished)
        Me.GroupBox1.Controls.Add(Me.rbTotals)
        Me.GroupBox1.Controls.Add(Me.rbDetail)
        Me.GroupBox1.Controls.Add(Me.rbSum)
        Me.GroupBox1.Controls.Add(Me.rbReversal)
        Me.GroupBox1.Controls.Add(Me.rbINC)
        Me.GroupBox1.Controls.Add(Me.rbAUTH)
        Me.GroupBox1.Controls.Add(Me.rbMT)
        Me.GroupBox1.Controls.Add(Me.txtAuthCode)
        Me.GroupBox1.Controls.Add(Me.lblAuthCode)
        Me.GroupBox1.Controls.Add(Me.txtAmount)
        Me.GroupBox1.Controls.Add(Me.lblAmount)
        Me.GroupBox1.Controls.Add(Me.pbSave)
        Me.GroupBox1.Controls.Add(Me.btnProcess)
        Me.GroupBox1.Controls.Add(Me.txtCCexp)
        Me.GroupBox1.Controls.Add(Me.lblCCexp)
        Me.GroupBox1.Controls.Add(Me.txtCCnum)
        Me.GroupBox1.Controls.Add(Me.lblCCnum)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.pbUpdate)
        Me.GroupBox1.Controls.Add(Me.pbMonitor)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.txtTrack1)
        Me.GroupBox1.Controls.Add(Me.txtTrack2)
        Me.GroupBox1.Controls.Add(Me.lblTokenize)
        Me.GroupBox1.Controls.Add(Me.prgTokenize)
        Me.GroupBox1.Controls.Add(Me.gbSettings1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 588)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CREDIT CARD"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(218, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(682, 210)
        Me.TabControl1.TabIndex = 190
        Me.TabControl1.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.TabPage1.Controls.Add(Me.btnCONTACTNETVU)
        Me.TabPage1.Controls.Add(Me.btnCONNECTTEST)
        Me.TabPage1.Controls.Add(Me.btnIDDETAIL)
        Me.TabPage1.Controls.Add(Me.lblIPaddress)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtIPport2)
        Me.TabPage1.Controls.Add(Me.lblIPaddress2)
        Me.TabPage1.Controls.Add(Me.txtIPport)
        Me.TabPage1.Controls.Add(Me.cboMLVersion)
        Me.TabPage1.Controls.Add(Me.lblIPport2)
        Me.TabPage1.Controls.Add(Me.lblServiceName)
        Me.TabPage1.Controls.Add(Me.lblIPport)
        Me.TabPage1.Controls.Add(Me.txtIPaddress)
        Me.TabPage1.Controls.Add(Me.txtServiceName)
        Me.TabPage1.Controls.Add(Me.txtIPaddress2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(674, 181)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Communication Settings"
        '
        'btnCONTACTNETVU
        '
        Me.btnCONTACTNETVU.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCONTACTNETVU.Location = New System.Drawing.Point(527, 68)
        Me.btnCONTACTNETVU.Name = "btnCONTACTNETVU"
        Me.btnCONTACTNETVU.Size = New System.Drawing.Size(137, 34)
        Me.btnCONTACTNETVU.TabIndex = 22
        Me.btnCONTACTNETVU.Text = "CONTACT NETVU"
        Me.btnCONTACTNETVU.Visible = False
        '
        'btnCONNECTTEST
        '
        Me.btnCONNECTTEST.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCONNECTTEST.Location = New System.Drawing.Point(527, 14)
        Me.btnCONNECTTEST.Name = "btnCONNECTTEST"
        Me.btnCONNECTTEST.Size = New System.Drawing.Size(137, 34)
        Me.btnCONNECTTEST.TabIndex = 21
        Me.btnCONNECTTEST.Text = "CONNECT TEST"
        Me.btnCONNECTTEST.Visible = False
        '
        'btnIDDETAIL
        '
        Me.btnIDDETAIL.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIDDETAIL.Location = New System.Drawing.Point(527, 120)
        Me.btnIDDETAIL.Name = "btnIDDETAIL"
        Me.btnIDDETAIL.Size = New System.Drawing.Size(137, 34)
        Me.btnIDDETAIL.TabIndex = 23
        Me.btnIDDETAIL.Text = "ID DETAIL"
        Me.btnIDDETAIL.Visible = False
        '
        'lblIPaddress
        '
        Me.lblIPaddress.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPaddress.Location = New System.Drawing.Point(6, 3)
        Me.lblIPaddress.Name = "lblIPaddress"
        Me.lblIPaddress.Size = New System.Drawing.Size(188, 17)
        Me.lblIPaddress.TabIndex = 0
        Me.lblIPaddress.Text = "Primary URL"
        Me.lblIPaddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 126)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(124, 17)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Version"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Visible = False
        '
        'txtIPport2
        '
        Me.txtIPport2.Location = New System.Drawing.Point(450, 61)
        Me.txtIPport2.Name = "txtIPport2"
        Me.txtIPport2.Size = New System.Drawing.Size(58, 23)
        Me.txtIPport2.TabIndex = 7
        Me.txtIPport2.Visible = False
        '
        'lblIPaddress2
        '
        Me.lblIPaddress2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPaddress2.Location = New System.Drawing.Point(6, 45)
        Me.lblIPaddress2.Name = "lblIPaddress2"
        Me.lblIPaddress2.Size = New System.Drawing.Size(188, 16)
        Me.lblIPaddress2.TabIndex = 4
        Me.lblIPaddress2.Text = "Secondary URL"
        Me.lblIPaddress2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIPport
        '
        Me.txtIPport.Location = New System.Drawing.Point(450, 20)
        Me.txtIPport.Name = "txtIPport"
        Me.txtIPport.Size = New System.Drawing.Size(58, 23)
        Me.txtIPport.TabIndex = 3
        Me.txtIPport.Visible = False
        '
        'cboMLVersion
        '
        Me.cboMLVersion.Items.AddRange(New Object() {"101", "300", "301"})
        Me.cboMLVersion.Location = New System.Drawing.Point(9, 143)
        Me.cboMLVersion.Name = "cboMLVersion"
        Me.cboMLVersion.Size = New System.Drawing.Size(108, 24)
        Me.cboMLVersion.TabIndex = 11
        Me.cboMLVersion.Visible = False
        '
        'lblIPport2
        '
        Me.lblIPport2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPport2.Location = New System.Drawing.Point(447, 44)
        Me.lblIPport2.Name = "lblIPport2"
        Me.lblIPport2.Size = New System.Drawing.Size(51, 18)
        Me.lblIPport2.TabIndex = 6
        Me.lblIPport2.Text = "Port"
        Me.lblIPport2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblIPport2.Visible = False
        '
        'lblServiceName
        '
        Me.lblServiceName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServiceName.Location = New System.Drawing.Point(6, 86)
        Me.lblServiceName.Name = "lblServiceName"
        Me.lblServiceName.Size = New System.Drawing.Size(263, 15)
        Me.lblServiceName.TabIndex = 8
        Me.lblServiceName.Text = "Service Name"
        Me.lblServiceName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblServiceName.Visible = False
        '
        'lblIPport
        '
        Me.lblIPport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPport.Location = New System.Drawing.Point(447, 2)
        Me.lblIPport.Name = "lblIPport"
        Me.lblIPport.Size = New System.Drawing.Size(49, 18)
        Me.lblIPport.TabIndex = 2
        Me.lblIPport.Text = "Port"
        Me.lblIPport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblIPport.Visible = False
        '
        'txtIPaddress
        '
        Me.txtIPaddress.Location = New System.Drawing.Point(9, 20)
        Me.txtIPaddress.Name = "txtIPaddress"
        Me.txtIPaddress.Size = New System.Drawing.Size(432, 23)
        Me.txtIPaddress.TabIndex = 1
        '
        'txtServiceName
        '
        Me.txtServiceName.Location = New System.Drawing.Point(9, 102)
        Me.txtServiceName.Name = "txtServiceName"
        Me.txtServiceName.Size = New System.Drawing.Size(283, 23)
        Me.txtServiceName.TabIndex = 9
        Me.txtServiceName.Visible = False
        '
        'txtIPaddress2
        '
        Me.txtIPaddress2.Location = New System.Drawing.Point(9, 61)
        Me.txtIPaddress2.Name = "txtIPaddress2"
        Me.txtIPaddress2.Size = New System.Drawing.Size(432, 23)
        Me.txtIPaddress2.TabIndex = 5
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.btnConnect)
        Me.TabPage2.Controls.Add(Me.btnGETVER)
        Me.TabPage2.Controls.Add(Me.btnRESET)
        Me.TabPage2.Controls.Add(Me.btnREBOOT)
        Me.TabPage2.Controls.Add(Me.btnDIAG)
        Me.TabPage2.Controls.Add(Me.btnResetPinPad)
        Me.TabPage2.Controls.Add(Me.grdCCLane)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(674, 181)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Lanes"
        '
        'btnConnect
        '
        Me.btnConnect.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConnect.Location = New System.Drawing.Point(598, 6)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(72, 26)
        Me.btnConnect.TabIndex = 170
        Me.btnConnect.Text = "CONNECT"
        Me.btnConnect.Visible = False
        '
        'btnGETVER
        '
        Me.btnGETVER.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGETVER.Location = New System.Drawing.Point(598, 34)
        Me.btnGETVER.Name = "btnGETVER"
        Me.btnGETVER.Size = New System.Drawing.Size(72, 26)
        Me.btnGETVER.TabIndex = 172
        Me.btnGETVER.Text = "VERSION"
        Me.btnGETVER.Visible = False
        '
        'btnRESET
        '
        Me.btnRESET.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRESET.Location = New System.Drawing.Point(598, 62)
        Me.btnRESET.Name = "btnRESET"
        Me.btnRESET.Size = New System.Drawing.Size(72, 26)
        Me.btnRESET.TabIndex = 173
        Me.btnRESET.Text = "RESET"
        Me.btnRESET.Visible = False
        '
        'btnREBOOT
        '
        Me.btnREBOOT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnREBOOT.Location = New System.Drawing.Point(598, 118)
        Me.btnREBOOT.Name = "btnREBOOT"
        Me.btnREBOOT.Size = New System.Drawing.Size(72, 26)
        Me.btnREBOOT.TabIndex = 175
        Me.btnREBOOT.Text = "REBOOT"
        Me.btnREBOOT.Visible = False
        '
        'btnDIAG
        '
        Me.btnDIAG.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDIAG.Location = New System.Drawing.Point(598, 146)
        Me.btnDIAG.Name = "btnDIAG"
        Me.btnDIAG.Size = New System.Drawing.Size(72, 26)
        Me.btnDIAG.TabIndex = 176
        Me.btnDIAG.Text = "DIAG"
        Me.btnDIAG.Visible = False
        '
        'btnResetPinPad
        '
        Me.btnResetPinPad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResetPinPad.Location = New System.Drawing.Point(598, 90)
        Me.btnResetPinPad.Name = "btnResetPinPad"
        Me.btnResetPinPad.Size = New System.Drawing.Size(72, 26)
        Me.btnResetPinPad.TabIndex = 174
        Me.btnResetPinPad.Text = "RELOAD"
        Me.btnResetPinPad.Visible = False
        '
        'grdCCLane
        '
        Me.grdCCLane.AllowAddNew = True
        Me.grdCCLane.AllowDelete = True
        Me.grdCCLane.BackColor = System.Drawing.Color.White
        Me.grdCCLane.CaptionHeight = 17
        Me.grdCCLane.EditDropDown = False
        Me.grdCCLane.ExtendRightColumn = True
        Me.grdCCLane.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCCLane.Location = New System.Drawing.Point(10, 10)
        Me.grdCCLane.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdCCLane.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdCCLane.Name = "grdCCLane"
        Me.grdCCLane.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdCCLane.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdCCLane.PreviewInfo.ZoomFactor = 75.0R
        Me.grdCCLane.PrintInfo.PageSettings = CType(resources.GetObject("grdCCLane.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdCCLane.PropBag = resources.GetString("grdCCLane.PropBag")
        Me.grdCCLane.RowHeight = 15
        Me.grdCCLane.Size = New System.Drawing.Size(585, 160)
        Me.grdCCLane.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdCCLane.TabIndex = 6
        Me.grdCCLane.TabStop = False
        Me.grdCCLane.Text = "C1TrueDBGrid1"
        '
        'rbTokenize
        '
        Me.rbTokenize.Checked = True
        Me.rbTokenize.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTokenize.Location = New System.Drawing.Point(116, 341)
        Me.rbTokenize.Name = "rbTokenize"
        Me.rbTokenize.Size = New System.Drawing.Size(100, 16)
        Me.rbTokenize.TabIndex = 189
        Me.rbTokenize.TabStop = True
        Me.rbTokenize.Text = "Tokenize"
        '
        'btnTokenize
        '
        Me.btnTokenize.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTokenize.Location = New System.Drawing.Point(8, 552)
        Me.btnTokenize.Name = "btnTokenize"
        Me.btnTokenize.Size = New System.Drawing.Size(207, 24)
        Me.btnTokenize.TabIndex = 186
        Me.btnTokenize.Text = "Tokenize CC #s"
        Me.btnTokenize.Visible = False
        '
        'btnReleasePendingAuths
        '
        Me.btnReleasePendingAuths.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReleasePendingAuths.Location = New System.Drawing.Point(8, 525)
        Me.btnReleasePendingAuths.Name = "btnReleasePendingAuths"
        Me.btnReleasePendingAuths.Size = New System.Drawing.Size(207, 24)
        Me.btnReleasePendingAuths.TabIndex = 185
        Me.btnReleasePendingAuths.Text = "Release All Pending Auths"
        Me.btnReleasePendingAuths.Visible = False
        '
        'rbFinished
        '
        Me.rbFinished.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFinished.Location = New System.Drawing.Point(116, 420)
        Me.rbFinished.Name = "rbFinished"
        Me.rbFinished.Size = New System.Drawing.Size(76, 16)
        Me.rbFinished.TabIndex = 184
        Me.rbFinished.Text = "Finished"
        Me.rbFinished.Visible = False
        '
        'rbTotals
        '
        Me.rbTotals.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTotals.Location = New System.Drawing.Point(116, 398)
        Me.rbTotals.Name = "rbTotals"
        Me.rbTotals.Size = New System.Drawing.Size(64, 16)
        Me.rbTotals.TabIndex = 183
        Me.rbTotals.Text = "Totals"
        Me.rbTotals.Visible = False
        '
        'rbDetail
        '
        Me.rbDetail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbDetail.Location = New System.Drawing.Point(8, 382)
        Me.rbDetail.Name = "rbDetail"
        Me.rbDetail.Size = New System.Drawing.Size(100, 16)
        Me.rbDetail.TabIndex = 182
        Me.rbDetail.Text = "Detail"
        Me.rbDetail.Visible = False
        '
        'rbSum
        '
        Me.rbSum.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSum.Location = New System.Drawing.Point(8, 404)
        Me.rbSum.Name = "rbSum"
        Me.rbSum.Size = New System.Drawing.Size(102, 16)
        Me.rbSum.TabIndex = 181
        Me.rbSum.Text = "Summary"
        Me.rbSum.Visible = False
        '
        'rbReversal
        '
        Me.rbReversal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbReversal.Location = New System.Drawing.Point(116, 382)
        Me.rbReversal.Name = "rbReversal"
        Me.rbReversal.Size = New System.Drawing.Size(103, 16)
        Me.rbReversal.TabIndex = 180
        Me.rbReversal.Text = "Reverse"
        Me.rbReversal.Visible = False
        '
        'rbINC
        '
        Me.rbINC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbINC.Location = New System.Drawing.Point(116, 360)
        Me.rbINC.Name = "rbINC"
        Me.rbINC.Size = New System.Drawing.Size(103, 16)
        Me.rbINC.TabIndex = 179
        Me.rbINC.Text = "Increment"
        Me.rbINC.Visible = False
        '
        'rbAUTH
        '
        Me.rbAUTH.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAUTH.Location = New System.Drawing.Point(8, 360)
        Me.rbAUTH.Name = "rbAUTH"
        Me.rbAUTH.Size = New System.Drawing.Size(102, 16)
        Me.rbAUTH.TabIndex = 178
        Me.rbAUTH.Text = "Authorize"
        Me.rbAUTH.Visible = False
        '
        'rbMT
        '
        Me.rbMT.Checked = True
        Me.rbMT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbMT.Location = New System.Drawing.Point(8, 338)
        Me.rbMT.Name = "rbMT"
        Me.rbMT.Size = New System.Drawing.Size(100, 16)
        Me.rbMT.TabIndex = 177
        Me.rbMT.TabStop = True
        Me.rbMT.Text = "Modem Test"
        '
        'txtAuthCode
        '
        Me.txtAuthCode.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuthCode.Location = New System.Drawing.Point(128, 312)
        Me.txtAuthCode.Name = "txtAuthCode"
        Me.txtAuthCode.Size = New System.Drawing.Size(88, 23)
        Me.txtAuthCode.TabIndex = 6
        '
        'lblAuthCode
        '
        Me.lblAuthCode.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuthCode.Location = New System.Drawing.Point(8, 312)
        Me.lblAuthCode.Name = "lblAuthCode"
        Me.lblAuthCode.Size = New System.Drawing.Size(120, 20)
        Me.lblAuthCode.TabIndex = 176
        Me.lblAuthCode.Text = "Auth Code:"
        '
        'txtAmount
        '
        Me.txtAmount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.Location = New System.Drawing.Point(128, 288)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(88, 23)
        Me.txtAmount.TabIndex = 5
        Me.txtAmount.Text = "50.00"
        '
        'lblAmount
        '
        Me.lblAmount.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(8, 288)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(120, 20)
        Me.lblAmount.TabIndex = 174
        Me.lblAmount.Text = "Amount:"
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(23, 430)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(76, 32)
        Me.pbSave.TabIndex = 170
        Me.pbSave.TabStop = False
        '
        'btnProcess
        '
        Me.btnProcess.Location = New System.Drawing.Point(116, 438)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(80, 24)
        Me.btnProcess.TabIndex = 169
        Me.btnProcess.Text = "Process"
        '
        'txtCCexp
        '
        Me.txtCCexp.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCCexp.Location = New System.Drawing.Point(128, 264)
        Me.txtCCexp.Name = "txtCCexp"
        Me.txtCCexp.Size = New System.Drawing.Size(88, 23)
        Me.txtCCexp.TabIndex = 4
        '
        'lblCCexp
        '
        Me.lblCCexp.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCCexp.Location = New System.Drawing.Point(8, 264)
        Me.lblCCexp.Name = "lblCCexp"
        Me.lblCCexp.Size = New System.Drawing.Size(120, 20)
        Me.lblCCexp.TabIndex = 167
        Me.lblCCexp.Text = "CC EXP (MMYY):"
        '
        'txtCCnum
        '
        Me.txtCCnum.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCCnum.Location = New System.Drawing.Point(96, 240)
        Me.txtCCnum.Name = "txtCCnum"
        Me.txtCCnum.Size = New System.Drawing.Size(120, 23)
        Me.txtCCnum.TabIndex = 3
        '
        'lblCCnum
        '
        Me.lblCCnum.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCCnum.Location = New System.Drawing.Point(8, 240)
        Me.lblCCnum.Name = "lblCCnum"
        Me.lblCCnum.Size = New System.Drawing.Size(88, 20)
        Me.lblCCnum.TabIndex = 165
        Me.lblCCnum.Text = "CC Number:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnModify)
        Me.GroupBox3.Controls.Add(Me.lblUSCntry)
        Me.GroupBox3.Controls.Add(Me.lblUSCrncy)
        Me.GroupBox3.Controls.Add(Me.lblUS)
        Me.GroupBox3.Controls.Add(Me.txtCountryCode)
        Me.GroupBox3.Controls.Add(Me.txtCurrencyCode)
        Me.GroupBox3.Controls.Add(Me.lblCountryCode)
        Me.GroupBox3.Controls.Add(Me.lblCurrencyCode)
        Me.GroupBox3.Controls.Add(Me.txtPropertyName)
        Me.GroupBox3.Controls.Add(Me.lblPropertyName)
        Me.GroupBox3.Controls.Add(Me.txtMCC)
        Me.GroupBox3.Controls.Add(Me.lblMCC)
        Me.GroupBox3.Controls.Add(Me.cboTZ)
        Me.GroupBox3.Controls.Add(Me.lblTZ)
        Me.GroupBox3.Controls.Add(Me.txtTerminal)
        Me.GroupBox3.Controls.Add(Me.lblTerminal)
        Me.GroupBox3.Controls.Add(Me.txtAgent)
        Me.GroupBox3.Controls.Add(Me.lblAgent)
        Me.GroupBox3.Controls.Add(Me.txtStore)
        Me.GroupBox3.Controls.Add(Me.lblStore)
        Me.GroupBox3.Controls.Add(Me.txtChain)
        Me.GroupBox3.Controls.Add(Me.lblChain)
        Me.GroupBox3.Controls.Add(Me.txtBIN)
        Me.GroupBox3.Controls.Add(Me.lblBIN)
        Me.GroupBox3.Controls.Add(Me.txtPortID)
        Me.GroupBox3.Controls.Add(Me.lblPortID)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.txtTerminalID)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtMerchantID)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.btnViewLog)
        Me.GroupBox3.Location = New System.Drawing.Point(222, 244)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(682, 336)
        Me.GroupBox3.TabIndex = 164
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Processing Information"
        '
        'btnModify
        '
        Me.btnModify.Image = CType(resources.GetObject("btnModify.Image"), System.Drawing.Image)
        Me.btnModify.Location = New System.Drawing.Point(136, 28)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(59, 20)
        Me.btnModify.TabIndex = 220
        Me.btnModify.TabStop = False
        '
        'lblUSCntry
        '
        Me.lblUSCntry.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUSCntry.Location = New System.Drawing.Point(624, 126)
        Me.lblUSCntry.Name = "lblUSCntry"
        Me.lblUSCntry.Size = New System.Drawing.Size(36, 18)
        Me.lblUSCntry.TabIndex = 191
        Me.lblUSCntry.Text = "'840'"
        Me.lblUSCntry.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUSCntry.Visible = False
        '
        'lblUSCrncy
        '
        Me.lblUSCrncy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUSCrncy.Location = New System.Drawing.Point(624, 90)
        Me.lblUSCrncy.Name = "lblUSCrncy"
        Me.lblUSCrncy.Size = New System.Drawing.Size(36, 18)
        Me.lblUSCrncy.TabIndex = 190
        Me.lblUSCrncy.Text = "'840'"
        Me.lblUSCrncy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUSCrncy.Visible = False
        '
        'lblUS
        '
        Me.lblUS.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUS.Location = New System.Drawing.Point(624, 68)
        Me.lblUS.Name = "lblUS"
        Me.lblUS.Size = New System.Drawing.Size(36, 18)
        Me.lblUS.TabIndex = 189
        Me.lblUS.Text = "US"
        Me.lblUS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblUS.Visible = False
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Location = New System.Drawing.Point(528, 124)
        Me.txtCountryCode.MaxLength = 3
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.ReadOnly = True
        Me.txtCountryCode.Size = New System.Drawing.Size(92, 23)
        Me.txtCountryCode.TabIndex = 12
        Me.txtCountryCode.Visible = False
        '
        'txtCurrencyCode
        '
        Me.txtCurrencyCode.Location = New System.Drawing.Point(528, 84)
        Me.txtCurrencyCode.MaxLength = 3
        Me.txtCurrencyCode.Name = "txtCurrencyCode"
        Me.txtCurrencyCode.ReadOnly = True
        Me.txtCurrencyCode.Size = New System.Drawing.Size(92, 23)
        Me.txtCurrencyCode.TabIndex = 11
        Me.txtCurrencyCode.Visible = False
        '
        'lblCountryCode
        '
        Me.lblCountryCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountryCode.Location = New System.Drawing.Point(528, 108)
        Me.lblCountryCode.Name = "lblCountryCode"
        Me.lblCountryCode.Size = New System.Drawing.Size(92, 18)
        Me.lblCountryCode.TabIndex = 188
        Me.lblCountryCode.Text = "Country Code"
        Me.lblCountryCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCountryCode.Visible = False
        '
        'lblCurrencyCode
        '
        Me.lblCurrencyCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrencyCode.Location = New System.Drawing.Point(524, 68)
        Me.lblCurrencyCode.Name = "lblCurrencyCode"
        Me.lblCurrencyCode.Size = New System.Drawing.Size(96, 18)
        Me.lblCurrencyCode.TabIndex = 187
        Me.lblCurrencyCode.Text = "Currency Code"
        Me.lblCurrencyCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCurrencyCode.Visible = False
        '
        'txtPropertyName
        '
        Me.txtPropertyName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPropertyName.ForeColor = System.Drawing.Color.Red
        Me.txtPropertyName.Location = New System.Drawing.Point(208, 46)
        Me.txtPropertyName.Name = "txtPropertyName"
        Me.txtPropertyName.Size = New System.Drawing.Size(456, 18)
        Me.txtPropertyName.TabIndex = 104
        Me.txtPropertyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPropertyName
        '
        Me.lblPropertyName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPropertyName.Location = New System.Drawing.Point(208, 24)
        Me.lblPropertyName.Name = "lblPropertyName"
        Me.lblPropertyName.Size = New System.Drawing.Size(208, 18)
        Me.lblPropertyName.TabIndex = 103
        Me.lblPropertyName.Text = "Property Name, City && State"
        Me.lblPropertyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMCC
        '
        Me.txtMCC.Location = New System.Drawing.Point(324, 124)
        Me.txtMCC.Name = "txtMCC"
        Me.txtMCC.Size = New System.Drawing.Size(200, 23)
        Me.txtMCC.TabIndex = 10
        '
        'lblMCC
        '
        Me.lblMCC.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMCC.Location = New System.Drawing.Point(328, 108)
        Me.lblMCC.Name = "lblMCC"
        Me.lblMCC.Size = New System.Drawing.Size(196, 18)
        Me.lblMCC.TabIndex = 102
        Me.lblMCC.Text = "Merchant Category Code"
        Me.lblMCC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboTZ
        '
        Me.cboTZ.Items.AddRange(New Object() {"Atlantic", "Eastern", "Central", "Mountain", "Pacific", "Alaskan", "Hawaiian"})
        Me.cboTZ.Location = New System.Drawing.Point(208, 124)
        Me.cboTZ.Name = "cboTZ"
        Me.cboTZ.Size = New System.Drawing.Size(108, 24)
        Me.cboTZ.TabIndex = 9
        '
        'lblTZ
        '
        Me.lblTZ.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTZ.Location = New System.Drawing.Point(208, 108)
        Me.lblTZ.Name = "lblTZ"
        Me.lblTZ.Size = New System.Drawing.Size(108, 18)
        Me.lblTZ.TabIndex = 97
        Me.lblTZ.Text = "Time Zone"
        Me.lblTZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTerminal
        '
        Me.txtTerminal.Location = New System.Drawing.Point(16, 284)
        Me.txtTerminal.Name = "txtTerminal"
        Me.txtTerminal.Size = New System.Drawing.Size(176, 23)
        Me.txtTerminal.TabIndex = 7
        '
        'lblTerminal
        '
        Me.lblTerminal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTerminal.Location = New System.Drawing.Point(16, 268)
        Me.lblTerminal.Name = "lblTerminal"
        Me.lblTerminal.Size = New System.Drawing.Size(148, 18)
        Me.lblTerminal.TabIndex = 95
        Me.lblTerminal.Text = "Terminal"
        Me.lblTerminal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAgent
        '
        Me.txtAgent.Location = New System.Drawing.Point(16, 164)
        Me.txtAgent.Name = "txtAgent"
        Me.txtAgent.Size = New System.Drawing.Size(176, 23)
        Me.txtAgent.TabIndex = 4
        '
        'lblAgent
        '
        Me.lblAgent.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgent.Location = New System.Drawing.Point(16, 148)
        Me.lblAgent.Name = "lblAgent"
        Me.lblAgent.Size = New System.Drawing.Size(148, 18)
        Me.lblAgent.TabIndex = 93
        Me.lblAgent.Text = "Agent"
        Me.lblAgent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStore
        '
        Me.txtStore.Location = New System.Drawing.Point(16, 244)
        Me.txtStore.MaxLength = 10
        Me.txtStore.Name = "txtStore"
        Me.txtStore.Size = New System.Drawing.Size(176, 23)
        Me.txtStore.TabIndex = 6
        '
        'lblStore
        '
        Me.lblStore.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStore.Location = New System.Drawing.Point(16, 228)
        Me.lblStore.Name = "lblStore"
        Me.lblStore.Size = New System.Drawing.Size(148, 18)
        Me.lblStore.TabIndex = 91
        Me.lblStore.Text = "Store"
        Me.lblStore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtChain
        '
        Me.txtChain.Location = New System.Drawing.Point(16, 204)
        Me.txtChain.Name = "txtChain"
        Me.txtChain.Size = New System.Drawing.Size(176, 23)
        Me.txtChain.TabIndex = 5
        '
        'lblChain
        '
        Me.lblChain.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChain.Location = New System.Drawing.Point(16, 188)
        Me.lblChain.Name = "lblChain"
        Me.lblChain.Size = New System.Drawing.Size(148, 18)
        Me.lblChain.TabIndex = 89
        Me.lblChain.Text = "Chain"
        Me.lblChain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBIN
        '
        Me.txtBIN.Location = New System.Drawing.Point(16, 124)
        Me.txtBIN.Name = "txtBIN"
        Me.txtBIN.Size = New System.Drawing.Size(176, 23)
        Me.txtBIN.TabIndex = 3
        '
        'lblBIN
        '
        Me.lblBIN.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBIN.Location = New System.Drawing.Point(16, 108)
        Me.lblBIN.Name = "lblBIN"
        Me.lblBIN.Size = New System.Drawing.Size(148, 18)
        Me.lblBIN.TabIndex = 87
        Me.lblBIN.Text = "BIN"
        Me.lblBIN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPortID
        '
        Me.txtPortID.Location = New System.Drawing.Point(208, 84)
        Me.txtPortID.Name = "txtPortID"
        Me.txtPortID.Size = New System.Drawing.Size(316, 23)
        Me.txtPortID.TabIndex = 8
        '
        'lblPortID
        '
        Me.lblPortID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPortID.Location = New System.Drawing.Point(208, 68)
        Me.lblPortID.Name = "lblPortID"
        Me.lblPortID.Size = New System.Drawing.Size(148, 18)
        Me.lblPortID.TabIndex = 85
        Me.lblPortID.Text = "Datawire ID"
        Me.lblPortID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkPartialAuths)
        Me.GroupBox5.Controls.Add(Me.txtMaxDaysToAuth)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.txtFutureDays)
        Me.GroupBox5.Controls.Add(Me.txtPerDay)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.GroupBox6)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.chkOneTime)
        Me.GroupBox5.Location = New System.Drawing.Point(212, 160)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(448, 176)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Future Authorizations"
        '
        'chkPartialAuths
        '
        Me.chkPartialAuths.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkPartialAuths.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPartialAuths.Location = New System.Drawing.Point(266, 16)
        Me.chkPartialAuths.Name = "chkPartialAuths"
        Me.chkPartialAuths.Size = New System.Drawing.Size(56, 76)
        Me.chkPartialAuths.TabIndex = 5
        Me.chkPartialAuths.Text = "Allow Partial Auths"
        Me.chkPartialAuths.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtMaxDaysToAuth
        '
        Me.txtMaxDaysToAuth.Location = New System.Drawing.Point(348, 68)
        Me.txtMaxDaysToAuth.Name = "txtMaxDaysToAuth"
        Me.txtMaxDaysToAuth.Size = New System.Drawing.Size(48, 23)
        Me.txtMaxDaysToAuth.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(328, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 44)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Max # of days to authorize"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtFutureDays
        '
        Me.txtFutureDays.Location = New System.Drawing.Point(16, 68)
        Me.txtFutureDays.Name = "txtFutureDays"
        Me.txtFutureDays.Size = New System.Drawing.Size(80, 23)
        Me.txtFutureDays.TabIndex = 0
        '
        'txtPerDay
        '
        Me.txtPerDay.Location = New System.Drawing.Point(104, 68)
        Me.txtPerDay.Name = "txtPerDay"
        Me.txtPerDay.Size = New System.Drawing.Size(100, 23)
        Me.txtPerDay.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(104, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 28)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Per day add on amount"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rbCES)
        Me.GroupBox6.Controls.Add(Me.rbCFN)
        Me.GroupBox6.Controls.Add(Me.rbAES)
        Me.GroupBox6.Controls.Add(Me.rbAFN)
        Me.GroupBox6.Location = New System.Drawing.Point(16, 96)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(416, 72)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Authorization Type"
        '
        'rbCES
        '
        Me.rbCES.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCES.Location = New System.Drawing.Point(216, 44)
        Me.rbCES.Name = "rbCES"
        Me.rbCES.Size = New System.Drawing.Size(180, 20)
        Me.rbCES.TabIndex = 3
        Me.rbCES.Text = "Charge Entire Stay"
        '
        'rbCFN
        '
        Me.rbCFN.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCFN.Location = New System.Drawing.Point(216, 20)
        Me.rbCFN.Name = "rbCFN"
        Me.rbCFN.Size = New System.Drawing.Size(180, 20)
        Me.rbCFN.TabIndex = 2
        Me.rbCFN.Text = "Charge First Night"
        '
        'rbAES
        '
        Me.rbAES.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAES.Location = New System.Drawing.Point(20, 44)
        Me.rbAES.Name = "rbAES"
        Me.rbAES.Size = New System.Drawing.Size(180, 20)
        Me.rbAES.TabIndex = 1
        Me.rbAES.Text = "Authorize Entire Stay"
        '
        'rbAFN
        '
        Me.rbAFN.Checked = True
        Me.rbAFN.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAFN.Location = New System.Drawing.Point(20, 20)
        Me.rbAFN.Name = "rbAFN"
        Me.rbAFN.Size = New System.Drawing.Size(180, 20)
        Me.rbAFN.TabIndex = 0
        Me.rbAFN.TabStop = True
        Me.rbAFN.Text = "Authorize First Night"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 28)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Days Prior"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkOneTime
        '
        Me.chkOneTime.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkOneTime.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOneTime.Location = New System.Drawing.Point(212, 20)
        Me.chkOneTime.Name = "chkOneTime"
        Me.chkOneTime.Size = New System.Drawing.Size(48, 72)
        Me.chkOneTime.TabIndex = 2
        Me.chkOneTime.Text = "1 Time Only"
        Me.chkOneTime.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtTerminalID
        '
        Me.txtTerminalID.Location = New System.Drawing.Point(16, 84)
        Me.txtTerminalID.MaxLength = 20
        Me.txtTerminalID.Name = "txtTerminalID"
        Me.txtTerminalID.Size = New System.Drawing.Size(176, 23)
        Me.txtTerminalID.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(148, 18)
        Me.Label4.TabIndex = 79
        Me.Label4.Text = "Terminal ID"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMerchantID
        '
        Me.txtMerchantID.Location = New System.Drawing.Point(16, 44)
        Me.txtMerchantID.MaxLength = 20
        Me.txtMerchantID.Name = "txtMerchantID"
        Me.txtMerchantID.Size = New System.Drawing.Size(176, 23)
        Me.txtMerchantID.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(148, 18)
        Me.Label3.TabIndex = 77
        Me.Label3.Text = "Merchant ID"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnViewLog
        '
        Me.btnViewLog.Location = New System.Drawing.Point(568, 20)
        Me.btnViewLog.Name = "btnViewLog"
        Me.btnViewLog.Size = New System.Drawing.Size(92, 24)
        Me.btnViewLog.TabIndex = 99
        Me.btnViewLog.Text = "View Log"
        '
        'pbUpdate
        '
        Me.pbUpdate.BackColor = System.Drawing.Color.Transparent
        Me.pbUpdate.Image = CType(resources.GetObject("pbUpdate.Image"), System.Drawing.Image)
        Me.pbUpdate.Location = New System.Drawing.Point(116, 468)
        Me.pbUpdate.Name = "pbUpdate"
        Me.pbUpdate.Size = New System.Drawing.Size(92, 44)
        Me.pbUpdate.TabIndex = 161
        Me.pbUpdate.TabStop = False
        '
        'pbMonitor
        '
        Me.pbMonitor.BackColor = System.Drawing.Color.Transparent
        Me.pbMonitor.Image = CType(resources.GetObject("pbMonitor.Image"), System.Drawing.Image)
        Me.pbMonitor.Location = New System.Drawing.Point(16, 468)
        Me.pbMonitor.Name = "pbMonitor"
        Me.pbMonitor.Size = New System.Drawing.Size(92, 44)
        Me.pbMonitor.TabIndex = 160
        Me.pbMonitor.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lstAccType)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(11, 24)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(208, 210)
        Me.GroupBox4.TabIndex = 159
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Format"
        '
        'lstAccType
        '
        Me.lstAccType.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lstAccType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAccType.Location = New System.Drawing.Point(12, 28)
        Me.lstAccType.Name = "lstAccType"
        Me.lstAccType.Size = New System.Drawing.Size(184, 157)
        Me.lstAccType.TabIndex = 6
        '
        'txtTrack1
        '
        Me.txtTrack1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrack1.Location = New System.Drawing.Point(30, 432)
        Me.txtTrack1.Name = "txtTrack1"
        Me.txtTrack1.Size = New System.Drawing.Size(12, 23)
        Me.txtTrack1.TabIndex = 1
        '
        'txtTrack2
        '
        Me.txtTrack2.Location = New System.Drawing.Point(32, 432)
        Me.txtTrack2.Name = "txtTrack2"
        Me.txtTrack2.Size = New System.Drawing.Size(12, 23)
        Me.txtTrack2.TabIndex = 2
        '
        'lblTokenize
        '
        Me.lblTokenize.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTokenize.ForeColor = System.Drawing.Color.Green
        Me.lblTokenize.Location = New System.Drawing.Point(4, 552)
        Me.lblTokenize.Name = "lblTokenize"
        Me.lblTokenize.Size = New System.Drawing.Size(224, 16)
        Me.lblTokenize.TabIndex = 187
        Me.lblTokenize.Text = "Status ..."
        Me.lblTokenize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTokenize.Visible = False
        '
        'prgTokenize
        '
        Me.prgTokenize.Location = New System.Drawing.Point(4, 568)
        Me.prgTokenize.Name = "prgTokenize"
        Me.prgTokenize.Size = New System.Drawing.Size(224, 16)
        Me.prgTokenize.TabIndex = 188
        Me.prgTokenize.Visible = False
        '
        'gbSettings1
        '
        Me.gbSettings1.Controls.Add(Me.txtModemInit)
        Me.gbSettings1.Controls.Add(Me.Label13)
        Me.gbSettings1.Controls.Add(Me.txtPhoneNum2)
        Me.gbSettings1.Controls.Add(Me.Label12)
        Me.gbSettings1.Controls.Add(Me.txtPhoneNum1)
        Me.gbSettings1.Controls.Add(Me.Label11)
        Me.gbSettings1.Controls.Add(Me.cboPort)
        Me.gbSettings1.Controls.Add(Me.cboParity)
        Me.gbSettings1.Controls.Add(Me.Label30)
        Me.gbSettings1.Controls.Add(Me.cboStop)
        Me.gbSettings1.Controls.Add(Me.Label29)
        Me.gbSettings1.Controls.Add(Me.cboData)
        Me.gbSettings1.Controls.Add(Me.Label28)
        Me.gbSettings1.Controls.Add(Me.cboBaud)
        Me.gbSettings1.Controls.Add(Me.Label27)
        Me.gbSettings1.Controls.Add(Me.Label2)
        Me.gbSettings1.Location = New System.Drawing.Point(228, 24)
        Me.gbSettings1.Name = "gbSettings1"
        Me.gbSettings1.Size = New System.Drawing.Size(672, 200)
        Me.gbSettings1.TabIndex = 162
        Me.gbSettings1.TabStop = False
        Me.gbSettings1.Text = "Communications Settings"
        '
        'txtModemInit
        '
        Me.txtModemInit.Location = New System.Drawing.Point(78, 156)
        Me.txtModemInit.Name = "txtModemInit"
        Me.txtModemInit.Size = New System.Drawing.Size(516, 23)
        Me.txtModemInit.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(78, 138)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(188, 18)
        Me.Label13.TabIndex = 83
        Me.Label13.Text = "Modem Initialization String"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPhoneNum2
        '
        Me.txtPhoneNum2.Location = New System.Drawing.Point(248, 104)
        Me.txtPhoneNum2.Name = "txtPhoneNum2"
        Me.txtPhoneNum2.Size = New System.Drawing.Size(128, 23)
        Me.txtPhoneNum2.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(248, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(176, 18)
        Me.Label12.TabIndex = 81
        Me.Label12.Text = "Secondary Phone Number"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPhoneNum1
        '
        Me.txtPhoneNum1.Location = New System.Drawing.Point(78, 104)
        Me.txtPhoneNum1.Name = "txtPhoneNum1"
        Me.txtPhoneNum1.Size = New System.Drawing.Size(128, 23)
        Me.txtPhoneNum1.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(78, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(154, 18)
        Me.Label11.TabIndex = 79
        Me.Label11.Text = "Primary Phone Number"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboPort
        '
        Me.cboPort.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPort.Items.AddRange(New Object() {"110", "300", "600", "1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "56000", "57600", "115200", "128000", "256000"})
        Me.cboPort.Location = New System.Drawing.Point(78, 52)
        Me.cboPort.Name = "cboPort"
        Me.cboPort.Size = New System.Drawing.Size(100, 22)
        Me.cboPort.TabIndex = 4
        '
        'cboParity
        '
        Me.cboParity.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParity.Items.AddRange(New Object() {"Even", "Mark", "None", "Odd", "Space"})
        Me.cboParity.Location = New System.Drawing.Point(286, 52)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(100, 22)
        Me.cboParity.TabIndex = 6
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(286, 34)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(100, 18)
        Me.Label30.TabIndex = 78
        Me.Label30.Text = "Parity"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboStop
        '
        Me.cboStop.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStop.Items.AddRange(New Object() {"1", "1.5", "2"})
        Me.cboStop.Location = New System.Drawing.Point(494, 52)
        Me.cboStop.Name = "cboStop"
        Me.cboStop.Size = New System.Drawing.Size(100, 22)
        Me.cboStop.TabIndex = 8
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(494, 34)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(100, 18)
        Me.Label29.TabIndex = 77
        Me.Label29.Text = "Stop bit"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboData
        '
        Me.cboData.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboData.Items.AddRange(New Object() {"4", "5", "6", "7", "8"})
        Me.cboData.Location = New System.Drawing.Point(390, 52)
        Me.cboData.Name = "cboData"
        Me.cboData.Size = New System.Drawing.Size(100, 22)
        Me.cboData.TabIndex = 7
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(390, 34)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(100, 18)
        Me.Label28.TabIndex = 76
        Me.Label28.Text = "Data bit"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboBaud
        '
        Me.cboBaud.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBaud.Items.AddRange(New Object() {"110", "300", "600", "1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400", "56000", "57600", "115200", "128000", "256000"})
        Me.cboBaud.Location = New System.Drawing.Point(182, 52)
        Me.cboBaud.Name = "cboBaud"
        Me.cboBaud.Size = New System.Drawing.Size(100, 22)
        Me.cboBaud.TabIndex = 5
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(182, 34)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(100, 18)
        Me.Label27.TabIndex = 75
        Me.Label27.Text = "Baud rate"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(78, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 18)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "COM Port"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpCCLane
        '
        Me.grpCCLane.Location = New System.Drawing.Point(6, 6)
        Me.grpCCLane.Name = "grpCCLane"
        Me.grpCCLane.Size = New System.Drawing.Size(306, 167)
        Me.grpCCLane.TabIndex = 84
        Me.grpCCLane.TabStop = False
        Me.grpCCLane.Text = "Lanes"
        Me.grpCCLane.Visible = False
        '
        'lblPacket
        '
        Me.lblPacket.BackColor = System.Drawing.Color.White
        Me.lblPacket.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPacket.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPacket.Location = New System.Drawing.Point(80, 617)
        Me.lblPacket.Name = "lblPacket"
        Me.lblPacket.Size = New System.Drawing.Size(748, 18)
        Me.lblPacket.TabIndex = 75
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(80, 586)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(748, 18)
        Me.Label31.TabIndex = 70
        Me.Label31.Text = "         1         2         3         4         5         6         7         8         9    " & _
            "    10"
        Me.Label31.Visible = False
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(80, 600)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(748, 18)
        Me.Label26.TabIndex = 58
        Me.Label26.Text = "1234567890123456789012345678901234567890123456789012345678901234567890123456789012" & _
            "345678901234567890"
        Me.Label26.Visible = False
        '
        'cboPinPad
        '
        Me.cboPinPad.AllowColMove = True
        Me.cboPinPad.AllowColSelect = True
        Me.cboPinPad.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.cboPinPad.AlternatingRows = False
        Me.cboPinPad.BackColor = System.Drawing.Color.White
        Me.cboPinPad.CaptionHeight = 17
        Me.cboPinPad.CaptionStyle = Style15
        Me.cboPinPad.ColumnCaptionHeight = 17
        Me.cboPinPad.ColumnFooterHeight = 17
        Me.cboPinPad.EvenRowStyle = Style16
        Me.cboPinPad.FetchRowStyles = False
        Me.cboPinPad.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPinPad.FooterStyle = Style17
        Me.cboPinPad.HeadingStyle = Style18
        Me.cboPinPad.HighLightRowStyle = Style19
        Me.cboPinPad.Location = New System.Drawing.Point(784, 208)
        Me.cboPinPad.Name = "cboPinPad"
        Me.cboPinPad.OddRowStyle = Style20
        Me.cboPinPad.PropBag = resources.GetString("cboPinPad.PropBag")
        Me.cboPinPad.RecordSelectorStyle = Style21
        Me.cboPinPad.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.cboPinPad.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.cboPinPad.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cboPinPad.ScrollTips = False
        Me.cboPinPad.Size = New System.Drawing.Size(145, 129)
        Me.cboPinPad.Style = Style22
        Me.cboPinPad.TabIndex = 4
        Me.cboPinPad.Visible = False
        '
        'frmSetIntAccCC
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.cboPinPad)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblPacket)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label26)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmSetIntAccCC"
        Me.Text = "frmSetIntAccCC"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.grdCCLane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.btnModify, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.pbUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.gbSettings1.ResumeLayout(False)
        Me.gbSettings1.PerformLayout()
        CType(Me.cboPinPad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
