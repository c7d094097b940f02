<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFrontOffice
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SubPanel = New System.Windows.Forms.Panel()
        Me.SubRes = New System.Windows.Forms.Panel()
        Me.SubResSea = New System.Windows.Forms.Panel()
        Me.subClose = New System.Windows.Forms.Panel()
        Me.SubResWai = New System.Windows.Forms.Panel()
        Me.SubGro = New System.Windows.Forms.Panel()
        Me.subGroup = New System.Windows.Forms.Panel()
        Me.SubCas = New System.Windows.Forms.Panel()
        Me.subCasDet = New System.Windows.Forms.Panel()
        Me.SubInfo = New System.Windows.Forms.Panel()
        Me.SubEmpty = New System.Windows.Forms.Panel()
        Me.SubSup = New System.Windows.Forms.Panel()
        Me.subSupSta = New System.Windows.Forms.Panel()
        Me.subSupOpe = New System.Windows.Forms.Panel()
        Me.subSupRep = New System.Windows.Forms.Panel()
        Me.subSupSys = New System.Windows.Forms.Panel()
        Me.SubRep = New System.Windows.Forms.Panel()
        Me.SubUti = New System.Windows.Forms.Panel()
        Me.btnRes = New System.Windows.Forms.Button()
        Me.btnResSea = New System.Windows.Forms.Button()
        Me.cmdAvail = New System.Windows.Forms.Button()
        Me.cmdChart = New System.Windows.Forms.Button()
        Me.cmdResBook = New System.Windows.Forms.Button()
        Me.cmdRate = New System.Windows.Forms.Button()
        Me.cmdWait = New System.Windows.Forms.Button()
        Me.cmdRegrets = New System.Windows.Forms.Button()
        Me.cmdReg = New System.Windows.Forms.Button()
        Me.btnResCheckIn = New System.Windows.Forms.Button()
        Me.btnResUndoCheckIn = New System.Windows.Forms.Button()
        Me.btnResAdvDep = New System.Windows.Forms.Button()
        Me.btnResCanRes = New System.Windows.Forms.Button()
        Me.btnResDupRes = New System.Windows.Forms.Button()
        Me.btnResConfLetter = New System.Windows.Forms.Button()
        Me.btnResRegCard = New System.Windows.Forms.Button()
        Me.btnResProforma = New System.Windows.Forms.Button()
        Me.btnCRSResend = New System.Windows.Forms.Button()
        Me.btnSubClose = New System.Windows.Forms.Button()
        Me.btnSubCancel = New System.Windows.Forms.Button()
        Me.cmdAddWai = New System.Windows.Forms.Button()
        Me.cmdClose_Wai = New System.Windows.Forms.Button()
        Me.btnGroSea = New System.Windows.Forms.Button()
        Me.btnGroAva = New System.Windows.Forms.Button()
        Me.btnGroHot = New System.Windows.Forms.Button()
        Me.btnGroupAdd = New System.Windows.Forms.Button()
        Me.btnGroupCheckIn = New System.Windows.Forms.Button()
        Me.btnGroupDeposit = New System.Windows.Forms.Button()
        Me.btnGroupLetter = New System.Windows.Forms.Button()
        Me.btnGroupCancel = New System.Windows.Forms.Button()
        Me.btnGroupProforma = New System.Windows.Forms.Button()
        Me.btnGroRepForecast = New System.Windows.Forms.Button()
        Me.btnGroRepHistory = New System.Windows.Forms.Button()
        Me.btnGroHotChangeMode = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.btnCasRetrieve = New System.Windows.Forms.Button()
        Me.btnCasInH = New System.Windows.Forms.Button()
        Me.btnCasExpress = New System.Windows.Forms.Button()
        Me.btnCasPrint = New System.Windows.Forms.Button()
        Me.btnCasDetPost = New System.Windows.Forms.Button()
        Me.btnCasDetVoid = New System.Windows.Forms.Button()
        Me.btnCasDetSplit = New System.Windows.Forms.Button()
        Me.btnCasDetRedeem = New System.Windows.Forms.Button()
        Me.btnCasDetPreview = New System.Windows.Forms.Button()
        Me.btnCasDetCheckOut = New System.Windows.Forms.Button()
        Me.btnMexTax = New System.Windows.Forms.Button()
        Me.btnDeductTax = New System.Windows.Forms.Button()
        Me.btnCasDetClose = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.btnSupResPre = New System.Windows.Forms.Button()
        Me.btnSupGueReq = New System.Windows.Forms.Button()
        Me.btnSupResSpe = New System.Windows.Forms.Button()
        Me.btnSupResNon = New System.Windows.Forms.Button()
        Me.btnSupResHot = New System.Windows.Forms.Button()
        Me.btnSupResLos = New System.Windows.Forms.Button()
        Me.btnSupResRea = New System.Windows.Forms.Button()
        Me.btnSupPrePrintConf = New System.Windows.Forms.Button()
        Me.btnSupPromoLetters = New System.Windows.Forms.Button()
        Me.btnSupStaShi = New System.Windows.Forms.Button()
        Me.btnSupOpeVer = New System.Windows.Forms.Button()
        Me.btnSupOpeBan = New System.Windows.Forms.Button()
        Me.btnSupRepRes = New System.Windows.Forms.Button()
        Me.btnSupRepRat = New System.Windows.Forms.Button()
        Me.btnSupRepOve = New System.Windows.Forms.Button()
        Me.btnSupRepMar = New System.Windows.Forms.Button()
        Me.btnSupRepAdv = New System.Windows.Forms.Button()
        Me.btnSupRepRoo = New System.Windows.Forms.Button()
        Me.btnSupRepResAct = New System.Windows.Forms.Button()
        Me.btnSupRepAdvSellout = New System.Windows.Forms.Button()
        Me.btnSupRepFCO = New System.Windows.Forms.PictureBox()
        Me.btnSupRepYie = New System.Windows.Forms.PictureBox()
        Me.btnSupSysInt = New System.Windows.Forms.Button()
        Me.btnSupSysCur = New System.Windows.Forms.Button()
        Me.btnSupSysPri = New System.Windows.Forms.Button()
        Me.btnSupSysIni = New System.Windows.Forms.Button()
        Me.btnSupSysMtx = New System.Windows.Forms.Button()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.btnCalibrate = New System.Windows.Forms.Button()
        Me.btnSupUpgrade = New System.Windows.Forms.Button()
        Me.btnRepArr = New System.Windows.Forms.Button()
        Me.btnRepPac = New System.Windows.Forms.Button()
        Me.btnRepDep = New System.Windows.Forms.Button()
        Me.btnRepInH = New System.Windows.Forms.Button()
        Me.btnRepOve = New System.Windows.Forms.Button()
        Me.btnRepTwo = New System.Windows.Forms.Button()
        Me.btnRepOpe = New System.Windows.Forms.Button()
        Me.btnRepTra = New System.Windows.Forms.Button()
        Me.btnAirSched = New System.Windows.Forms.Button()
        Me.btnActivity = New System.Windows.Forms.Button()
        Me.btnRepDow = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblCS = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblSysdate = New System.Windows.Forms.Label()
        Me.lblGuestRequestsPending = New System.Windows.Forms.Label()
        Me.PbVMOnline = New System.Windows.Forms.PictureBox()
        Me.pbOnCall = New System.Windows.Forms.PictureBox()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.ResRes = New System.Windows.Forms.PictureBox()
        Me.ResRes_B = New System.Windows.Forms.PictureBox()
        Me.ResGro_B = New System.Windows.Forms.PictureBox()
        Me.ResGro = New System.Windows.Forms.PictureBox()
        Me.ResCas_B = New System.Windows.Forms.PictureBox()
        Me.ResCas = New System.Windows.Forms.PictureBox()
        Me.ResPBX_B = New System.Windows.Forms.PictureBox()
        Me.ResPBX = New System.Windows.Forms.PictureBox()
        Me.ResRoo_B = New System.Windows.Forms.PictureBox()
        Me.ResRoo = New System.Windows.Forms.PictureBox()
        Me.ResSup_B = New System.Windows.Forms.PictureBox()
        Me.ResSup = New System.Windows.Forms.PictureBox()
        Me.ResRep_B = New System.Windows.Forms.PictureBox()
        Me.ResRep = New System.Windows.Forms.PictureBox()
        Me.ResUti_B = New System.Windows.Forms.PictureBox()
        Me.ResUti = New System.Windows.Forms.PictureBox()
        Me.pbAcct_B = New System.Windows.Forms.PictureBox()
        Me.pbSAM_B = New System.Windows.Forms.PictureBox()
        Me.pbMgmt_B = New System.Windows.Forms.PictureBox()
        Me.pbInterface_B = New System.Windows.Forms.PictureBox()
        Me.pbInterface = New System.Windows.Forms.PictureBox()
        Me.pbClose_B = New System.Windows.Forms.PictureBox()
        Me.pbInfo_B = New System.Windows.Forms.PictureBox()
        Me.btnQL_B = New System.Windows.Forms.PictureBox()
        Me.mnuRes = New System.Windows.Forms.Panel()
        Me.mnuGro = New System.Windows.Forms.Panel()
        Me.mnuCas = New System.Windows.Forms.Panel()
        Me.mnuPBX = New System.Windows.Forms.Panel()
        Me.mnuRoo = New System.Windows.Forms.Panel()
        Me.mnuSup = New System.Windows.Forms.Panel()
        Me.mnuRep = New System.Windows.Forms.Panel()
        Me.mnuUti = New System.Windows.Forms.Panel()
        Me.picGuest_G = New System.Windows.Forms.PictureBox()
        Me.picGuest = New System.Windows.Forms.PictureBox()
        Me.picAccount = New System.Windows.Forms.PictureBox()
        Me.picAccount_G = New System.Windows.Forms.PictureBox()
        Me.picDeposit = New System.Windows.Forms.PictureBox()
        Me.picDeposit_G = New System.Windows.Forms.PictureBox()
        Me.picActivities = New System.Windows.Forms.PictureBox()
        Me.picActivities_G = New System.Windows.Forms.PictureBox()
        Me.picHistory = New System.Windows.Forms.PictureBox()
        Me.picHistory_G = New System.Windows.Forms.PictureBox()
        Me.picMod = New System.Windows.Forms.PictureBox()
        Me.picMod_G = New System.Windows.Forms.PictureBox()
        Me.picRoomMember = New System.Windows.Forms.PictureBox()
        Me.picRoomMember_G = New System.Windows.Forms.PictureBox()
        Me.picGroup_G = New System.Windows.Forms.PictureBox()
        Me.picGroup = New System.Windows.Forms.PictureBox()
        Me.picGroupAcct = New System.Windows.Forms.PictureBox()
        Me.picGroupAcct_G = New System.Windows.Forms.PictureBox()
        Me.picGroDeposit = New System.Windows.Forms.PictureBox()
        Me.picGroDeposit_G = New System.Windows.Forms.PictureBox()
        Me.picGroRoom = New System.Windows.Forms.PictureBox()
        Me.picGroRoom_G = New System.Windows.Forms.PictureBox()
        Me.picGroActivities = New System.Windows.Forms.PictureBox()
        Me.picGroActivities_G = New System.Windows.Forms.PictureBox()
        Me.picGroModDetail = New System.Windows.Forms.PictureBox()
        Me.picGroModDetail_G = New System.Windows.Forms.PictureBox()
        Me.picCasGue_G = New System.Windows.Forms.PictureBox()
        Me.picCasGue = New System.Windows.Forms.PictureBox()
        Me.picCasGro = New System.Windows.Forms.PictureBox()
        Me.picCasGro_G = New System.Windows.Forms.PictureBox()
        Me.picCasHou = New System.Windows.Forms.PictureBox()
        Me.picCasHou_G = New System.Windows.Forms.PictureBox()
        Me.picPBXGue_G = New System.Windows.Forms.PictureBox()
        Me.picPBXGue = New System.Windows.Forms.PictureBox()
        Me.picPBXGro = New System.Windows.Forms.PictureBox()
        Me.picPBXGro_G = New System.Windows.Forms.PictureBox()
        Me.picPBXArr = New System.Windows.Forms.PictureBox()
        Me.picPBXArr_G = New System.Windows.Forms.PictureBox()
        Me.picPBXDep = New System.Windows.Forms.PictureBox()
        Me.picPBXDep_G = New System.Windows.Forms.PictureBox()
        Me.picSupRes_G = New System.Windows.Forms.PictureBox()
        Me.picSupRes = New System.Windows.Forms.PictureBox()
        Me.picSupSta = New System.Windows.Forms.PictureBox()
        Me.picSupSta_G = New System.Windows.Forms.PictureBox()
        Me.picSupRep = New System.Windows.Forms.PictureBox()
        Me.picSupRep_G = New System.Windows.Forms.PictureBox()
        Me.picSupSys = New System.Windows.Forms.PictureBox()
        Me.picSupSys_G = New System.Windows.Forms.PictureBox()
        Me.picReports = New System.Windows.Forms.PictureBox()
        Me.picUti = New System.Windows.Forms.PictureBox()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel()
        Me.SubPanel.SuspendLayout()
        Me.SubRes.SuspendLayout()
        Me.SubResSea.SuspendLayout()
        Me.subClose.SuspendLayout()
        Me.SubResWai.SuspendLayout()
        Me.SubGro.SuspendLayout()
        Me.subGroup.SuspendLayout()
        Me.SubCas.SuspendLayout()
        Me.subCasDet.SuspendLayout()
        Me.SubInfo.SuspendLayout()
        Me.SubEmpty.SuspendLayout()
        Me.SubSup.SuspendLayout()
        Me.subSupSta.SuspendLayout()
        Me.subSupOpe.SuspendLayout()
        Me.subSupRep.SuspendLayout()
        Me.subSupSys.SuspendLayout()
        Me.SubRep.SuspendLayout()
        Me.SubUti.SuspendLayout()
        CType(Me.btnSupRepFCO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSupRepYie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PbVMOnline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOnCall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResRes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResRes_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResGro_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResGro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResCas_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResCas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResPBX_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResPBX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResRoo_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResRoo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResSup_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResSup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResRep_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResRep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResUti_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ResUti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAcct_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSAM_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMgmt_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbInterface_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbInterface, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbClose_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbInfo_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnQL_B, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuRes.SuspendLayout()
        Me.mnuGro.SuspendLayout()
        Me.mnuCas.SuspendLayout()
        Me.mnuPBX.SuspendLayout()
        Me.mnuRoo.SuspendLayout()
        Me.mnuSup.SuspendLayout()
        Me.mnuRep.SuspendLayout()
        Me.mnuUti.SuspendLayout()
        CType(Me.picGuest_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGuest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAccount_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDeposit_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picActivities, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picActivities_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHistory_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMod_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRoomMember, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRoomMember_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGroup_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGroupAcct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGroupAcct_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGroDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGroDeposit_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGroRoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGroRoom_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGroActivities, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGroActivities_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGroModDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGroModDetail_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCasGue_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCasGue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCasGro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCasGro_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCasHou, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCasHou_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPBXGue_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPBXGue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPBXGro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPBXGro_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPBXArr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPBXArr_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPBXDep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPBXDep_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSupRes_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSupRes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSupSta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSupSta_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSupRep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSupRep_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSupSys, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSupSys_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SubPanel
        '
        Me.SubPanel.Controls.Add(Me.SubRes)
        Me.SubPanel.Controls.Add(Me.SubResSea)
        Me.SubPanel.Controls.Add(Me.subClose)
        Me.SubPanel.Controls.Add(Me.SubResWai)
        Me.SubPanel.Controls.Add(Me.SubGro)
        Me.SubPanel.Controls.Add(Me.subGroup)
        Me.SubPanel.Controls.Add(Me.SubCas)
        Me.SubPanel.Controls.Add(Me.subCasDet)
        Me.SubPanel.Controls.Add(Me.SubInfo)
        Me.SubPanel.Controls.Add(Me.SubEmpty)
        Me.SubPanel.Controls.Add(Me.SubSup)
        Me.SubPanel.Controls.Add(Me.subSupSta)
        Me.SubPanel.Controls.Add(Me.subSupOpe)
        Me.SubPanel.Controls.Add(Me.subSupRep)
        Me.SubPanel.Controls.Add(Me.subSupSys)
        Me.SubPanel.Controls.Add(Me.SubRep)
        Me.SubPanel.Controls.Add(Me.SubUti)
        Me.SubPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.SubPanel.Location = New System.Drawing.Point(0, 128)
        Me.SubPanel.Name = "SubPanel"
        Me.SubPanel.Size = New System.Drawing.Size(150, 618)
        Me.SubPanel.TabIndex = 0
        '
        'SubRes
        '
        Me.SubRes.Controls.Add(Me.btnRes)
        Me.SubRes.Controls.Add(Me.btnResSea)
        Me.SubRes.Controls.Add(Me.cmdAvail)
        Me.SubRes.Controls.Add(Me.cmdChart)
        Me.SubRes.Controls.Add(Me.cmdResBook)
        Me.SubRes.Controls.Add(Me.cmdRate)
        Me.SubRes.Controls.Add(Me.cmdWait)
        Me.SubRes.Controls.Add(Me.cmdRegrets)
        Me.SubRes.Controls.Add(Me.cmdReg)
        Me.SubRes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubRes.Location = New System.Drawing.Point(0, 0)
        Me.SubRes.Name = "SubRes"
        Me.SubRes.Size = New System.Drawing.Size(150, 618)
        Me.SubRes.TabIndex = 0
        '
        'SubResSea
        '
        Me.SubResSea.Controls.Add(Me.btnResCheckIn)
        Me.SubResSea.Controls.Add(Me.btnResUndoCheckIn)
        Me.SubResSea.Controls.Add(Me.btnResAdvDep)
        Me.SubResSea.Controls.Add(Me.btnResCanRes)
        Me.SubResSea.Controls.Add(Me.btnResDupRes)
        Me.SubResSea.Controls.Add(Me.btnResConfLetter)
        Me.SubResSea.Controls.Add(Me.btnResRegCard)
        Me.SubResSea.Controls.Add(Me.btnResProforma)
        Me.SubResSea.Controls.Add(Me.btnCRSResend)
        Me.SubResSea.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubResSea.Location = New System.Drawing.Point(0, 0)
        Me.SubResSea.Name = "SubResSea"
        Me.SubResSea.Size = New System.Drawing.Size(150, 618)
        Me.SubResSea.TabIndex = 1
        '
        'subClose
        '
        Me.subClose.Controls.Add(Me.btnSubClose)
        Me.subClose.Controls.Add(Me.btnSubCancel)
        Me.subClose.Dock = System.Windows.Forms.DockStyle.Fill
        Me.subClose.Location = New System.Drawing.Point(0, 0)
        Me.subClose.Name = "subClose"
        Me.subClose.Size = New System.Drawing.Size(150, 618)
        Me.subClose.TabIndex = 2
        '
        'SubResWai
        '
        Me.SubResWai.Controls.Add(Me.cmdAddWai)
        Me.SubResWai.Controls.Add(Me.cmdClose_Wai)
        Me.SubResWai.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubResWai.Location = New System.Drawing.Point(0, 0)
        Me.SubResWai.Name = "SubResWai"
        Me.SubResWai.Size = New System.Drawing.Size(150, 618)
        Me.SubResWai.TabIndex = 3
        '
        'SubGro
        '
        Me.SubGro.Controls.Add(Me.btnGroSea)
        Me.SubGro.Controls.Add(Me.btnGroAva)
        Me.SubGro.Controls.Add(Me.btnGroHot)
        Me.SubGro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubGro.Location = New System.Drawing.Point(0, 0)
        Me.SubGro.Name = "SubGro"
        Me.SubGro.Size = New System.Drawing.Size(150, 618)
        Me.SubGro.TabIndex = 4
        '
        'subGroup
        '
        Me.subGroup.Controls.Add(Me.btnGroupAdd)
        Me.subGroup.Controls.Add(Me.btnGroupCheckIn)
        Me.subGroup.Controls.Add(Me.btnGroupDeposit)
        Me.subGroup.Controls.Add(Me.btnGroupLetter)
        Me.subGroup.Controls.Add(Me.btnGroupCancel)
        Me.subGroup.Controls.Add(Me.btnGroupProforma)
        Me.subGroup.Controls.Add(Me.btnGroRepForecast)
        Me.subGroup.Controls.Add(Me.btnGroRepHistory)
        Me.subGroup.Controls.Add(Me.btnGroHotChangeMode)
        Me.subGroup.Controls.Add(Me.Button25)
        Me.subGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.subGroup.Location = New System.Drawing.Point(0, 0)
        Me.subGroup.Name = "subGroup"
        Me.subGroup.Size = New System.Drawing.Size(150, 618)
        Me.subGroup.TabIndex = 5
        '
        'SubCas
        '
        Me.SubCas.Controls.Add(Me.btnCasRetrieve)
        Me.SubCas.Controls.Add(Me.btnCasInH)
        Me.SubCas.Controls.Add(Me.btnCasExpress)
        Me.SubCas.Controls.Add(Me.btnCasPrint)
        Me.SubCas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubCas.Location = New System.Drawing.Point(0, 0)
        Me.SubCas.Name = "SubCas"
        Me.SubCas.Size = New System.Drawing.Size(150, 618)
        Me.SubCas.TabIndex = 6
        '
        'subCasDet
        '
        Me.subCasDet.Controls.Add(Me.btnCasDetPost)
        Me.subCasDet.Controls.Add(Me.btnCasDetVoid)
        Me.subCasDet.Controls.Add(Me.btnCasDetSplit)
        Me.subCasDet.Controls.Add(Me.btnCasDetRedeem)
        Me.subCasDet.Controls.Add(Me.btnCasDetPreview)
        Me.subCasDet.Controls.Add(Me.btnCasDetCheckOut)
        Me.subCasDet.Controls.Add(Me.btnMexTax)
        Me.subCasDet.Controls.Add(Me.btnDeductTax)
        Me.subCasDet.Controls.Add(Me.btnCasDetClose)
        Me.subCasDet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.subCasDet.Location = New System.Drawing.Point(0, 0)
        Me.subCasDet.Name = "subCasDet"
        Me.subCasDet.Size = New System.Drawing.Size(150, 618)
        Me.subCasDet.TabIndex = 7
        '
        'SubInfo
        '
        Me.SubInfo.Controls.Add(Me.Button5)
        Me.SubInfo.Controls.Add(Me.Button21)
        Me.SubInfo.Controls.Add(Me.Button24)
        Me.SubInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubInfo.Location = New System.Drawing.Point(0, 0)
        Me.SubInfo.Name = "SubInfo"
        Me.SubInfo.Size = New System.Drawing.Size(150, 618)
        Me.SubInfo.TabIndex = 8
        '
        'SubEmpty
        '
        Me.SubEmpty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubEmpty.Location = New System.Drawing.Point(0, 0)
        Me.SubEmpty.Name = "SubEmpty"
        Me.SubEmpty.Size = New System.Drawing.Size(150, 618)
        Me.SubEmpty.TabIndex = 9
        '
        'SubSup
        '
        Me.SubSup.Controls.Add(Me.btnSupResPre)
        Me.SubSup.Controls.Add(Me.btnSupGueReq)
        Me.SubSup.Controls.Add(Me.btnSupResSpe)
        Me.SubSup.Controls.Add(Me.btnSupResNon)
        Me.SubSup.Controls.Add(Me.btnSupResHot)
        Me.SubSup.Controls.Add(Me.btnSupResLos)
        Me.SubSup.Controls.Add(Me.btnSupResRea)
        Me.SubSup.Controls.Add(Me.btnSupPrePrintConf)
        Me.SubSup.Controls.Add(Me.btnSupPromoLetters)
        Me.SubSup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubSup.Location = New System.Drawing.Point(0, 0)
        Me.SubSup.Name = "SubSup"
        Me.SubSup.Size = New System.Drawing.Size(150, 618)
        Me.SubSup.TabIndex = 10
        '
        'subSupSta
        '
        Me.subSupSta.Controls.Add(Me.btnSupStaShi)
        Me.subSupSta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.subSupSta.Location = New System.Drawing.Point(0, 0)
        Me.subSupSta.Name = "subSupSta"
        Me.subSupSta.Size = New System.Drawing.Size(150, 618)
        Me.subSupSta.TabIndex = 11
        '
        'subSupOpe
        '
        Me.subSupOpe.Controls.Add(Me.btnSupOpeVer)
        Me.subSupOpe.Controls.Add(Me.btnSupOpeBan)
        Me.subSupOpe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.subSupOpe.Location = New System.Drawing.Point(0, 0)
        Me.subSupOpe.Name = "subSupOpe"
        Me.subSupOpe.Size = New System.Drawing.Size(150, 618)
        Me.subSupOpe.TabIndex = 12
        '
        'subSupRep
        '
        Me.subSupRep.Controls.Add(Me.btnSupRepRes)
        Me.subSupRep.Controls.Add(Me.btnSupRepRat)
        Me.subSupRep.Controls.Add(Me.btnSupRepOve)
        Me.subSupRep.Controls.Add(Me.btnSupRepMar)
        Me.subSupRep.Controls.Add(Me.btnSupRepAdv)
        Me.subSupRep.Controls.Add(Me.btnSupRepRoo)
        Me.subSupRep.Controls.Add(Me.btnSupRepResAct)
        Me.subSupRep.Controls.Add(Me.btnSupRepAdvSellout)
        Me.subSupRep.Controls.Add(Me.btnSupRepFCO)
        Me.subSupRep.Controls.Add(Me.btnSupRepYie)
        Me.subSupRep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.subSupRep.Location = New System.Drawing.Point(0, 0)
        Me.subSupRep.Name = "subSupRep"
        Me.subSupRep.Size = New System.Drawing.Size(150, 618)
        Me.subSupRep.TabIndex = 13
        '
        'subSupSys
        '
        Me.subSupSys.Controls.Add(Me.btnSupSysInt)
        Me.subSupSys.Controls.Add(Me.btnSupSysCur)
        Me.subSupSys.Controls.Add(Me.btnSupSysPri)
        Me.subSupSys.Controls.Add(Me.btnSupSysIni)
        Me.subSupSys.Controls.Add(Me.btnSupSysMtx)
        Me.subSupSys.Controls.Add(Me.btnBackup)
        Me.subSupSys.Controls.Add(Me.btnCalibrate)
        Me.subSupSys.Controls.Add(Me.btnSupUpgrade)
        Me.subSupSys.Dock = System.Windows.Forms.DockStyle.Fill
        Me.subSupSys.Location = New System.Drawing.Point(0, 0)
        Me.subSupSys.Name = "subSupSys"
        Me.subSupSys.Size = New System.Drawing.Size(150, 618)
        Me.subSupSys.TabIndex = 14
        '
        'SubRep
        '
        Me.SubRep.Controls.Add(Me.btnRepArr)
        Me.SubRep.Controls.Add(Me.btnRepPac)
        Me.SubRep.Controls.Add(Me.btnRepDep)
        Me.SubRep.Controls.Add(Me.btnRepInH)
        Me.SubRep.Controls.Add(Me.btnRepOve)
        Me.SubRep.Controls.Add(Me.btnRepTwo)
        Me.SubRep.Controls.Add(Me.btnRepOpe)
        Me.SubRep.Controls.Add(Me.btnRepTra)
        Me.SubRep.Controls.Add(Me.btnAirSched)
        Me.SubRep.Controls.Add(Me.btnActivity)
        Me.SubRep.Controls.Add(Me.btnRepDow)
        Me.SubRep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubRep.Location = New System.Drawing.Point(0, 0)
        Me.SubRep.Name = "SubRep"
        Me.SubRep.Size = New System.Drawing.Size(150, 618)
        Me.SubRep.TabIndex = 15
        '
        'SubUti
        '
        Me.SubUti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SubUti.Location = New System.Drawing.Point(0, 0)
        Me.SubUti.Name = "SubUti"
        Me.SubUti.Size = New System.Drawing.Size(150, 618)
        Me.SubUti.TabIndex = 16
        '
        'btnRes
        '
        Me.btnRes.Location = New System.Drawing.Point(4, 4)
        Me.btnRes.Name = "btnRes"
        Me.btnRes.Size = New System.Drawing.Size(140, 32)
        Me.btnRes.TabIndex = 0
        Me.btnRes.Text = "NEW"
        '
        'btnResSea
        '
        Me.btnResSea.Location = New System.Drawing.Point(4, 40)
        Me.btnResSea.Name = "btnResSea"
        Me.btnResSea.Size = New System.Drawing.Size(140, 32)
        Me.btnResSea.TabIndex = 1
        Me.btnResSea.Text = "SEARCH"
        '
        'cmdAvail
        '
        Me.cmdAvail.Location = New System.Drawing.Point(4, 76)
        Me.cmdAvail.Name = "cmdAvail"
        Me.cmdAvail.Size = New System.Drawing.Size(140, 32)
        Me.cmdAvail.TabIndex = 2
        Me.cmdAvail.Text = "AVAILABILITY"
        '
        'cmdChart
        '
        Me.cmdChart.Location = New System.Drawing.Point(4, 112)
        Me.cmdChart.Name = "cmdChart"
        Me.cmdChart.Size = New System.Drawing.Size(140, 32)
        Me.cmdChart.TabIndex = 3
        Me.cmdChart.Text = "ROOM CHART"
        '
        'cmdResBook
        '
        Me.cmdResBook.Location = New System.Drawing.Point(4, 148)
        Me.cmdResBook.Name = "cmdResBook"
        Me.cmdResBook.Size = New System.Drawing.Size(140, 32)
        Me.cmdResBook.TabIndex = 4
        Me.cmdResBook.Text = "BOOKING"
        '
        'cmdRate
        '
        Me.cmdRate.Location = New System.Drawing.Point(4, 184)
        Me.cmdRate.Name = "cmdRate"
        Me.cmdRate.Size = New System.Drawing.Size(140, 32)
        Me.cmdRate.TabIndex = 5
        Me.cmdRate.Text = "RATES"
        '
        'cmdWait
        '
        Me.cmdWait.Location = New System.Drawing.Point(4, 220)
        Me.cmdWait.Name = "cmdWait"
        Me.cmdWait.Size = New System.Drawing.Size(140, 32)
        Me.cmdWait.TabIndex = 6
        Me.cmdWait.Text = "WAIT LIST"
        '
        'cmdRegrets
        '
        Me.cmdRegrets.Location = New System.Drawing.Point(4, 256)
        Me.cmdRegrets.Name = "cmdRegrets"
        Me.cmdRegrets.Size = New System.Drawing.Size(140, 32)
        Me.cmdRegrets.TabIndex = 7
        Me.cmdRegrets.Text = "REGRETS"
        '
        'cmdReg
        '
        Me.cmdReg.Location = New System.Drawing.Point(4, 292)
        Me.cmdReg.Name = "cmdReg"
        Me.cmdReg.Size = New System.Drawing.Size(140, 32)
        Me.cmdReg.TabIndex = 8
        Me.cmdReg.Text = "PRE-PRINT REG CARDS"
        '
        'btnResCheckIn
        '
        Me.btnResCheckIn.Location = New System.Drawing.Point(4, 4)
        Me.btnResCheckIn.Name = "btnResCheckIn"
        Me.btnResCheckIn.Size = New System.Drawing.Size(140, 32)
        Me.btnResCheckIn.TabIndex = 0
        Me.btnResCheckIn.Text = "CHECK IN"
        '
        'btnResUndoCheckIn
        '
        Me.btnResUndoCheckIn.Location = New System.Drawing.Point(4, 40)
        Me.btnResUndoCheckIn.Name = "btnResUndoCheckIn"
        Me.btnResUndoCheckIn.Size = New System.Drawing.Size(140, 32)
        Me.btnResUndoCheckIn.TabIndex = 1
        Me.btnResUndoCheckIn.Text = "UNDO CHECK IN"
        '
        'btnResAdvDep
        '
        Me.btnResAdvDep.Location = New System.Drawing.Point(4, 76)
        Me.btnResAdvDep.Name = "btnResAdvDep"
        Me.btnResAdvDep.Size = New System.Drawing.Size(140, 32)
        Me.btnResAdvDep.TabIndex = 2
        Me.btnResAdvDep.Text = "ADVANCE DEPOSIT"
        '
        'btnResCanRes
        '
        Me.btnResCanRes.Location = New System.Drawing.Point(4, 112)
        Me.btnResCanRes.Name = "btnResCanRes"
        Me.btnResCanRes.Size = New System.Drawing.Size(140, 32)
        Me.btnResCanRes.TabIndex = 3
        Me.btnResCanRes.Text = "CANCEL"
        '
        'btnResDupRes
        '
        Me.btnResDupRes.Location = New System.Drawing.Point(4, 148)
        Me.btnResDupRes.Name = "btnResDupRes"
        Me.btnResDupRes.Size = New System.Drawing.Size(140, 32)
        Me.btnResDupRes.TabIndex = 4
        Me.btnResDupRes.Text = "DUPLICATE"
        '
        'btnResConfLetter
        '
        Me.btnResConfLetter.Location = New System.Drawing.Point(4, 184)
        Me.btnResConfLetter.Name = "btnResConfLetter"
        Me.btnResConfLetter.Size = New System.Drawing.Size(140, 32)
        Me.btnResConfLetter.TabIndex = 5
        Me.btnResConfLetter.Text = "CONFIRMATION LETTER"
        '
        'btnResRegCard
        '
        Me.btnResRegCard.Location = New System.Drawing.Point(4, 220)
        Me.btnResRegCard.Name = "btnResRegCard"
        Me.btnResRegCard.Size = New System.Drawing.Size(140, 32)
        Me.btnResRegCard.TabIndex = 6
        Me.btnResRegCard.Text = "REG CARD"
        '
        'btnResProforma
        '
        Me.btnResProforma.Location = New System.Drawing.Point(4, 256)
        Me.btnResProforma.Name = "btnResProforma"
        Me.btnResProforma.Size = New System.Drawing.Size(140, 32)
        Me.btnResProforma.TabIndex = 7
        Me.btnResProforma.Text = "PROFORMA"
        '
        'btnCRSResend
        '
        Me.btnCRSResend.Location = New System.Drawing.Point(4, 292)
        Me.btnCRSResend.Name = "btnCRSResend"
        Me.btnCRSResend.Size = New System.Drawing.Size(140, 32)
        Me.btnCRSResend.TabIndex = 8
        Me.btnCRSResend.Text = "CRS RESEND"
        '
        'btnSubClose
        '
        Me.btnSubClose.Location = New System.Drawing.Point(4, 4)
        Me.btnSubClose.Name = "btnSubClose"
        Me.btnSubClose.Size = New System.Drawing.Size(140, 32)
        Me.btnSubClose.TabIndex = 0
        Me.btnSubClose.Text = "CLOSE"
        '
        'btnSubCancel
        '
        Me.btnSubCancel.Location = New System.Drawing.Point(4, 40)
        Me.btnSubCancel.Name = "btnSubCancel"
        Me.btnSubCancel.Size = New System.Drawing.Size(140, 32)
        Me.btnSubCancel.TabIndex = 1
        Me.btnSubCancel.Text = "CANCEL"
        '
        'cmdAddWai
        '
        Me.cmdAddWai.Location = New System.Drawing.Point(4, 4)
        Me.cmdAddWai.Name = "cmdAddWai"
        Me.cmdAddWai.Size = New System.Drawing.Size(140, 32)
        Me.cmdAddWai.TabIndex = 0
        Me.cmdAddWai.Text = "ADD"
        '
        'cmdClose_Wai
        '
        Me.cmdClose_Wai.Location = New System.Drawing.Point(4, 40)
        Me.cmdClose_Wai.Name = "cmdClose_Wai"
        Me.cmdClose_Wai.Size = New System.Drawing.Size(140, 32)
        Me.cmdClose_Wai.TabIndex = 1
        Me.cmdClose_Wai.Text = "CLOSE"
        '
        'btnGroSea
        '
        Me.btnGroSea.Location = New System.Drawing.Point(4, 4)
        Me.btnGroSea.Name = "btnGroSea"
        Me.btnGroSea.Size = New System.Drawing.Size(140, 32)
        Me.btnGroSea.TabIndex = 0
        Me.btnGroSea.Text = "SEARCH"
        '
        'btnGroAva
        '
        Me.btnGroAva.Location = New System.Drawing.Point(4, 40)
        Me.btnGroAva.Name = "btnGroAva"
        Me.btnGroAva.Size = New System.Drawing.Size(140, 32)
        Me.btnGroAva.TabIndex = 1
        Me.btnGroAva.Text = "AVAILABILITY"
        '
        'btnGroHot
        '
        Me.btnGroHot.Location = New System.Drawing.Point(4, 76)
        Me.btnGroHot.Name = "btnGroHot"
        Me.btnGroHot.Size = New System.Drawing.Size(140, 32)
        Me.btnGroHot.TabIndex = 2
        Me.btnGroHot.Text = "HOTLIST"
        '
        'btnGroupAdd
        '
        Me.btnGroupAdd.Location = New System.Drawing.Point(4, 4)
        Me.btnGroupAdd.Name = "btnGroupAdd"
        Me.btnGroupAdd.Size = New System.Drawing.Size(140, 32)
        Me.btnGroupAdd.TabIndex = 0
        Me.btnGroupAdd.Text = "ADD"
        '
        'btnGroupCheckIn
        '
        Me.btnGroupCheckIn.Location = New System.Drawing.Point(4, 40)
        Me.btnGroupCheckIn.Name = "btnGroupCheckIn"
        Me.btnGroupCheckIn.Size = New System.Drawing.Size(140, 32)
        Me.btnGroupCheckIn.TabIndex = 1
        Me.btnGroupCheckIn.Text = "CHECKIN"
        '
        'btnGroupDeposit
        '
        Me.btnGroupDeposit.Location = New System.Drawing.Point(4, 76)
        Me.btnGroupDeposit.Name = "btnGroupDeposit"
        Me.btnGroupDeposit.Size = New System.Drawing.Size(140, 32)
        Me.btnGroupDeposit.TabIndex = 2
        Me.btnGroupDeposit.Text = "DEPOSIT"
        '
        'btnGroupLetter
        '
        Me.btnGroupLetter.Location = New System.Drawing.Point(4, 112)
        Me.btnGroupLetter.Name = "btnGroupLetter"
        Me.btnGroupLetter.Size = New System.Drawing.Size(140, 32)
        Me.btnGroupLetter.TabIndex = 3
        Me.btnGroupLetter.Text = "LETTER"
        '
        'btnGroupCancel
        '
        Me.btnGroupCancel.Location = New System.Drawing.Point(4, 148)
        Me.btnGroupCancel.Name = "btnGroupCancel"
        Me.btnGroupCancel.Size = New System.Drawing.Size(140, 32)
        Me.btnGroupCancel.TabIndex = 4
        Me.btnGroupCancel.Text = "CANCEL"
        '
        'btnGroupProforma
        '
        Me.btnGroupProforma.Location = New System.Drawing.Point(4, 184)
        Me.btnGroupProforma.Name = "btnGroupProforma"
        Me.btnGroupProforma.Size = New System.Drawing.Size(140, 32)
        Me.btnGroupProforma.TabIndex = 5
        Me.btnGroupProforma.Text = "PROFORMA"
        '
        'btnGroRepForecast
        '
        Me.btnGroRepForecast.Location = New System.Drawing.Point(4, 220)
        Me.btnGroRepForecast.Name = "btnGroRepForecast"
        Me.btnGroRepForecast.Size = New System.Drawing.Size(140, 32)
        Me.btnGroRepForecast.TabIndex = 6
        Me.btnGroRepForecast.Text = "FORECAST"
        '
        'btnGroRepHistory
        '
        Me.btnGroRepHistory.Location = New System.Drawing.Point(4, 256)
        Me.btnGroRepHistory.Name = "btnGroRepHistory"
        Me.btnGroRepHistory.Size = New System.Drawing.Size(140, 32)
        Me.btnGroRepHistory.TabIndex = 7
        Me.btnGroRepHistory.Text = "HISTORY"
        '
        'btnGroHotChangeMode
        '
        Me.btnGroHotChangeMode.Location = New System.Drawing.Point(4, 292)
        Me.btnGroHotChangeMode.Name = "btnGroHotChangeMode"
        Me.btnGroHotChangeMode.Size = New System.Drawing.Size(140, 32)
        Me.btnGroHotChangeMode.TabIndex = 8
        Me.btnGroHotChangeMode.Text = "HOTLIST"
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(4, 328)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(140, 32)
        Me.Button25.TabIndex = 9
        Me.Button25.Text = "INFO"
        '
        'btnCasRetrieve
        '
        Me.btnCasRetrieve.Location = New System.Drawing.Point(4, 4)
        Me.btnCasRetrieve.Name = "btnCasRetrieve"
        Me.btnCasRetrieve.Size = New System.Drawing.Size(140, 32)
        Me.btnCasRetrieve.TabIndex = 0
        Me.btnCasRetrieve.Text = "RETRIEVE OLD FOLIO"
        '
        'btnCasInH
        '
        Me.btnCasInH.Location = New System.Drawing.Point(4, 40)
        Me.btnCasInH.Name = "btnCasInH"
        Me.btnCasInH.Size = New System.Drawing.Size(140, 32)
        Me.btnCasInH.TabIndex = 1
        Me.btnCasInH.Text = "IN HOUSE"
        '
        'btnCasExpress
        '
        Me.btnCasExpress.Location = New System.Drawing.Point(4, 76)
        Me.btnCasExpress.Name = "btnCasExpress"
        Me.btnCasExpress.Size = New System.Drawing.Size(140, 32)
        Me.btnCasExpress.TabIndex = 2
        Me.btnCasExpress.Text = "EXPRESS"
        '
        'btnCasPrint
        '
        Me.btnCasPrint.Location = New System.Drawing.Point(4, 112)
        Me.btnCasPrint.Name = "btnCasPrint"
        Me.btnCasPrint.Size = New System.Drawing.Size(140, 32)
        Me.btnCasPrint.TabIndex = 3
        Me.btnCasPrint.Text = "PRINT"
        '
        'btnCasDetPost
        '
        Me.btnCasDetPost.Location = New System.Drawing.Point(4, 4)
        Me.btnCasDetPost.Name = "btnCasDetPost"
        Me.btnCasDetPost.Size = New System.Drawing.Size(140, 32)
        Me.btnCasDetPost.TabIndex = 0
        Me.btnCasDetPost.Text = "POST"
        '
        'btnCasDetVoid
        '
        Me.btnCasDetVoid.Location = New System.Drawing.Point(4, 40)
        Me.btnCasDetVoid.Name = "btnCasDetVoid"
        Me.btnCasDetVoid.Size = New System.Drawing.Size(140, 32)
        Me.btnCasDetVoid.TabIndex = 1
        Me.btnCasDetVoid.Text = "VOID"
        '
        'btnCasDetSplit
        '
        Me.btnCasDetSplit.Location = New System.Drawing.Point(4, 76)
        Me.btnCasDetSplit.Name = "btnCasDetSplit"
        Me.btnCasDetSplit.Size = New System.Drawing.Size(140, 32)
        Me.btnCasDetSplit.TabIndex = 2
        Me.btnCasDetSplit.Text = "SPLIT"
        '
        'btnCasDetRedeem
        '
        Me.btnCasDetRedeem.Location = New System.Drawing.Point(4, 112)
        Me.btnCasDetRedeem.Name = "btnCasDetRedeem"
        Me.btnCasDetRedeem.Size = New System.Drawing.Size(140, 32)
        Me.btnCasDetRedeem.TabIndex = 3
        Me.btnCasDetRedeem.Text = "REDEEM"
        '
        'btnCasDetPreview
        '
        Me.btnCasDetPreview.Location = New System.Drawing.Point(4, 148)
        Me.btnCasDetPreview.Name = "btnCasDetPreview"
        Me.btnCasDetPreview.Size = New System.Drawing.Size(140, 32)
        Me.btnCasDetPreview.TabIndex = 4
        Me.btnCasDetPreview.Text = "PREVIEW"
        '
        'btnCasDetCheckOut
        '
        Me.btnCasDetCheckOut.Location = New System.Drawing.Point(4, 184)
        Me.btnCasDetCheckOut.Name = "btnCasDetCheckOut"
        Me.btnCasDetCheckOut.Size = New System.Drawing.Size(140, 32)
        Me.btnCasDetCheckOut.TabIndex = 5
        Me.btnCasDetCheckOut.Text = "CHECK OUT"
        '
        'btnMexTax
        '
        Me.btnMexTax.Location = New System.Drawing.Point(4, 220)
        Me.btnMexTax.Name = "btnMexTax"
        Me.btnMexTax.Size = New System.Drawing.Size(140, 32)
        Me.btnMexTax.TabIndex = 6
        Me.btnMexTax.Text = "TAX"
        '
        'btnDeductTax
        '
        Me.btnDeductTax.Location = New System.Drawing.Point(4, 256)
        Me.btnDeductTax.Name = "btnDeductTax"
        Me.btnDeductTax.Size = New System.Drawing.Size(140, 32)
        Me.btnDeductTax.TabIndex = 7
        Me.btnDeductTax.Text = "DEDUCT TAX"
        Me.btnDeductTax.Visible = False
        '
        'btnCasDetClose
        '
        Me.btnCasDetClose.Location = New System.Drawing.Point(4, 292)
        Me.btnCasDetClose.Name = "btnCasDetClose"
        Me.btnCasDetClose.Size = New System.Drawing.Size(140, 32)
        Me.btnCasDetClose.TabIndex = 8
        Me.btnCasDetClose.Text = "CLOSE"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(4, 4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(140, 32)
        Me.Button5.TabIndex = 0
        Me.Button5.Text = "INFO"
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(4, 40)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(140, 32)
        Me.Button21.TabIndex = 1
        Me.Button21.Text = "INFO"
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(4, 76)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(140, 32)
        Me.Button24.TabIndex = 2
        Me.Button24.Text = "INFO"
        '
        'btnSupResPre
        '
        Me.btnSupResPre.Location = New System.Drawing.Point(4, 4)
        Me.btnSupResPre.Name = "btnSupResPre"
        Me.btnSupResPre.Size = New System.Drawing.Size(140, 32)
        Me.btnSupResPre.TabIndex = 0
        Me.btnSupResPre.Text = "RES MANAGEMENT"
        '
        'btnSupGueReq
        '
        Me.btnSupGueReq.Location = New System.Drawing.Point(4, 40)
        Me.btnSupGueReq.Name = "btnSupGueReq"
        Me.btnSupGueReq.Size = New System.Drawing.Size(140, 32)
        Me.btnSupGueReq.TabIndex = 1
        Me.btnSupGueReq.Text = "GUEST REQUEST"
        '
        'btnSupResSpe
        '
        Me.btnSupResSpe.Location = New System.Drawing.Point(4, 76)
        Me.btnSupResSpe.Name = "btnSupResSpe"
        Me.btnSupResSpe.Size = New System.Drawing.Size(140, 32)
        Me.btnSupResSpe.TabIndex = 2
        Me.btnSupResSpe.Text = "SPECIAL REQUEST"
        '
        'btnSupResNon
        '
        Me.btnSupResNon.Location = New System.Drawing.Point(4, 112)
        Me.btnSupResNon.Name = "btnSupResNon"
        Me.btnSupResNon.Size = New System.Drawing.Size(140, 32)
        Me.btnSupResNon.TabIndex = 3
        Me.btnSupResNon.Text = "NON-GTD RESERVATION"
        '
        'btnSupResHot
        '
        Me.btnSupResHot.Location = New System.Drawing.Point(4, 148)
        Me.btnSupResHot.Name = "btnSupResHot"
        Me.btnSupResHot.Size = New System.Drawing.Size(140, 32)
        Me.btnSupResHot.TabIndex = 4
        Me.btnSupResHot.Text = "HOTEL STATUS"
        '
        'btnSupResLos
        '
        Me.btnSupResLos.Location = New System.Drawing.Point(4, 184)
        Me.btnSupResLos.Name = "btnSupResLos"
        Me.btnSupResLos.Size = New System.Drawing.Size(140, 32)
        Me.btnSupResLos.TabIndex = 5
        Me.btnSupResLos.Text = "LOSS OF BUSINESS"
        '
        'btnSupResRea
        '
        Me.btnSupResRea.Location = New System.Drawing.Point(4, 220)
        Me.btnSupResRea.Name = "btnSupResRea"
        Me.btnSupResRea.Size = New System.Drawing.Size(140, 32)
        Me.btnSupResRea.TabIndex = 6
        Me.btnSupResRea.Text = "REASON FOR STAY"
        '
        'btnSupPrePrintConf
        '
        Me.btnSupPrePrintConf.Location = New System.Drawing.Point(4, 256)
        Me.btnSupPrePrintConf.Name = "btnSupPrePrintConf"
        Me.btnSupPrePrintConf.Size = New System.Drawing.Size(140, 32)
        Me.btnSupPrePrintConf.TabIndex = 7
        Me.btnSupPrePrintConf.Text = "PRE-PRINT CONFIRMATIONS"
        '
        'btnSupPromoLetters
        '
        Me.btnSupPromoLetters.Location = New System.Drawing.Point(4, 292)
        Me.btnSupPromoLetters.Name = "btnSupPromoLetters"
        Me.btnSupPromoLetters.Size = New System.Drawing.Size(140, 32)
        Me.btnSupPromoLetters.TabIndex = 8
        Me.btnSupPromoLetters.Text = "PROMO LETTERS"
        '
        'btnSupStaShi
        '
        Me.btnSupStaShi.Location = New System.Drawing.Point(4, 4)
        Me.btnSupStaShi.Name = "btnSupStaShi"
        Me.btnSupStaShi.Size = New System.Drawing.Size(140, 32)
        Me.btnSupStaShi.TabIndex = 0
        Me.btnSupStaShi.Text = "SHIFTS"
        '
        'btnSupOpeVer
        '
        Me.btnSupOpeVer.Location = New System.Drawing.Point(4, 4)
        Me.btnSupOpeVer.Name = "btnSupOpeVer"
        Me.btnSupOpeVer.Size = New System.Drawing.Size(140, 32)
        Me.btnSupOpeVer.TabIndex = 0
        Me.btnSupOpeVer.Text = "VERIFY DEPOSITS"
        '
        'btnSupOpeBan
        '
        Me.btnSupOpeBan.Location = New System.Drawing.Point(4, 40)
        Me.btnSupOpeBan.Name = "btnSupOpeBan"
        Me.btnSupOpeBan.Size = New System.Drawing.Size(140, 32)
        Me.btnSupOpeBan.TabIndex = 1
        Me.btnSupOpeBan.Text = "BANK"
        '
        'btnSupRepRes
        '
        Me.btnSupRepRes.Location = New System.Drawing.Point(4, 4)
        Me.btnSupRepRes.Name = "btnSupRepRes"
        Me.btnSupRepRes.Size = New System.Drawing.Size(140, 32)
        Me.btnSupRepRes.TabIndex = 0
        Me.btnSupRepRes.Text = "RES OPERATIONS"
        '
        'btnSupRepRat
        '
        Me.btnSupRepRat.Location = New System.Drawing.Point(4, 40)
        Me.btnSupRepRat.Name = "btnSupRepRat"
        Me.btnSupRepRat.Size = New System.Drawing.Size(140, 32)
        Me.btnSupRepRat.TabIndex = 1
        Me.btnSupRepRat.Text = "RATE OVERRIDE"
        '
        'btnSupRepOve
        '
        Me.btnSupRepOve.Location = New System.Drawing.Point(4, 76)
        Me.btnSupRepOve.Name = "btnSupRepOve"
        Me.btnSupRepOve.Size = New System.Drawing.Size(140, 32)
        Me.btnSupRepOve.TabIndex = 2
        Me.btnSupRepOve.Text = "OVERRIDES"
        '
        'btnSupRepMar
        '
        Me.btnSupRepMar.Location = New System.Drawing.Point(4, 112)
        Me.btnSupRepMar.Name = "btnSupRepMar"
        Me.btnSupRepMar.Size = New System.Drawing.Size(140, 32)
        Me.btnSupRepMar.TabIndex = 3
        Me.btnSupRepMar.Text = "MARKET ARRIVALS"
        '
        'btnSupRepAdv
        '
        Me.btnSupRepAdv.Location = New System.Drawing.Point(4, 148)
        Me.btnSupRepAdv.Name = "btnSupRepAdv"
        Me.btnSupRepAdv.Size = New System.Drawing.Size(140, 32)
        Me.btnSupRepAdv.TabIndex = 4
        Me.btnSupRepAdv.Text = "ADVANCE DEPOSITS"
        '
        'btnSupRepRoo
        '
        Me.btnSupRepRoo.Location = New System.Drawing.Point(4, 184)
        Me.btnSupRepRoo.Name = "btnSupRepRoo"
        Me.btnSupRepRoo.Size = New System.Drawing.Size(140, 32)
        Me.btnSupRepRoo.TabIndex = 5
        Me.btnSupRepRoo.Text = "ROOM HISTORY"
        '
        'btnSupRepResAct
        '
        Me.btnSupRepResAct.Location = New System.Drawing.Point(4, 220)
        Me.btnSupRepResAct.Name = "btnSupRepResAct"
        Me.btnSupRepResAct.Size = New System.Drawing.Size(140, 32)
        Me.btnSupRepResAct.TabIndex = 6
        Me.btnSupRepResAct.Text = "RES ACTIVITY"
        '
        'btnSupRepAdvSellout
        '
        Me.btnSupRepAdvSellout.Location = New System.Drawing.Point(4, 256)
        Me.btnSupRepAdvSellout.Name = "btnSupRepAdvSellout"
        Me.btnSupRepAdvSellout.Size = New System.Drawing.Size(140, 32)
        Me.btnSupRepAdvSellout.TabIndex = 7
        Me.btnSupRepAdvSellout.Text = "ADVANCE SELLOUT"
        '
        'btnSupRepFCO
        '
        Me.btnSupRepFCO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnSupRepFCO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSupRepFCO.Location = New System.Drawing.Point(4, 292)
        Me.btnSupRepFCO.Name = "btnSupRepFCO"
        Me.btnSupRepFCO.Size = New System.Drawing.Size(140, 32)
        Me.btnSupRepFCO.TabIndex = 8
        Me.btnSupRepFCO.TabStop = False
        '
        'btnSupRepYie
        '
        Me.btnSupRepYie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnSupRepYie.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSupRepYie.Location = New System.Drawing.Point(4, 328)
        Me.btnSupRepYie.Name = "btnSupRepYie"
        Me.btnSupRepYie.Size = New System.Drawing.Size(140, 32)
        Me.btnSupRepYie.TabIndex = 9
        Me.btnSupRepYie.TabStop = False
        '
        'btnSupSysInt
        '
        Me.btnSupSysInt.Location = New System.Drawing.Point(4, 4)
        Me.btnSupSysInt.Name = "btnSupSysInt"
        Me.btnSupSysInt.Size = New System.Drawing.Size(140, 32)
        Me.btnSupSysInt.TabIndex = 0
        Me.btnSupSysInt.Text = "INTERFACES"
        '
        'btnSupSysCur
        '
        Me.btnSupSysCur.Location = New System.Drawing.Point(4, 40)
        Me.btnSupSysCur.Name = "btnSupSysCur"
        Me.btnSupSysCur.Size = New System.Drawing.Size(140, 32)
        Me.btnSupSysCur.TabIndex = 1
        Me.btnSupSysCur.Text = "CURRENCY"
        '
        'btnSupSysPri
        '
        Me.btnSupSysPri.Location = New System.Drawing.Point(4, 76)
        Me.btnSupSysPri.Name = "btnSupSysPri"
        Me.btnSupSysPri.Size = New System.Drawing.Size(140, 32)
        Me.btnSupSysPri.TabIndex = 2
        Me.btnSupSysPri.Text = "PRINTERS"
        '
        'btnSupSysIni
        '
        Me.btnSupSysIni.Location = New System.Drawing.Point(4, 112)
        Me.btnSupSysIni.Name = "btnSupSysIni"
        Me.btnSupSysIni.Size = New System.Drawing.Size(140, 32)
        Me.btnSupSysIni.TabIndex = 3
        Me.btnSupSysIni.Text = "SETTINGS"
        '
        'btnSupSysMtx
        '
        Me.btnSupSysMtx.Location = New System.Drawing.Point(4, 148)
        Me.btnSupSysMtx.Name = "btnSupSysMtx"
        Me.btnSupSysMtx.Size = New System.Drawing.Size(140, 32)
        Me.btnSupSysMtx.TabIndex = 4
        Me.btnSupSysMtx.Text = "REBUILD MATRIX"
        '
        'btnBackup
        '
        Me.btnBackup.Location = New System.Drawing.Point(4, 184)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(140, 32)
        Me.btnBackup.TabIndex = 5
        Me.btnBackup.Text = "BACKUP"
        '
        'btnCalibrate
        '
        Me.btnCalibrate.Location = New System.Drawing.Point(4, 220)
        Me.btnCalibrate.Name = "btnCalibrate"
        Me.btnCalibrate.Size = New System.Drawing.Size(140, 32)
        Me.btnCalibrate.TabIndex = 6
        Me.btnCalibrate.Text = "CALIBRATE SCANNER"
        '
        'btnSupUpgrade
        '
        Me.btnSupUpgrade.Location = New System.Drawing.Point(4, 256)
        Me.btnSupUpgrade.Name = "btnSupUpgrade"
        Me.btnSupUpgrade.Size = New System.Drawing.Size(140, 32)
        Me.btnSupUpgrade.TabIndex = 7
        Me.btnSupUpgrade.Text = "UPGRADE"
        '
        'btnRepArr
        '
        Me.btnRepArr.Location = New System.Drawing.Point(4, 4)
        Me.btnRepArr.Name = "btnRepArr"
        Me.btnRepArr.Size = New System.Drawing.Size(140, 32)
        Me.btnRepArr.TabIndex = 0
        Me.btnRepArr.Text = "ARRIVALS"
        '
        'btnRepPac
        '
        Me.btnRepPac.Location = New System.Drawing.Point(4, 40)
        Me.btnRepPac.Name = "btnRepPac"
        Me.btnRepPac.Size = New System.Drawing.Size(140, 32)
        Me.btnRepPac.TabIndex = 1
        Me.btnRepPac.Text = "PACKAGES"
        '
        'btnRepDep
        '
        Me.btnRepDep.Location = New System.Drawing.Point(4, 76)
        Me.btnRepDep.Name = "btnRepDep"
        Me.btnRepDep.Size = New System.Drawing.Size(140, 32)
        Me.btnRepDep.TabIndex = 2
        Me.btnRepDep.Text = "DEPARTURES"
        '
        'btnRepInH
        '
        Me.btnRepInH.Location = New System.Drawing.Point(4, 112)
        Me.btnRepInH.Name = "btnRepInH"
        Me.btnRepInH.Size = New System.Drawing.Size(140, 32)
        Me.btnRepInH.TabIndex = 3
        Me.btnRepInH.Text = "IN HOUSE GUESTS"
        '
        'btnRepOve
        '
        Me.btnRepOve.Location = New System.Drawing.Point(4, 148)
        Me.btnRepOve.Name = "btnRepOve"
        Me.btnRepOve.Size = New System.Drawing.Size(140, 32)
        Me.btnRepOve.TabIndex = 4
        Me.btnRepOve.Text = "OVER CREDIT LIMIT"
        '
        'btnRepTwo
        '
        Me.btnRepTwo.Location = New System.Drawing.Point(4, 184)
        Me.btnRepTwo.Name = "btnRepTwo"
        Me.btnRepTwo.Size = New System.Drawing.Size(140, 32)
        Me.btnRepTwo.TabIndex = 5
        Me.btnRepTwo.Text = "TWO WEEK FORECAST"
        '
        'btnRepOpe
        '
        Me.btnRepOpe.Location = New System.Drawing.Point(4, 220)
        Me.btnRepOpe.Name = "btnRepOpe"
        Me.btnRepOpe.Size = New System.Drawing.Size(140, 32)
        Me.btnRepOpe.TabIndex = 6
        Me.btnRepOpe.Text = "CASH OUT"
        '
        'btnRepTra
        '
        Me.btnRepTra.Location = New System.Drawing.Point(4, 256)
        Me.btnRepTra.Name = "btnRepTra"
        Me.btnRepTra.Size = New System.Drawing.Size(140, 32)
        Me.btnRepTra.TabIndex = 7
        Me.btnRepTra.Text = "OPERATOR TRANSACTIONS"
        '
        'btnAirSched
        '
        Me.btnAirSched.Location = New System.Drawing.Point(4, 292)
        Me.btnAirSched.Name = "btnAirSched"
        Me.btnAirSched.Size = New System.Drawing.Size(140, 32)
        Me.btnAirSched.TabIndex = 8
        Me.btnAirSched.Text = "AIRPORT SCHEDULE"
        '
        'btnActivity
        '
        Me.btnActivity.Location = New System.Drawing.Point(4, 328)
        Me.btnActivity.Name = "btnActivity"
        Me.btnActivity.Size = New System.Drawing.Size(140, 32)
        Me.btnActivity.TabIndex = 9
        Me.btnActivity.Text = "ACTIVITY SCHEDULER"
        '
        'btnRepDow
        '
        Me.btnRepDow.Location = New System.Drawing.Point(4, 364)
        Me.btnRepDow.Name = "btnRepDow"
        Me.btnRepDow.Size = New System.Drawing.Size(140, 32)
        Me.btnRepDow.TabIndex = 10
        Me.btnRepDow.Text = "DOWNTIME"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblCS)
        Me.Panel1.Controls.Add(Me.lblUser)
        Me.Panel1.Controls.Add(Me.lblSysdate)
        Me.Panel1.Controls.Add(Me.lblGuestRequestsPending)
        Me.Panel1.Controls.Add(Me.PbVMOnline)
        Me.Panel1.Controls.Add(Me.pbOnCall)
        Me.Panel1.Controls.Add(Me.pbLogo)
        Me.Panel1.Controls.Add(Me.ResRes)
        Me.Panel1.Controls.Add(Me.ResRes_B)
        Me.Panel1.Controls.Add(Me.ResGro_B)
        Me.Panel1.Controls.Add(Me.ResGro)
        Me.Panel1.Controls.Add(Me.ResCas_B)
        Me.Panel1.Controls.Add(Me.ResCas)
        Me.Panel1.Controls.Add(Me.ResPBX_B)
        Me.Panel1.Controls.Add(Me.ResPBX)
        Me.Panel1.Controls.Add(Me.ResRoo_B)
        Me.Panel1.Controls.Add(Me.ResRoo)
        Me.Panel1.Controls.Add(Me.ResSup_B)
        Me.Panel1.Controls.Add(Me.ResSup)
        Me.Panel1.Controls.Add(Me.ResRep_B)
        Me.Panel1.Controls.Add(Me.ResRep)
        Me.Panel1.Controls.Add(Me.ResUti_B)
        Me.Panel1.Controls.Add(Me.ResUti)
        Me.Panel1.Controls.Add(Me.pbAcct_B)
        Me.Panel1.Controls.Add(Me.pbSAM_B)
        Me.Panel1.Controls.Add(Me.pbMgmt_B)
        Me.Panel1.Controls.Add(Me.pbInterface_B)
        Me.Panel1.Controls.Add(Me.pbInterface)
        Me.Panel1.Controls.Add(Me.pbClose_B)
        Me.Panel1.Controls.Add(Me.pbInfo_B)
        Me.Panel1.Controls.Add(Me.btnQL_B)
        Me.Panel1.Controls.Add(Me.mnuRes)
        Me.Panel1.Controls.Add(Me.mnuGro)
        Me.Panel1.Controls.Add(Me.mnuCas)
        Me.Panel1.Controls.Add(Me.mnuPBX)
        Me.Panel1.Controls.Add(Me.mnuRoo)
        Me.Panel1.Controls.Add(Me.mnuSup)
        Me.Panel1.Controls.Add(Me.mnuRep)
        Me.Panel1.Controls.Add(Me.mnuUti)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 128)
        Me.Panel1.TabIndex = 1
        '
        'lblCS
        '
        Me.lblCS.Location = New System.Drawing.Point(14, 3)
        Me.lblCS.Name = "lblCS"
        Me.lblCS.Size = New System.Drawing.Size(300, 16)
        Me.lblCS.TabIndex = 0
        '
        'lblUser
        '
        Me.lblUser.Location = New System.Drawing.Point(320, 3)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(250, 16)
        Me.lblUser.TabIndex = 1
        '
        'lblSysdate
        '
        Me.lblSysdate.Location = New System.Drawing.Point(576, 3)
        Me.lblSysdate.Name = "lblSysdate"
        Me.lblSysdate.Size = New System.Drawing.Size(120, 16)
        Me.lblSysdate.TabIndex = 2
        '
        'lblGuestRequestsPending
        '
        Me.lblGuestRequestsPending.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblGuestRequestsPending.ForeColor = System.Drawing.Color.Red
        Me.lblGuestRequestsPending.Location = New System.Drawing.Point(700, 3)
        Me.lblGuestRequestsPending.Name = "lblGuestRequestsPending"
        Me.lblGuestRequestsPending.Size = New System.Drawing.Size(200, 16)
        Me.lblGuestRequestsPending.TabIndex = 3
        Me.lblGuestRequestsPending.Text = "Guest Requests Pending"
        Me.lblGuestRequestsPending.Visible = False
        '
        'PbVMOnline
        '
        Me.PbVMOnline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PbVMOnline.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PbVMOnline.Location = New System.Drawing.Point(906, 1)
        Me.PbVMOnline.Name = "PbVMOnline"
        Me.PbVMOnline.Size = New System.Drawing.Size(30, 20)
        Me.PbVMOnline.TabIndex = 4
        Me.PbVMOnline.TabStop = False
        '
        'pbOnCall
        '
        Me.pbOnCall.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbOnCall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbOnCall.Location = New System.Drawing.Point(940, 1)
        Me.pbOnCall.Name = "pbOnCall"
        Me.pbOnCall.Size = New System.Drawing.Size(30, 20)
        Me.pbOnCall.TabIndex = 5
        Me.pbOnCall.TabStop = False
        '
        'pbLogo
        '
        Me.pbLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbLogo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbLogo.Location = New System.Drawing.Point(14, 25)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(80, 58)
        Me.pbLogo.TabIndex = 6
        Me.pbLogo.TabStop = False
        '
        'ResRes
        '
        Me.ResRes.BackColor = System.Drawing.Color.LightGreen
        Me.ResRes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResRes.Location = New System.Drawing.Point(98, 25)
        Me.ResRes.Name = "ResRes"
        Me.ResRes.Size = New System.Drawing.Size(80, 58)
        Me.ResRes.TabIndex = 7
        Me.ResRes.TabStop = False
        '
        'ResRes_B
        '
        Me.ResRes_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResRes_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ResRes_B.Location = New System.Drawing.Point(98, 25)
        Me.ResRes_B.Name = "ResRes_B"
        Me.ResRes_B.Size = New System.Drawing.Size(80, 58)
        Me.ResRes_B.TabIndex = 8
        Me.ResRes_B.TabStop = False
        '
        'ResGro_B
        '
        Me.ResGro_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResGro_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ResGro_B.Location = New System.Drawing.Point(182, 25)
        Me.ResGro_B.Name = "ResGro_B"
        Me.ResGro_B.Size = New System.Drawing.Size(80, 58)
        Me.ResGro_B.TabIndex = 9
        Me.ResGro_B.TabStop = False
        '
        'ResGro
        '
        Me.ResGro.BackColor = System.Drawing.Color.LightGreen
        Me.ResGro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResGro.Location = New System.Drawing.Point(182, 25)
        Me.ResGro.Name = "ResGro"
        Me.ResGro.Size = New System.Drawing.Size(80, 58)
        Me.ResGro.TabIndex = 10
        Me.ResGro.TabStop = False
        '
        'ResCas_B
        '
        Me.ResCas_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResCas_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ResCas_B.Location = New System.Drawing.Point(266, 25)
        Me.ResCas_B.Name = "ResCas_B"
        Me.ResCas_B.Size = New System.Drawing.Size(80, 58)
        Me.ResCas_B.TabIndex = 11
        Me.ResCas_B.TabStop = False
        '
        'ResCas
        '
        Me.ResCas.BackColor = System.Drawing.Color.LightGreen
        Me.ResCas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResCas.Location = New System.Drawing.Point(266, 25)
        Me.ResCas.Name = "ResCas"
        Me.ResCas.Size = New System.Drawing.Size(80, 58)
        Me.ResCas.TabIndex = 12
        Me.ResCas.TabStop = False
        '
        'ResPBX_B
        '
        Me.ResPBX_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResPBX_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ResPBX_B.Location = New System.Drawing.Point(350, 25)
        Me.ResPBX_B.Name = "ResPBX_B"
        Me.ResPBX_B.Size = New System.Drawing.Size(80, 58)
        Me.ResPBX_B.TabIndex = 13
        Me.ResPBX_B.TabStop = False
        '
        'ResPBX
        '
        Me.ResPBX.BackColor = System.Drawing.Color.LightGreen
        Me.ResPBX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResPBX.Location = New System.Drawing.Point(350, 25)
        Me.ResPBX.Name = "ResPBX"
        Me.ResPBX.Size = New System.Drawing.Size(80, 58)
        Me.ResPBX.TabIndex = 14
        Me.ResPBX.TabStop = False
        '
        'ResRoo_B
        '
        Me.ResRoo_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResRoo_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ResRoo_B.Location = New System.Drawing.Point(434, 25)
        Me.ResRoo_B.Name = "ResRoo_B"
        Me.ResRoo_B.Size = New System.Drawing.Size(80, 58)
        Me.ResRoo_B.TabIndex = 15
        Me.ResRoo_B.TabStop = False
        '
        'ResRoo
        '
        Me.ResRoo.BackColor = System.Drawing.Color.LightGreen
        Me.ResRoo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResRoo.Location = New System.Drawing.Point(434, 25)
        Me.ResRoo.Name = "ResRoo"
        Me.ResRoo.Size = New System.Drawing.Size(80, 58)
        Me.ResRoo.TabIndex = 16
        Me.ResRoo.TabStop = False
        '
        'ResSup_B
        '
        Me.ResSup_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResSup_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ResSup_B.Location = New System.Drawing.Point(518, 25)
        Me.ResSup_B.Name = "ResSup_B"
        Me.ResSup_B.Size = New System.Drawing.Size(80, 58)
        Me.ResSup_B.TabIndex = 17
        Me.ResSup_B.TabStop = False
        '
        'ResSup
        '
        Me.ResSup.BackColor = System.Drawing.Color.LightGreen
        Me.ResSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResSup.Location = New System.Drawing.Point(518, 25)
        Me.ResSup.Name = "ResSup"
        Me.ResSup.Size = New System.Drawing.Size(80, 58)
        Me.ResSup.TabIndex = 18
        Me.ResSup.TabStop = False
        '
        'ResRep_B
        '
        Me.ResRep_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResRep_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ResRep_B.Location = New System.Drawing.Point(602, 25)
        Me.ResRep_B.Name = "ResRep_B"
        Me.ResRep_B.Size = New System.Drawing.Size(80, 58)
        Me.ResRep_B.TabIndex = 19
        Me.ResRep_B.TabStop = False
        '
        'ResRep
        '
        Me.ResRep.BackColor = System.Drawing.Color.LightGreen
        Me.ResRep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResRep.Location = New System.Drawing.Point(602, 25)
        Me.ResRep.Name = "ResRep"
        Me.ResRep.Size = New System.Drawing.Size(80, 58)
        Me.ResRep.TabIndex = 20
        Me.ResRep.TabStop = False
        '
        'ResUti_B
        '
        Me.ResUti_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResUti_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ResUti_B.Location = New System.Drawing.Point(686, 25)
        Me.ResUti_B.Name = "ResUti_B"
        Me.ResUti_B.Size = New System.Drawing.Size(80, 58)
        Me.ResUti_B.TabIndex = 21
        Me.ResUti_B.TabStop = False
        Me.ResUti_B.Visible = False
        '
        'ResUti
        '
        Me.ResUti.BackColor = System.Drawing.Color.LightGreen
        Me.ResUti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ResUti.Location = New System.Drawing.Point(686, 25)
        Me.ResUti.Name = "ResUti"
        Me.ResUti.Size = New System.Drawing.Size(80, 58)
        Me.ResUti.TabIndex = 22
        Me.ResUti.TabStop = False
        Me.ResUti.Visible = False
        '
        'pbAcct_B
        '
        Me.pbAcct_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbAcct_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbAcct_B.Location = New System.Drawing.Point(518, 25)
        Me.pbAcct_B.Name = "pbAcct_B"
        Me.pbAcct_B.Size = New System.Drawing.Size(80, 58)
        Me.pbAcct_B.TabIndex = 23
        Me.pbAcct_B.TabStop = False
        Me.pbAcct_B.Visible = False
        '
        'pbSAM_B
        '
        Me.pbSAM_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbSAM_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbSAM_B.Location = New System.Drawing.Point(602, 25)
        Me.pbSAM_B.Name = "pbSAM_B"
        Me.pbSAM_B.Size = New System.Drawing.Size(80, 58)
        Me.pbSAM_B.TabIndex = 24
        Me.pbSAM_B.TabStop = False
        Me.pbSAM_B.Visible = False
        '
        'pbMgmt_B
        '
        Me.pbMgmt_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbMgmt_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbMgmt_B.Location = New System.Drawing.Point(686, 25)
        Me.pbMgmt_B.Name = "pbMgmt_B"
        Me.pbMgmt_B.Size = New System.Drawing.Size(80, 58)
        Me.pbMgmt_B.TabIndex = 25
        Me.pbMgmt_B.TabStop = False
        Me.pbMgmt_B.Visible = False
        '
        'pbInterface_B
        '
        Me.pbInterface_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbInterface_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbInterface_B.Location = New System.Drawing.Point(686, 25)
        Me.pbInterface_B.Name = "pbInterface_B"
        Me.pbInterface_B.Size = New System.Drawing.Size(80, 58)
        Me.pbInterface_B.TabIndex = 26
        Me.pbInterface_B.TabStop = False
        '
        'pbInterface
        '
        Me.pbInterface.BackColor = System.Drawing.Color.LightGreen
        Me.pbInterface.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbInterface.Location = New System.Drawing.Point(686, 25)
        Me.pbInterface.Name = "pbInterface"
        Me.pbInterface.Size = New System.Drawing.Size(80, 58)
        Me.pbInterface.TabIndex = 27
        Me.pbInterface.TabStop = False
        '
        'pbClose_B
        '
        Me.pbClose_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbClose_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbClose_B.Location = New System.Drawing.Point(770, 25)
        Me.pbClose_B.Name = "pbClose_B"
        Me.pbClose_B.Size = New System.Drawing.Size(80, 58)
        Me.pbClose_B.TabIndex = 28
        Me.pbClose_B.TabStop = False
        '
        'pbInfo_B
        '
        Me.pbInfo_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbInfo_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbInfo_B.Location = New System.Drawing.Point(859, 20)
        Me.pbInfo_B.Name = "pbInfo_B"
        Me.pbInfo_B.Size = New System.Drawing.Size(80, 30)
        Me.pbInfo_B.TabIndex = 29
        Me.pbInfo_B.TabStop = False
        '
        'btnQL_B
        '
        Me.btnQL_B.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnQL_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnQL_B.Location = New System.Drawing.Point(859, 53)
        Me.btnQL_B.Name = "btnQL_B"
        Me.btnQL_B.Size = New System.Drawing.Size(80, 30)
        Me.btnQL_B.TabIndex = 30
        Me.btnQL_B.TabStop = False
        '
        'mnuRes
        '
        Me.mnuRes.Controls.Add(Me.picGuest_G)
        Me.mnuRes.Controls.Add(Me.picGuest)
        Me.mnuRes.Controls.Add(Me.picAccount)
        Me.mnuRes.Controls.Add(Me.picAccount_G)
        Me.mnuRes.Controls.Add(Me.picDeposit)
        Me.mnuRes.Controls.Add(Me.picDeposit_G)
        Me.mnuRes.Controls.Add(Me.picActivities)
        Me.mnuRes.Controls.Add(Me.picActivities_G)
        Me.mnuRes.Controls.Add(Me.picHistory)
        Me.mnuRes.Controls.Add(Me.picHistory_G)
        Me.mnuRes.Controls.Add(Me.picMod)
        Me.mnuRes.Controls.Add(Me.picMod_G)
        Me.mnuRes.Controls.Add(Me.picRoomMember)
        Me.mnuRes.Controls.Add(Me.picRoomMember_G)
        Me.mnuRes.Location = New System.Drawing.Point(0, 90)
        Me.mnuRes.Name = "mnuRes"
        Me.mnuRes.Size = New System.Drawing.Size(1024, 34)
        Me.mnuRes.TabIndex = 31
        '
        'mnuGro
        '
        Me.mnuGro.Controls.Add(Me.picGroup_G)
        Me.mnuGro.Controls.Add(Me.picGroup)
        Me.mnuGro.Controls.Add(Me.picGroupAcct)
        Me.mnuGro.Controls.Add(Me.picGroupAcct_G)
        Me.mnuGro.Controls.Add(Me.picGroDeposit)
        Me.mnuGro.Controls.Add(Me.picGroDeposit_G)
        Me.mnuGro.Controls.Add(Me.picGroRoom)
        Me.mnuGro.Controls.Add(Me.picGroRoom_G)
        Me.mnuGro.Controls.Add(Me.picGroActivities)
        Me.mnuGro.Controls.Add(Me.picGroActivities_G)
        Me.mnuGro.Controls.Add(Me.picGroModDetail)
        Me.mnuGro.Controls.Add(Me.picGroModDetail_G)
        Me.mnuGro.Location = New System.Drawing.Point(0, 90)
        Me.mnuGro.Name = "mnuGro"
        Me.mnuGro.Size = New System.Drawing.Size(1024, 34)
        Me.mnuGro.TabIndex = 32
        '
        'mnuCas
        '
        Me.mnuCas.Controls.Add(Me.picCasGue_G)
        Me.mnuCas.Controls.Add(Me.picCasGue)
        Me.mnuCas.Controls.Add(Me.picCasGro)
        Me.mnuCas.Controls.Add(Me.picCasGro_G)
        Me.mnuCas.Controls.Add(Me.picCasHou)
        Me.mnuCas.Controls.Add(Me.picCasHou_G)
        Me.mnuCas.Location = New System.Drawing.Point(0, 90)
        Me.mnuCas.Name = "mnuCas"
        Me.mnuCas.Size = New System.Drawing.Size(1024, 34)
        Me.mnuCas.TabIndex = 33
        '
        'mnuPBX
        '
        Me.mnuPBX.Controls.Add(Me.picPBXGue_G)
        Me.mnuPBX.Controls.Add(Me.picPBXGue)
        Me.mnuPBX.Controls.Add(Me.picPBXGro)
        Me.mnuPBX.Controls.Add(Me.picPBXGro_G)
        Me.mnuPBX.Controls.Add(Me.picPBXArr)
        Me.mnuPBX.Controls.Add(Me.picPBXArr_G)
        Me.mnuPBX.Controls.Add(Me.picPBXDep)
        Me.mnuPBX.Controls.Add(Me.picPBXDep_G)
        Me.mnuPBX.Location = New System.Drawing.Point(0, 90)
        Me.mnuPBX.Name = "mnuPBX"
        Me.mnuPBX.Size = New System.Drawing.Size(1024, 34)
        Me.mnuPBX.TabIndex = 34
        '
        'mnuRoo
        '
        Me.mnuRoo.Location = New System.Drawing.Point(0, 90)
        Me.mnuRoo.Name = "mnuRoo"
        Me.mnuRoo.Size = New System.Drawing.Size(1024, 34)
        Me.mnuRoo.TabIndex = 35
        '
        'mnuSup
        '
        Me.mnuSup.Controls.Add(Me.picSupRes_G)
        Me.mnuSup.Controls.Add(Me.picSupRes)
        Me.mnuSup.Controls.Add(Me.picSupSta)
        Me.mnuSup.Controls.Add(Me.picSupSta_G)
        Me.mnuSup.Controls.Add(Me.picSupRep)
        Me.mnuSup.Controls.Add(Me.picSupRep_G)
        Me.mnuSup.Controls.Add(Me.picSupSys)
        Me.mnuSup.Controls.Add(Me.picSupSys_G)
        Me.mnuSup.Location = New System.Drawing.Point(0, 90)
        Me.mnuSup.Name = "mnuSup"
        Me.mnuSup.Size = New System.Drawing.Size(1024, 34)
        Me.mnuSup.TabIndex = 36
        '
        'mnuRep
        '
        Me.mnuRep.Controls.Add(Me.picReports)
        Me.mnuRep.Location = New System.Drawing.Point(0, 90)
        Me.mnuRep.Name = "mnuRep"
        Me.mnuRep.Size = New System.Drawing.Size(1024, 34)
        Me.mnuRep.TabIndex = 37
        '
        'mnuUti
        '
        Me.mnuUti.Controls.Add(Me.picUti)
        Me.mnuUti.Location = New System.Drawing.Point(0, 90)
        Me.mnuUti.Name = "mnuUti"
        Me.mnuUti.Size = New System.Drawing.Size(1024, 34)
        Me.mnuUti.TabIndex = 38
        '
        'picGuest_G
        '
        Me.picGuest_G.BackColor = System.Drawing.Color.LightGreen
        Me.picGuest_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGuest_G.Location = New System.Drawing.Point(0, 2)
        Me.picGuest_G.Name = "picGuest_G"
        Me.picGuest_G.Size = New System.Drawing.Size(130, 30)
        Me.picGuest_G.TabIndex = 0
        Me.picGuest_G.TabStop = False
        '
        'picGuest
        '
        Me.picGuest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGuest.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGuest.Location = New System.Drawing.Point(0, 2)
        Me.picGuest.Name = "picGuest"
        Me.picGuest.Size = New System.Drawing.Size(130, 30)
        Me.picGuest.TabIndex = 1
        Me.picGuest.TabStop = False
        '
        'picAccount
        '
        Me.picAccount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picAccount.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picAccount.Location = New System.Drawing.Point(132, 2)
        Me.picAccount.Name = "picAccount"
        Me.picAccount.Size = New System.Drawing.Size(130, 30)
        Me.picAccount.TabIndex = 2
        Me.picAccount.TabStop = False
        '
        'picAccount_G
        '
        Me.picAccount_G.BackColor = System.Drawing.Color.LightGreen
        Me.picAccount_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picAccount_G.Location = New System.Drawing.Point(132, 2)
        Me.picAccount_G.Name = "picAccount_G"
        Me.picAccount_G.Size = New System.Drawing.Size(130, 30)
        Me.picAccount_G.TabIndex = 3
        Me.picAccount_G.TabStop = False
        '
        'picDeposit
        '
        Me.picDeposit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picDeposit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picDeposit.Location = New System.Drawing.Point(264, 2)
        Me.picDeposit.Name = "picDeposit"
        Me.picDeposit.Size = New System.Drawing.Size(130, 30)
        Me.picDeposit.TabIndex = 4
        Me.picDeposit.TabStop = False
        '
        'picDeposit_G
        '
        Me.picDeposit_G.BackColor = System.Drawing.Color.LightGreen
        Me.picDeposit_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picDeposit_G.Location = New System.Drawing.Point(264, 2)
        Me.picDeposit_G.Name = "picDeposit_G"
        Me.picDeposit_G.Size = New System.Drawing.Size(130, 30)
        Me.picDeposit_G.TabIndex = 5
        Me.picDeposit_G.TabStop = False
        '
        'picActivities
        '
        Me.picActivities.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picActivities.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picActivities.Location = New System.Drawing.Point(396, 2)
        Me.picActivities.Name = "picActivities"
        Me.picActivities.Size = New System.Drawing.Size(130, 30)
        Me.picActivities.TabIndex = 6
        Me.picActivities.TabStop = False
        '
        'picActivities_G
        '
        Me.picActivities_G.BackColor = System.Drawing.Color.LightGreen
        Me.picActivities_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picActivities_G.Location = New System.Drawing.Point(396, 2)
        Me.picActivities_G.Name = "picActivities_G"
        Me.picActivities_G.Size = New System.Drawing.Size(130, 30)
        Me.picActivities_G.TabIndex = 7
        Me.picActivities_G.TabStop = False
        '
        'picHistory
        '
        Me.picHistory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picHistory.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picHistory.Location = New System.Drawing.Point(528, 2)
        Me.picHistory.Name = "picHistory"
        Me.picHistory.Size = New System.Drawing.Size(130, 30)
        Me.picHistory.TabIndex = 8
        Me.picHistory.TabStop = False
        '
        'picHistory_G
        '
        Me.picHistory_G.BackColor = System.Drawing.Color.LightGreen
        Me.picHistory_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picHistory_G.Location = New System.Drawing.Point(528, 2)
        Me.picHistory_G.Name = "picHistory_G"
        Me.picHistory_G.Size = New System.Drawing.Size(130, 30)
        Me.picHistory_G.TabIndex = 9
        Me.picHistory_G.TabStop = False
        '
        'picMod
        '
        Me.picMod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picMod.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picMod.Location = New System.Drawing.Point(660, 2)
        Me.picMod.Name = "picMod"
        Me.picMod.Size = New System.Drawing.Size(130, 30)
        Me.picMod.TabIndex = 10
        Me.picMod.TabStop = False
        '
        'picMod_G
        '
        Me.picMod_G.BackColor = System.Drawing.Color.LightGreen
        Me.picMod_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picMod_G.Location = New System.Drawing.Point(660, 2)
        Me.picMod_G.Name = "picMod_G"
        Me.picMod_G.Size = New System.Drawing.Size(130, 30)
        Me.picMod_G.TabIndex = 11
        Me.picMod_G.TabStop = False
        '
        'picRoomMember
        '
        Me.picRoomMember.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picRoomMember.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picRoomMember.Location = New System.Drawing.Point(792, 2)
        Me.picRoomMember.Name = "picRoomMember"
        Me.picRoomMember.Size = New System.Drawing.Size(130, 30)
        Me.picRoomMember.TabIndex = 12
        Me.picRoomMember.TabStop = False
        Me.picRoomMember.Visible = False
        '
        'picRoomMember_G
        '
        Me.picRoomMember_G.BackColor = System.Drawing.Color.LightGreen
        Me.picRoomMember_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picRoomMember_G.Location = New System.Drawing.Point(792, 2)
        Me.picRoomMember_G.Name = "picRoomMember_G"
        Me.picRoomMember_G.Size = New System.Drawing.Size(130, 30)
        Me.picRoomMember_G.TabIndex = 13
        Me.picRoomMember_G.TabStop = False
        Me.picRoomMember_G.Visible = False
        '
        'picGroup_G
        '
        Me.picGroup_G.BackColor = System.Drawing.Color.LightGreen
        Me.picGroup_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGroup_G.Location = New System.Drawing.Point(0, 2)
        Me.picGroup_G.Name = "picGroup_G"
        Me.picGroup_G.Size = New System.Drawing.Size(130, 30)
        Me.picGroup_G.TabIndex = 0
        Me.picGroup_G.TabStop = False
        '
        'picGroup
        '
        Me.picGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGroup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGroup.Location = New System.Drawing.Point(0, 2)
        Me.picGroup.Name = "picGroup"
        Me.picGroup.Size = New System.Drawing.Size(130, 30)
        Me.picGroup.TabIndex = 1
        Me.picGroup.TabStop = False
        '
        'picGroupAcct
        '
        Me.picGroupAcct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGroupAcct.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGroupAcct.Location = New System.Drawing.Point(132, 2)
        Me.picGroupAcct.Name = "picGroupAcct"
        Me.picGroupAcct.Size = New System.Drawing.Size(130, 30)
        Me.picGroupAcct.TabIndex = 2
        Me.picGroupAcct.TabStop = False
        '
        'picGroupAcct_G
        '
        Me.picGroupAcct_G.BackColor = System.Drawing.Color.LightGreen
        Me.picGroupAcct_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGroupAcct_G.Location = New System.Drawing.Point(132, 2)
        Me.picGroupAcct_G.Name = "picGroupAcct_G"
        Me.picGroupAcct_G.Size = New System.Drawing.Size(130, 30)
        Me.picGroupAcct_G.TabIndex = 3
        Me.picGroupAcct_G.TabStop = False
        '
        'picGroDeposit
        '
        Me.picGroDeposit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGroDeposit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGroDeposit.Location = New System.Drawing.Point(264, 2)
        Me.picGroDeposit.Name = "picGroDeposit"
        Me.picGroDeposit.Size = New System.Drawing.Size(130, 30)
        Me.picGroDeposit.TabIndex = 4
        Me.picGroDeposit.TabStop = False
        '
        'picGroDeposit_G
        '
        Me.picGroDeposit_G.BackColor = System.Drawing.Color.LightGreen
        Me.picGroDeposit_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGroDeposit_G.Location = New System.Drawing.Point(264, 2)
        Me.picGroDeposit_G.Name = "picGroDeposit_G"
        Me.picGroDeposit_G.Size = New System.Drawing.Size(130, 30)
        Me.picGroDeposit_G.TabIndex = 5
        Me.picGroDeposit_G.TabStop = False
        '
        'picGroRoom
        '
        Me.picGroRoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGroRoom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGroRoom.Location = New System.Drawing.Point(396, 2)
        Me.picGroRoom.Name = "picGroRoom"
        Me.picGroRoom.Size = New System.Drawing.Size(130, 30)
        Me.picGroRoom.TabIndex = 6
        Me.picGroRoom.TabStop = False
        '
        'picGroRoom_G
        '
        Me.picGroRoom_G.BackColor = System.Drawing.Color.LightGreen
        Me.picGroRoom_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGroRoom_G.Location = New System.Drawing.Point(396, 2)
        Me.picGroRoom_G.Name = "picGroRoom_G"
        Me.picGroRoom_G.Size = New System.Drawing.Size(130, 30)
        Me.picGroRoom_G.TabIndex = 7
        Me.picGroRoom_G.TabStop = False
        '
        'picGroActivities
        '
        Me.picGroActivities.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGroActivities.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGroActivities.Location = New System.Drawing.Point(528, 2)
        Me.picGroActivities.Name = "picGroActivities"
        Me.picGroActivities.Size = New System.Drawing.Size(130, 30)
        Me.picGroActivities.TabIndex = 8
        Me.picGroActivities.TabStop = False
        '
        'picGroActivities_G
        '
        Me.picGroActivities_G.BackColor = System.Drawing.Color.LightGreen
        Me.picGroActivities_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGroActivities_G.Location = New System.Drawing.Point(528, 2)
        Me.picGroActivities_G.Name = "picGroActivities_G"
        Me.picGroActivities_G.Size = New System.Drawing.Size(130, 30)
        Me.picGroActivities_G.TabIndex = 9
        Me.picGroActivities_G.TabStop = False
        '
        'picGroModDetail
        '
        Me.picGroModDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGroModDetail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picGroModDetail.Location = New System.Drawing.Point(660, 2)
        Me.picGroModDetail.Name = "picGroModDetail"
        Me.picGroModDetail.Size = New System.Drawing.Size(130, 30)
        Me.picGroModDetail.TabIndex = 10
        Me.picGroModDetail.TabStop = False
        '
        'picGroModDetail_G
        '
        Me.picGroModDetail_G.BackColor = System.Drawing.Color.LightGreen
        Me.picGroModDetail_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGroModDetail_G.Location = New System.Drawing.Point(660, 2)
        Me.picGroModDetail_G.Name = "picGroModDetail_G"
        Me.picGroModDetail_G.Size = New System.Drawing.Size(130, 30)
        Me.picGroModDetail_G.TabIndex = 11
        Me.picGroModDetail_G.TabStop = False
        '
        'picCasGue_G
        '
        Me.picCasGue_G.BackColor = System.Drawing.Color.LightGreen
        Me.picCasGue_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCasGue_G.Location = New System.Drawing.Point(0, 2)
        Me.picCasGue_G.Name = "picCasGue_G"
        Me.picCasGue_G.Size = New System.Drawing.Size(130, 30)
        Me.picCasGue_G.TabIndex = 0
        Me.picCasGue_G.TabStop = False
        '
        'picCasGue
        '
        Me.picCasGue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCasGue.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picCasGue.Location = New System.Drawing.Point(0, 2)
        Me.picCasGue.Name = "picCasGue"
        Me.picCasGue.Size = New System.Drawing.Size(130, 30)
        Me.picCasGue.TabIndex = 1
        Me.picCasGue.TabStop = False
        '
        'picCasGro
        '
        Me.picCasGro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCasGro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picCasGro.Location = New System.Drawing.Point(132, 2)
        Me.picCasGro.Name = "picCasGro"
        Me.picCasGro.Size = New System.Drawing.Size(130, 30)
        Me.picCasGro.TabIndex = 2
        Me.picCasGro.TabStop = False
        '
        'picCasGro_G
        '
        Me.picCasGro_G.BackColor = System.Drawing.Color.LightGreen
        Me.picCasGro_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCasGro_G.Location = New System.Drawing.Point(132, 2)
        Me.picCasGro_G.Name = "picCasGro_G"
        Me.picCasGro_G.Size = New System.Drawing.Size(130, 30)
        Me.picCasGro_G.TabIndex = 3
        Me.picCasGro_G.TabStop = False
        '
        'picCasHou
        '
        Me.picCasHou.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCasHou.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picCasHou.Location = New System.Drawing.Point(264, 2)
        Me.picCasHou.Name = "picCasHou"
        Me.picCasHou.Size = New System.Drawing.Size(130, 30)
        Me.picCasHou.TabIndex = 4
        Me.picCasHou.TabStop = False
        '
        'picCasHou_G
        '
        Me.picCasHou_G.BackColor = System.Drawing.Color.LightGreen
        Me.picCasHou_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCasHou_G.Location = New System.Drawing.Point(264, 2)
        Me.picCasHou_G.Name = "picCasHou_G"
        Me.picCasHou_G.Size = New System.Drawing.Size(130, 30)
        Me.picCasHou_G.TabIndex = 5
        Me.picCasHou_G.TabStop = False
        '
        'picPBXGue_G
        '
        Me.picPBXGue_G.BackColor = System.Drawing.Color.LightGreen
        Me.picPBXGue_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPBXGue_G.Location = New System.Drawing.Point(0, 2)
        Me.picPBXGue_G.Name = "picPBXGue_G"
        Me.picPBXGue_G.Size = New System.Drawing.Size(130, 30)
        Me.picPBXGue_G.TabIndex = 0
        Me.picPBXGue_G.TabStop = False
        '
        'picPBXGue
        '
        Me.picPBXGue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPBXGue.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPBXGue.Location = New System.Drawing.Point(0, 2)
        Me.picPBXGue.Name = "picPBXGue"
        Me.picPBXGue.Size = New System.Drawing.Size(130, 30)
        Me.picPBXGue.TabIndex = 1
        Me.picPBXGue.TabStop = False
        '
        'picPBXGro
        '
        Me.picPBXGro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPBXGro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPBXGro.Location = New System.Drawing.Point(132, 2)
        Me.picPBXGro.Name = "picPBXGro"
        Me.picPBXGro.Size = New System.Drawing.Size(130, 30)
        Me.picPBXGro.TabIndex = 2
        Me.picPBXGro.TabStop = False
        '
        'picPBXGro_G
        '
        Me.picPBXGro_G.BackColor = System.Drawing.Color.LightGreen
        Me.picPBXGro_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPBXGro_G.Location = New System.Drawing.Point(132, 2)
        Me.picPBXGro_G.Name = "picPBXGro_G"
        Me.picPBXGro_G.Size = New System.Drawing.Size(130, 30)
        Me.picPBXGro_G.TabIndex = 3
        Me.picPBXGro_G.TabStop = False
        '
        'picPBXArr
        '
        Me.picPBXArr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPBXArr.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPBXArr.Location = New System.Drawing.Point(264, 2)
        Me.picPBXArr.Name = "picPBXArr"
        Me.picPBXArr.Size = New System.Drawing.Size(130, 30)
        Me.picPBXArr.TabIndex = 4
        Me.picPBXArr.TabStop = False
        '
        'picPBXArr_G
        '
        Me.picPBXArr_G.BackColor = System.Drawing.Color.LightGreen
        Me.picPBXArr_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPBXArr_G.Location = New System.Drawing.Point(264, 2)
        Me.picPBXArr_G.Name = "picPBXArr_G"
        Me.picPBXArr_G.Size = New System.Drawing.Size(130, 30)
        Me.picPBXArr_G.TabIndex = 5
        Me.picPBXArr_G.TabStop = False
        '
        'picPBXDep
        '
        Me.picPBXDep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPBXDep.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picPBXDep.Location = New System.Drawing.Point(396, 2)
        Me.picPBXDep.Name = "picPBXDep"
        Me.picPBXDep.Size = New System.Drawing.Size(130, 30)
        Me.picPBXDep.TabIndex = 6
        Me.picPBXDep.TabStop = False
        '
        'picPBXDep_G
        '
        Me.picPBXDep_G.BackColor = System.Drawing.Color.LightGreen
        Me.picPBXDep_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPBXDep_G.Location = New System.Drawing.Point(396, 2)
        Me.picPBXDep_G.Name = "picPBXDep_G"
        Me.picPBXDep_G.Size = New System.Drawing.Size(130, 30)
        Me.picPBXDep_G.TabIndex = 7
        Me.picPBXDep_G.TabStop = False
        '
        'picSupRes_G
        '
        Me.picSupRes_G.BackColor = System.Drawing.Color.LightGreen
        Me.picSupRes_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSupRes_G.Location = New System.Drawing.Point(0, 2)
        Me.picSupRes_G.Name = "picSupRes_G"
        Me.picSupRes_G.Size = New System.Drawing.Size(130, 30)
        Me.picSupRes_G.TabIndex = 0
        Me.picSupRes_G.TabStop = False
        '
        'picSupRes
        '
        Me.picSupRes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSupRes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSupRes.Location = New System.Drawing.Point(0, 2)
        Me.picSupRes.Name = "picSupRes"
        Me.picSupRes.Size = New System.Drawing.Size(130, 30)
        Me.picSupRes.TabIndex = 1
        Me.picSupRes.TabStop = False
        '
        'picSupSta
        '
        Me.picSupSta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSupSta.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSupSta.Location = New System.Drawing.Point(132, 2)
        Me.picSupSta.Name = "picSupSta"
        Me.picSupSta.Size = New System.Drawing.Size(130, 30)
        Me.picSupSta.TabIndex = 2
        Me.picSupSta.TabStop = False
        '
        'picSupSta_G
        '
        Me.picSupSta_G.BackColor = System.Drawing.Color.LightGreen
        Me.picSupSta_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSupSta_G.Location = New System.Drawing.Point(132, 2)
        Me.picSupSta_G.Name = "picSupSta_G"
        Me.picSupSta_G.Size = New System.Drawing.Size(130, 30)
        Me.picSupSta_G.TabIndex = 3
        Me.picSupSta_G.TabStop = False
        '
        'picSupRep
        '
        Me.picSupRep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSupRep.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSupRep.Location = New System.Drawing.Point(264, 2)
        Me.picSupRep.Name = "picSupRep"
        Me.picSupRep.Size = New System.Drawing.Size(130, 30)
        Me.picSupRep.TabIndex = 4
        Me.picSupRep.TabStop = False
        '
        'picSupRep_G
        '
        Me.picSupRep_G.BackColor = System.Drawing.Color.LightGreen
        Me.picSupRep_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSupRep_G.Location = New System.Drawing.Point(264, 2)
        Me.picSupRep_G.Name = "picSupRep_G"
        Me.picSupRep_G.Size = New System.Drawing.Size(130, 30)
        Me.picSupRep_G.TabIndex = 5
        Me.picSupRep_G.TabStop = False
        '
        'picSupSys
        '
        Me.picSupSys.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSupSys.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSupSys.Location = New System.Drawing.Point(396, 2)
        Me.picSupSys.Name = "picSupSys"
        Me.picSupSys.Size = New System.Drawing.Size(130, 30)
        Me.picSupSys.TabIndex = 6
        Me.picSupSys.TabStop = False
        '
        'picSupSys_G
        '
        Me.picSupSys_G.BackColor = System.Drawing.Color.LightGreen
        Me.picSupSys_G.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSupSys_G.Location = New System.Drawing.Point(396, 2)
        Me.picSupSys_G.Name = "picSupSys_G"
        Me.picSupSys_G.Size = New System.Drawing.Size(130, 30)
        Me.picSupSys_G.TabIndex = 7
        Me.picSupSys_G.TabStop = False
        '
        'picReports
        '
        Me.picReports.BackColor = System.Drawing.Color.LightGreen
        Me.picReports.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picReports.Location = New System.Drawing.Point(0, 2)
        Me.picReports.Name = "picReports"
        Me.picReports.Size = New System.Drawing.Size(130, 30)
        Me.picReports.TabIndex = 0
        Me.picReports.TabStop = False
        '
        'picUti
        '
        Me.picUti.BackColor = System.Drawing.Color.LightGreen
        Me.picUti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picUti.Location = New System.Drawing.Point(0, 2)
        Me.picUti.Name = "picUti"
        Me.picUti.Size = New System.Drawing.Size(130, 30)
        Me.picUti.TabIndex = 0
        Me.picUti.TabStop = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3})
        Me.StatusBar1.Location = New System.Drawing.Point(0, 746)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(1024, 22)
        Me.StatusBar1.TabIndex = 2
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 200
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Width = 624
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.Name = "StatusBarPanel3"
        Me.StatusBarPanel3.Width = 200
        '
        'frmFrontOffice
        '
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.IsMdiContainer = True
        Me.Controls.Add(Me.SubPanel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.KeyPreview = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Front Office"
        Me.Name = "frmFrontOffice"
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSupSys_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSupSys, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSupRep_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSupRep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSupSta_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSupSta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSupRes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSupRes_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPBXDep_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPBXDep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPBXArr_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPBXArr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPBXGro_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPBXGro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPBXGue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPBXGue_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCasHou_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCasHou, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCasGro_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCasGro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCasGue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCasGue_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGroModDetail_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGroModDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGroActivities_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGroActivities, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGroRoom_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGroRoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGroDeposit_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGroDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGroupAcct_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGroupAcct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGroup_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRoomMember_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRoomMember, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMod_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHistory_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picActivities_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picActivities, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDeposit_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAccount_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAccount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGuest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGuest_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnQL_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbInfo_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbClose_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbInterface, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbInterface_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMgmt_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSAM_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAcct_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResUti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResUti_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResRep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResRep_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResSup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResSup_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResRoo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResRoo_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResPBX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResPBX_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResCas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResCas_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResGro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResGro_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResRes_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ResRes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOnCall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbVMOnline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSupRepYie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSupRepFCO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuUti.ResumeLayout(False)
        Me.mnuRep.ResumeLayout(False)
        Me.mnuSup.ResumeLayout(False)
        Me.mnuRoo.ResumeLayout(False)
        Me.mnuPBX.ResumeLayout(False)
        Me.mnuCas.ResumeLayout(False)
        Me.mnuGro.ResumeLayout(False)
        Me.mnuRes.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SubUti.ResumeLayout(False)
        Me.SubRep.ResumeLayout(False)
        Me.subSupSys.ResumeLayout(False)
        Me.subSupRep.ResumeLayout(False)
        Me.subSupOpe.ResumeLayout(False)
        Me.subSupSta.ResumeLayout(False)
        Me.SubSup.ResumeLayout(False)
        Me.SubEmpty.ResumeLayout(False)
        Me.SubInfo.ResumeLayout(False)
        Me.subCasDet.ResumeLayout(False)
        Me.SubCas.ResumeLayout(False)
        Me.subGroup.ResumeLayout(False)
        Me.SubGro.ResumeLayout(False)
        Me.SubResWai.ResumeLayout(False)
        Me.subClose.ResumeLayout(False)
        Me.SubResSea.ResumeLayout(False)
        Me.SubRes.ResumeLayout(False)
        Me.SubPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
