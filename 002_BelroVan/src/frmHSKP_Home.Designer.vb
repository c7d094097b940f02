Partial Class frmHSKP_Home
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHSKP_Home))
        Me.HSKP_SubMenu_RoomAssignment = New System.Windows.Forms.Panel()
        Me.btnSubMenu_MaiIns = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_RooAss = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_MaiIns_G = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_RooAss_G = New System.Windows.Forms.PictureBox()
        Me.HSKP_SubMenu_None = New System.Windows.Forms.Panel()
        Me.HSKP_SubMenu_SetUp = New System.Windows.Forms.Panel()
        Me.btnSubMenu_TimAll = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_TimAll_G = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_SupUsa = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_HouSec = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_SupUsa_G = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_HouSec_G = New System.Windows.Forms.PictureBox()
        Me.HSKP_SubMenu_Reports = New System.Windows.Forms.Panel()
        Me.btnSubMneu_SerHis = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_TimAllAna = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_SupUsaAna = New System.Windows.Forms.PictureBox()
        Me.picPBXArr = New System.Windows.Forms.PictureBox()
        Me.btnSubMneu_SerHis_G = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_TimAllAna_G = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_SupUsaAna_G = New System.Windows.Forms.PictureBox()
        Me.picPBXArr_G = New System.Windows.Forms.PictureBox()
        Me.HSKP_SubMenu_RoomStatus = New System.Windows.Forms.Panel()
        Me.btnSubMenu_RoomStatusHistory = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_RooAlert = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_RooDis = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_RooSta = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_RoomStatusHistory_G = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_RooAlert_G = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_RooDis_G = New System.Windows.Forms.PictureBox()
        Me.btnSubMenu_RooSta_G = New System.Windows.Forms.PictureBox()
        Me.SubPanel = New System.Windows.Forms.Panel()
        Me.subClose = New System.Windows.Forms.Panel()
        Me.btnSubClose = New System.Windows.Forms.Button()
        Me.SubSta = New System.Windows.Forms.Panel()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.btnDisRep = New System.Windows.Forms.Button()
        Me.btnStaRep = New System.Windows.Forms.Button()
        Me.subAssignment = New System.Windows.Forms.Panel()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.btnAssRep = New System.Windows.Forms.Button()
        Me.SubLos = New System.Windows.Forms.Panel()
        Me.btnGro_104 = New System.Windows.Forms.Button()
        Me.btnLosSearch = New System.Windows.Forms.Button()
        Me.SubInfo = New System.Windows.Forms.Panel()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.grpMainMenu_HSKP = New System.Windows.Forms.Panel()
        Me.lblGuestRequestsPending = New System.Windows.Forms.Label()
        Me.pbOnCall = New System.Windows.Forms.PictureBox()
        Me.PbVMOnline = New System.Windows.Forms.PictureBox()
        Me.btnQL_B = New System.Windows.Forms.PictureBox()
        Me.btnHSKP_Info = New System.Windows.Forms.PictureBox()
        Me.lblCS = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.lblSysdate = New System.Windows.Forms.Label()
        Me.btnHSKP_LosFou_B = New System.Windows.Forms.PictureBox()
        Me.btnHSKP_LosFou = New System.Windows.Forms.PictureBox()
        Me.btnHSKP_Rep_B = New System.Windows.Forms.PictureBox()
        Me.btnHSKP_Rep = New System.Windows.Forms.PictureBox()
        Me.btnHSKP_Setup_B = New System.Windows.Forms.PictureBox()
        Me.btnHSKP_Setup = New System.Windows.Forms.PictureBox()
        Me.btnHSKP_Help = New System.Windows.Forms.PictureBox()
        Me.btnClose = New System.Windows.Forms.PictureBox()
        Me.btnHSKP_RooAssi = New System.Windows.Forms.PictureBox()
        Me.btnHSKP_RooAssi_B = New System.Windows.Forms.PictureBox()
        Me.btnHSKP_RooSta_B = New System.Windows.Forms.PictureBox()
        Me.btnHSKP_RooSta = New System.Windows.Forms.PictureBox()
        Me.HSKP_SubMenu_RoomAssignment.SuspendLayout()
        CType(Me.btnSubMenu_MaiIns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_RooAss, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_MaiIns_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_RooAss_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HSKP_SubMenu_SetUp.SuspendLayout()
        CType(Me.btnSubMenu_TimAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_TimAll_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_SupUsa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_HouSec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_SupUsa_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_HouSec_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HSKP_SubMenu_Reports.SuspendLayout()
        CType(Me.btnSubMneu_SerHis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_TimAllAna, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_SupUsaAna, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPBXArr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMneu_SerHis_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_TimAllAna_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_SupUsaAna_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPBXArr_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HSKP_SubMenu_RoomStatus.SuspendLayout()
        CType(Me.btnSubMenu_RoomStatusHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_RooAlert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_RooDis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_RooSta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_RoomStatusHistory_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_RooAlert_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_RooDis_G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSubMenu_RooSta_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubPanel.SuspendLayout()
        Me.subClose.SuspendLayout()
        Me.SubSta.SuspendLayout()
        Me.subAssignment.SuspendLayout()
        Me.SubLos.SuspendLayout()
        Me.SubInfo.SuspendLayout()
        Me.grpMainMenu_HSKP.SuspendLayout()
        CType(Me.pbOnCall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbVMOnline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnQL_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHSKP_Info, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHSKP_LosFou_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHSKP_LosFou, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHSKP_Rep_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHSKP_Rep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHSKP_Setup_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHSKP_Setup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHSKP_Help, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHSKP_RooAssi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHSKP_RooAssi_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHSKP_RooSta_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHSKP_RooSta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HSKP_SubMenu_RoomAssignment
        '
        Me.HSKP_SubMenu_RoomAssignment.Controls.Add(Me.btnSubMenu_MaiIns)
        Me.HSKP_SubMenu_RoomAssignment.Controls.Add(Me.btnSubMenu_RooAss)
        Me.HSKP_SubMenu_RoomAssignment.Controls.Add(Me.btnSubMenu_MaiIns_G)
        Me.HSKP_SubMenu_RoomAssignment.Controls.Add(Me.btnSubMenu_RooAss_G)
        Me.HSKP_SubMenu_RoomAssignment.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HSKP_SubMenu_RoomAssignment.Location = New System.Drawing.Point(101, 96)
        Me.HSKP_SubMenu_RoomAssignment.Name = "HSKP_SubMenu_RoomAssignment"
        Me.HSKP_SubMenu_RoomAssignment.Size = New System.Drawing.Size(922, 32)
        Me.HSKP_SubMenu_RoomAssignment.TabIndex = 1
        '
        'btnSubMenu_MaiIns
        '
        Me.btnSubMenu_MaiIns.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_MaiIns.Image = CType(resources.GetObject("btnSubMenu_MaiIns.Image"), System.Drawing.Image)
        Me.btnSubMenu_MaiIns.Location = New System.Drawing.Point(132, 0)
        Me.btnSubMenu_MaiIns.Name = "btnSubMenu_MaiIns"
        Me.btnSubMenu_MaiIns.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_MaiIns.TabIndex = 114
        Me.btnSubMenu_MaiIns.TabStop = False
        '
        'btnSubMenu_RooAss
        '
        Me.btnSubMenu_RooAss.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_RooAss.Image = CType(resources.GetObject("btnSubMenu_RooAss.Image"), System.Drawing.Image)
        Me.btnSubMenu_RooAss.Location = New System.Drawing.Point(0, 0)
        Me.btnSubMenu_RooAss.Name = "btnSubMenu_RooAss"
        Me.btnSubMenu_RooAss.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_RooAss.TabIndex = 114
        Me.btnSubMenu_RooAss.TabStop = False
        '
        'btnSubMenu_MaiIns_G
        '
        Me.btnSubMenu_MaiIns_G.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_MaiIns_G.Image = CType(resources.GetObject("btnSubMenu_MaiIns_G.Image"), System.Drawing.Image)
        Me.btnSubMenu_MaiIns_G.Location = New System.Drawing.Point(132, 0)
        Me.btnSubMenu_MaiIns_G.Name = "btnSubMenu_MaiIns_G"
        Me.btnSubMenu_MaiIns_G.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_MaiIns_G.TabIndex = 114
        Me.btnSubMenu_MaiIns_G.TabStop = False
        '
        'btnSubMenu_RooAss_G
        '
        Me.btnSubMenu_RooAss_G.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_RooAss_G.Image = CType(resources.GetObject("btnSubMenu_RooAss_G.Image"), System.Drawing.Image)
        Me.btnSubMenu_RooAss_G.Location = New System.Drawing.Point(0, 0)
        Me.btnSubMenu_RooAss_G.Name = "btnSubMenu_RooAss_G"
        Me.btnSubMenu_RooAss_G.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_RooAss_G.TabIndex = 114
        Me.btnSubMenu_RooAss_G.TabStop = False
        '
        'HSKP_SubMenu_None
        '
        Me.HSKP_SubMenu_None.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HSKP_SubMenu_None.Location = New System.Drawing.Point(101, 96)
        Me.HSKP_SubMenu_None.Name = "HSKP_SubMenu_None"
        Me.HSKP_SubMenu_None.Size = New System.Drawing.Size(922, 32)
        Me.HSKP_SubMenu_None.TabIndex = 8
        '
        'HSKP_SubMenu_SetUp
        '
        Me.HSKP_SubMenu_SetUp.Controls.Add(Me.btnSubMenu_TimAll)
        Me.HSKP_SubMenu_SetUp.Controls.Add(Me.btnSubMenu_TimAll_G)
        Me.HSKP_SubMenu_SetUp.Controls.Add(Me.btnSubMenu_SupUsa)
        Me.HSKP_SubMenu_SetUp.Controls.Add(Me.btnSubMenu_HouSec)
        Me.HSKP_SubMenu_SetUp.Controls.Add(Me.btnSubMenu_SupUsa_G)
        Me.HSKP_SubMenu_SetUp.Controls.Add(Me.btnSubMenu_HouSec_G)
        Me.HSKP_SubMenu_SetUp.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HSKP_SubMenu_SetUp.Location = New System.Drawing.Point(101, 96)
        Me.HSKP_SubMenu_SetUp.Name = "HSKP_SubMenu_SetUp"
        Me.HSKP_SubMenu_SetUp.Size = New System.Drawing.Size(922, 32)
        Me.HSKP_SubMenu_SetUp.TabIndex = 4
        '
        'btnSubMenu_TimAll
        '
        Me.btnSubMenu_TimAll.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_TimAll.Image = CType(resources.GetObject("btnSubMenu_TimAll.Image"), System.Drawing.Image)
        Me.btnSubMenu_TimAll.Location = New System.Drawing.Point(264, 0)
        Me.btnSubMenu_TimAll.Name = "btnSubMenu_TimAll"
        Me.btnSubMenu_TimAll.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_TimAll.TabIndex = 115
        Me.btnSubMenu_TimAll.TabStop = False
        '
        'btnSubMenu_TimAll_G
        '
        Me.btnSubMenu_TimAll_G.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_TimAll_G.Image = CType(resources.GetObject("btnSubMenu_TimAll_G.Image"), System.Drawing.Image)
        Me.btnSubMenu_TimAll_G.Location = New System.Drawing.Point(264, 0)
        Me.btnSubMenu_TimAll_G.Name = "btnSubMenu_TimAll_G"
        Me.btnSubMenu_TimAll_G.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_TimAll_G.TabIndex = 115
        Me.btnSubMenu_TimAll_G.TabStop = False
        '
        'btnSubMenu_SupUsa
        '
        Me.btnSubMenu_SupUsa.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_SupUsa.Image = CType(resources.GetObject("btnSubMenu_SupUsa.Image"), System.Drawing.Image)
        Me.btnSubMenu_SupUsa.Location = New System.Drawing.Point(132, 0)
        Me.btnSubMenu_SupUsa.Name = "btnSubMenu_SupUsa"
        Me.btnSubMenu_SupUsa.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_SupUsa.TabIndex = 114
        Me.btnSubMenu_SupUsa.TabStop = False
        '
        'btnSubMenu_HouSec
        '
        Me.btnSubMenu_HouSec.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_HouSec.Image = CType(resources.GetObject("btnSubMenu_HouSec.Image"), System.Drawing.Image)
        Me.btnSubMenu_HouSec.Location = New System.Drawing.Point(0, 0)
        Me.btnSubMenu_HouSec.Name = "btnSubMenu_HouSec"
        Me.btnSubMenu_HouSec.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_HouSec.TabIndex = 113
        Me.btnSubMenu_HouSec.TabStop = False
        '
        'btnSubMenu_SupUsa_G
        '
        Me.btnSubMenu_SupUsa_G.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_SupUsa_G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSubMenu_SupUsa_G.Image = CType(resources.GetObject("btnSubMenu_SupUsa_G.Image"), System.Drawing.Image)
        Me.btnSubMenu_SupUsa_G.Location = New System.Drawing.Point(132, 0)
        Me.btnSubMenu_SupUsa_G.Name = "btnSubMenu_SupUsa_G"
        Me.btnSubMenu_SupUsa_G.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_SupUsa_G.TabIndex = 114
        Me.btnSubMenu_SupUsa_G.TabStop = False
        '
        'btnSubMenu_HouSec_G
        '
        Me.btnSubMenu_HouSec_G.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_HouSec_G.Image = CType(resources.GetObject("btnSubMenu_HouSec_G.Image"), System.Drawing.Image)
        Me.btnSubMenu_HouSec_G.Location = New System.Drawing.Point(0, 0)
        Me.btnSubMenu_HouSec_G.Name = "btnSubMenu_HouSec_G"
        Me.btnSubMenu_HouSec_G.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_HouSec_G.TabIndex = 113
        Me.btnSubMenu_HouSec_G.TabStop = False
        '
        'HSKP_SubMenu_Reports
        '
        Me.HSKP_SubMenu_Reports.Controls.Add(Me.btnSubMneu_SerHis)
        Me.HSKP_SubMenu_Reports.Controls.Add(Me.btnSubMenu_TimAllAna)
        Me.HSKP_SubMenu_Reports.Controls.Add(Me.btnSubMenu_SupUsaAna)
        Me.HSKP_SubMenu_Reports.Controls.Add(Me.picPBXArr)
        Me.HSKP_SubMenu_Reports.Controls.Add(Me.btnSubMneu_SerHis_G)
        Me.HSKP_SubMenu_Reports.Controls.Add(Me.btnSubMenu_TimAllAna_G)
        Me.HSKP_SubMenu_Reports.Controls.Add(Me.btnSubMenu_SupUsaAna_G)
        Me.HSKP_SubMenu_Reports.Controls.Add(Me.picPBXArr_G)
        Me.HSKP_SubMenu_Reports.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HSKP_SubMenu_Reports.Location = New System.Drawing.Point(101, 96)
        Me.HSKP_SubMenu_Reports.Name = "HSKP_SubMenu_Reports"
        Me.HSKP_SubMenu_Reports.Size = New System.Drawing.Size(922, 32)
        Me.HSKP_SubMenu_Reports.TabIndex = 3
        '
        'btnSubMneu_SerHis
        '
        Me.btnSubMneu_SerHis.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMneu_SerHis.Image = CType(resources.GetObject("btnSubMneu_SerHis.Image"), System.Drawing.Image)
        Me.btnSubMneu_SerHis.Location = New System.Drawing.Point(396, 0)
        Me.btnSubMneu_SerHis.Name = "btnSubMneu_SerHis"
        Me.btnSubMneu_SerHis.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMneu_SerHis.TabIndex = 114
        Me.btnSubMneu_SerHis.TabStop = False
        '
        'btnSubMenu_TimAllAna
        '
        Me.btnSubMenu_TimAllAna.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_TimAllAna.Image = CType(resources.GetObject("btnSubMenu_TimAllAna.Image"), System.Drawing.Image)
        Me.btnSubMenu_TimAllAna.Location = New System.Drawing.Point(264, 0)
        Me.btnSubMenu_TimAllAna.Name = "btnSubMenu_TimAllAna"
        Me.btnSubMenu_TimAllAna.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_TimAllAna.TabIndex = 114
        Me.btnSubMenu_TimAllAna.TabStop = False
        '
        'btnSubMenu_SupUsaAna
        '
        Me.btnSubMenu_SupUsaAna.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_SupUsaAna.Image = CType(resources.GetObject("btnSubMenu_SupUsaAna.Image"), System.Drawing.Image)
        Me.btnSubMenu_SupUsaAna.Location = New System.Drawing.Point(132, 0)
        Me.btnSubMenu_SupUsaAna.Name = "btnSubMenu_SupUsaAna"
        Me.btnSubMenu_SupUsaAna.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_SupUsaAna.TabIndex = 114
        Me.btnSubMenu_SupUsaAna.TabStop = False
        '
        'picPBXArr
        '
        Me.picPBXArr.Image = CType(resources.GetObject("picPBXArr.Image"), System.Drawing.Image)
        Me.picPBXArr.Location = New System.Drawing.Point(0, 0)
        Me.picPBXArr.Name = "picPBXArr"
        Me.picPBXArr.Size = New System.Drawing.Size(132, 32)
        Me.picPBXArr.TabIndex = 126
        Me.picPBXArr.TabStop = False
        '
        'btnSubMneu_SerHis_G
        '
        Me.btnSubMneu_SerHis_G.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMneu_SerHis_G.Image = CType(resources.GetObject("btnSubMneu_SerHis_G.Image"), System.Drawing.Image)
        Me.btnSubMneu_SerHis_G.Location = New System.Drawing.Point(396, 0)
        Me.btnSubMneu_SerHis_G.Name = "btnSubMneu_SerHis_G"
        Me.btnSubMneu_SerHis_G.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMneu_SerHis_G.TabIndex = 114
        Me.btnSubMneu_SerHis_G.TabStop = False
        '
        'btnSubMenu_TimAllAna_G
        '
        Me.btnSubMenu_TimAllAna_G.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_TimAllAna_G.Image = CType(resources.GetObject("btnSubMenu_TimAllAna_G.Image"), System.Drawing.Image)
        Me.btnSubMenu_TimAllAna_G.Location = New System.Drawing.Point(264, 0)
        Me.btnSubMenu_TimAllAna_G.Name = "btnSubMenu_TimAllAna_G"
        Me.btnSubMenu_TimAllAna_G.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_TimAllAna_G.TabIndex = 114
        Me.btnSubMenu_TimAllAna_G.TabStop = False
        '
        'btnSubMenu_SupUsaAna_G
        '
        Me.btnSubMenu_SupUsaAna_G.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_SupUsaAna_G.Image = CType(resources.GetObject("btnSubMenu_SupUsaAna_G.Image"), System.Drawing.Image)
        Me.btnSubMenu_SupUsaAna_G.Location = New System.Drawing.Point(132, 0)
        Me.btnSubMenu_SupUsaAna_G.Name = "btnSubMenu_SupUsaAna_G"
        Me.btnSubMenu_SupUsaAna_G.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_SupUsaAna_G.TabIndex = 114
        Me.btnSubMenu_SupUsaAna_G.TabStop = False
        '
        'picPBXArr_G
        '
        Me.picPBXArr_G.Image = CType(resources.GetObject("picPBXArr_G.Image"), System.Drawing.Image)
        Me.picPBXArr_G.Location = New System.Drawing.Point(0, 0)
        Me.picPBXArr_G.Name = "picPBXArr_G"
        Me.picPBXArr_G.Size = New System.Drawing.Size(132, 32)
        Me.picPBXArr_G.TabIndex = 125
        Me.picPBXArr_G.TabStop = False
        '
        'HSKP_SubMenu_RoomStatus
        '
        Me.HSKP_SubMenu_RoomStatus.Controls.Add(Me.btnSubMenu_RoomStatusHistory)
        Me.HSKP_SubMenu_RoomStatus.Controls.Add(Me.btnSubMenu_RooAlert)
        Me.HSKP_SubMenu_RoomStatus.Controls.Add(Me.btnSubMenu_RooDis)
        Me.HSKP_SubMenu_RoomStatus.Controls.Add(Me.btnSubMenu_RooSta)
        Me.HSKP_SubMenu_RoomStatus.Controls.Add(Me.btnSubMenu_RoomStatusHistory_G)
        Me.HSKP_SubMenu_RoomStatus.Controls.Add(Me.btnSubMenu_RooAlert_G)
        Me.HSKP_SubMenu_RoomStatus.Controls.Add(Me.btnSubMenu_RooDis_G)
        Me.HSKP_SubMenu_RoomStatus.Controls.Add(Me.btnSubMenu_RooSta_G)
        Me.HSKP_SubMenu_RoomStatus.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HSKP_SubMenu_RoomStatus.Location = New System.Drawing.Point(101, 96)
        Me.HSKP_SubMenu_RoomStatus.Name = "HSKP_SubMenu_RoomStatus"
        Me.HSKP_SubMenu_RoomStatus.Size = New System.Drawing.Size(922, 32)
        Me.HSKP_SubMenu_RoomStatus.TabIndex = 3
        '
        'btnSubMenu_RoomStatusHistory
        '
        Me.btnSubMenu_RoomStatusHistory.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_RoomStatusHistory.Image = CType(resources.GetObject("btnSubMenu_RoomStatusHistory.Image"), System.Drawing.Image)
        Me.btnSubMenu_RoomStatusHistory.Location = New System.Drawing.Point(396, 0)
        Me.btnSubMenu_RoomStatusHistory.Name = "btnSubMenu_RoomStatusHistory"
        Me.btnSubMenu_RoomStatusHistory.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_RoomStatusHistory.TabIndex = 120
        Me.btnSubMenu_RoomStatusHistory.TabStop = False
        '
        'btnSubMenu_RooAlert
        '
        Me.btnSubMenu_RooAlert.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_RooAlert.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSubMenu_RooAlert.Image = CType(resources.GetObject("btnSubMenu_RooAlert.Image"), System.Drawing.Image)
        Me.btnSubMenu_RooAlert.Location = New System.Drawing.Point(264, 0)
        Me.btnSubMenu_RooAlert.Name = "btnSubMenu_RooAlert"
        Me.btnSubMenu_RooAlert.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_RooAlert.TabIndex = 118
        Me.btnSubMenu_RooAlert.TabStop = False
        '
        'btnSubMenu_RooDis
        '
        Me.btnSubMenu_RooDis.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_RooDis.Image = CType(resources.GetObject("btnSubMenu_RooDis.Image"), System.Drawing.Image)
        Me.btnSubMenu_RooDis.Location = New System.Drawing.Point(132, 0)
        Me.btnSubMenu_RooDis.Name = "btnSubMenu_RooDis"
        Me.btnSubMenu_RooDis.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_RooDis.TabIndex = 114
        Me.btnSubMenu_RooDis.TabStop = False
        '
        'btnSubMenu_RooSta
        '
        Me.btnSubMenu_RooSta.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_RooSta.Image = CType(resources.GetObject("btnSubMenu_RooSta.Image"), System.Drawing.Image)
        Me.btnSubMenu_RooSta.Location = New System.Drawing.Point(0, 0)
        Me.btnSubMenu_RooSta.Name = "btnSubMenu_RooSta"
        Me.btnSubMenu_RooSta.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_RooSta.TabIndex = 114
        Me.btnSubMenu_RooSta.TabStop = False
        '
        'btnSubMenu_RoomStatusHistory_G
        '
        Me.btnSubMenu_RoomStatusHistory_G.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_RoomStatusHistory_G.Image = CType(resources.GetObject("btnSubMenu_RoomStatusHistory_G.Image"), System.Drawing.Image)
        Me.btnSubMenu_RoomStatusHistory_G.Location = New System.Drawing.Point(396, 0)
        Me.btnSubMenu_RoomStatusHistory_G.Name = "btnSubMenu_RoomStatusHistory_G"
        Me.btnSubMenu_RoomStatusHistory_G.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_RoomStatusHistory_G.TabIndex = 121
        Me.btnSubMenu_RoomStatusHistory_G.TabStop = False
        '
        'btnSubMenu_RooAlert_G
        '
        Me.btnSubMenu_RooAlert_G.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_RooAlert_G.Image = CType(resources.GetObject("btnSubMenu_RooAlert_G.Image"), System.Drawing.Image)
        Me.btnSubMenu_RooAlert_G.Location = New System.Drawing.Point(264, 0)
        Me.btnSubMenu_RooAlert_G.Name = "btnSubMenu_RooAlert_G"
        Me.btnSubMenu_RooAlert_G.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_RooAlert_G.TabIndex = 119
        Me.btnSubMenu_RooAlert_G.TabStop = False
        '
        'btnSubMenu_RooDis_G
        '
        Me.btnSubMenu_RooDis_G.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_RooDis_G.Image = CType(resources.GetObject("btnSubMenu_RooDis_G.Image"), System.Drawing.Image)
        Me.btnSubMenu_RooDis_G.Location = New System.Drawing.Point(132, 0)
        Me.btnSubMenu_RooDis_G.Name = "btnSubMenu_RooDis_G"
        Me.btnSubMenu_RooDis_G.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_RooDis_G.TabIndex = 114
        Me.btnSubMenu_RooDis_G.TabStop = False
        '
        'btnSubMenu_RooSta_G
        '
        Me.btnSubMenu_RooSta_G.BackColor = System.Drawing.Color.Transparent
        Me.btnSubMenu_RooSta_G.Image = CType(resources.GetObject("btnSubMenu_RooSta_G.Image"), System.Drawing.Image)
        Me.btnSubMenu_RooSta_G.Location = New System.Drawing.Point(0, 0)
        Me.btnSubMenu_RooSta_G.Name = "btnSubMenu_RooSta_G"
        Me.btnSubMenu_RooSta_G.Size = New System.Drawing.Size(132, 32)
        Me.btnSubMenu_RooSta_G.TabIndex = 114
        Me.btnSubMenu_RooSta_G.TabStop = False
        '
        'SubPanel
        '
        Me.SubPanel.BackColor = System.Drawing.Color.Transparent
        Me.SubPanel.BackgroundImage = CType(resources.GetObject("SubPanel.BackgroundImage"), System.Drawing.Image)
        Me.SubPanel.Controls.Add(Me.subClose)
        Me.SubPanel.Controls.Add(Me.SubSta)
        Me.SubPanel.Controls.Add(Me.subAssignment)
        Me.SubPanel.Controls.Add(Me.SubLos)
        Me.SubPanel.Controls.Add(Me.SubInfo)
        Me.SubPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.SubPanel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.SubPanel.Location = New System.Drawing.Point(0, 128)
        Me.SubPanel.Name = "SubPanel"
        Me.SubPanel.Size = New System.Drawing.Size(100, 640)
        Me.SubPanel.TabIndex = 109
        '
        'subClose
        '
        Me.subClose.BackColor = System.Drawing.Color.Transparent
        Me.subClose.Controls.Add(Me.btnSubClose)
        Me.subClose.Location = New System.Drawing.Point(10, 0)
        Me.subClose.Name = "subClose"
        Me.subClose.Size = New System.Drawing.Size(80, 616)
        Me.subClose.TabIndex = 125
        '
        'btnSubClose
        '
        Me.btnSubClose.BackColor = System.Drawing.Color.Transparent
        Me.btnSubClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSubClose.Image = CType(resources.GetObject("btnSubClose.Image"), System.Drawing.Image)
        Me.btnSubClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSubClose.Location = New System.Drawing.Point(0, 568)
        Me.btnSubClose.Name = "btnSubClose"
        Me.btnSubClose.Size = New System.Drawing.Size(80, 45)
        Me.btnSubClose.TabIndex = 23
        Me.btnSubClose.UseVisualStyleBackColor = False
        '
        'SubSta
        '
        Me.SubSta.BackColor = System.Drawing.Color.Transparent
        Me.SubSta.Controls.Add(Me.Button5)
        Me.SubSta.Controls.Add(Me.btnDisRep)
        Me.SubSta.Controls.Add(Me.btnStaRep)
        Me.SubSta.Location = New System.Drawing.Point(10, 0)
        Me.SubSta.Name = "SubSta"
        Me.SubSta.Size = New System.Drawing.Size(80, 616)
        Me.SubSta.TabIndex = 128
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Transparent
        Me.Button5.Enabled = False
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button5.Location = New System.Drawing.Point(0, 97)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 45)
        Me.Button5.TabIndex = 14
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Visible = False
        '
        'btnDisRep
        '
        Me.btnDisRep.BackColor = System.Drawing.Color.Transparent
        Me.btnDisRep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDisRep.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnDisRep.Image = CType(resources.GetObject("btnDisRep.Image"), System.Drawing.Image)
        Me.btnDisRep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDisRep.Location = New System.Drawing.Point(0, 49)
        Me.btnDisRep.Name = "btnDisRep"
        Me.btnDisRep.Size = New System.Drawing.Size(80, 45)
        Me.btnDisRep.TabIndex = 12
        Me.btnDisRep.UseVisualStyleBackColor = False
        '
        'btnStaRep
        '
        Me.btnStaRep.BackColor = System.Drawing.Color.Transparent
        Me.btnStaRep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStaRep.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnStaRep.Image = CType(resources.GetObject("btnStaRep.Image"), System.Drawing.Image)
        Me.btnStaRep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnStaRep.Location = New System.Drawing.Point(0, 1)
        Me.btnStaRep.Name = "btnStaRep"
        Me.btnStaRep.Size = New System.Drawing.Size(80, 45)
        Me.btnStaRep.TabIndex = 11
        Me.btnStaRep.UseVisualStyleBackColor = False
        '
        'subAssignment
        '
        Me.subAssignment.BackColor = System.Drawing.Color.Transparent
        Me.subAssignment.Controls.Add(Me.btnInfo)
        Me.subAssignment.Controls.Add(Me.btnAssRep)
        Me.subAssignment.Location = New System.Drawing.Point(10, 0)
        Me.subAssignment.Name = "subAssignment"
        Me.subAssignment.Size = New System.Drawing.Size(80, 616)
        Me.subAssignment.TabIndex = 124
        '
        'btnInfo
        '
        Me.btnInfo.BackColor = System.Drawing.Color.Transparent
        Me.btnInfo.Enabled = False
        Me.btnInfo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnInfo.Image = CType(resources.GetObject("btnInfo.Image"), System.Drawing.Image)
        Me.btnInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnInfo.Location = New System.Drawing.Point(0, 48)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(80, 45)
        Me.btnInfo.TabIndex = 14
        Me.btnInfo.UseVisualStyleBackColor = False
        Me.btnInfo.Visible = False
        '
        'btnAssRep
        '
        Me.btnAssRep.BackColor = System.Drawing.Color.Transparent
        Me.btnAssRep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAssRep.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnAssRep.Image = CType(resources.GetObject("btnAssRep.Image"), System.Drawing.Image)
        Me.btnAssRep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAssRep.Location = New System.Drawing.Point(0, 1)
        Me.btnAssRep.Name = "btnAssRep"
        Me.btnAssRep.Size = New System.Drawing.Size(80, 45)
        Me.btnAssRep.TabIndex = 11
        Me.btnAssRep.UseVisualStyleBackColor = False
        '
        'SubLos
        '
        Me.SubLos.BackColor = System.Drawing.Color.Transparent
        Me.SubLos.Controls.Add(Me.btnGro_104)
        Me.SubLos.Controls.Add(Me.btnLosSearch)
        Me.SubLos.Location = New System.Drawing.Point(10, 0)
        Me.SubLos.Name = "SubLos"
        Me.SubLos.Size = New System.Drawing.Size(80, 616)
        Me.SubLos.TabIndex = 127
        '
        'btnGro_104
        '
        Me.btnGro_104.BackColor = System.Drawing.Color.Transparent
        Me.btnGro_104.Enabled = False
        Me.btnGro_104.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGro_104.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnGro_104.Image = CType(resources.GetObject("btnGro_104.Image"), System.Drawing.Image)
        Me.btnGro_104.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnGro_104.Location = New System.Drawing.Point(0, 48)
        Me.btnGro_104.Name = "btnGro_104"
        Me.btnGro_104.Size = New System.Drawing.Size(80, 45)
        Me.btnGro_104.TabIndex = 14
        Me.btnGro_104.UseVisualStyleBackColor = False
        Me.btnGro_104.Visible = False
        '
        'btnLosSearch
        '
        Me.btnLosSearch.BackColor = System.Drawing.Color.Transparent
        Me.btnLosSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLosSearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnLosSearch.Image = CType(resources.GetObject("btnLosSearch.Image"), System.Drawing.Image)
        Me.btnLosSearch.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnLosSearch.Location = New System.Drawing.Point(0, 1)
        Me.btnLosSearch.Name = "btnLosSearch"
        Me.btnLosSearch.Size = New System.Drawing.Size(80, 45)
        Me.btnLosSearch.TabIndex = 11
        Me.btnLosSearch.UseVisualStyleBackColor = False
        '
        'SubInfo
        '
        Me.SubInfo.BackColor = System.Drawing.Color.Transparent
        Me.SubInfo.Controls.Add(Me.Button13)
        Me.SubInfo.Location = New System.Drawing.Point(10, 0)
        Me.SubInfo.Name = "SubInfo"
        Me.SubInfo.Size = New System.Drawing.Size(80, 616)
        Me.SubInfo.TabIndex = 126
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.Transparent
        Me.Button13.Enabled = False
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button13.Location = New System.Drawing.Point(0, 0)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(80, 45)
        Me.Button13.TabIndex = 14
        Me.Button13.UseVisualStyleBackColor = False
        Me.Button13.Visible = False
        '
        'grpMainMenu_HSKP
        '
        Me.grpMainMenu_HSKP.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.grpMainMenu_HSKP.Controls.Add(Me.lblGuestRequestsPending)
        Me.grpMainMenu_HSKP.Controls.Add(Me.pbOnCall)
        Me.grpMainMenu_HSKP.Controls.Add(Me.PbVMOnline)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnQL_B)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnHSKP_Info)
        Me.grpMainMenu_HSKP.Controls.Add(Me.lblCS)
        Me.grpMainMenu_HSKP.Controls.Add(Me.lblUser)
        Me.grpMainMenu_HSKP.Controls.Add(Me.pbLogo)
        Me.grpMainMenu_HSKP.Controls.Add(Me.lblSysdate)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnHSKP_LosFou_B)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnHSKP_LosFou)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnHSKP_Rep_B)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnHSKP_Rep)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnHSKP_Setup_B)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnHSKP_Setup)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnHSKP_Help)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnClose)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnHSKP_RooAssi)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnHSKP_RooAssi_B)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnHSKP_RooSta_B)
        Me.grpMainMenu_HSKP.Controls.Add(Me.btnHSKP_RooSta)
        Me.grpMainMenu_HSKP.Controls.Add(Me.HSKP_SubMenu_RoomAssignment)
        Me.grpMainMenu_HSKP.Controls.Add(Me.HSKP_SubMenu_SetUp)
        Me.grpMainMenu_HSKP.Controls.Add(Me.HSKP_SubMenu_None)
        Me.grpMainMenu_HSKP.Controls.Add(Me.HSKP_SubMenu_RoomStatus)
        Me.grpMainMenu_HSKP.Controls.Add(Me.HSKP_SubMenu_Reports)
        Me.grpMainMenu_HSKP.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpMainMenu_HSKP.Location = New System.Drawing.Point(0, 0)
        Me.grpMainMenu_HSKP.Name = "grpMainMenu_HSKP"
        Me.grpMainMenu_HSKP.Size = New System.Drawing.Size(1024, 128)
        Me.grpMainMenu_HSKP.TabIndex = 111
        '
        'lblGuestRequestsPending
        '
        Me.lblGuestRequestsPending.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGuestRequestsPending.ForeColor = System.Drawing.Color.Red
        Me.lblGuestRequestsPending.Location = New System.Drawing.Point(435, 2)
        Me.lblGuestRequestsPending.Name = "lblGuestRequestsPending"
        Me.lblGuestRequestsPending.Size = New System.Drawing.Size(254, 16)
        Me.lblGuestRequestsPending.TabIndex = 221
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
        Me.pbOnCall.TabIndex = 220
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
        'btnQL_B
        '
        Me.btnQL_B.BackColor = System.Drawing.Color.Transparent
        Me.btnQL_B.Image = CType(resources.GetObject("btnQL_B.Image"), System.Drawing.Image)
        Me.btnQL_B.Location = New System.Drawing.Point(888, 20)
        Me.btnQL_B.Name = "btnQL_B"
        Me.btnQL_B.Size = New System.Drawing.Size(75, 30)
        Me.btnQL_B.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnQL_B.TabIndex = 215
        Me.btnQL_B.TabStop = False
        '
        'btnHSKP_Info
        '
        Me.btnHSKP_Info.BackColor = System.Drawing.Color.Transparent
        Me.btnHSKP_Info.Image = CType(resources.GetObject("btnHSKP_Info.Image"), System.Drawing.Image)
        Me.btnHSKP_Info.Location = New System.Drawing.Point(888, 53)
        Me.btnHSKP_Info.Name = "btnHSKP_Info"
        Me.btnHSKP_Info.Size = New System.Drawing.Size(75, 30)
        Me.btnHSKP_Info.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnHSKP_Info.TabIndex = 212
        Me.btnHSKP_Info.TabStop = False
        '
        'lblCS
        '
        Me.lblCS.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.lblCS.Location = New System.Drawing.Point(820, 2)
        Me.lblCS.Name = "lblCS"
        Me.lblCS.Size = New System.Drawing.Size(96, 16)
        Me.lblCS.TabIndex = 211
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
        Me.lblUser.TabIndex = 210
        Me.lblUser.Text = "lblUser"
        Me.lblUser.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        'lblSysdate
        '
        Me.lblSysdate.BackColor = System.Drawing.Color.Transparent
        Me.lblSysdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSysdate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSysdate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.lblSysdate.Location = New System.Drawing.Point(3, 109)
        Me.lblSysdate.Name = "lblSysdate"
        Me.lblSysdate.Size = New System.Drawing.Size(96, 16)
        Me.lblSysdate.TabIndex = 209
        Me.lblSysdate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnHSKP_LosFou_B
        '
        Me.btnHSKP_LosFou_B.BackColor = System.Drawing.Color.Transparent
        Me.btnHSKP_LosFou_B.Image = CType(resources.GetObject("btnHSKP_LosFou_B.Image"), System.Drawing.Image)
        Me.btnHSKP_LosFou_B.Location = New System.Drawing.Point(283, 25)
        Me.btnHSKP_LosFou_B.Name = "btnHSKP_LosFou_B"
        Me.btnHSKP_LosFou_B.Size = New System.Drawing.Size(85, 50)
        Me.btnHSKP_LosFou_B.TabIndex = 115
        Me.btnHSKP_LosFou_B.TabStop = False
        '
        'btnHSKP_LosFou
        '
        Me.btnHSKP_LosFou.BackColor = System.Drawing.Color.Transparent
        Me.btnHSKP_LosFou.Image = CType(resources.GetObject("btnHSKP_LosFou.Image"), System.Drawing.Image)
        Me.btnHSKP_LosFou.Location = New System.Drawing.Point(283, 25)
        Me.btnHSKP_LosFou.Name = "btnHSKP_LosFou"
        Me.btnHSKP_LosFou.Size = New System.Drawing.Size(85, 50)
        Me.btnHSKP_LosFou.TabIndex = 115
        Me.btnHSKP_LosFou.TabStop = False
        '
        'btnHSKP_Rep_B
        '
        Me.btnHSKP_Rep_B.BackColor = System.Drawing.Color.Transparent
        Me.btnHSKP_Rep_B.Image = CType(resources.GetObject("btnHSKP_Rep_B.Image"), System.Drawing.Image)
        Me.btnHSKP_Rep_B.Location = New System.Drawing.Point(370, 25)
        Me.btnHSKP_Rep_B.Name = "btnHSKP_Rep_B"
        Me.btnHSKP_Rep_B.Size = New System.Drawing.Size(85, 50)
        Me.btnHSKP_Rep_B.TabIndex = 116
        Me.btnHSKP_Rep_B.TabStop = False
        '
        'btnHSKP_Rep
        '
        Me.btnHSKP_Rep.BackColor = System.Drawing.Color.Transparent
        Me.btnHSKP_Rep.Image = CType(resources.GetObject("btnHSKP_Rep.Image"), System.Drawing.Image)
        Me.btnHSKP_Rep.Location = New System.Drawing.Point(370, 25)
        Me.btnHSKP_Rep.Name = "btnHSKP_Rep"
        Me.btnHSKP_Rep.Size = New System.Drawing.Size(85, 50)
        Me.btnHSKP_Rep.TabIndex = 116
        Me.btnHSKP_Rep.TabStop = False
        '
        'btnHSKP_Setup_B
        '
        Me.btnHSKP_Setup_B.BackColor = System.Drawing.Color.Transparent
        Me.btnHSKP_Setup_B.Image = CType(resources.GetObject("btnHSKP_Setup_B.Image"), System.Drawing.Image)
        Me.btnHSKP_Setup_B.Location = New System.Drawing.Point(457, 25)
        Me.btnHSKP_Setup_B.Name = "btnHSKP_Setup_B"
        Me.btnHSKP_Setup_B.Size = New System.Drawing.Size(85, 50)
        Me.btnHSKP_Setup_B.TabIndex = 117
        Me.btnHSKP_Setup_B.TabStop = False
        '
        'btnHSKP_Setup
        '
        Me.btnHSKP_Setup.BackColor = System.Drawing.Color.Transparent
        Me.btnHSKP_Setup.Image = CType(resources.GetObject("btnHSKP_Setup.Image"), System.Drawing.Image)
        Me.btnHSKP_Setup.Location = New System.Drawing.Point(457, 25)
        Me.btnHSKP_Setup.Name = "btnHSKP_Setup"
        Me.btnHSKP_Setup.Size = New System.Drawing.Size(85, 50)
        Me.btnHSKP_Setup.TabIndex = 117
        Me.btnHSKP_Setup.TabStop = False
        '
        'btnHSKP_Help
        '
        Me.btnHSKP_Help.BackColor = System.Drawing.Color.Transparent
        Me.btnHSKP_Help.Image = CType(resources.GetObject("btnHSKP_Help.Image"), System.Drawing.Image)
        Me.btnHSKP_Help.Location = New System.Drawing.Point(720, 32)
        Me.btnHSKP_Help.Name = "btnHSKP_Help"
        Me.btnHSKP_Help.Size = New System.Drawing.Size(85, 50)
        Me.btnHSKP_Help.TabIndex = 113
        Me.btnHSKP_Help.TabStop = False
        Me.btnHSKP_Help.Visible = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.Location = New System.Drawing.Point(544, 25)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(85, 50)
        Me.btnClose.TabIndex = 113
        Me.btnClose.TabStop = False
        '
        'btnHSKP_RooAssi
        '
        Me.btnHSKP_RooAssi.BackColor = System.Drawing.Color.Transparent
        Me.btnHSKP_RooAssi.Image = CType(resources.GetObject("btnHSKP_RooAssi.Image"), System.Drawing.Image)
        Me.btnHSKP_RooAssi.Location = New System.Drawing.Point(109, 25)
        Me.btnHSKP_RooAssi.Name = "btnHSKP_RooAssi"
        Me.btnHSKP_RooAssi.Size = New System.Drawing.Size(85, 50)
        Me.btnHSKP_RooAssi.TabIndex = 113
        Me.btnHSKP_RooAssi.TabStop = False
        '
        'btnHSKP_RooAssi_B
        '
        Me.btnHSKP_RooAssi_B.BackColor = System.Drawing.Color.Transparent
        Me.btnHSKP_RooAssi_B.Image = CType(resources.GetObject("btnHSKP_RooAssi_B.Image"), System.Drawing.Image)
        Me.btnHSKP_RooAssi_B.Location = New System.Drawing.Point(109, 25)
        Me.btnHSKP_RooAssi_B.Name = "btnHSKP_RooAssi_B"
        Me.btnHSKP_RooAssi_B.Size = New System.Drawing.Size(85, 50)
        Me.btnHSKP_RooAssi_B.TabIndex = 113
        Me.btnHSKP_RooAssi_B.TabStop = False
        '
        'btnHSKP_RooSta_B
        '
        Me.btnHSKP_RooSta_B.BackColor = System.Drawing.Color.Transparent
        Me.btnHSKP_RooSta_B.Image = CType(resources.GetObject("btnHSKP_RooSta_B.Image"), System.Drawing.Image)
        Me.btnHSKP_RooSta_B.Location = New System.Drawing.Point(196, 25)
        Me.btnHSKP_RooSta_B.Name = "btnHSKP_RooSta_B"
        Me.btnHSKP_RooSta_B.Size = New System.Drawing.Size(85, 50)
        Me.btnHSKP_RooSta_B.TabIndex = 114
        Me.btnHSKP_RooSta_B.TabStop = False
        '
        'btnHSKP_RooSta
        '
        Me.btnHSKP_RooSta.BackColor = System.Drawing.Color.Transparent
        Me.btnHSKP_RooSta.Image = CType(resources.GetObject("btnHSKP_RooSta.Image"), System.Drawing.Image)
        Me.btnHSKP_RooSta.Location = New System.Drawing.Point(196, 25)
        Me.btnHSKP_RooSta.Name = "btnHSKP_RooSta"
        Me.btnHSKP_RooSta.Size = New System.Drawing.Size(85, 50)
        Me.btnHSKP_RooSta.TabIndex = 114
        Me.btnHSKP_RooSta.TabStop = False
        '
        'frmHSKP_Home
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.ControlBox = False
        Me.Controls.Add(Me.SubPanel)
        Me.Controls.Add(Me.grpMainMenu_HSKP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(10, 0)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1024, 768)
        Me.MinimizeBox = False
        Me.Name = "frmHSKP_Home"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.HSKP_SubMenu_RoomAssignment.ResumeLayout(False)
        CType(Me.btnSubMenu_MaiIns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_RooAss, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_MaiIns_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_RooAss_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HSKP_SubMenu_SetUp.ResumeLayout(False)
        CType(Me.btnSubMenu_TimAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_TimAll_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_SupUsa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_HouSec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_SupUsa_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_HouSec_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HSKP_SubMenu_Reports.ResumeLayout(False)
        CType(Me.btnSubMneu_SerHis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_TimAllAna, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_SupUsaAna, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPBXArr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMneu_SerHis_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_TimAllAna_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_SupUsaAna_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPBXArr_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HSKP_SubMenu_RoomStatus.ResumeLayout(False)
        CType(Me.btnSubMenu_RoomStatusHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_RooAlert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_RooDis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_RooSta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_RoomStatusHistory_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_RooAlert_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_RooDis_G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSubMenu_RooSta_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubPanel.ResumeLayout(False)
        Me.subClose.ResumeLayout(False)
        Me.SubSta.ResumeLayout(False)
        Me.subAssignment.ResumeLayout(False)
        Me.SubLos.ResumeLayout(False)
        Me.SubInfo.ResumeLayout(False)
        Me.grpMainMenu_HSKP.ResumeLayout(False)
        Me.grpMainMenu_HSKP.PerformLayout()
        CType(Me.pbOnCall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbVMOnline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnQL_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHSKP_Info, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHSKP_LosFou_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHSKP_LosFou, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHSKP_Rep_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHSKP_Rep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHSKP_Setup_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHSKP_Setup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHSKP_Help, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHSKP_RooAssi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHSKP_RooAssi_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHSKP_RooSta_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHSKP_RooSta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbOnCall As PictureBox
    Friend WithEvents lblGuestRequestsPending As Label
    Friend WithEvents HSKP_SubMenu_RoomAssignment As System.Windows.Forms.Panel
    Friend WithEvents HSKP_SubMenu_Reports As System.Windows.Forms.Panel
    Friend WithEvents HSKP_SubMenu_SetUp As System.Windows.Forms.Panel
    Friend WithEvents HSKP_SubMenu_RoomStatus As System.Windows.Forms.Panel
    Friend WithEvents SubPanel As System.Windows.Forms.Panel
    Friend WithEvents HSKP_SubMenu_None As System.Windows.Forms.Panel
    Friend WithEvents grpMainMenu_HSKP As System.Windows.Forms.Panel
    Friend WithEvents btnHSKP_LosFou As System.Windows.Forms.PictureBox
    Friend WithEvents btnHSKP_LosFou_B As System.Windows.Forms.PictureBox
    Friend WithEvents btnHSKP_Rep As System.Windows.Forms.PictureBox
    Friend WithEvents btnHSKP_Rep_B As System.Windows.Forms.PictureBox
    Friend WithEvents btnHSKP_Setup As System.Windows.Forms.PictureBox
    Friend WithEvents btnHSKP_Setup_B As System.Windows.Forms.PictureBox
    Friend WithEvents btnHSKP_Help As System.Windows.Forms.PictureBox
    Friend WithEvents btnClose As System.Windows.Forms.PictureBox
    Friend WithEvents btnHSKP_RooAssi As System.Windows.Forms.PictureBox
    Friend WithEvents btnHSKP_RooAssi_B As System.Windows.Forms.PictureBox
    Friend WithEvents btnHSKP_RooSta_B As System.Windows.Forms.PictureBox
    Friend WithEvents btnHSKP_RooSta As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_HouSec As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_HouSec_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_TimAll As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_TimAll_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_SupUsaAna As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_SupUsaAna_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_TimAllAna As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_TimAllAna_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_MaiIns_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_MaiIns As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_SupUsa As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_SupUsa_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_RooSta As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_RooSta_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_RooDis As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_RooDis_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMneu_SerHis As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMneu_SerHis_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_RooAss_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_RooAss As System.Windows.Forms.PictureBox
    Friend WithEvents lblSysdate As System.Windows.Forms.Label
    Friend WithEvents subAssignment As System.Windows.Forms.Panel
    Friend WithEvents btnAssRep As System.Windows.Forms.Button
    Friend WithEvents subClose As System.Windows.Forms.Panel
    Friend WithEvents btnSubClose As System.Windows.Forms.Button
    Friend WithEvents SubInfo As System.Windows.Forms.Panel
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents SubLos As System.Windows.Forms.Panel
    Friend WithEvents btnGro_104 As System.Windows.Forms.Button
    Friend WithEvents btnLosSearch As System.Windows.Forms.Button
    Friend WithEvents SubSta As System.Windows.Forms.Panel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents btnDisRep As System.Windows.Forms.Button
    Friend WithEvents btnStaRep As System.Windows.Forms.Button
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblCS As System.Windows.Forms.Label
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents btnHSKP_Info As System.Windows.Forms.PictureBox
    Friend WithEvents btnQL_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_RooAlert_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubMenu_RooAlert As System.Windows.Forms.PictureBox
    Friend WithEvents picPBXArr_G As PictureBox
    Friend WithEvents picPBXArr As PictureBox
    Friend WithEvents PbVMOnline As PictureBox
    Friend WithEvents btnSubMenu_RoomStatusHistory As PictureBox
    Friend WithEvents btnSubMenu_RoomStatusHistory_G As PictureBox
End Class
