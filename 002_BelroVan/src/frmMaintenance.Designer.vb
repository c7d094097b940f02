<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintenance
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents fraSetup As System.Windows.Forms.Panel
    Friend WithEvents SubPre As System.Windows.Forms.Panel
    Friend WithEvents SubInfo As System.Windows.Forms.Panel
    Friend WithEvents subClose As System.Windows.Forms.Panel
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelSub As System.Windows.Forms.Panel
    Friend WithEvents SubBlank As System.Windows.Forms.Panel
    Friend WithEvents fraReports As System.Windows.Forms.Panel
    Friend WithEvents pbWorkOrders As System.Windows.Forms.PictureBox
    Friend WithEvents pbPreMaint As System.Windows.Forms.PictureBox
    Friend WithEvents pbWarranty As System.Windows.Forms.PictureBox
    Friend WithEvents pbReports As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetup As System.Windows.Forms.PictureBox
    Friend WithEvents pbHelp As System.Windows.Forms.PictureBox
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetupMaintenance As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetupAssign As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetupWarrantyItems As System.Windows.Forms.PictureBox
    Friend WithEvents pbSubClose As System.Windows.Forms.PictureBox
    Friend WithEvents pbSubSearch As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbWorkOrderAnal As System.Windows.Forms.PictureBox
    Friend WithEvents pbPreventiveAnal As System.Windows.Forms.PictureBox
    Friend WithEvents SubWarranty As System.Windows.Forms.Panel
    Friend WithEvents pbWarrantySearch As System.Windows.Forms.PictureBox
    Friend WithEvents SubWorkOrders As System.Windows.Forms.Panel
    Friend WithEvents pbWorkOrderSearch As System.Windows.Forms.PictureBox
    Friend WithEvents pbInfoWO As System.Windows.Forms.PictureBox
    Friend WithEvents pbInfoPre As System.Windows.Forms.PictureBox
    Friend WithEvents pbInfo As System.Windows.Forms.PictureBox
    Friend WithEvents pbInfoWarranty As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblSysdate As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblCS As System.Windows.Forms.Label
    Friend WithEvents pbMaintInfo As System.Windows.Forms.PictureBox
    Friend WithEvents btnQL_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PbVMOnline As System.Windows.Forms.PictureBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaintenance))
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.pbClose = New System.Windows.Forms.PictureBox()
        Me.pbSetup = New System.Windows.Forms.PictureBox()
        Me.pbReports = New System.Windows.Forms.PictureBox()
        Me.pbWarranty = New System.Windows.Forms.PictureBox()
        Me.pbPreMaint = New System.Windows.Forms.PictureBox()
        Me.pbWorkOrders = New System.Windows.Forms.PictureBox()
        Me.pbHelp = New System.Windows.Forms.PictureBox()
        Me.fraSetup = New System.Windows.Forms.Panel()
        Me.pbSetupWarrantyItems = New System.Windows.Forms.PictureBox()
        Me.pbSetupAssign = New System.Windows.Forms.PictureBox()
        Me.pbSetupMaintenance = New System.Windows.Forms.PictureBox()
        Me.fraReports = New System.Windows.Forms.Panel()
        Me.pbPreventiveAnal = New System.Windows.Forms.PictureBox()
        Me.pbWorkOrderAnal = New System.Windows.Forms.PictureBox()
        Me.PanelSub = New System.Windows.Forms.Panel()
        Me.SubPre = New System.Windows.Forms.Panel()
        Me.pbInfoPre = New System.Windows.Forms.PictureBox()
        Me.pbSubSearch = New System.Windows.Forms.PictureBox()
        Me.SubInfo = New System.Windows.Forms.Panel()
        Me.pbInfo = New System.Windows.Forms.PictureBox()
        Me.SubBlank = New System.Windows.Forms.Panel()
        Me.SubWarranty = New System.Windows.Forms.Panel()
        Me.pbInfoWarranty = New System.Windows.Forms.PictureBox()
        Me.pbWarrantySearch = New System.Windows.Forms.PictureBox()
        Me.SubWorkOrders = New System.Windows.Forms.Panel()
        Me.pbInfoWO = New System.Windows.Forms.PictureBox()
        Me.pbWorkOrderSearch = New System.Windows.Forms.PictureBox()
        Me.subClose = New System.Windows.Forms.Panel()
        Me.pbSubClose = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblGuestRequestsPending = New System.Windows.Forms.Label()
        Me.pbOnCall = New System.Windows.Forms.PictureBox()
        Me.PbVMOnline = New System.Windows.Forms.PictureBox()
        Me.pbMaintInfo = New System.Windows.Forms.PictureBox()
        Me.btnQL_B = New System.Windows.Forms.PictureBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblCS = New System.Windows.Forms.Label()
        Me.lblSysdate = New System.Windows.Forms.Label()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnSubClose = New System.Windows.Forms.Button()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMain.SuspendLayout()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbWarranty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPreMaint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbWorkOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSetup.SuspendLayout()
        CType(Me.pbSetupWarrantyItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSetupAssign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSetupMaintenance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraReports.SuspendLayout()
        CType(Me.pbPreventiveAnal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbWorkOrderAnal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSub.SuspendLayout()
        Me.SubPre.SuspendLayout()
        CType(Me.pbInfoPre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSubSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubInfo.SuspendLayout()
        CType(Me.pbInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubWarranty.SuspendLayout()
        CType(Me.pbInfoWarranty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbWarrantySearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubWorkOrders.SuspendLayout()
        CType(Me.pbInfoWO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbWorkOrderSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.subClose.SuspendLayout()
        CType(Me.pbSubClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.pbOnCall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbVMOnline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMaintInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnQL_B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(82, 92)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 203
        Me.PictureBox2.TabStop = False
        '
        'PanelMain
        '
        Me.PanelMain.BackColor = System.Drawing.Color.Transparent
        Me.PanelMain.Controls.Add(Me.pbClose)
        Me.PanelMain.Controls.Add(Me.pbSetup)
        Me.PanelMain.Controls.Add(Me.pbReports)
        Me.PanelMain.Controls.Add(Me.pbWarranty)
        Me.PanelMain.Controls.Add(Me.pbPreMaint)
        Me.PanelMain.Controls.Add(Me.pbWorkOrders)
        Me.PanelMain.Controls.Add(Me.pbHelp)
        Me.PanelMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelMain.Location = New System.Drawing.Point(100, 18)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(636, 65)
        Me.PanelMain.TabIndex = 126
        '
        'pbClose
        '
        Me.pbClose.BackColor = System.Drawing.Color.Transparent
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(445, 10)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(85, 50)
        Me.pbClose.TabIndex = 138
        Me.pbClose.TabStop = False
        '
        'pbSetup
        '
        Me.pbSetup.BackColor = System.Drawing.Color.Transparent
        Me.pbSetup.Image = CType(resources.GetObject("pbSetup.Image"), System.Drawing.Image)
        Me.pbSetup.Location = New System.Drawing.Point(358, 10)
        Me.pbSetup.Name = "pbSetup"
        Me.pbSetup.Size = New System.Drawing.Size(85, 50)
        Me.pbSetup.TabIndex = 136
        Me.pbSetup.TabStop = False
        '
        'pbReports
        '
        Me.pbReports.BackColor = System.Drawing.Color.Transparent
        Me.pbReports.Image = CType(resources.GetObject("pbReports.Image"), System.Drawing.Image)
        Me.pbReports.Location = New System.Drawing.Point(271, 10)
        Me.pbReports.Name = "pbReports"
        Me.pbReports.Size = New System.Drawing.Size(85, 50)
        Me.pbReports.TabIndex = 135
        Me.pbReports.TabStop = False
        '
        'pbWarranty
        '
        Me.pbWarranty.BackColor = System.Drawing.Color.Transparent
        Me.pbWarranty.Image = CType(resources.GetObject("pbWarranty.Image"), System.Drawing.Image)
        Me.pbWarranty.Location = New System.Drawing.Point(184, 10)
        Me.pbWarranty.Name = "pbWarranty"
        Me.pbWarranty.Size = New System.Drawing.Size(85, 50)
        Me.pbWarranty.TabIndex = 134
        Me.pbWarranty.TabStop = False
        '
        'pbPreMaint
        '
        Me.pbPreMaint.BackColor = System.Drawing.Color.Transparent
        Me.pbPreMaint.Image = CType(resources.GetObject("pbPreMaint.Image"), System.Drawing.Image)
        Me.pbPreMaint.Location = New System.Drawing.Point(97, 10)
        Me.pbPreMaint.Name = "pbPreMaint"
        Me.pbPreMaint.Size = New System.Drawing.Size(85, 50)
        Me.pbPreMaint.TabIndex = 133
        Me.pbPreMaint.TabStop = False
        '
        'pbWorkOrders
        '
        Me.pbWorkOrders.BackColor = System.Drawing.Color.Transparent
        Me.pbWorkOrders.Image = CType(resources.GetObject("pbWorkOrders.Image"), System.Drawing.Image)
        Me.pbWorkOrders.Location = New System.Drawing.Point(10, 10)
        Me.pbWorkOrders.Name = "pbWorkOrders"
        Me.pbWorkOrders.Size = New System.Drawing.Size(85, 50)
        Me.pbWorkOrders.TabIndex = 132
        Me.pbWorkOrders.TabStop = False
        '
        'pbHelp
        '
        Me.pbHelp.BackColor = System.Drawing.Color.Transparent
        Me.pbHelp.Image = CType(resources.GetObject("pbHelp.Image"), System.Drawing.Image)
        Me.pbHelp.Location = New System.Drawing.Point(544, 10)
        Me.pbHelp.Name = "pbHelp"
        Me.pbHelp.Size = New System.Drawing.Size(85, 50)
        Me.pbHelp.TabIndex = 137
        Me.pbHelp.TabStop = False
        Me.pbHelp.Visible = False
        '
        'fraSetup
        '
        Me.fraSetup.BackColor = System.Drawing.Color.Transparent
        Me.fraSetup.Controls.Add(Me.pbSetupWarrantyItems)
        Me.fraSetup.Controls.Add(Me.pbSetupAssign)
        Me.fraSetup.Controls.Add(Me.pbSetupMaintenance)
        Me.fraSetup.Location = New System.Drawing.Point(101, 96)
        Me.fraSetup.Name = "fraSetup"
        Me.fraSetup.Size = New System.Drawing.Size(900, 32)
        Me.fraSetup.TabIndex = 125
        '
        'pbSetupWarrantyItems
        '
        Me.pbSetupWarrantyItems.Image = CType(resources.GetObject("pbSetupWarrantyItems.Image"), System.Drawing.Image)
        Me.pbSetupWarrantyItems.Location = New System.Drawing.Point(264, 0)
        Me.pbSetupWarrantyItems.Name = "pbSetupWarrantyItems"
        Me.pbSetupWarrantyItems.Size = New System.Drawing.Size(132, 32)
        Me.pbSetupWarrantyItems.TabIndex = 36
        Me.pbSetupWarrantyItems.TabStop = False
        '
        'pbSetupAssign
        '
        Me.pbSetupAssign.Image = CType(resources.GetObject("pbSetupAssign.Image"), System.Drawing.Image)
        Me.pbSetupAssign.Location = New System.Drawing.Point(132, 0)
        Me.pbSetupAssign.Name = "pbSetupAssign"
        Me.pbSetupAssign.Size = New System.Drawing.Size(132, 32)
        Me.pbSetupAssign.TabIndex = 35
        Me.pbSetupAssign.TabStop = False
        '
        'pbSetupMaintenance
        '
        Me.pbSetupMaintenance.Image = CType(resources.GetObject("pbSetupMaintenance.Image"), System.Drawing.Image)
        Me.pbSetupMaintenance.Location = New System.Drawing.Point(0, 0)
        Me.pbSetupMaintenance.Name = "pbSetupMaintenance"
        Me.pbSetupMaintenance.Size = New System.Drawing.Size(132, 32)
        Me.pbSetupMaintenance.TabIndex = 34
        Me.pbSetupMaintenance.TabStop = False
        '
        'fraReports
        '
        Me.fraReports.BackColor = System.Drawing.Color.Transparent
        Me.fraReports.Controls.Add(Me.pbPreventiveAnal)
        Me.fraReports.Controls.Add(Me.pbWorkOrderAnal)
        Me.fraReports.Location = New System.Drawing.Point(101, 96)
        Me.fraReports.Name = "fraReports"
        Me.fraReports.Size = New System.Drawing.Size(922, 32)
        Me.fraReports.TabIndex = 127
        '
        'pbPreventiveAnal
        '
        Me.pbPreventiveAnal.Image = CType(resources.GetObject("pbPreventiveAnal.Image"), System.Drawing.Image)
        Me.pbPreventiveAnal.Location = New System.Drawing.Point(132, 0)
        Me.pbPreventiveAnal.Name = "pbPreventiveAnal"
        Me.pbPreventiveAnal.Size = New System.Drawing.Size(132, 32)
        Me.pbPreventiveAnal.TabIndex = 34
        Me.pbPreventiveAnal.TabStop = False
        '
        'pbWorkOrderAnal
        '
        Me.pbWorkOrderAnal.Image = CType(resources.GetObject("pbWorkOrderAnal.Image"), System.Drawing.Image)
        Me.pbWorkOrderAnal.Location = New System.Drawing.Point(0, 0)
        Me.pbWorkOrderAnal.Name = "pbWorkOrderAnal"
        Me.pbWorkOrderAnal.Size = New System.Drawing.Size(132, 32)
        Me.pbWorkOrderAnal.TabIndex = 33
        Me.pbWorkOrderAnal.TabStop = False
        '
        'PanelSub
        '
        Me.PanelSub.BackColor = System.Drawing.Color.Transparent
        Me.PanelSub.BackgroundImage = CType(resources.GetObject("PanelSub.BackgroundImage"), System.Drawing.Image)
        Me.PanelSub.Controls.Add(Me.Panel2)
        Me.PanelSub.Controls.Add(Me.SubWarranty)
        Me.PanelSub.Controls.Add(Me.SubWorkOrders)
        Me.PanelSub.Controls.Add(Me.subClose)
        Me.PanelSub.Controls.Add(Me.SubPre)
        Me.PanelSub.Controls.Add(Me.SubInfo)
        Me.PanelSub.Controls.Add(Me.SubBlank)
        Me.PanelSub.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelSub.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.PanelSub.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.PanelSub.Location = New System.Drawing.Point(0, 128)
        Me.PanelSub.Name = "PanelSub"
        Me.PanelSub.Size = New System.Drawing.Size(100, 640)
        Me.PanelSub.TabIndex = 132
        '
        'SubPre
        '
        Me.SubPre.Controls.Add(Me.pbInfoPre)
        Me.SubPre.Controls.Add(Me.pbSubSearch)
        Me.SubPre.Location = New System.Drawing.Point(10, 0)
        Me.SubPre.Name = "SubPre"
        Me.SubPre.Size = New System.Drawing.Size(80, 616)
        Me.SubPre.TabIndex = 135
        '
        'pbInfoPre
        '
        Me.pbInfoPre.Enabled = False
        Me.pbInfoPre.Image = CType(resources.GetObject("pbInfoPre.Image"), System.Drawing.Image)
        Me.pbInfoPre.Location = New System.Drawing.Point(0, 48)
        Me.pbInfoPre.Name = "pbInfoPre"
        Me.pbInfoPre.Size = New System.Drawing.Size(80, 45)
        Me.pbInfoPre.TabIndex = 16
        Me.pbInfoPre.TabStop = False
        Me.pbInfoPre.Visible = False
        '
        'pbSubSearch
        '
        Me.pbSubSearch.Image = CType(resources.GetObject("pbSubSearch.Image"), System.Drawing.Image)
        Me.pbSubSearch.Location = New System.Drawing.Point(0, 0)
        Me.pbSubSearch.Name = "pbSubSearch"
        Me.pbSubSearch.Size = New System.Drawing.Size(80, 45)
        Me.pbSubSearch.TabIndex = 15
        Me.pbSubSearch.TabStop = False
        '
        'SubInfo
        '
        Me.SubInfo.Controls.Add(Me.pbInfo)
        Me.SubInfo.Location = New System.Drawing.Point(10, 0)
        Me.SubInfo.Name = "SubInfo"
        Me.SubInfo.Size = New System.Drawing.Size(80, 616)
        Me.SubInfo.TabIndex = 136
        Me.SubInfo.Visible = False
        '
        'pbInfo
        '
        Me.pbInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pbInfo.Enabled = False
        Me.pbInfo.Image = CType(resources.GetObject("pbInfo.Image"), System.Drawing.Image)
        Me.pbInfo.Location = New System.Drawing.Point(0, 0)
        Me.pbInfo.Name = "pbInfo"
        Me.pbInfo.Size = New System.Drawing.Size(80, 45)
        Me.pbInfo.TabIndex = 17
        Me.pbInfo.TabStop = False
        Me.pbInfo.Visible = False
        '
        'SubBlank
        '
        Me.SubBlank.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.SubBlank.Location = New System.Drawing.Point(10, 0)
        Me.SubBlank.Name = "SubBlank"
        Me.SubBlank.Size = New System.Drawing.Size(80, 616)
        Me.SubBlank.TabIndex = 111
        '
        'SubWarranty
        '
        Me.SubWarranty.Controls.Add(Me.pbInfoWarranty)
        Me.SubWarranty.Controls.Add(Me.pbWarrantySearch)
        Me.SubWarranty.Location = New System.Drawing.Point(10, 0)
        Me.SubWarranty.Name = "SubWarranty"
        Me.SubWarranty.Size = New System.Drawing.Size(80, 616)
        Me.SubWarranty.TabIndex = 133
        '
        'pbInfoWarranty
        '
        Me.pbInfoWarranty.Enabled = False
        Me.pbInfoWarranty.Image = CType(resources.GetObject("pbInfoWarranty.Image"), System.Drawing.Image)
        Me.pbInfoWarranty.Location = New System.Drawing.Point(0, 48)
        Me.pbInfoWarranty.Name = "pbInfoWarranty"
        Me.pbInfoWarranty.Size = New System.Drawing.Size(80, 45)
        Me.pbInfoWarranty.TabIndex = 17
        Me.pbInfoWarranty.TabStop = False
        Me.pbInfoWarranty.Visible = False
        '
        'pbWarrantySearch
        '
        Me.pbWarrantySearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pbWarrantySearch.Image = CType(resources.GetObject("pbWarrantySearch.Image"), System.Drawing.Image)
        Me.pbWarrantySearch.Location = New System.Drawing.Point(0, 0)
        Me.pbWarrantySearch.Name = "pbWarrantySearch"
        Me.pbWarrantySearch.Size = New System.Drawing.Size(80, 45)
        Me.pbWarrantySearch.TabIndex = 15
        Me.pbWarrantySearch.TabStop = False
        '
        'SubWorkOrders
        '
        Me.SubWorkOrders.Controls.Add(Me.pbInfoWO)
        Me.SubWorkOrders.Controls.Add(Me.pbWorkOrderSearch)
        Me.SubWorkOrders.Location = New System.Drawing.Point(10, 0)
        Me.SubWorkOrders.Name = "SubWorkOrders"
        Me.SubWorkOrders.Size = New System.Drawing.Size(80, 616)
        Me.SubWorkOrders.TabIndex = 134
        '
        'pbInfoWO
        '
        Me.pbInfoWO.Enabled = False
        Me.pbInfoWO.Image = CType(resources.GetObject("pbInfoWO.Image"), System.Drawing.Image)
        Me.pbInfoWO.Location = New System.Drawing.Point(0, 48)
        Me.pbInfoWO.Name = "pbInfoWO"
        Me.pbInfoWO.Size = New System.Drawing.Size(80, 45)
        Me.pbInfoWO.TabIndex = 17
        Me.pbInfoWO.TabStop = False
        Me.pbInfoWO.Visible = False
        '
        'pbWorkOrderSearch
        '
        Me.pbWorkOrderSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pbWorkOrderSearch.Image = CType(resources.GetObject("pbWorkOrderSearch.Image"), System.Drawing.Image)
        Me.pbWorkOrderSearch.Location = New System.Drawing.Point(0, 0)
        Me.pbWorkOrderSearch.Name = "pbWorkOrderSearch"
        Me.pbWorkOrderSearch.Size = New System.Drawing.Size(80, 45)
        Me.pbWorkOrderSearch.TabIndex = 15
        Me.pbWorkOrderSearch.TabStop = False
        '
        'subClose
        '
        Me.subClose.Controls.Add(Me.pbSubClose)
        Me.subClose.Location = New System.Drawing.Point(10, 0)
        Me.subClose.Name = "subClose"
        Me.subClose.Size = New System.Drawing.Size(80, 616)
        Me.subClose.TabIndex = 137
        '
        'pbSubClose
        '
        Me.pbSubClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pbSubClose.Image = CType(resources.GetObject("pbSubClose.Image"), System.Drawing.Image)
        Me.pbSubClose.Location = New System.Drawing.Point(0, 571)
        Me.pbSubClose.Name = "pbSubClose"
        Me.pbSubClose.Size = New System.Drawing.Size(80, 45)
        Me.pbSubClose.TabIndex = 24
        Me.pbSubClose.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblGuestRequestsPending)
        Me.Panel1.Controls.Add(Me.pbOnCall)
        Me.Panel1.Controls.Add(Me.PbVMOnline)
        Me.Panel1.Controls.Add(Me.pbMaintInfo)
        Me.Panel1.Controls.Add(Me.btnQL_B)
        Me.Panel1.Controls.Add(Me.lblUser)
        Me.Panel1.Controls.Add(Me.lblCS)
        Me.Panel1.Controls.Add(Me.lblSysdate)
        Me.Panel1.Controls.Add(Me.pbLogo)
        Me.Panel1.Controls.Add(Me.PanelMain)
        Me.Panel1.Controls.Add(Me.fraSetup)
        Me.Panel1.Controls.Add(Me.fraReports)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 128)
        Me.Panel1.TabIndex = 204
        '
        'lblGuestRequestsPending
        '
        Me.lblGuestRequestsPending.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblGuestRequestsPending.ForeColor = System.Drawing.Color.Red
        Me.lblGuestRequestsPending.Location = New System.Drawing.Point(435, 2)
        Me.lblGuestRequestsPending.Name = "lblGuestRequestsPending"
        Me.lblGuestRequestsPending.Size = New System.Drawing.Size(254, 16)
        Me.lblGuestRequestsPending.TabIndex = 222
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
        Me.pbOnCall.TabIndex = 221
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
        'pbMaintInfo
        '
        Me.pbMaintInfo.BackColor = System.Drawing.Color.Transparent
        Me.pbMaintInfo.Image = CType(resources.GetObject("pbMaintInfo.Image"), System.Drawing.Image)
        Me.pbMaintInfo.Location = New System.Drawing.Point(888, 53)
        Me.pbMaintInfo.Name = "pbMaintInfo"
        Me.pbMaintInfo.Size = New System.Drawing.Size(75, 30)
        Me.pbMaintInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbMaintInfo.TabIndex = 213
        Me.pbMaintInfo.TabStop = False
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
        'lblUser
        '
        Me.lblUser.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.lblUser.Location = New System.Drawing.Point(928, 2)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(96, 16)
        Me.lblUser.TabIndex = 211
        Me.lblUser.Text = "lblUser"
        Me.lblUser.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCS
        '
        Me.lblCS.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.lblCS.Location = New System.Drawing.Point(820, 2)
        Me.lblCS.Name = "lblCS"
        Me.lblCS.Size = New System.Drawing.Size(96, 16)
        Me.lblCS.TabIndex = 212
        Me.lblCS.Text = "lblCS"
        Me.lblCS.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        'pbLogo
        '
        Me.pbLogo.BackColor = System.Drawing.Color.Transparent
        Me.pbLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbLogo.Image = CType(resources.GetObject("pbLogo.Image"), System.Drawing.Image)
        Me.pbLogo.Location = New System.Drawing.Point(12, 9)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(82, 92)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo.TabIndex = 204
        Me.pbLogo.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.btnSubClose)
        Me.Panel2.Location = New System.Drawing.Point(10, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(80, 616)
        Me.Panel2.TabIndex = 138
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
        'frmMaintenance
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelSub)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1024, 768)
        Me.MinimizeBox = False
        Me.Name = "frmMaintenance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMain.ResumeLayout(False)
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSetup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbWarranty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPreMaint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbWorkOrders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSetup.ResumeLayout(False)
        CType(Me.pbSetupWarrantyItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSetupAssign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSetupMaintenance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraReports.ResumeLayout(False)
        CType(Me.pbPreventiveAnal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbWorkOrderAnal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSub.ResumeLayout(False)
        Me.SubPre.ResumeLayout(False)
        CType(Me.pbInfoPre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSubSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubInfo.ResumeLayout(False)
        CType(Me.pbInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubWarranty.ResumeLayout(False)
        CType(Me.pbInfoWarranty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbWarrantySearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubWorkOrders.ResumeLayout(False)
        CType(Me.pbInfoWO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbWorkOrderSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.subClose.ResumeLayout(False)
        CType(Me.pbSubClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pbOnCall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbVMOnline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMaintInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnQL_B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblGuestRequestsPending As Label
    Friend WithEvents pbOnCall As PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnSubClose As System.Windows.Forms.Button
End Class
