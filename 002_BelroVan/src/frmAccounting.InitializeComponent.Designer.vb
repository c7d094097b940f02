Partial Class frmAccounting
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccounting))
        Me._fraSubMenAcc_TraAge = New System.Windows.Forms.Panel()
        Me.tabHis_TraAge = New System.Windows.Forms.PictureBox()
        Me.tabAccDet_TraAge = New System.Windows.Forms.PictureBox()
        Me.tabTraAge = New System.Windows.Forms.PictureBox()
        Me.tabHis_G_TraAge = New System.Windows.Forms.PictureBox()
        Me.tabAccDet_G_TraAge = New System.Windows.Forms.PictureBox()
        Me.tabTraAge_G = New System.Windows.Forms.PictureBox()
        Me._fraSubMenAcc_NigAud1 = New System.Windows.Forms.Panel()
        Me.tabNigAud1_G = New System.Windows.Forms.PictureBox()
        Me.tabRepRep_NA_G = New System.Windows.Forms.PictureBox()
        Me.tabDefRep_NA_G = New System.Windows.Forms.PictureBox()
        Me.tabDefRep_NA = New System.Windows.Forms.PictureBox()
        Me.tabRepRep_NA = New System.Windows.Forms.PictureBox()
        Me.tabNigAud1 = New System.Windows.Forms.PictureBox()
        Me._fraSubMenAcc_CitLed = New System.Windows.Forms.Panel()
        Me.tabCitLed = New System.Windows.Forms.PictureBox()
        Me.tabAccDet = New System.Windows.Forms.PictureBox()
        Me.tabPay = New System.Windows.Forms.PictureBox()
        Me.tabPayLisHis = New System.Windows.Forms.PictureBox()
        Me.tabInvLisHis = New System.Windows.Forms.PictureBox()
        Me.tabCitLed_G = New System.Windows.Forms.PictureBox()
        Me.tabAccDet_G = New System.Windows.Forms.PictureBox()
        Me.tabPay_G = New System.Windows.Forms.PictureBox()
        Me.tabPayLisHis_G = New System.Windows.Forms.PictureBox()
        Me.tabInvLisHis_G = New System.Windows.Forms.PictureBox()
        Me._fraSubMenAcc_OwnSta = New System.Windows.Forms.Panel()
        Me.tabHis_Owner = New System.Windows.Forms.PictureBox()
        Me.tabAccDet_Owner = New System.Windows.Forms.PictureBox()
        Me.tabOwner = New System.Windows.Forms.PictureBox()
        Me.tabHis_G_Owner = New System.Windows.Forms.PictureBox()
        Me.tabAccDet_G_Owner = New System.Windows.Forms.PictureBox()
        Me.tabOwner_G = New System.Windows.Forms.PictureBox()
        Me._fraSubMenAcc_NigAud = New System.Windows.Forms.Panel()
        Me.tabNigAud = New System.Windows.Forms.PictureBox()
        Me.tabNigAud_G = New System.Windows.Forms.PictureBox()
        Me.grpAccMain = New System.Windows.Forms.Panel()
        Me.btnTraAge_B = New System.Windows.Forms.PictureBox()
        Me.btnCitLed = New System.Windows.Forms.PictureBox()
        Me.btnTraAge = New System.Windows.Forms.PictureBox()
        Me.btnCitLed_B = New System.Windows.Forms.PictureBox()
        Me.btnOwnSta_B = New System.Windows.Forms.PictureBox()
        Me.btnNigAud_B = New System.Windows.Forms.PictureBox()
        Me.btnClose_B = New System.Windows.Forms.PictureBox()
        Me.btnHelp_B = New System.Windows.Forms.PictureBox()
        Me.btnOwnSta = New System.Windows.Forms.PictureBox()
        Me.btnNigAud = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblGuestRequestsPending = New System.Windows.Forms.Label()
        Me.pbOnCall = New System.Windows.Forms.PictureBox()
        Me.PbVMOnline = New System.Windows.Forms.PictureBox()
        Me.btnInfo_B = New System.Windows.Forms.PictureBox()
        Me.btnQL_B = New System.Windows.Forms.PictureBox()
        Me.lblCS = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblSysdate = New System.Windows.Forms.Label()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.SubCLAcc = New System.Windows.Forms.Panel()
        Me.btnCLSearch = New System.Windows.Forms.Button()
        Me.mnuSubAcc_TraLog = New System.Windows.Forms.Button()
        Me.mnuSubAcc_Membil = New System.Windows.Forms.Button()
        Me.mnuSubAcc_OveCre = New System.Windows.Forms.Button()
        Me.mnuSubAcc_AgiRep = New System.Windows.Forms.Button()
        Me.mnuSubAcc_PriSta = New System.Windows.Forms.Button()
        Me.mnuSubAcc_PriInv = New System.Windows.Forms.Button()
        Me.mnuSubAcc_AccLis = New System.Windows.Forms.Button()
        Me.SubTraAgeMenu = New System.Windows.Forms.Panel()
        Me.mnuTA_Reconcile = New System.Windows.Forms.Button()
        Me.mnuTA_ComAging = New System.Windows.Forms.Button()
        Me.mnuTa_TraLog = New System.Windows.Forms.Button()
        Me.mnuTA_setup = New System.Windows.Forms.Button()
        Me.mnuTA_worksheet = New System.Windows.Forms.Button()
        Me.mnuTA_VoiChe = New System.Windows.Forms.Button()
        Me.mnuTA_Listing = New System.Windows.Forms.Button()
        Me.mnuTA_ComPay = New System.Windows.Forms.Button()
        Me.SubOwnStaMenu = New System.Windows.Forms.Panel()
        Me.mnuOwnSta_Setup = New System.Windows.Forms.Button()
        Me.mnuOwnSta_Worksheet = New System.Windows.Forms.Button()
        Me.mnuVoiChe_VoiChe = New System.Windows.Forms.Button()
        Me.mnuOwnSta_OwnPay = New System.Windows.Forms.Button()
        Me.mnuOwnRev_OwnRev = New System.Windows.Forms.Button()
        Me.mnuOwnSta_ownLis = New System.Windows.Forms.Button()
        Me.mnuOwnSta_PosCha = New System.Windows.Forms.Button()
        Me.mnuOwnSta_TraLog = New System.Windows.Forms.Button()
        Me.sideCLHisPayLis = New System.Windows.Forms.Panel()
        Me.sideHisPayRepInv = New System.Windows.Forms.Button()
        Me.sideHisPayUnapplyChk = New System.Windows.Forms.Button()
        Me.sideCLPayment = New System.Windows.Forms.Panel()
        Me.sidePayVoiPay = New System.Windows.Forms.Button()
        Me.sideCLPriInv = New System.Windows.Forms.Panel()
        Me.sidePriInvSetup = New System.Windows.Forms.Button()
        Me.sidePriInvClose = New System.Windows.Forms.Button()
        Me.sidePriInvModFol = New System.Windows.Forms.Button()
        Me.sidePriInvTraFol = New System.Windows.Forms.Button()
        Me.sideNothing = New System.Windows.Forms.Panel()
        Me.sideItaly = New System.Windows.Forms.Panel()
        Me.btnBIExport = New System.Windows.Forms.Button()
        Me.btnGLExport = New System.Windows.Forms.Button()
        Me.btnTouristTaxExport = New System.Windows.Forms.Button()
        Me.btnIStatExport = New System.Windows.Forms.Button()
        Me.btnPoliceCSV = New System.Windows.Forms.Button()
        Me.sideCLHisInvLis = New System.Windows.Forms.Panel()
        Me.sideHisLisRepInv = New System.Windows.Forms.Button()
        Me.sideCLAccDet = New System.Windows.Forms.Panel()
        Me.btnUnapplyInv = New System.Windows.Forms.Button()
        Me.btnReprintInv = New System.Windows.Forms.Button()
        Me.sideAccDet = New System.Windows.Forms.Panel()
        Me.sideAccDetRepInv = New System.Windows.Forms.Button()
        Me.subCasDet = New System.Windows.Forms.Panel()
        Me.btnCasDetClose = New System.Windows.Forms.Button()
        Me.btnCasDetCheckOut = New System.Windows.Forms.Button()
        Me.btnCasDetPreview = New System.Windows.Forms.Button()
        Me.btnCasDetPost = New System.Windows.Forms.Button()
        Me.btnCasDetRedeem = New System.Windows.Forms.Button()
        Me.btnCasDetSplit = New System.Windows.Forms.Button()
        Me.btnCasDetVoid = New System.Windows.Forms.Button()
        Me.SubResEdit = New System.Windows.Forms.Panel()
        Me.btnResClose = New System.Windows.Forms.Button()
        Me.btnResCanRes = New System.Windows.Forms.Button()
        Me.btnResCheckIn = New System.Windows.Forms.Button()
        Me.SubNigAudMenu = New System.Windows.Forms.Panel()
        Me.sideClose = New System.Windows.Forms.Panel()
        Me.btnSideOwnPayTra = New System.Windows.Forms.Button()
        Me.btnSideClose = New System.Windows.Forms.Button()
        Me._fraSubMenAcc_TraAge.SuspendLayout()
        CType(Me.tabHis_TraAge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabAccDet_TraAge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabTraAge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabHis_G_TraAge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabAccDet_G_TraAge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabTraAge_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fraSubMenAcc_NigAud1.SuspendLayout()
        CType(Me.tabNigAud1_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabRepRep_NA_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabDefRep_NA_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabDefRep_NA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabRepRep_NA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabNigAud1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fraSubMenAcc_CitLed.SuspendLayout()
        CType(Me.tabCitLed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabAccDet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabPay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabPayLisHis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabInvLisHis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabCitLed_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabAccDet_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabPay_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabPayLisHis_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabInvLisHis_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fraSubMenAcc_OwnSta.SuspendLayout()
        CType(Me.tabHis_Owner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabAccDet_Owner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabHis_G_Owner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabAccDet_G_Owner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabOwner_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fraSubMenAcc_NigAud.SuspendLayout()
        CType(Me.tabNigAud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabNigAud_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAccMain.SuspendLayout()
        CType(Me.btnTraAge_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCitLed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnTraAge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCitLed_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOwnSta_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnNigAud_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClose_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHelp_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOwnSta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnNigAud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.pbOnCall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbVMOnline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnInfo_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnQL_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubCLAcc.SuspendLayout()
        Me.SubTraAgeMenu.SuspendLayout()
        Me.SubOwnStaMenu.SuspendLayout()
        Me.sideCLHisPayLis.SuspendLayout()
        Me.sideCLPayment.SuspendLayout()
        Me.sideCLPriInv.SuspendLayout()
        Me.sideItaly.SuspendLayout()
        Me.sideCLHisInvLis.SuspendLayout()
        Me.sideCLAccDet.SuspendLayout()
        Me.sideAccDet.SuspendLayout()
        Me.subCasDet.SuspendLayout()
        Me.SubResEdit.SuspendLayout()
        Me.SubNigAudMenu.SuspendLayout()
        Me.sideClose.SuspendLayout()
        Me.SuspendLayout()
        '
        '_fraSubMenAcc_TraAge
        '
        Me._fraSubMenAcc_TraAge.BackColor = System.Drawing.Color.Transparent
        Me._fraSubMenAcc_TraAge.Controls.Add(Me.tabHis_TraAge)
        Me._fraSubMenAcc_TraAge.Controls.Add(Me.tabAccDet_TraAge)
        Me._fraSubMenAcc_TraAge.Controls.Add(Me.tabTraAge)
        Me._fraSubMenAcc_TraAge.Controls.Add(Me.tabHis_G_TraAge)
        Me._fraSubMenAcc_TraAge.Controls.Add(Me.tabAccDet_G_TraAge)
        Me._fraSubMenAcc_TraAge.Controls.Add(Me.tabTraAge_G)
        Me._fraSubMenAcc_TraAge.Location = New System.Drawing.Point(101, 96)
        Me._fraSubMenAcc_TraAge.Name = "_fraSubMenAcc_TraAge"
        Me._fraSubMenAcc_TraAge.Size = New System.Drawing.Size(900, 32)
        Me._fraSubMenAcc_TraAge.TabIndex = 166
        '
        'tabHis_TraAge
        '
        Me.tabHis_TraAge.BackColor = System.Drawing.Color.Transparent
        Me.tabHis_TraAge.Image = CType(resources.GetObject("tabHis_TraAge.Image"), System.Drawing.Image)
        Me.tabHis_TraAge.Location = New System.Drawing.Point(264, 0)
        Me.tabHis_TraAge.Name = "tabHis_TraAge"
        Me.tabHis_TraAge.Size = New System.Drawing.Size(132, 32)
        Me.tabHis_TraAge.TabIndex = 191
        Me.tabHis_TraAge.TabStop = False
        '
        'tabAccDet_TraAge
        '
        Me.tabAccDet_TraAge.BackColor = System.Drawing.Color.Transparent
        Me.tabAccDet_TraAge.Image = CType(resources.GetObject("tabAccDet_TraAge.Image"), System.Drawing.Image)
        Me.tabAccDet_TraAge.Location = New System.Drawing.Point(132, 0)
        Me.tabAccDet_TraAge.Name = "tabAccDet_TraAge"
        Me.tabAccDet_TraAge.Size = New System.Drawing.Size(132, 32)
        Me.tabAccDet_TraAge.TabIndex = 190
        Me.tabAccDet_TraAge.TabStop = False
        '
        'tabTraAge
        '
        Me.tabTraAge.BackColor = System.Drawing.Color.Transparent
        Me.tabTraAge.Image = CType(resources.GetObject("tabTraAge.Image"), System.Drawing.Image)
        Me.tabTraAge.Location = New System.Drawing.Point(0, 0)
        Me.tabTraAge.Name = "tabTraAge"
        Me.tabTraAge.Size = New System.Drawing.Size(132, 32)
        Me.tabTraAge.TabIndex = 189
        Me.tabTraAge.TabStop = False
        '
        'tabHis_G_TraAge
        '
        Me.tabHis_G_TraAge.BackColor = System.Drawing.Color.Transparent
        Me.tabHis_G_TraAge.Image = CType(resources.GetObject("tabHis_G_TraAge.Image"), System.Drawing.Image)
        Me.tabHis_G_TraAge.Location = New System.Drawing.Point(264, 0)
        Me.tabHis_G_TraAge.Name = "tabHis_G_TraAge"
        Me.tabHis_G_TraAge.Size = New System.Drawing.Size(132, 32)
        Me.tabHis_G_TraAge.TabIndex = 191
        Me.tabHis_G_TraAge.TabStop = False
        '
        'tabAccDet_G_TraAge
        '
        Me.tabAccDet_G_TraAge.BackColor = System.Drawing.Color.Transparent
        Me.tabAccDet_G_TraAge.Image = CType(resources.GetObject("tabAccDet_G_TraAge.Image"), System.Drawing.Image)
        Me.tabAccDet_G_TraAge.Location = New System.Drawing.Point(132, 0)
        Me.tabAccDet_G_TraAge.Name = "tabAccDet_G_TraAge"
        Me.tabAccDet_G_TraAge.Size = New System.Drawing.Size(132, 32)
        Me.tabAccDet_G_TraAge.TabIndex = 190
        Me.tabAccDet_G_TraAge.TabStop = False
        '
        'tabTraAge_G
        '
        Me.tabTraAge_G.BackColor = System.Drawing.Color.Transparent
        Me.tabTraAge_G.Image = CType(resources.GetObject("tabTraAge_G.Image"), System.Drawing.Image)
        Me.tabTraAge_G.Location = New System.Drawing.Point(0, 0)
        Me.tabTraAge_G.Name = "tabTraAge_G"
        Me.tabTraAge_G.Size = New System.Drawing.Size(132, 32)
        Me.tabTraAge_G.TabIndex = 189
        Me.tabTraAge_G.TabStop = False
        '
        '_fraSubMenAcc_NigAud1
        '
        Me._fraSubMenAcc_NigAud1.BackColor = System.Drawing.Color.Transparent
        Me._fraSubMenAcc_NigAud1.Controls.Add(Me.tabNigAud1_G)
        Me._fraSubMenAcc_NigAud1.Controls.Add(Me.tabRepRep_NA_G)
        Me._fraSubMenAcc_NigAud1.Controls.Add(Me.tabDefRep_NA_G)
        Me._fraSubMenAcc_NigAud1.Controls.Add(Me.tabDefRep_NA)
        Me._fraSubMenAcc_NigAud1.Controls.Add(Me.tabRepRep_NA)
        Me._fraSubMenAcc_NigAud1.Controls.Add(Me.tabNigAud1)
        Me._fraSubMenAcc_NigAud1.Location = New System.Drawing.Point(101, 96)
        Me._fraSubMenAcc_NigAud1.Name = "_fraSubMenAcc_NigAud1"
        Me._fraSubMenAcc_NigAud1.Size = New System.Drawing.Size(922, 32)
        Me._fraSubMenAcc_NigAud1.TabIndex = 170
        '
        'tabNigAud1_G
        '
        Me.tabNigAud1_G.BackColor = System.Drawing.Color.Transparent
        Me.tabNigAud1_G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tabNigAud1_G.Location = New System.Drawing.Point(0, 0)
        Me.tabNigAud1_G.Name = "tabNigAud1_G"
        Me.tabNigAud1_G.Size = New System.Drawing.Size(132, 32)
        Me.tabNigAud1_G.TabIndex = 189
        Me.tabNigAud1_G.TabStop = False
        '
        'tabRepRep_NA_G
        '
        Me.tabRepRep_NA_G.BackColor = System.Drawing.Color.Transparent
        Me.tabRepRep_NA_G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tabRepRep_NA_G.Location = New System.Drawing.Point(132, 0)
        Me.tabRepRep_NA_G.Name = "tabRepRep_NA_G"
        Me.tabRepRep_NA_G.Size = New System.Drawing.Size(132, 32)
        Me.tabRepRep_NA_G.TabIndex = 190
        Me.tabRepRep_NA_G.TabStop = False
        '
        'tabDefRep_NA_G
        '
        Me.tabDefRep_NA_G.BackColor = System.Drawing.Color.Transparent
        Me.tabDefRep_NA_G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tabDefRep_NA_G.Location = New System.Drawing.Point(264, 0)
        Me.tabDefRep_NA_G.Name = "tabDefRep_NA_G"
        Me.tabDefRep_NA_G.Size = New System.Drawing.Size(132, 32)
        Me.tabDefRep_NA_G.TabIndex = 191
        Me.tabDefRep_NA_G.TabStop = False
        '
        'tabDefRep_NA
        '
        Me.tabDefRep_NA.BackColor = System.Drawing.Color.Transparent
        Me.tabDefRep_NA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tabDefRep_NA.Location = New System.Drawing.Point(264, 0)
        Me.tabDefRep_NA.Name = "tabDefRep_NA"
        Me.tabDefRep_NA.Size = New System.Drawing.Size(132, 32)
        Me.tabDefRep_NA.TabIndex = 191
        Me.tabDefRep_NA.TabStop = False
        '
        'tabRepRep_NA
        '
        Me.tabRepRep_NA.BackColor = System.Drawing.Color.Transparent
        Me.tabRepRep_NA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tabRepRep_NA.Location = New System.Drawing.Point(132, 0)
        Me.tabRepRep_NA.Name = "tabRepRep_NA"
        Me.tabRepRep_NA.Size = New System.Drawing.Size(132, 32)
        Me.tabRepRep_NA.TabIndex = 190
        Me.tabRepRep_NA.TabStop = False
        '
        'tabNigAud1
        '
        Me.tabNigAud1.BackColor = System.Drawing.Color.Transparent
        Me.tabNigAud1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tabNigAud1.Location = New System.Drawing.Point(0, 0)
        Me.tabNigAud1.Name = "tabNigAud1"
        Me.tabNigAud1.Size = New System.Drawing.Size(132, 32)
        Me.tabNigAud1.TabIndex = 189
        Me.tabNigAud1.TabStop = False
        '
        '_fraSubMenAcc_CitLed
        '
        Me._fraSubMenAcc_CitLed.BackColor = System.Drawing.Color.Transparent
        Me._fraSubMenAcc_CitLed.Controls.Add(Me.tabCitLed)
        Me._fraSubMenAcc_CitLed.Controls.Add(Me.tabAccDet)
        Me._fraSubMenAcc_CitLed.Controls.Add(Me.tabPay)
        Me._fraSubMenAcc_CitLed.Controls.Add(Me.tabPayLisHis)
        Me._fraSubMenAcc_CitLed.Controls.Add(Me.tabInvLisHis)
        Me._fraSubMenAcc_CitLed.Controls.Add(Me.tabCitLed_G)
        Me._fraSubMenAcc_CitLed.Controls.Add(Me.tabAccDet_G)
        Me._fraSubMenAcc_CitLed.Controls.Add(Me.tabPay_G)
        Me._fraSubMenAcc_CitLed.Controls.Add(Me.tabPayLisHis_G)
        Me._fraSubMenAcc_CitLed.Controls.Add(Me.tabInvLisHis_G)
        Me._fraSubMenAcc_CitLed.Location = New System.Drawing.Point(101, 96)
        Me._fraSubMenAcc_CitLed.Name = "_fraSubMenAcc_CitLed"
        Me._fraSubMenAcc_CitLed.Size = New System.Drawing.Size(922, 32)
        Me._fraSubMenAcc_CitLed.TabIndex = 169
        '
        'tabCitLed
        '
        Me.tabCitLed.BackColor = System.Drawing.Color.Transparent
        Me.tabCitLed.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tabCitLed.Location = New System.Drawing.Point(0, 0)
        Me.tabCitLed.Name = "tabCitLed"
        Me.tabCitLed.Size = New System.Drawing.Size(132, 32)
        Me.tabCitLed.TabIndex = 196
        Me.tabCitLed.TabStop = False
        '
        'tabAccDet
        '
        Me.tabAccDet.BackColor = System.Drawing.Color.Transparent
        Me.tabAccDet.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tabAccDet.Location = New System.Drawing.Point(132, 0)
        Me.tabAccDet.Name = "tabAccDet"
        Me.tabAccDet.Size = New System.Drawing.Size(132, 32)
        Me.tabAccDet.TabIndex = 197
        Me.tabAccDet.TabStop = False
        '
        'tabPay
        '
        Me.tabPay.BackColor = System.Drawing.Color.Transparent
        Me.tabPay.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tabPay.Location = New System.Drawing.Point(264, 0)
        Me.tabPay.Name = "tabPay"
        Me.tabPay.Size = New System.Drawing.Size(132, 32)
        Me.tabPay.TabIndex = 198
        Me.tabPay.TabStop = False
        '
        'tabPayLisHis
        '
        Me.tabPayLisHis.BackColor = System.Drawing.Color.Transparent
        Me.tabPayLisHis.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tabPayLisHis.Image = CType(resources.GetObject("tabPayLisHis.Image"), System.Drawing.Image)
        Me.tabPayLisHis.Location = New System.Drawing.Point(396, 0)
        Me.tabPayLisHis.Name = "tabPayLisHis"
        Me.tabPayLisHis.Size = New System.Drawing.Size(132, 32)
        Me.tabPayLisHis.TabIndex = 193
        Me.tabPayLisHis.TabStop = False
        '
        'tabInvLisHis
        '
        Me.tabInvLisHis.BackColor = System.Drawing.Color.Transparent
        Me.tabInvLisHis.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tabInvLisHis.Image = CType(resources.GetObject("tabInvLisHis.Image"), System.Drawing.Image)
        Me.tabInvLisHis.Location = New System.Drawing.Point(528, 0)
        Me.tabInvLisHis.Name = "tabInvLisHis"
        Me.tabInvLisHis.Size = New System.Drawing.Size(132, 32)
        Me.tabInvLisHis.TabIndex = 193
        Me.tabInvLisHis.TabStop = False
        '
        'tabCitLed_G
        '
        Me.tabCitLed_G.BackColor = System.Drawing.Color.Transparent
        Me.tabCitLed_G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tabCitLed_G.Location = New System.Drawing.Point(0, 0)
        Me.tabCitLed_G.Name = "tabCitLed_G"
        Me.tabCitLed_G.Size = New System.Drawing.Size(132, 32)
        Me.tabCitLed_G.TabIndex = 196
        Me.tabCitLed_G.TabStop = False
        '
        'tabAccDet_G
        '
        Me.tabAccDet_G.BackColor = System.Drawing.Color.Transparent
        Me.tabAccDet_G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tabAccDet_G.Location = New System.Drawing.Point(132, 0)
        Me.tabAccDet_G.Name = "tabAccDet_G"
        Me.tabAccDet_G.Size = New System.Drawing.Size(132, 32)
        Me.tabAccDet_G.TabIndex = 197
        Me.tabAccDet_G.TabStop = False
        '
        'tabPay_G
        '
        Me.tabPay_G.BackColor = System.Drawing.Color.Transparent
        Me.tabPay_G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tabPay_G.Location = New System.Drawing.Point(264, 0)
        Me.tabPay_G.Name = "tabPay_G"
        Me.tabPay_G.Size = New System.Drawing.Size(132, 32)
        Me.tabPay_G.TabIndex = 198
        Me.tabPay_G.TabStop = False
        '
        'tabPayLisHis_G
        '
        Me.tabPayLisHis_G.BackColor = System.Drawing.Color.Transparent
        Me.tabPayLisHis_G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tabPayLisHis_G.Image = CType(resources.GetObject("tabPayLisHis_G.Image"), System.Drawing.Image)
        Me.tabPayLisHis_G.Location = New System.Drawing.Point(396, 0)
        Me.tabPayLisHis_G.Name = "tabPayLisHis_G"
        Me.tabPayLisHis_G.Size = New System.Drawing.Size(132, 32)
        Me.tabPayLisHis_G.TabIndex = 193
        Me.tabPayLisHis_G.TabStop = False
        '
        'tabInvLisHis_G
        '
        Me.tabInvLisHis_G.BackColor = System.Drawing.Color.Transparent
        Me.tabInvLisHis_G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tabInvLisHis_G.Image = CType(resources.GetObject("tabInvLisHis_G.Image"), System.Drawing.Image)
        Me.tabInvLisHis_G.Location = New System.Drawing.Point(528, 0)
        Me.tabInvLisHis_G.Name = "tabInvLisHis_G"
        Me.tabInvLisHis_G.Size = New System.Drawing.Size(132, 32)
        Me.tabInvLisHis_G.TabIndex = 193
        Me.tabInvLisHis_G.TabStop = False
        '
        '_fraSubMenAcc_OwnSta
        '
        Me._fraSubMenAcc_OwnSta.BackColor = System.Drawing.Color.Transparent
        Me._fraSubMenAcc_OwnSta.Controls.Add(Me.tabHis_Owner)
        Me._fraSubMenAcc_OwnSta.Controls.Add(Me.tabAccDet_Owner)
        Me._fraSubMenAcc_OwnSta.Controls.Add(Me.tabOwner)
        Me._fraSubMenAcc_OwnSta.Controls.Add(Me.tabHis_G_Owner)
        Me._fraSubMenAcc_OwnSta.Controls.Add(Me.tabAccDet_G_Owner)
        Me._fraSubMenAcc_OwnSta.Controls.Add(Me.tabOwner_G)
        Me._fraSubMenAcc_OwnSta.Location = New System.Drawing.Point(101, 96)
        Me._fraSubMenAcc_OwnSta.Name = "_fraSubMenAcc_OwnSta"
        Me._fraSubMenAcc_OwnSta.Size = New System.Drawing.Size(900, 32)
        Me._fraSubMenAcc_OwnSta.TabIndex = 168
        '
        'tabHis_Owner
        '
        Me.tabHis_Owner.BackColor = System.Drawing.Color.Transparent
        Me.tabHis_Owner.Image = CType(resources.GetObject("tabHis_Owner.Image"), System.Drawing.Image)
        Me.tabHis_Owner.Location = New System.Drawing.Point(264, 0)
        Me.tabHis_Owner.Name = "tabHis_Owner"
        Me.tabHis_Owner.Size = New System.Drawing.Size(132, 32)
        Me.tabHis_Owner.TabIndex = 191
        Me.tabHis_Owner.TabStop = False
        '
        'tabAccDet_Owner
        '
        Me.tabAccDet_Owner.BackColor = System.Drawing.Color.Transparent
        Me.tabAccDet_Owner.Image = CType(resources.GetObject("tabAccDet_Owner.Image"), System.Drawing.Image)
        Me.tabAccDet_Owner.Location = New System.Drawing.Point(132, 0)
        Me.tabAccDet_Owner.Name = "tabAccDet_Owner"
        Me.tabAccDet_Owner.Size = New System.Drawing.Size(132, 32)
        Me.tabAccDet_Owner.TabIndex = 190
        Me.tabAccDet_Owner.TabStop = False
        '
        'tabOwner
        '
        Me.tabOwner.BackColor = System.Drawing.Color.Transparent
        Me.tabOwner.Image = CType(resources.GetObject("tabOwner.Image"), System.Drawing.Image)
        Me.tabOwner.Location = New System.Drawing.Point(0, 0)
        Me.tabOwner.Name = "tabOwner"
        Me.tabOwner.Size = New System.Drawing.Size(132, 32)
        Me.tabOwner.TabIndex = 189
        Me.tabOwner.TabStop = False
        '
        'tabHis_G_Owner
        '
        Me.tabHis_G_Owner.BackColor = System.Drawing.Color.Transparent
        Me.tabHis_G_Owner.Image = CType(resources.GetObject("tabHis_G_Owner.Image"), System.Drawing.Image)
        Me.tabHis_G_Owner.Location = New System.Drawing.Point(264, 0)
        Me.tabHis_G_Owner.Name = "tabHis_G_Owner"
        Me.tabHis_G_Owner.Size = New System.Drawing.Size(132, 32)
        Me.tabHis_G_Owner.TabIndex = 191
        Me.tabHis_G_Owner.TabStop = False
        '
        'tabAccDet_G_Owner
        '
        Me.tabAccDet_G_Owner.BackColor = System.Drawing.Color.Transparent
        Me.tabAccDet_G_Owner.Image = CType(resources.GetObject("tabAccDet_G_Owner.Image"), System.Drawing.Image)
        Me.tabAccDet_G_Owner.Location = New System.Drawing.Point(132, 0)
        Me.tabAccDet_G_Owner.Name = "tabAccDet_G_Owner"
        Me.tabAccDet_G_Owner.Size = New System.Drawing.Size(132, 32)
        Me.tabAccDet_G_Owner.TabIndex = 190
        Me.tabAccDet_G_Owner.TabStop = False
        '
        'tabOwner_G
        '
        Me.tabOwner_G.BackColor = System.Drawing.Color.Transparent
        Me.tabOwner_G.Image = CType(resources.GetObject("tabOwner_G.Image"), System.Drawing.Image)
        Me.tabOwner_G.Location = New System.Drawing.Point(0, 0)
        Me.tabOwner_G.Name = "tabOwner_G"
        Me.tabOwner_G.Size = New System.Drawing.Size(132, 32)
        Me.tabOwner_G.TabIndex = 189
        Me.tabOwner_G.TabStop = False
        '
        '_fraSubMenAcc_NigAud
        '
        Me._fraSubMenAcc_NigAud.BackColor = System.Drawing.Color.Transparent
        Me._fraSubMenAcc_NigAud.Controls.Add(Me.tabNigAud)
        Me._fraSubMenAcc_NigAud.Controls.Add(Me.tabNigAud_G)
        Me._fraSubMenAcc_NigAud.Location = New System.Drawing.Point(101, 96)
        Me._fraSubMenAcc_NigAud.Name = "_fraSubMenAcc_NigAud"
        Me._fraSubMenAcc_NigAud.Size = New System.Drawing.Size(922, 32)
        Me._fraSubMenAcc_NigAud.TabIndex = 167
        '
        'tabNigAud
        '
        Me.tabNigAud.BackColor = System.Drawing.Color.Transparent
        Me.tabNigAud.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tabNigAud.Image = CType(resources.GetObject("tabNigAud.Image"), System.Drawing.Image)
        Me.tabNigAud.Location = New System.Drawing.Point(0, 0)
        Me.tabNigAud.Name = "tabNigAud"
        Me.tabNigAud.Size = New System.Drawing.Size(132, 32)
        Me.tabNigAud.TabIndex = 189
        Me.tabNigAud.TabStop = False
        '
        'tabNigAud_G
        '
        Me.tabNigAud_G.BackColor = System.Drawing.Color.Transparent
        Me.tabNigAud_G.Image = CType(resources.GetObject("tabNigAud_G.Image"), System.Drawing.Image)
        Me.tabNigAud_G.Location = New System.Drawing.Point(0, 0)
        Me.tabNigAud_G.Name = "tabNigAud_G"
        Me.tabNigAud_G.Size = New System.Drawing.Size(132, 32)
        Me.tabNigAud_G.TabIndex = 189
        Me.tabNigAud_G.TabStop = False
        '
        'grpAccMain
        '
        Me.grpAccMain.BackColor = System.Drawing.Color.Transparent
        Me.grpAccMain.Controls.Add(Me.btnTraAge_B)
        Me.grpAccMain.Controls.Add(Me.btnCitLed)
        Me.grpAccMain.Controls.Add(Me.btnTraAge)
        Me.grpAccMain.Controls.Add(Me.btnCitLed_B)
        Me.grpAccMain.Controls.Add(Me.btnOwnSta_B)
        Me.grpAccMain.Controls.Add(Me.btnNigAud_B)
        Me.grpAccMain.Controls.Add(Me.btnClose_B)
        Me.grpAccMain.Controls.Add(Me.btnHelp_B)
        Me.grpAccMain.Controls.Add(Me.btnOwnSta)
        Me.grpAccMain.Controls.Add(Me.btnNigAud)
        Me.grpAccMain.Location = New System.Drawing.Point(112, 21)
        Me.grpAccMain.Name = "grpAccMain"
        Me.grpAccMain.Size = New System.Drawing.Size(563, 58)
        Me.grpAccMain.TabIndex = 165
        '
        'btnTraAge_B
        '
        Me.btnTraAge_B.BackColor = System.Drawing.Color.Transparent
        Me.btnTraAge_B.Location = New System.Drawing.Point(88, 0)
        Me.btnTraAge_B.Name = "btnTraAge_B"
        Me.btnTraAge_B.Size = New System.Drawing.Size(86, 53)
        Me.btnTraAge_B.TabIndex = 190
        Me.btnTraAge_B.TabStop = False
        '
        'btnCitLed
        '
        Me.btnCitLed.BackColor = System.Drawing.Color.Transparent
        Me.btnCitLed.Location = New System.Drawing.Point(0, 0)
        Me.btnCitLed.Name = "btnCitLed"
        Me.btnCitLed.Size = New System.Drawing.Size(86, 53)
        Me.btnCitLed.TabIndex = 189
        Me.btnCitLed.TabStop = False
        '
        'btnTraAge
        '
        Me.btnTraAge.BackColor = System.Drawing.Color.Transparent
        Me.btnTraAge.Location = New System.Drawing.Point(88, 0)
        Me.btnTraAge.Name = "btnTraAge"
        Me.btnTraAge.Size = New System.Drawing.Size(86, 53)
        Me.btnTraAge.TabIndex = 190
        Me.btnTraAge.TabStop = False
        '
        'btnCitLed_B
        '
        Me.btnCitLed_B.BackColor = System.Drawing.Color.Transparent
        Me.btnCitLed_B.Location = New System.Drawing.Point(0, 0)
        Me.btnCitLed_B.Name = "btnCitLed_B"
        Me.btnCitLed_B.Size = New System.Drawing.Size(85, 50)
        Me.btnCitLed_B.TabIndex = 189
        Me.btnCitLed_B.TabStop = False
        '
        'btnOwnSta_B
        '
        Me.btnOwnSta_B.BackColor = System.Drawing.Color.Transparent
        Me.btnOwnSta_B.Location = New System.Drawing.Point(176, 0)
        Me.btnOwnSta_B.Name = "btnOwnSta_B"
        Me.btnOwnSta_B.Size = New System.Drawing.Size(86, 53)
        Me.btnOwnSta_B.TabIndex = 191
        Me.btnOwnSta_B.TabStop = False
        '
        'btnNigAud_B
        '
        Me.btnNigAud_B.BackColor = System.Drawing.Color.Transparent
        Me.btnNigAud_B.Location = New System.Drawing.Point(264, 0)
        Me.btnNigAud_B.Name = "btnNigAud_B"
        Me.btnNigAud_B.Size = New System.Drawing.Size(86, 53)
        Me.btnNigAud_B.TabIndex = 192
        Me.btnNigAud_B.TabStop = False
        '
        'btnClose_B
        '
        Me.btnClose_B.BackColor = System.Drawing.Color.Transparent
        Me.btnClose_B.Location = New System.Drawing.Point(352, 0)
        Me.btnClose_B.Name = "btnClose_B"
        Me.btnClose_B.Size = New System.Drawing.Size(86, 53)
        Me.btnClose_B.TabIndex = 194
        Me.btnClose_B.TabStop = False
        '
        'btnHelp_B
        '
        Me.btnHelp_B.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp_B.Location = New System.Drawing.Point(440, 0)
        Me.btnHelp_B.Name = "btnHelp_B"
        Me.btnHelp_B.Size = New System.Drawing.Size(86, 53)
        Me.btnHelp_B.TabIndex = 193
        Me.btnHelp_B.TabStop = False
        Me.btnHelp_B.Visible = False
        '
        'btnOwnSta
        '
        Me.btnOwnSta.BackColor = System.Drawing.Color.Transparent
        Me.btnOwnSta.Location = New System.Drawing.Point(176, 0)
        Me.btnOwnSta.Name = "btnOwnSta"
        Me.btnOwnSta.Size = New System.Drawing.Size(86, 53)
        Me.btnOwnSta.TabIndex = 191
        Me.btnOwnSta.TabStop = False
        '
        'btnNigAud
        '
        Me.btnNigAud.BackColor = System.Drawing.Color.Transparent
        Me.btnNigAud.Location = New System.Drawing.Point(264, 0)
        Me.btnNigAud.Name = "btnNigAud"
        Me.btnNigAud.Size = New System.Drawing.Size(86, 53)
        Me.btnNigAud.TabIndex = 192
        Me.btnNigAud.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblGuestRequestsPending)
        Me.Panel1.Controls.Add(Me.pbOnCall)
        Me.Panel1.Controls.Add(Me.PbVMOnline)
        Me.Panel1.Controls.Add(Me.btnInfo_B)
        Me.Panel1.Controls.Add(Me.btnQL_B)
        Me.Panel1.Controls.Add(Me.lblCS)
        Me.Panel1.Controls.Add(Me.lblUser)
        Me.Panel1.Controls.Add(Me.lblSysdate)
        Me.Panel1.Controls.Add(Me.pbLogo)
        Me.Panel1.Controls.Add(Me.grpAccMain)
        Me.Panel1.Controls.Add(Me._fraSubMenAcc_CitLed)
        Me.Panel1.Controls.Add(Me._fraSubMenAcc_TraAge)
        Me.Panel1.Controls.Add(Me._fraSubMenAcc_NigAud1)
        Me.Panel1.Controls.Add(Me._fraSubMenAcc_NigAud)
        Me.Panel1.Controls.Add(Me._fraSubMenAcc_OwnSta)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 128)
        Me.Panel1.TabIndex = 184
        '
        'lblGuestRequestsPending
        '
        Me.lblGuestRequestsPending.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGuestRequestsPending.ForeColor = System.Drawing.Color.Red
        Me.lblGuestRequestsPending.Location = New System.Drawing.Point(435, 2)
        Me.lblGuestRequestsPending.Name = "lblGuestRequestsPending"
        Me.lblGuestRequestsPending.Size = New System.Drawing.Size(254, 16)
        Me.lblGuestRequestsPending.TabIndex = 226
        Me.lblGuestRequestsPending.Text = "Guest Requests Pending"
        Me.lblGuestRequestsPending.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGuestRequestsPending.Visible = False
        '
        'pbOnCall
        '
        Me.pbOnCall.BackColor = System.Drawing.Color.Transparent
        Me.pbOnCall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbOnCall.Image = CType(resources.GetObject("pbOnCall.Image"), System.Drawing.Image)
        Me.pbOnCall.Location = New System.Drawing.Point(977, 20)
        Me.pbOnCall.Name = "pbOnCall"
        Me.pbOnCall.Size = New System.Drawing.Size(35, 30)
        Me.pbOnCall.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbOnCall.TabIndex = 225
        Me.pbOnCall.TabStop = False
        '
        'PbVMOnline
        '
        Me.PbVMOnline.BackColor = System.Drawing.Color.Transparent
        Me.PbVMOnline.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PbVMOnline.Image = My.Resources.Resources.frmPics___pbVid_Off
        Me.PbVMOnline.Location = New System.Drawing.Point(977, 53)
        Me.PbVMOnline.Name = "PbVMOnline"
        Me.PbVMOnline.Size = New System.Drawing.Size(35, 35)
        Me.PbVMOnline.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PbVMOnline.TabIndex = 217
        Me.PbVMOnline.TabStop = False
        '
        'btnInfo_B
        '
        Me.btnInfo_B.BackColor = System.Drawing.Color.Transparent
        Me.btnInfo_B.Image = CType(resources.GetObject("btnInfo_B.Image"), System.Drawing.Image)
        Me.btnInfo_B.Location = New System.Drawing.Point(888, 53)
        Me.btnInfo_B.Name = "btnInfo_B"
        Me.btnInfo_B.Size = New System.Drawing.Size(75, 30)
        Me.btnInfo_B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnInfo_B.TabIndex = 215
        Me.btnInfo_B.TabStop = False
        '
        'btnQL_B
        '
        Me.btnQL_B.BackColor = System.Drawing.Color.Transparent
        Me.btnQL_B.Image = CType(resources.GetObject("btnQL_B.Image"), System.Drawing.Image)
        Me.btnQL_B.Location = New System.Drawing.Point(888, 20)
        Me.btnQL_B.Name = "btnQL_B"
        Me.btnQL_B.Size = New System.Drawing.Size(75, 30)
        Me.btnQL_B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnQL_B.TabIndex = 214
        Me.btnQL_B.TabStop = False
        '
        'lblCS
        '
        Me.lblCS.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.lblCS.Location = New System.Drawing.Point(820, 2)
        Me.lblCS.Name = "lblCS"
        Me.lblCS.Size = New System.Drawing.Size(96, 16)
        Me.lblCS.TabIndex = 213
        Me.lblCS.Text = "lblCS"
        Me.lblCS.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser
        '
        Me.lblUser.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.lblUser.Location = New System.Drawing.Point(928, 2)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(96, 16)
        Me.lblUser.TabIndex = 212
        Me.lblUser.Text = "lblUser"
        Me.lblUser.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSysdate
        '
        Me.lblSysdate.BackColor = System.Drawing.Color.Transparent
        Me.lblSysdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSysdate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSysdate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.lblSysdate.Location = New System.Drawing.Point(3, 109)
        Me.lblSysdate.Name = "lblSysdate"
        Me.lblSysdate.Size = New System.Drawing.Size(96, 16)
        Me.lblSysdate.TabIndex = 204
        Me.lblSysdate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbLogo
        '
        Me.pbLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo.Image = CType(resources.GetObject("pbLogo.Image"), System.Drawing.Image)
        Me.pbLogo.Location = New System.Drawing.Point(12, 9)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(82, 92)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo.TabIndex = 203
        Me.pbLogo.TabStop = False
        '
        'SubCLAcc
        '
        Me.SubCLAcc.BackColor = System.Drawing.Color.Transparent
        Me.SubCLAcc.Controls.Add(Me.btnCLSearch)
        Me.SubCLAcc.Controls.Add(Me.mnuSubAcc_TraLog)
        Me.SubCLAcc.Controls.Add(Me.mnuSubAcc_Membil)
        Me.SubCLAcc.Controls.Add(Me.mnuSubAcc_OveCre)
        Me.SubCLAcc.Controls.Add(Me.mnuSubAcc_AgiRep)
        Me.SubCLAcc.Controls.Add(Me.mnuSubAcc_PriSta)
        Me.SubCLAcc.Controls.Add(Me.mnuSubAcc_PriInv)
        Me.SubCLAcc.Controls.Add(Me.mnuSubAcc_AccLis)
        Me.SubCLAcc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubCLAcc.Location = New System.Drawing.Point(10, 0)
        Me.SubCLAcc.Name = "SubCLAcc"
        Me.SubCLAcc.Size = New System.Drawing.Size(80, 616)
        Me.SubCLAcc.TabIndex = 205
        '
        'btnCLSearch
        '
        Me.btnCLSearch.BackColor = System.Drawing.Color.Transparent
        Me.btnCLSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCLSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCLSearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnCLSearch.Image = CType(resources.GetObject("btnCLSearch.Image"), System.Drawing.Image)
        Me.btnCLSearch.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCLSearch.Location = New System.Drawing.Point(0, 0)
        Me.btnCLSearch.Name = "btnCLSearch"
        Me.btnCLSearch.Size = New System.Drawing.Size(80, 45)
        Me.btnCLSearch.TabIndex = 12
        Me.btnCLSearch.UseVisualStyleBackColor = False
        '
        'mnuSubAcc_TraLog
        '
        Me.mnuSubAcc_TraLog.BackColor = System.Drawing.Color.Transparent
        Me.mnuSubAcc_TraLog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuSubAcc_TraLog.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuSubAcc_TraLog.Image = CType(resources.GetObject("mnuSubAcc_TraLog.Image"), System.Drawing.Image)
        Me.mnuSubAcc_TraLog.Location = New System.Drawing.Point(0, 336)
        Me.mnuSubAcc_TraLog.Name = "mnuSubAcc_TraLog"
        Me.mnuSubAcc_TraLog.Size = New System.Drawing.Size(80, 45)
        Me.mnuSubAcc_TraLog.TabIndex = 6
        Me.mnuSubAcc_TraLog.UseVisualStyleBackColor = False
        '
        'mnuSubAcc_Membil
        '
        Me.mnuSubAcc_Membil.BackColor = System.Drawing.Color.Transparent
        Me.mnuSubAcc_Membil.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuSubAcc_Membil.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuSubAcc_Membil.Image = CType(resources.GetObject("mnuSubAcc_Membil.Image"), System.Drawing.Image)
        Me.mnuSubAcc_Membil.Location = New System.Drawing.Point(0, 288)
        Me.mnuSubAcc_Membil.Name = "mnuSubAcc_Membil"
        Me.mnuSubAcc_Membil.Size = New System.Drawing.Size(80, 45)
        Me.mnuSubAcc_Membil.TabIndex = 5
        Me.mnuSubAcc_Membil.UseVisualStyleBackColor = False
        '
        'mnuSubAcc_OveCre
        '
        Me.mnuSubAcc_OveCre.BackColor = System.Drawing.Color.Transparent
        Me.mnuSubAcc_OveCre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuSubAcc_OveCre.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuSubAcc_OveCre.Image = CType(resources.GetObject("mnuSubAcc_OveCre.Image"), System.Drawing.Image)
        Me.mnuSubAcc_OveCre.Location = New System.Drawing.Point(0, 240)
        Me.mnuSubAcc_OveCre.Name = "mnuSubAcc_OveCre"
        Me.mnuSubAcc_OveCre.Size = New System.Drawing.Size(80, 45)
        Me.mnuSubAcc_OveCre.TabIndex = 4
        Me.mnuSubAcc_OveCre.UseVisualStyleBackColor = False
        '
        'mnuSubAcc_AgiRep
        '
        Me.mnuSubAcc_AgiRep.BackColor = System.Drawing.Color.Transparent
        Me.mnuSubAcc_AgiRep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuSubAcc_AgiRep.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuSubAcc_AgiRep.Image = CType(resources.GetObject("mnuSubAcc_AgiRep.Image"), System.Drawing.Image)
        Me.mnuSubAcc_AgiRep.Location = New System.Drawing.Point(0, 192)
        Me.mnuSubAcc_AgiRep.Name = "mnuSubAcc_AgiRep"
        Me.mnuSubAcc_AgiRep.Size = New System.Drawing.Size(80, 45)
        Me.mnuSubAcc_AgiRep.TabIndex = 3
        Me.mnuSubAcc_AgiRep.UseVisualStyleBackColor = False
        '
        'mnuSubAcc_PriSta
        '
        Me.mnuSubAcc_PriSta.BackColor = System.Drawing.Color.Transparent
        Me.mnuSubAcc_PriSta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuSubAcc_PriSta.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuSubAcc_PriSta.Image = CType(resources.GetObject("mnuSubAcc_PriSta.Image"), System.Drawing.Image)
        Me.mnuSubAcc_PriSta.Location = New System.Drawing.Point(0, 144)
        Me.mnuSubAcc_PriSta.Name = "mnuSubAcc_PriSta"
        Me.mnuSubAcc_PriSta.Size = New System.Drawing.Size(80, 45)
        Me.mnuSubAcc_PriSta.TabIndex = 2
        Me.mnuSubAcc_PriSta.UseVisualStyleBackColor = False
        '
        'mnuSubAcc_PriInv
        '
        Me.mnuSubAcc_PriInv.BackColor = System.Drawing.Color.Transparent
        Me.mnuSubAcc_PriInv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuSubAcc_PriInv.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuSubAcc_PriInv.Image = CType(resources.GetObject("mnuSubAcc_PriInv.Image"), System.Drawing.Image)
        Me.mnuSubAcc_PriInv.Location = New System.Drawing.Point(0, 96)
        Me.mnuSubAcc_PriInv.Name = "mnuSubAcc_PriInv"
        Me.mnuSubAcc_PriInv.Size = New System.Drawing.Size(80, 45)
        Me.mnuSubAcc_PriInv.TabIndex = 1
        Me.mnuSubAcc_PriInv.UseVisualStyleBackColor = False
        '
        'mnuSubAcc_AccLis
        '
        Me.mnuSubAcc_AccLis.BackColor = System.Drawing.Color.Transparent
        Me.mnuSubAcc_AccLis.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuSubAcc_AccLis.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuSubAcc_AccLis.Image = CType(resources.GetObject("mnuSubAcc_AccLis.Image"), System.Drawing.Image)
        Me.mnuSubAcc_AccLis.Location = New System.Drawing.Point(0, 48)
        Me.mnuSubAcc_AccLis.Name = "mnuSubAcc_AccLis"
        Me.mnuSubAcc_AccLis.Size = New System.Drawing.Size(80, 45)
        Me.mnuSubAcc_AccLis.TabIndex = 0
        Me.mnuSubAcc_AccLis.UseVisualStyleBackColor = False
        '
        'SubTraAgeMenu
        '
        Me.SubTraAgeMenu.BackColor = System.Drawing.Color.Transparent
        Me.SubTraAgeMenu.Controls.Add(Me.mnuTA_Reconcile)
        Me.SubTraAgeMenu.Controls.Add(Me.mnuTA_ComAging)
        Me.SubTraAgeMenu.Controls.Add(Me.mnuTa_TraLog)
        Me.SubTraAgeMenu.Controls.Add(Me.mnuTA_setup)
        Me.SubTraAgeMenu.Controls.Add(Me.mnuTA_worksheet)
        Me.SubTraAgeMenu.Controls.Add(Me.mnuTA_VoiChe)
        Me.SubTraAgeMenu.Controls.Add(Me.mnuTA_Listing)
        Me.SubTraAgeMenu.Controls.Add(Me.mnuTA_ComPay)
        Me.SubTraAgeMenu.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubTraAgeMenu.Location = New System.Drawing.Point(10, 0)
        Me.SubTraAgeMenu.Name = "SubTraAgeMenu"
        Me.SubTraAgeMenu.Size = New System.Drawing.Size(80, 616)
        Me.SubTraAgeMenu.TabIndex = 204
        '
        'mnuTA_Reconcile
        '
        Me.mnuTA_Reconcile.BackColor = System.Drawing.Color.Transparent
        Me.mnuTA_Reconcile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuTA_Reconcile.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTA_Reconcile.Image = CType(resources.GetObject("mnuTA_Reconcile.Image"), System.Drawing.Image)
        Me.mnuTA_Reconcile.Location = New System.Drawing.Point(0, 328)
        Me.mnuTA_Reconcile.Name = "mnuTA_Reconcile"
        Me.mnuTA_Reconcile.Size = New System.Drawing.Size(80, 45)
        Me.mnuTA_Reconcile.TabIndex = 7
        Me.mnuTA_Reconcile.UseVisualStyleBackColor = False
        '
        'mnuTA_ComAging
        '
        Me.mnuTA_ComAging.BackColor = System.Drawing.Color.Transparent
        Me.mnuTA_ComAging.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuTA_ComAging.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTA_ComAging.Image = CType(resources.GetObject("mnuTA_ComAging.Image"), System.Drawing.Image)
        Me.mnuTA_ComAging.Location = New System.Drawing.Point(0, 92)
        Me.mnuTA_ComAging.Name = "mnuTA_ComAging"
        Me.mnuTA_ComAging.Size = New System.Drawing.Size(80, 45)
        Me.mnuTA_ComAging.TabIndex = 6
        Me.mnuTA_ComAging.UseVisualStyleBackColor = False
        '
        'mnuTa_TraLog
        '
        Me.mnuTa_TraLog.BackColor = System.Drawing.Color.Transparent
        Me.mnuTa_TraLog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuTa_TraLog.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTa_TraLog.Image = CType(resources.GetObject("mnuTa_TraLog.Image"), System.Drawing.Image)
        Me.mnuTa_TraLog.Location = New System.Drawing.Point(0, 281)
        Me.mnuTa_TraLog.Name = "mnuTa_TraLog"
        Me.mnuTa_TraLog.Size = New System.Drawing.Size(80, 45)
        Me.mnuTa_TraLog.TabIndex = 5
        Me.mnuTa_TraLog.UseVisualStyleBackColor = False
        '
        'mnuTA_setup
        '
        Me.mnuTA_setup.BackColor = System.Drawing.Color.Transparent
        Me.mnuTA_setup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuTA_setup.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTA_setup.Image = CType(resources.GetObject("mnuTA_setup.Image"), System.Drawing.Image)
        Me.mnuTA_setup.Location = New System.Drawing.Point(0, 234)
        Me.mnuTA_setup.Name = "mnuTA_setup"
        Me.mnuTA_setup.Size = New System.Drawing.Size(80, 45)
        Me.mnuTA_setup.TabIndex = 4
        Me.mnuTA_setup.UseVisualStyleBackColor = False
        '
        'mnuTA_worksheet
        '
        Me.mnuTA_worksheet.BackColor = System.Drawing.Color.Transparent
        Me.mnuTA_worksheet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuTA_worksheet.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTA_worksheet.Image = CType(resources.GetObject("mnuTA_worksheet.Image"), System.Drawing.Image)
        Me.mnuTA_worksheet.Location = New System.Drawing.Point(0, 186)
        Me.mnuTA_worksheet.Name = "mnuTA_worksheet"
        Me.mnuTA_worksheet.Size = New System.Drawing.Size(80, 45)
        Me.mnuTA_worksheet.TabIndex = 3
        Me.mnuTA_worksheet.UseVisualStyleBackColor = False
        '
        'mnuTA_VoiChe
        '
        Me.mnuTA_VoiChe.BackColor = System.Drawing.Color.Transparent
        Me.mnuTA_VoiChe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuTA_VoiChe.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTA_VoiChe.Image = CType(resources.GetObject("mnuTA_VoiChe.Image"), System.Drawing.Image)
        Me.mnuTA_VoiChe.Location = New System.Drawing.Point(0, 139)
        Me.mnuTA_VoiChe.Name = "mnuTA_VoiChe"
        Me.mnuTA_VoiChe.Size = New System.Drawing.Size(80, 45)
        Me.mnuTA_VoiChe.TabIndex = 2
        Me.mnuTA_VoiChe.UseVisualStyleBackColor = False
        '
        'mnuTA_Listing
        '
        Me.mnuTA_Listing.BackColor = System.Drawing.Color.Transparent
        Me.mnuTA_Listing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuTA_Listing.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTA_Listing.Image = CType(resources.GetObject("mnuTA_Listing.Image"), System.Drawing.Image)
        Me.mnuTA_Listing.Location = New System.Drawing.Point(0, 0)
        Me.mnuTA_Listing.Name = "mnuTA_Listing"
        Me.mnuTA_Listing.Size = New System.Drawing.Size(80, 45)
        Me.mnuTA_Listing.TabIndex = 0
        Me.mnuTA_Listing.UseVisualStyleBackColor = False
        '
        'mnuTA_ComPay
        '
        Me.mnuTA_ComPay.BackColor = System.Drawing.Color.Transparent
        Me.mnuTA_ComPay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuTA_ComPay.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTA_ComPay.Image = CType(resources.GetObject("mnuTA_ComPay.Image"), System.Drawing.Image)
        Me.mnuTA_ComPay.Location = New System.Drawing.Point(0, 46)
        Me.mnuTA_ComPay.Name = "mnuTA_ComPay"
        Me.mnuTA_ComPay.Size = New System.Drawing.Size(80, 45)
        Me.mnuTA_ComPay.TabIndex = 1
        Me.mnuTA_ComPay.UseVisualStyleBackColor = False
        '
        'SubOwnStaMenu
        '
        Me.SubOwnStaMenu.BackColor = System.Drawing.Color.Transparent
        Me.SubOwnStaMenu.Controls.Add(Me.mnuOwnSta_Setup)
        Me.SubOwnStaMenu.Controls.Add(Me.mnuOwnSta_Worksheet)
        Me.SubOwnStaMenu.Controls.Add(Me.mnuVoiChe_VoiChe)
        Me.SubOwnStaMenu.Controls.Add(Me.mnuOwnSta_OwnPay)
        Me.SubOwnStaMenu.Controls.Add(Me.mnuOwnRev_OwnRev)
        Me.SubOwnStaMenu.Controls.Add(Me.mnuOwnSta_ownLis)
        Me.SubOwnStaMenu.Controls.Add(Me.mnuOwnSta_PosCha)
        Me.SubOwnStaMenu.Controls.Add(Me.mnuOwnSta_TraLog)
        Me.SubOwnStaMenu.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubOwnStaMenu.Location = New System.Drawing.Point(10, 0)
        Me.SubOwnStaMenu.Name = "SubOwnStaMenu"
        Me.SubOwnStaMenu.Size = New System.Drawing.Size(80, 616)
        Me.SubOwnStaMenu.TabIndex = 203
        '
        'mnuOwnSta_Setup
        '
        Me.mnuOwnSta_Setup.BackColor = System.Drawing.Color.Transparent
        Me.mnuOwnSta_Setup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuOwnSta_Setup.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuOwnSta_Setup.Image = CType(resources.GetObject("mnuOwnSta_Setup.Image"), System.Drawing.Image)
        Me.mnuOwnSta_Setup.Location = New System.Drawing.Point(0, 180)
        Me.mnuOwnSta_Setup.Name = "mnuOwnSta_Setup"
        Me.mnuOwnSta_Setup.Size = New System.Drawing.Size(80, 45)
        Me.mnuOwnSta_Setup.TabIndex = 6
        Me.mnuOwnSta_Setup.UseVisualStyleBackColor = False
        '
        'mnuOwnSta_Worksheet
        '
        Me.mnuOwnSta_Worksheet.BackColor = System.Drawing.Color.Transparent
        Me.mnuOwnSta_Worksheet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuOwnSta_Worksheet.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuOwnSta_Worksheet.Image = CType(resources.GetObject("mnuOwnSta_Worksheet.Image"), System.Drawing.Image)
        Me.mnuOwnSta_Worksheet.Location = New System.Drawing.Point(0, 225)
        Me.mnuOwnSta_Worksheet.Name = "mnuOwnSta_Worksheet"
        Me.mnuOwnSta_Worksheet.Size = New System.Drawing.Size(80, 45)
        Me.mnuOwnSta_Worksheet.TabIndex = 5
        Me.mnuOwnSta_Worksheet.UseVisualStyleBackColor = False
        Me.mnuOwnSta_Worksheet.Visible = False
        '
        'mnuVoiChe_VoiChe
        '
        Me.mnuVoiChe_VoiChe.BackColor = System.Drawing.Color.Transparent
        Me.mnuVoiChe_VoiChe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuVoiChe_VoiChe.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuVoiChe_VoiChe.Image = CType(resources.GetObject("mnuVoiChe_VoiChe.Image"), System.Drawing.Image)
        Me.mnuVoiChe_VoiChe.Location = New System.Drawing.Point(0, 135)
        Me.mnuVoiChe_VoiChe.Name = "mnuVoiChe_VoiChe"
        Me.mnuVoiChe_VoiChe.Size = New System.Drawing.Size(80, 45)
        Me.mnuVoiChe_VoiChe.TabIndex = 4
        Me.mnuVoiChe_VoiChe.UseVisualStyleBackColor = False
        '
        'mnuOwnSta_OwnPay
        '
        Me.mnuOwnSta_OwnPay.BackColor = System.Drawing.Color.Transparent
        Me.mnuOwnSta_OwnPay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuOwnSta_OwnPay.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuOwnSta_OwnPay.Image = CType(resources.GetObject("mnuOwnSta_OwnPay.Image"), System.Drawing.Image)
        Me.mnuOwnSta_OwnPay.Location = New System.Drawing.Point(0, 90)
        Me.mnuOwnSta_OwnPay.Name = "mnuOwnSta_OwnPay"
        Me.mnuOwnSta_OwnPay.Size = New System.Drawing.Size(80, 45)
        Me.mnuOwnSta_OwnPay.TabIndex = 3
        Me.mnuOwnSta_OwnPay.UseVisualStyleBackColor = False
        '
        'mnuOwnRev_OwnRev
        '
        Me.mnuOwnRev_OwnRev.BackColor = System.Drawing.Color.Transparent
        Me.mnuOwnRev_OwnRev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuOwnRev_OwnRev.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuOwnRev_OwnRev.Image = CType(resources.GetObject("mnuOwnRev_OwnRev.Image"), System.Drawing.Image)
        Me.mnuOwnRev_OwnRev.Location = New System.Drawing.Point(0, 45)
        Me.mnuOwnRev_OwnRev.Name = "mnuOwnRev_OwnRev"
        Me.mnuOwnRev_OwnRev.Size = New System.Drawing.Size(80, 45)
        Me.mnuOwnRev_OwnRev.TabIndex = 2
        Me.mnuOwnRev_OwnRev.UseVisualStyleBackColor = False
        '
        'mnuOwnSta_ownLis
        '
        Me.mnuOwnSta_ownLis.BackColor = System.Drawing.Color.Transparent
        Me.mnuOwnSta_ownLis.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuOwnSta_ownLis.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuOwnSta_ownLis.Image = CType(resources.GetObject("mnuOwnSta_ownLis.Image"), System.Drawing.Image)
        Me.mnuOwnSta_ownLis.Location = New System.Drawing.Point(0, 0)
        Me.mnuOwnSta_ownLis.Name = "mnuOwnSta_ownLis"
        Me.mnuOwnSta_ownLis.Size = New System.Drawing.Size(80, 45)
        Me.mnuOwnSta_ownLis.TabIndex = 1
        Me.mnuOwnSta_ownLis.UseVisualStyleBackColor = False
        '
        'mnuOwnSta_PosCha
        '
        Me.mnuOwnSta_PosCha.BackColor = System.Drawing.Color.Transparent
        Me.mnuOwnSta_PosCha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuOwnSta_PosCha.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuOwnSta_PosCha.Image = CType(resources.GetObject("mnuOwnSta_PosCha.Image"), System.Drawing.Image)
        Me.mnuOwnSta_PosCha.Location = New System.Drawing.Point(0, 0)
        Me.mnuOwnSta_PosCha.Name = "mnuOwnSta_PosCha"
        Me.mnuOwnSta_PosCha.Size = New System.Drawing.Size(80, 45)
        Me.mnuOwnSta_PosCha.TabIndex = 0
        Me.mnuOwnSta_PosCha.UseVisualStyleBackColor = False
        Me.mnuOwnSta_PosCha.Visible = False
        '
        'mnuOwnSta_TraLog
        '
        Me.mnuOwnSta_TraLog.BackColor = System.Drawing.Color.Transparent
        Me.mnuOwnSta_TraLog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mnuOwnSta_TraLog.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuOwnSta_TraLog.Image = CType(resources.GetObject("mnuOwnSta_TraLog.Image"), System.Drawing.Image)
        Me.mnuOwnSta_TraLog.Location = New System.Drawing.Point(0, 225)
        Me.mnuOwnSta_TraLog.Name = "mnuOwnSta_TraLog"
        Me.mnuOwnSta_TraLog.Size = New System.Drawing.Size(80, 45)
        Me.mnuOwnSta_TraLog.TabIndex = 6
        Me.mnuOwnSta_TraLog.UseVisualStyleBackColor = False
        '
        'sideCLHisPayLis
        '
        Me.sideCLHisPayLis.BackColor = System.Drawing.Color.Transparent
        Me.sideCLHisPayLis.Controls.Add(Me.sideHisPayRepInv)
        Me.sideCLHisPayLis.Controls.Add(Me.sideHisPayUnapplyChk)
        Me.sideCLHisPayLis.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sideCLHisPayLis.Location = New System.Drawing.Point(10, 0)
        Me.sideCLHisPayLis.Name = "sideCLHisPayLis"
        Me.sideCLHisPayLis.Size = New System.Drawing.Size(80, 616)
        Me.sideCLHisPayLis.TabIndex = 202
        '
        'sideHisPayRepInv
        '
        Me.sideHisPayRepInv.BackColor = System.Drawing.Color.Transparent
        Me.sideHisPayRepInv.Enabled = False
        Me.sideHisPayRepInv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sideHisPayRepInv.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sideHisPayRepInv.Image = CType(resources.GetObject("sideHisPayRepInv.Image"), System.Drawing.Image)
        Me.sideHisPayRepInv.Location = New System.Drawing.Point(0, 45)
        Me.sideHisPayRepInv.Name = "sideHisPayRepInv"
        Me.sideHisPayRepInv.Size = New System.Drawing.Size(80, 45)
        Me.sideHisPayRepInv.TabIndex = 1
        Me.sideHisPayRepInv.UseVisualStyleBackColor = False
        Me.sideHisPayRepInv.Visible = False
        '
        'sideHisPayUnapplyChk
        '
        Me.sideHisPayUnapplyChk.BackColor = System.Drawing.Color.Transparent
        Me.sideHisPayUnapplyChk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sideHisPayUnapplyChk.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sideHisPayUnapplyChk.Image = CType(resources.GetObject("sideHisPayUnapplyChk.Image"), System.Drawing.Image)
        Me.sideHisPayUnapplyChk.Location = New System.Drawing.Point(0, 0)
        Me.sideHisPayUnapplyChk.Name = "sideHisPayUnapplyChk"
        Me.sideHisPayUnapplyChk.Size = New System.Drawing.Size(80, 45)
        Me.sideHisPayUnapplyChk.TabIndex = 0
        Me.sideHisPayUnapplyChk.UseVisualStyleBackColor = False
        '
        'sideCLPayment
        '
        Me.sideCLPayment.BackColor = System.Drawing.Color.Transparent
        Me.sideCLPayment.Controls.Add(Me.sidePayVoiPay)
        Me.sideCLPayment.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sideCLPayment.Location = New System.Drawing.Point(10, 0)
        Me.sideCLPayment.Name = "sideCLPayment"
        Me.sideCLPayment.Size = New System.Drawing.Size(80, 616)
        Me.sideCLPayment.TabIndex = 201
        '
        'sidePayVoiPay
        '
        Me.sidePayVoiPay.BackColor = System.Drawing.Color.Transparent
        Me.sidePayVoiPay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sidePayVoiPay.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sidePayVoiPay.Image = CType(resources.GetObject("sidePayVoiPay.Image"), System.Drawing.Image)
        Me.sidePayVoiPay.Location = New System.Drawing.Point(0, 0)
        Me.sidePayVoiPay.Name = "sidePayVoiPay"
        Me.sidePayVoiPay.Size = New System.Drawing.Size(80, 45)
        Me.sidePayVoiPay.TabIndex = 0
        Me.sidePayVoiPay.UseVisualStyleBackColor = False
        '
        'sideCLPriInv
        '
        Me.sideCLPriInv.BackColor = System.Drawing.Color.Transparent
        Me.sideCLPriInv.Controls.Add(Me.sidePriInvSetup)
        Me.sideCLPriInv.Controls.Add(Me.sidePriInvClose)
        Me.sideCLPriInv.Controls.Add(Me.sidePriInvModFol)
        Me.sideCLPriInv.Controls.Add(Me.sidePriInvTraFol)
        Me.sideCLPriInv.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sideCLPriInv.Location = New System.Drawing.Point(10, 0)
        Me.sideCLPriInv.Name = "sideCLPriInv"
        Me.sideCLPriInv.Size = New System.Drawing.Size(80, 616)
        Me.sideCLPriInv.TabIndex = 200
        '
        'sidePriInvSetup
        '
        Me.sidePriInvSetup.BackColor = System.Drawing.Color.Transparent
        Me.sidePriInvSetup.Dock = System.Windows.Forms.DockStyle.Top
        Me.sidePriInvSetup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sidePriInvSetup.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sidePriInvSetup.Image = CType(resources.GetObject("sidePriInvSetup.Image"), System.Drawing.Image)
        Me.sidePriInvSetup.Location = New System.Drawing.Point(0, 90)
        Me.sidePriInvSetup.Name = "sidePriInvSetup"
        Me.sidePriInvSetup.Size = New System.Drawing.Size(80, 45)
        Me.sidePriInvSetup.TabIndex = 3
        Me.sidePriInvSetup.UseVisualStyleBackColor = False
        Me.sidePriInvSetup.Visible = False
        '
        'sidePriInvClose
        '
        Me.sidePriInvClose.BackColor = System.Drawing.Color.Transparent
        Me.sidePriInvClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.sidePriInvClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sidePriInvClose.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sidePriInvClose.Image = CType(resources.GetObject("sidePriInvClose.Image"), System.Drawing.Image)
        Me.sidePriInvClose.Location = New System.Drawing.Point(0, 571)
        Me.sidePriInvClose.Name = "sidePriInvClose"
        Me.sidePriInvClose.Size = New System.Drawing.Size(80, 45)
        Me.sidePriInvClose.TabIndex = 2
        Me.sidePriInvClose.UseVisualStyleBackColor = False
        '
        'sidePriInvModFol
        '
        Me.sidePriInvModFol.BackColor = System.Drawing.Color.Transparent
        Me.sidePriInvModFol.Dock = System.Windows.Forms.DockStyle.Top
        Me.sidePriInvModFol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sidePriInvModFol.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sidePriInvModFol.Image = CType(resources.GetObject("sidePriInvModFol.Image"), System.Drawing.Image)
        Me.sidePriInvModFol.Location = New System.Drawing.Point(0, 45)
        Me.sidePriInvModFol.Name = "sidePriInvModFol"
        Me.sidePriInvModFol.Size = New System.Drawing.Size(80, 45)
        Me.sidePriInvModFol.TabIndex = 1
        Me.sidePriInvModFol.UseVisualStyleBackColor = False
        Me.sidePriInvModFol.Visible = False
        '
        'sidePriInvTraFol
        '
        Me.sidePriInvTraFol.BackColor = System.Drawing.Color.Transparent
        Me.sidePriInvTraFol.Dock = System.Windows.Forms.DockStyle.Top
        Me.sidePriInvTraFol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sidePriInvTraFol.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sidePriInvTraFol.Image = CType(resources.GetObject("sidePriInvTraFol.Image"), System.Drawing.Image)
        Me.sidePriInvTraFol.Location = New System.Drawing.Point(0, 0)
        Me.sidePriInvTraFol.Name = "sidePriInvTraFol"
        Me.sidePriInvTraFol.Size = New System.Drawing.Size(80, 45)
        Me.sidePriInvTraFol.TabIndex = 0
        Me.sidePriInvTraFol.UseVisualStyleBackColor = False
        '
        'sideNothing
        '
        Me.sideNothing.BackColor = System.Drawing.Color.Transparent
        Me.sideNothing.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sideNothing.Location = New System.Drawing.Point(10, 0)
        Me.sideNothing.Name = "sideNothing"
        Me.sideNothing.Size = New System.Drawing.Size(80, 616)
        Me.sideNothing.TabIndex = 199
        '
        'sideItaly
        '
        Me.sideItaly.BackColor = System.Drawing.Color.Transparent
        Me.sideItaly.Controls.Add(Me.btnBIExport)
        Me.sideItaly.Controls.Add(Me.btnGLExport)
        Me.sideItaly.Controls.Add(Me.btnTouristTaxExport)
        Me.sideItaly.Controls.Add(Me.btnIStatExport)
        Me.sideItaly.Controls.Add(Me.btnPoliceCSV)
        Me.sideItaly.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sideItaly.Location = New System.Drawing.Point(10, 0)
        Me.sideItaly.Name = "sideItaly"
        Me.sideItaly.Size = New System.Drawing.Size(80, 616)
        Me.sideItaly.TabIndex = 209
        '
        'btnBIExport
        '
        Me.btnBIExport.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnBIExport.FlatAppearance.BorderSize = 0
        Me.btnBIExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBIExport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBIExport.ForeColor = System.Drawing.Color.Transparent
        Me.btnBIExport.Image = CType(resources.GetObject("btnBIExport.Image"), System.Drawing.Image)
        Me.btnBIExport.Location = New System.Drawing.Point(0, 180)
        Me.btnBIExport.Name = "btnBIExport"
        Me.btnBIExport.Size = New System.Drawing.Size(80, 45)
        Me.btnBIExport.TabIndex = 5
        '
        'btnGLExport
        '
        Me.btnGLExport.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnGLExport.FlatAppearance.BorderSize = 0
        Me.btnGLExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGLExport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGLExport.ForeColor = System.Drawing.Color.Transparent
        Me.btnGLExport.Image = CType(resources.GetObject("btnGLExport.Image"), System.Drawing.Image)
        Me.btnGLExport.Location = New System.Drawing.Point(0, 135)
        Me.btnGLExport.Name = "btnGLExport"
        Me.btnGLExport.Size = New System.Drawing.Size(80, 45)
        Me.btnGLExport.TabIndex = 4
        '
        'btnTouristTaxExport
        '
        Me.btnTouristTaxExport.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnTouristTaxExport.FlatAppearance.BorderSize = 0
        Me.btnTouristTaxExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTouristTaxExport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTouristTaxExport.ForeColor = System.Drawing.Color.Transparent
        Me.btnTouristTaxExport.Image = CType(resources.GetObject("btnTouristTaxExport.Image"), System.Drawing.Image)
        Me.btnTouristTaxExport.Location = New System.Drawing.Point(0, 90)
        Me.btnTouristTaxExport.Name = "btnTouristTaxExport"
        Me.btnTouristTaxExport.Size = New System.Drawing.Size(80, 45)
        Me.btnTouristTaxExport.TabIndex = 3
        '
        'btnIStatExport
        '
        Me.btnIStatExport.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnIStatExport.FlatAppearance.BorderSize = 0
        Me.btnIStatExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIStatExport.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIStatExport.ForeColor = System.Drawing.Color.Transparent
        Me.btnIStatExport.Image = CType(resources.GetObject("btnIStatExport.Image"), System.Drawing.Image)
        Me.btnIStatExport.Location = New System.Drawing.Point(0, 45)
        Me.btnIStatExport.Name = "btnIStatExport"
        Me.btnIStatExport.Size = New System.Drawing.Size(80, 45)
        Me.btnIStatExport.TabIndex = 2
        '
        'btnPoliceCSV
        '
        Me.btnPoliceCSV.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnPoliceCSV.FlatAppearance.BorderSize = 0
        Me.btnPoliceCSV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPoliceCSV.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPoliceCSV.ForeColor = System.Drawing.Color.Transparent
        Me.btnPoliceCSV.Image = CType(resources.GetObject("btnPoliceCSV.Image"), System.Drawing.Image)
        Me.btnPoliceCSV.Location = New System.Drawing.Point(0, 0)
        Me.btnPoliceCSV.Name = "btnPoliceCSV"
        Me.btnPoliceCSV.Size = New System.Drawing.Size(80, 45)
        Me.btnPoliceCSV.TabIndex = 1
        '
        'sideCLHisInvLis
        '
        Me.sideCLHisInvLis.BackColor = System.Drawing.Color.Transparent
        Me.sideCLHisInvLis.Controls.Add(Me.sideHisLisRepInv)
        Me.sideCLHisInvLis.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sideCLHisInvLis.Location = New System.Drawing.Point(10, 0)
        Me.sideCLHisInvLis.Name = "sideCLHisInvLis"
        Me.sideCLHisInvLis.Size = New System.Drawing.Size(80, 616)
        Me.sideCLHisInvLis.TabIndex = 198
        '
        'sideHisLisRepInv
        '
        Me.sideHisLisRepInv.BackColor = System.Drawing.Color.Transparent
        Me.sideHisLisRepInv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sideHisLisRepInv.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sideHisLisRepInv.Image = CType(resources.GetObject("sideHisLisRepInv.Image"), System.Drawing.Image)
        Me.sideHisLisRepInv.Location = New System.Drawing.Point(0, 0)
        Me.sideHisLisRepInv.Name = "sideHisLisRepInv"
        Me.sideHisLisRepInv.Size = New System.Drawing.Size(80, 45)
        Me.sideHisLisRepInv.TabIndex = 0
        Me.sideHisLisRepInv.UseVisualStyleBackColor = False
        '
        'sideCLAccDet
        '
        Me.sideCLAccDet.BackColor = System.Drawing.Color.Transparent
        Me.sideCLAccDet.Controls.Add(Me.btnUnapplyInv)
        Me.sideCLAccDet.Controls.Add(Me.btnReprintInv)
        Me.sideCLAccDet.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sideCLAccDet.Location = New System.Drawing.Point(10, 0)
        Me.sideCLAccDet.Name = "sideCLAccDet"
        Me.sideCLAccDet.Size = New System.Drawing.Size(80, 616)
        Me.sideCLAccDet.TabIndex = 197
        '
        'btnUnapplyInv
        '
        Me.btnUnapplyInv.BackColor = System.Drawing.Color.Transparent
        Me.btnUnapplyInv.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnUnapplyInv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUnapplyInv.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnapplyInv.Image = CType(resources.GetObject("btnUnapplyInv.Image"), System.Drawing.Image)
        Me.btnUnapplyInv.Location = New System.Drawing.Point(0, 45)
        Me.btnUnapplyInv.Name = "btnUnapplyInv"
        Me.btnUnapplyInv.Size = New System.Drawing.Size(80, 45)
        Me.btnUnapplyInv.TabIndex = 2
        Me.btnUnapplyInv.UseVisualStyleBackColor = False
        '
        'btnReprintInv
        '
        Me.btnReprintInv.BackColor = System.Drawing.Color.Transparent
        Me.btnReprintInv.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnReprintInv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReprintInv.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReprintInv.Image = CType(resources.GetObject("btnReprintInv.Image"), System.Drawing.Image)
        Me.btnReprintInv.Location = New System.Drawing.Point(0, 0)
        Me.btnReprintInv.Name = "btnReprintInv"
        Me.btnReprintInv.Size = New System.Drawing.Size(80, 45)
        Me.btnReprintInv.TabIndex = 0
        Me.btnReprintInv.UseVisualStyleBackColor = False
        '
        'sideAccDet
        '
        Me.sideAccDet.BackColor = System.Drawing.Color.Transparent
        Me.sideAccDet.Controls.Add(Me.sideAccDetRepInv)
        Me.sideAccDet.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sideAccDet.Location = New System.Drawing.Point(10, 0)
        Me.sideAccDet.Name = "sideAccDet"
        Me.sideAccDet.Size = New System.Drawing.Size(80, 616)
        Me.sideAccDet.TabIndex = 195
        '
        'sideAccDetRepInv
        '
        Me.sideAccDetRepInv.BackColor = System.Drawing.Color.Transparent
        Me.sideAccDetRepInv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sideAccDetRepInv.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sideAccDetRepInv.Image = CType(resources.GetObject("sideAccDetRepInv.Image"), System.Drawing.Image)
        Me.sideAccDetRepInv.Location = New System.Drawing.Point(0, 0)
        Me.sideAccDetRepInv.Name = "sideAccDetRepInv"
        Me.sideAccDetRepInv.Size = New System.Drawing.Size(80, 45)
        Me.sideAccDetRepInv.TabIndex = 0
        Me.sideAccDetRepInv.UseVisualStyleBackColor = False
        '
        'subCasDet
        '
        Me.subCasDet.BackColor = System.Drawing.Color.Transparent
        Me.subCasDet.Controls.Add(Me.btnCasDetClose)
        Me.subCasDet.Controls.Add(Me.btnCasDetCheckOut)
        Me.subCasDet.Controls.Add(Me.btnCasDetPreview)
        Me.subCasDet.Controls.Add(Me.btnCasDetPost)
        Me.subCasDet.Controls.Add(Me.btnCasDetRedeem)
        Me.subCasDet.Controls.Add(Me.btnCasDetSplit)
        Me.subCasDet.Controls.Add(Me.btnCasDetVoid)
        Me.subCasDet.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.subCasDet.Location = New System.Drawing.Point(10, 0)
        Me.subCasDet.Name = "subCasDet"
        Me.subCasDet.Size = New System.Drawing.Size(80, 616)
        Me.subCasDet.TabIndex = 207
        '
        'btnCasDetClose
        '
        Me.btnCasDetClose.BackColor = System.Drawing.Color.Transparent
        Me.btnCasDetClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnCasDetClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCasDetClose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCasDetClose.Image = CType(resources.GetObject("btnCasDetClose.Image"), System.Drawing.Image)
        Me.btnCasDetClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCasDetClose.Location = New System.Drawing.Point(0, 571)
        Me.btnCasDetClose.Name = "btnCasDetClose"
        Me.btnCasDetClose.Size = New System.Drawing.Size(80, 45)
        Me.btnCasDetClose.TabIndex = 124
        Me.btnCasDetClose.UseVisualStyleBackColor = False
        '
        'btnCasDetCheckOut
        '
        Me.btnCasDetCheckOut.BackColor = System.Drawing.Color.Transparent
        Me.btnCasDetCheckOut.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCasDetCheckOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCasDetCheckOut.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCasDetCheckOut.Image = CType(resources.GetObject("btnCasDetCheckOut.Image"), System.Drawing.Image)
        Me.btnCasDetCheckOut.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCasDetCheckOut.Location = New System.Drawing.Point(0, 225)
        Me.btnCasDetCheckOut.Name = "btnCasDetCheckOut"
        Me.btnCasDetCheckOut.Size = New System.Drawing.Size(80, 45)
        Me.btnCasDetCheckOut.TabIndex = 123
        Me.btnCasDetCheckOut.UseVisualStyleBackColor = False
        '
        'btnCasDetPreview
        '
        Me.btnCasDetPreview.BackColor = System.Drawing.Color.Transparent
        Me.btnCasDetPreview.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCasDetPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCasDetPreview.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCasDetPreview.Image = CType(resources.GetObject("btnCasDetPreview.Image"), System.Drawing.Image)
        Me.btnCasDetPreview.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCasDetPreview.Location = New System.Drawing.Point(0, 180)
        Me.btnCasDetPreview.Name = "btnCasDetPreview"
        Me.btnCasDetPreview.Size = New System.Drawing.Size(80, 45)
        Me.btnCasDetPreview.TabIndex = 122
        Me.btnCasDetPreview.UseVisualStyleBackColor = False
        '
        'btnCasDetPost
        '
        Me.btnCasDetPost.BackColor = System.Drawing.Color.Transparent
        Me.btnCasDetPost.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCasDetPost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCasDetPost.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCasDetPost.Image = CType(resources.GetObject("btnCasDetPost.Image"), System.Drawing.Image)
        Me.btnCasDetPost.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCasDetPost.Location = New System.Drawing.Point(0, 135)
        Me.btnCasDetPost.Name = "btnCasDetPost"
        Me.btnCasDetPost.Size = New System.Drawing.Size(80, 45)
        Me.btnCasDetPost.TabIndex = 121
        Me.btnCasDetPost.UseVisualStyleBackColor = False
        '
        'btnCasDetRedeem
        '
        Me.btnCasDetRedeem.BackColor = System.Drawing.Color.Transparent
        Me.btnCasDetRedeem.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCasDetRedeem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCasDetRedeem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCasDetRedeem.Image = CType(resources.GetObject("btnCasDetRedeem.Image"), System.Drawing.Image)
        Me.btnCasDetRedeem.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCasDetRedeem.Location = New System.Drawing.Point(0, 90)
        Me.btnCasDetRedeem.Name = "btnCasDetRedeem"
        Me.btnCasDetRedeem.Size = New System.Drawing.Size(80, 45)
        Me.btnCasDetRedeem.TabIndex = 120
        Me.btnCasDetRedeem.UseVisualStyleBackColor = False
        '
        'btnCasDetSplit
        '
        Me.btnCasDetSplit.BackColor = System.Drawing.Color.Transparent
        Me.btnCasDetSplit.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCasDetSplit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCasDetSplit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCasDetSplit.Image = CType(resources.GetObject("btnCasDetSplit.Image"), System.Drawing.Image)
        Me.btnCasDetSplit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCasDetSplit.Location = New System.Drawing.Point(0, 45)
        Me.btnCasDetSplit.Name = "btnCasDetSplit"
        Me.btnCasDetSplit.Size = New System.Drawing.Size(80, 45)
        Me.btnCasDetSplit.TabIndex = 119
        Me.btnCasDetSplit.UseVisualStyleBackColor = False
        '
        'btnCasDetVoid
        '
        Me.btnCasDetVoid.BackColor = System.Drawing.Color.Transparent
        Me.btnCasDetVoid.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnCasDetVoid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCasDetVoid.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCasDetVoid.Image = CType(resources.GetObject("btnCasDetVoid.Image"), System.Drawing.Image)
        Me.btnCasDetVoid.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCasDetVoid.Location = New System.Drawing.Point(0, 0)
        Me.btnCasDetVoid.Name = "btnCasDetVoid"
        Me.btnCasDetVoid.Size = New System.Drawing.Size(80, 45)
        Me.btnCasDetVoid.TabIndex = 118
        Me.btnCasDetVoid.UseVisualStyleBackColor = False
        '
        'SubResEdit
        '
        Me.SubResEdit.BackColor = System.Drawing.Color.Transparent
        Me.SubResEdit.Controls.Add(Me.btnResClose)
        Me.SubResEdit.Controls.Add(Me.btnResCanRes)
        Me.SubResEdit.Controls.Add(Me.btnResCheckIn)
        Me.SubResEdit.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubResEdit.Location = New System.Drawing.Point(10, 0)
        Me.SubResEdit.Name = "SubResEdit"
        Me.SubResEdit.Size = New System.Drawing.Size(80, 616)
        Me.SubResEdit.TabIndex = 194
        '
        'btnResClose
        '
        Me.btnResClose.BackColor = System.Drawing.Color.Transparent
        Me.btnResClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnResClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResClose.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResClose.Image = CType(resources.GetObject("btnResClose.Image"), System.Drawing.Image)
        Me.btnResClose.Location = New System.Drawing.Point(0, 571)
        Me.btnResClose.Name = "btnResClose"
        Me.btnResClose.Size = New System.Drawing.Size(80, 45)
        Me.btnResClose.TabIndex = 24
        Me.btnResClose.UseVisualStyleBackColor = False
        '
        'btnResCanRes
        '
        Me.btnResCanRes.BackColor = System.Drawing.Color.Transparent
        Me.btnResCanRes.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnResCanRes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResCanRes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResCanRes.Image = CType(resources.GetObject("btnResCanRes.Image"), System.Drawing.Image)
        Me.btnResCanRes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnResCanRes.Location = New System.Drawing.Point(0, 45)
        Me.btnResCanRes.Name = "btnResCanRes"
        Me.btnResCanRes.Size = New System.Drawing.Size(80, 45)
        Me.btnResCanRes.TabIndex = 20
        Me.btnResCanRes.UseVisualStyleBackColor = False
        '
        'btnResCheckIn
        '
        Me.btnResCheckIn.BackColor = System.Drawing.Color.Transparent
        Me.btnResCheckIn.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnResCheckIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResCheckIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResCheckIn.Image = CType(resources.GetObject("btnResCheckIn.Image"), System.Drawing.Image)
        Me.btnResCheckIn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnResCheckIn.Location = New System.Drawing.Point(0, 0)
        Me.btnResCheckIn.Name = "btnResCheckIn"
        Me.btnResCheckIn.Size = New System.Drawing.Size(80, 45)
        Me.btnResCheckIn.TabIndex = 18
        Me.btnResCheckIn.Tag = ""
        Me.btnResCheckIn.UseVisualStyleBackColor = False
        '
        'SubNigAudMenu
        '
        Me.SubNigAudMenu.BackColor = System.Drawing.Color.Transparent
        Me.SubNigAudMenu.BackgroundImage = CType(resources.GetObject("SubNigAudMenu.BackgroundImage"), System.Drawing.Image)
        Me.SubNigAudMenu.Controls.Add(Me.sideClose)
        Me.SubNigAudMenu.Controls.Add(Me.sideItaly)
        Me.SubNigAudMenu.Controls.Add(Me.SubTraAgeMenu)
        Me.SubNigAudMenu.Controls.Add(Me.subCasDet)
        Me.SubNigAudMenu.Controls.Add(Me.SubResEdit)
        Me.SubNigAudMenu.Controls.Add(Me.sideCLHisInvLis)
        Me.SubNigAudMenu.Controls.Add(Me.sideCLHisPayLis)
        Me.SubNigAudMenu.Controls.Add(Me.sideCLPayment)
        Me.SubNigAudMenu.Controls.Add(Me.sideCLAccDet)
        Me.SubNigAudMenu.Controls.Add(Me.SubOwnStaMenu)
        Me.SubNigAudMenu.Controls.Add(Me.sideNothing)
        Me.SubNigAudMenu.Controls.Add(Me.sideCLPriInv)
        Me.SubNigAudMenu.Controls.Add(Me.sideAccDet)
        Me.SubNigAudMenu.Controls.Add(Me.SubCLAcc)
        Me.SubNigAudMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.SubNigAudMenu.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubNigAudMenu.Location = New System.Drawing.Point(0, 128)
        Me.SubNigAudMenu.Name = "SubNigAudMenu"
        Me.SubNigAudMenu.Size = New System.Drawing.Size(100, 640)
        Me.SubNigAudMenu.TabIndex = 187
        '
        'sideClose
        '
        Me.sideClose.BackColor = System.Drawing.Color.Transparent
        Me.sideClose.Controls.Add(Me.btnSideOwnPayTra)
        Me.sideClose.Controls.Add(Me.btnSideClose)
        Me.sideClose.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sideClose.Location = New System.Drawing.Point(10, 0)
        Me.sideClose.Name = "sideClose"
        Me.sideClose.Size = New System.Drawing.Size(80, 616)
        Me.sideClose.TabIndex = 208
        '
        'btnSideOwnPayTra
        '
        Me.btnSideOwnPayTra.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSideOwnPayTra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSideOwnPayTra.ForeColor = System.Drawing.Color.Transparent
        Me.btnSideOwnPayTra.Image = CType(resources.GetObject("btnSideOwnPayTra.Image"), System.Drawing.Image)
        Me.btnSideOwnPayTra.Location = New System.Drawing.Point(0, 8)
        Me.btnSideOwnPayTra.Name = "btnSideOwnPayTra"
        Me.btnSideOwnPayTra.Size = New System.Drawing.Size(80, 48)
        Me.btnSideOwnPayTra.TabIndex = 126
        Me.btnSideOwnPayTra.Visible = False
        '
        'btnSideClose
        '
        Me.btnSideClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnSideClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSideClose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSideClose.ForeColor = System.Drawing.Color.Transparent
        Me.btnSideClose.Image = CType(resources.GetObject("btnSideClose.Image"), System.Drawing.Image)
        Me.btnSideClose.Location = New System.Drawing.Point(0, 571)
        Me.btnSideClose.Name = "btnSideClose"
        Me.btnSideClose.Size = New System.Drawing.Size(80, 45)
        Me.btnSideClose.TabIndex = 0
        '
        'frmAccounting
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.ControlBox = False
        Me.Controls.Add(Me.SubNigAudMenu)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1024, 768)
        Me.MinimizeBox = False
        Me.Name = "frmAccounting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me._fraSubMenAcc_TraAge.ResumeLayout(False)
        CType(Me.tabHis_TraAge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabAccDet_TraAge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabTraAge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabHis_G_TraAge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabAccDet_G_TraAge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabTraAge_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fraSubMenAcc_NigAud1.ResumeLayout(False)
        CType(Me.tabNigAud1_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabRepRep_NA_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabDefRep_NA_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabDefRep_NA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabRepRep_NA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabNigAud1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fraSubMenAcc_CitLed.ResumeLayout(False)
        CType(Me.tabCitLed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabAccDet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabPay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabPayLisHis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabInvLisHis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabCitLed_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabAccDet_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabPay_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabPayLisHis_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabInvLisHis_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fraSubMenAcc_OwnSta.ResumeLayout(False)
        CType(Me.tabHis_Owner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabAccDet_Owner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabOwner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabHis_G_Owner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabAccDet_G_Owner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabOwner_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fraSubMenAcc_NigAud.ResumeLayout(False)
        CType(Me.tabNigAud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabNigAud_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAccMain.ResumeLayout(False)
        CType(Me.btnTraAge_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCitLed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnTraAge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCitLed_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOwnSta_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnNigAud_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClose_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHelp_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOwnSta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnNigAud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pbOnCall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbVMOnline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnInfo_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnQL_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubCLAcc.ResumeLayout(False)
        Me.SubTraAgeMenu.ResumeLayout(False)
        Me.SubOwnStaMenu.ResumeLayout(False)
        Me.sideCLHisPayLis.ResumeLayout(False)
        Me.sideCLPayment.ResumeLayout(False)
        Me.sideCLPriInv.ResumeLayout(False)
        Me.sideItaly.ResumeLayout(False)
        Me.sideCLHisInvLis.ResumeLayout(False)
        Me.sideCLAccDet.ResumeLayout(False)
        Me.sideAccDet.ResumeLayout(False)
        Me.subCasDet.ResumeLayout(False)
        Me.SubResEdit.ResumeLayout(False)
        Me.SubNigAudMenu.ResumeLayout(False)
        Me.sideClose.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
