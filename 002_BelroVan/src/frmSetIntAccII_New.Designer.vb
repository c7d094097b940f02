Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntAccII_New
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntAccII_New))
        Me.grpWebRes = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboAllowGroups = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdAnalytics = New System.Windows.Forms.Button()
        Me.grpColors1 = New System.Windows.Forms.GroupBox()
        Me.cboBackColor = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboForeColor = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpArrivalTimeBox = New System.Windows.Forms.GroupBox()
        Me.grdArrivalTime = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.LstCCTypes = New System.Windows.Forms.ListView()
        Me.cmdRateSetup = New System.Windows.Forms.Button()
        Me.grpCloseOutDays = New System.Windows.Forms.GroupBox()
        Me.grdCloseDays = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpDefaults = New System.Windows.Forms.GroupBox()
        Me.cboDefMktSgmt = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboDefRefCode = New System.Windows.Forms.ComboBox()
        Me.cboDefRsnCode = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.grpGraphicPath = New System.Windows.Forms.GroupBox()
        Me.pbSecureLogo = New System.Windows.Forms.PictureBox()
        Me.pbBackGround = New System.Windows.Forms.PictureBox()
        Me.pbHeader = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtHdrWidth = New System.Windows.Forms.TextBox()
        Me.lblHdrHeight = New System.Windows.Forms.Label()
        Me.txtHdrHeight = New System.Windows.Forms.TextBox()
        Me.lblGraphicPath = New System.Windows.Forms.Label()
        Me.grpLayout = New System.Windows.Forms.GroupBox()
        Me.txtFooterHTML = New System.Windows.Forms.TextBox()
        Me.lblFooter = New System.Windows.Forms.Label()
        Me.txtHeaderHTML = New System.Windows.Forms.TextBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtChangeCancelPolicy = New System.Windows.Forms.TextBox()
        Me.txtDisclaimer = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.grpFunction = New System.Windows.Forms.GroupBox()
        Me.chkShowFixedFeesInDtl = New System.Windows.Forms.CheckBox()
        Me.cboSortRatesBy = New System.Windows.Forms.ComboBox()
        Me.lblSortRatesBy = New System.Windows.Forms.Label()
        Me.chkShowHeaderFooterHTML = New System.Windows.Forms.CheckBox()
        Me.chkShowExtras = New System.Windows.Forms.CheckBox()
        Me.lblMaxRooms = New System.Windows.Forms.Label()
        Me.txtMaxRooms = New System.Windows.Forms.TextBox()
        Me.lblMaxNights = New System.Windows.Forms.Label()
        Me.txtMaxNights = New System.Windows.Forms.TextBox()
        Me.chkCash = New System.Windows.Forms.CheckBox()
        Me.chkCancel = New System.Windows.Forms.CheckBox()
        Me.chkChange = New System.Windows.Forms.CheckBox()
        Me.chkAddress = New System.Windows.Forms.CheckBox()
        Me.chkPhones = New System.Windows.Forms.CheckBox()
        Me.cmdRoomTypeSetup = New System.Windows.Forms.Button()
        Me.cmdPackageSetup = New System.Windows.Forms.Button()
        Me.grpColors = New System.Windows.Forms.GroupBox()
        Me.txtStyleSheets = New System.Windows.Forms.TextBox()
        Me.cboSessionTimeout = New System.Windows.Forms.ComboBox()
        Me.lblSessionTimeout = New System.Windows.Forms.Label()
        Me.lblStyleSheets = New System.Windows.Forms.Label()
        Me.grpWebRes.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpColors1.SuspendLayout()
        Me.grpArrivalTimeBox.SuspendLayout()
        CType(Me.grdArrivalTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCloseOutDays.SuspendLayout()
        CType(Me.grdCloseDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDefaults.SuspendLayout()
        Me.grpGraphicPath.SuspendLayout()
        CType(Me.pbSecureLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBackGround, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLayout.SuspendLayout()
        Me.grpFunction.SuspendLayout()
        Me.grpColors.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpWebRes
        '
        Me.grpWebRes.Controls.Add(Me.GroupBox1)
        Me.grpWebRes.Controls.Add(Me.cmdAnalytics)
        Me.grpWebRes.Controls.Add(Me.grpColors1)
        Me.grpWebRes.Controls.Add(Me.grpArrivalTimeBox)
        Me.grpWebRes.Controls.Add(Me.LstCCTypes)
        Me.grpWebRes.Controls.Add(Me.cmdRateSetup)
        Me.grpWebRes.Controls.Add(Me.grpCloseOutDays)
        Me.grpWebRes.Controls.Add(Me.grpDefaults)
        Me.grpWebRes.Controls.Add(Me.grpGraphicPath)
        Me.grpWebRes.Controls.Add(Me.grpLayout)
        Me.grpWebRes.Controls.Add(Me.grpFunction)
        Me.grpWebRes.Controls.Add(Me.cmdRoomTypeSetup)
        Me.grpWebRes.Controls.Add(Me.cmdPackageSetup)
        Me.grpWebRes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpWebRes.Location = New System.Drawing.Point(4, 4)
        Me.grpWebRes.Name = "grpWebRes"
        Me.grpWebRes.Size = New System.Drawing.Size(908, 612)
        Me.grpWebRes.TabIndex = 6
        Me.grpWebRes.TabStop = False
        Me.grpWebRes.Text = "ONLINE RESERVATIONS"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboAllowGroups)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(567, 436)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 42)
        Me.GroupBox1.TabIndex = 186
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Groups"
        '
        'cboAllowGroups
        '
        Me.cboAllowGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAllowGroups.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAllowGroups.ItemHeight = 14
        Me.cboAllowGroups.Items.AddRange(New Object() {"NONE", "ALL", "SELF-PAY"})
        Me.cboAllowGroups.Location = New System.Drawing.Point(168, 13)
        Me.cboAllowGroups.Name = "cboAllowGroups"
        Me.cboAllowGroups.Size = New System.Drawing.Size(104, 22)
        Me.cboAllowGroups.TabIndex = 153
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(64, 17)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 15)
        Me.Label11.TabIndex = 152
        Me.Label11.Text = "Allow Groups:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAnalytics
        '
        Me.cmdAnalytics.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAnalytics.Location = New System.Drawing.Point(608, 300)
        Me.cmdAnalytics.Name = "cmdAnalytics"
        Me.cmdAnalytics.Size = New System.Drawing.Size(92, 27)
        Me.cmdAnalytics.TabIndex = 185
        Me.cmdAnalytics.Text = "Analytics"
        '
        'grpColors1
        '
        Me.grpColors1.Controls.Add(Me.cboBackColor)
        Me.grpColors1.Controls.Add(Me.Label5)
        Me.grpColors1.Controls.Add(Me.cboForeColor)
        Me.grpColors1.Controls.Add(Me.Label2)
        Me.grpColors1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpColors1.Location = New System.Drawing.Point(408, 560)
        Me.grpColors1.Name = "grpColors1"
        Me.grpColors1.Size = New System.Drawing.Size(308, 40)
        Me.grpColors1.TabIndex = 183
        Me.grpColors1.TabStop = False
        Me.grpColors1.Text = "Colors"
        Me.grpColors1.Visible = False
        '
        'cboBackColor
        '
        Me.cboBackColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBackColor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBackColor.ItemHeight = 14
        Me.cboBackColor.Location = New System.Drawing.Point(192, 16)
        Me.cboBackColor.Name = "cboBackColor"
        Me.cboBackColor.Size = New System.Drawing.Size(104, 22)
        Me.cboBackColor.TabIndex = 155
        Me.cboBackColor.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(152, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 18)
        Me.Label5.TabIndex = 154
        Me.Label5.Text = "Back:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Visible = False
        '
        'cboForeColor
        '
        Me.cboForeColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboForeColor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboForeColor.ItemHeight = 14
        Me.cboForeColor.Location = New System.Drawing.Point(48, 16)
        Me.cboForeColor.Name = "cboForeColor"
        Me.cboForeColor.Size = New System.Drawing.Size(104, 22)
        Me.cboForeColor.TabIndex = 153
        Me.cboForeColor.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 18)
        Me.Label2.TabIndex = 152
        Me.Label2.Text = "Fore:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Visible = False
        '
        'grpArrivalTimeBox
        '
        Me.grpArrivalTimeBox.Controls.Add(Me.grdArrivalTime)
        Me.grpArrivalTimeBox.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpArrivalTimeBox.Location = New System.Drawing.Point(248, 476)
        Me.grpArrivalTimeBox.Name = "grpArrivalTimeBox"
        Me.grpArrivalTimeBox.Size = New System.Drawing.Size(156, 128)
        Me.grpArrivalTimeBox.TabIndex = 178
        Me.grpArrivalTimeBox.TabStop = False
        Me.grpArrivalTimeBox.Text = "Arrival Time"
        '
        'grdArrivalTime
        '
        Me.grdArrivalTime.ColumnInfo = "6,0,0,0,0,100,Columns:"
        Me.grdArrivalTime.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdArrivalTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdArrivalTime.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdArrivalTime.Location = New System.Drawing.Point(8, 24)
        Me.grdArrivalTime.Name = "grdArrivalTime"
        Me.grdArrivalTime.Rows.Count = 1
        Me.grdArrivalTime.Rows.DefaultSize = 20
        Me.grdArrivalTime.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdArrivalTime.Size = New System.Drawing.Size(144, 104)
        Me.grdArrivalTime.StyleInfo = resources.GetString("grdArrivalTime.StyleInfo")
        Me.grdArrivalTime.TabIndex = 136
        '
        'LstCCTypes
        '
        Me.LstCCTypes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LstCCTypes.CheckBoxes = True
        Me.LstCCTypes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstCCTypes.FullRowSelect = True
        Me.LstCCTypes.HideSelection = False
        Me.LstCCTypes.Location = New System.Drawing.Point(4, 460)
        Me.LstCCTypes.MultiSelect = False
        Me.LstCCTypes.Name = "LstCCTypes"
        Me.LstCCTypes.Size = New System.Drawing.Size(240, 140)
        Me.LstCCTypes.TabIndex = 177
        Me.LstCCTypes.UseCompatibleStateImageBehavior = False
        Me.LstCCTypes.View = System.Windows.Forms.View.Details
        '
        'cmdRateSetup
        '
        Me.cmdRateSetup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRateSetup.Location = New System.Drawing.Point(509, 300)
        Me.cmdRateSetup.Name = "cmdRateSetup"
        Me.cmdRateSetup.Size = New System.Drawing.Size(92, 27)
        Me.cmdRateSetup.TabIndex = 176
        Me.cmdRateSetup.Text = "Rate Setup"
        '
        'grpCloseOutDays
        '
        Me.grpCloseOutDays.Controls.Add(Me.grdCloseDays)
        Me.grpCloseOutDays.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCloseOutDays.Location = New System.Drawing.Point(246, 328)
        Me.grpCloseOutDays.Name = "grpCloseOutDays"
        Me.grpCloseOutDays.Size = New System.Drawing.Size(318, 148)
        Me.grpCloseOutDays.TabIndex = 174
        Me.grpCloseOutDays.TabStop = False
        Me.grpCloseOutDays.Text = "Close Out Days"
        '
        'grdCloseDays
        '
        Me.grdCloseDays.ColumnInfo = "2,0,0,0,0,100,Columns:"
        Me.grdCloseDays.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdCloseDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCloseDays.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdCloseDays.Location = New System.Drawing.Point(8, 17)
        Me.grdCloseDays.Name = "grdCloseDays"
        Me.grdCloseDays.Rows.Count = 1
        Me.grdCloseDays.Rows.DefaultSize = 20
        Me.grdCloseDays.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdCloseDays.Size = New System.Drawing.Size(304, 119)
        Me.grdCloseDays.StyleInfo = resources.GetString("grdCloseDays.StyleInfo")
        Me.grdCloseDays.TabIndex = 135
        '
        'grpDefaults
        '
        Me.grpDefaults.Controls.Add(Me.cboDefMktSgmt)
        Me.grpDefaults.Controls.Add(Me.Label6)
        Me.grpDefaults.Controls.Add(Me.Label1)
        Me.grpDefaults.Controls.Add(Me.cboDefRefCode)
        Me.grpDefaults.Controls.Add(Me.cboDefRsnCode)
        Me.grpDefaults.Controls.Add(Me.Label10)
        Me.grpDefaults.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDefaults.Location = New System.Drawing.Point(1, 360)
        Me.grpDefaults.Name = "grpDefaults"
        Me.grpDefaults.Size = New System.Drawing.Size(244, 98)
        Me.grpDefaults.TabIndex = 165
        Me.grpDefaults.TabStop = False
        Me.grpDefaults.Text = "Defaults"
        '
        'cboDefMktSgmt
        '
        Me.cboDefMktSgmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefMktSgmt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefMktSgmt.ItemHeight = 14
        Me.cboDefMktSgmt.Location = New System.Drawing.Point(128, 16)
        Me.cboDefMktSgmt.Name = "cboDefMktSgmt"
        Me.cboDefMktSgmt.Size = New System.Drawing.Size(108, 22)
        Me.cboDefMktSgmt.TabIndex = 141
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(116, 18)
        Me.Label6.TabIndex = 140
        Me.Label6.Text = "Market Segment:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 18)
        Me.Label1.TabIndex = 143
        Me.Label1.Text = "Referral Method:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDefRefCode
        '
        Me.cboDefRefCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefRefCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefRefCode.ItemHeight = 14
        Me.cboDefRefCode.Location = New System.Drawing.Point(128, 44)
        Me.cboDefRefCode.Name = "cboDefRefCode"
        Me.cboDefRefCode.Size = New System.Drawing.Size(108, 22)
        Me.cboDefRefCode.TabIndex = 142
        '
        'cboDefRsnCode
        '
        Me.cboDefRsnCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefRsnCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefRsnCode.ItemHeight = 14
        Me.cboDefRsnCode.Location = New System.Drawing.Point(128, 72)
        Me.cboDefRsnCode.Name = "cboDefRsnCode"
        Me.cboDefRsnCode.Size = New System.Drawing.Size(108, 22)
        Me.cboDefRsnCode.TabIndex = 144
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(4, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 18)
        Me.Label10.TabIndex = 145
        Me.Label10.Text = "Reason For Stay:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpGraphicPath
        '
        Me.grpGraphicPath.Controls.Add(Me.pbSecureLogo)
        Me.grpGraphicPath.Controls.Add(Me.pbBackGround)
        Me.grpGraphicPath.Controls.Add(Me.pbHeader)
        Me.grpGraphicPath.Controls.Add(Me.Label3)
        Me.grpGraphicPath.Controls.Add(Me.txtHdrWidth)
        Me.grpGraphicPath.Controls.Add(Me.lblHdrHeight)
        Me.grpGraphicPath.Controls.Add(Me.txtHdrHeight)
        Me.grpGraphicPath.Controls.Add(Me.lblGraphicPath)
        Me.grpGraphicPath.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGraphicPath.Location = New System.Drawing.Point(568, 328)
        Me.grpGraphicPath.Name = "grpGraphicPath"
        Me.grpGraphicPath.Size = New System.Drawing.Size(340, 108)
        Me.grpGraphicPath.TabIndex = 175
        Me.grpGraphicPath.TabStop = False
        Me.grpGraphicPath.Text = "Graphics Path"
        '
        'pbSecureLogo
        '
        Me.pbSecureLogo.Image = CType(resources.GetObject("pbSecureLogo.Image"), System.Drawing.Image)
        Me.pbSecureLogo.Location = New System.Drawing.Point(176, 71)
        Me.pbSecureLogo.Name = "pbSecureLogo"
        Me.pbSecureLogo.Size = New System.Drawing.Size(152, 32)
        Me.pbSecureLogo.TabIndex = 177
        Me.pbSecureLogo.TabStop = False
        Me.pbSecureLogo.Visible = False
        '
        'pbBackGround
        '
        Me.pbBackGround.Image = CType(resources.GetObject("pbBackGround.Image"), System.Drawing.Image)
        Me.pbBackGround.Location = New System.Drawing.Point(176, 40)
        Me.pbBackGround.Name = "pbBackGround"
        Me.pbBackGround.Size = New System.Drawing.Size(152, 32)
        Me.pbBackGround.TabIndex = 176
        Me.pbBackGround.TabStop = False
        Me.pbBackGround.Visible = False
        '
        'pbHeader
        '
        Me.pbHeader.Image = CType(resources.GetObject("pbHeader.Image"), System.Drawing.Image)
        Me.pbHeader.Location = New System.Drawing.Point(6, 71)
        Me.pbHeader.Name = "pbHeader"
        Me.pbHeader.Size = New System.Drawing.Size(152, 32)
        Me.pbHeader.TabIndex = 175
        Me.pbHeader.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(92, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 173
        Me.Label3.Text = "Wd:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtHdrWidth
        '
        Me.txtHdrWidth.Location = New System.Drawing.Point(128, 41)
        Me.txtHdrWidth.MaxLength = 4
        Me.txtHdrWidth.Multiline = True
        Me.txtHdrWidth.Name = "txtHdrWidth"
        Me.txtHdrWidth.Size = New System.Drawing.Size(44, 24)
        Me.txtHdrWidth.TabIndex = 172
        '
        'lblHdrHeight
        '
        Me.lblHdrHeight.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdrHeight.Location = New System.Drawing.Point(8, 48)
        Me.lblHdrHeight.Name = "lblHdrHeight"
        Me.lblHdrHeight.Size = New System.Drawing.Size(24, 16)
        Me.lblHdrHeight.TabIndex = 171
        Me.lblHdrHeight.Text = "Ht:"
        Me.lblHdrHeight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtHdrHeight
        '
        Me.txtHdrHeight.Location = New System.Drawing.Point(36, 41)
        Me.txtHdrHeight.MaxLength = 4
        Me.txtHdrHeight.Multiline = True
        Me.txtHdrHeight.Name = "txtHdrHeight"
        Me.txtHdrHeight.Size = New System.Drawing.Size(44, 24)
        Me.txtHdrHeight.TabIndex = 170
        '
        'lblGraphicPath
        '
        Me.lblGraphicPath.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblGraphicPath.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGraphicPath.Location = New System.Drawing.Point(12, 20)
        Me.lblGraphicPath.Name = "lblGraphicPath"
        Me.lblGraphicPath.Size = New System.Drawing.Size(316, 16)
        Me.lblGraphicPath.TabIndex = 167
        Me.lblGraphicPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpLayout
        '
        Me.grpLayout.Controls.Add(Me.txtFooterHTML)
        Me.grpLayout.Controls.Add(Me.lblFooter)
        Me.grpLayout.Controls.Add(Me.txtHeaderHTML)
        Me.grpLayout.Controls.Add(Me.lblHeader)
        Me.grpLayout.Controls.Add(Me.Label4)
        Me.grpLayout.Controls.Add(Me.txtChangeCancelPolicy)
        Me.grpLayout.Controls.Add(Me.txtDisclaimer)
        Me.grpLayout.Controls.Add(Me.Label7)
        Me.grpLayout.Controls.Add(Me.Label8)
        Me.grpLayout.Location = New System.Drawing.Point(244, 28)
        Me.grpLayout.Name = "grpLayout"
        Me.grpLayout.Size = New System.Drawing.Size(664, 268)
        Me.grpLayout.TabIndex = 164
        Me.grpLayout.TabStop = False
        Me.grpLayout.Text = "Content"
        '
        'txtFooterHTML
        '
        Me.txtFooterHTML.Location = New System.Drawing.Point(114, 207)
        Me.txtFooterHTML.MaxLength = 0
        Me.txtFooterHTML.Multiline = True
        Me.txtFooterHTML.Name = "txtFooterHTML"
        Me.txtFooterHTML.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFooterHTML.Size = New System.Drawing.Size(544, 52)
        Me.txtFooterHTML.TabIndex = 173
        '
        'lblFooter
        '
        Me.lblFooter.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFooter.Location = New System.Drawing.Point(8, 204)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(100, 20)
        Me.lblFooter.TabIndex = 174
        Me.lblFooter.Text = "Footer:"
        Me.lblFooter.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtHeaderHTML
        '
        Me.txtHeaderHTML.Location = New System.Drawing.Point(114, 150)
        Me.txtHeaderHTML.MaxLength = 0
        Me.txtHeaderHTML.Multiline = True
        Me.txtHeaderHTML.Name = "txtHeaderHTML"
        Me.txtHeaderHTML.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHeaderHTML.Size = New System.Drawing.Size(544, 52)
        Me.txtHeaderHTML.TabIndex = 171
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(8, 148)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(100, 20)
        Me.lblHeader.TabIndex = 172
        Me.lblHeader.Text = "Header:"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(648, 12)
        Me.Label4.TabIndex = 170
        Me.Label4.Text = "<BR> For New Line   -   <B> Bold Text </B>   -   <I> Italic Text </I>"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtChangeCancelPolicy
        '
        Me.txtChangeCancelPolicy.Location = New System.Drawing.Point(114, 93)
        Me.txtChangeCancelPolicy.MaxLength = 3998
        Me.txtChangeCancelPolicy.Multiline = True
        Me.txtChangeCancelPolicy.Name = "txtChangeCancelPolicy"
        Me.txtChangeCancelPolicy.Size = New System.Drawing.Size(544, 52)
        Me.txtChangeCancelPolicy.TabIndex = 2
        '
        'txtDisclaimer
        '
        Me.txtDisclaimer.Location = New System.Drawing.Point(114, 36)
        Me.txtDisclaimer.MaxLength = 3998
        Me.txtDisclaimer.Multiline = True
        Me.txtDisclaimer.Name = "txtDisclaimer"
        Me.txtDisclaimer.Size = New System.Drawing.Size(544, 52)
        Me.txtDisclaimer.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 32)
        Me.Label7.TabIndex = 77
        Me.Label7.Text = "Change/Cancel Policy:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 20)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "Disclaimer:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpFunction
        '
        Me.grpFunction.Controls.Add(Me.chkShowFixedFeesInDtl)
        Me.grpFunction.Controls.Add(Me.cboSortRatesBy)
        Me.grpFunction.Controls.Add(Me.lblSortRatesBy)
        Me.grpFunction.Controls.Add(Me.chkShowHeaderFooterHTML)
        Me.grpFunction.Controls.Add(Me.chkShowExtras)
        Me.grpFunction.Controls.Add(Me.lblMaxRooms)
        Me.grpFunction.Controls.Add(Me.txtMaxRooms)
        Me.grpFunction.Controls.Add(Me.lblMaxNights)
        Me.grpFunction.Controls.Add(Me.txtMaxNights)
        Me.grpFunction.Controls.Add(Me.chkCash)
        Me.grpFunction.Controls.Add(Me.chkCancel)
        Me.grpFunction.Controls.Add(Me.chkChange)
        Me.grpFunction.Controls.Add(Me.chkAddress)
        Me.grpFunction.Controls.Add(Me.chkPhones)
        Me.grpFunction.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFunction.Location = New System.Drawing.Point(0, 16)
        Me.grpFunction.Name = "grpFunction"
        Me.grpFunction.Size = New System.Drawing.Size(244, 260)
        Me.grpFunction.TabIndex = 123
        Me.grpFunction.TabStop = False
        Me.grpFunction.Text = "Functionality"
        '
        'chkShowFixedFeesInDtl
        '
        Me.chkShowFixedFeesInDtl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkShowFixedFeesInDtl.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowFixedFeesInDtl.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowFixedFeesInDtl.Location = New System.Drawing.Point(4, 157)
        Me.chkShowFixedFeesInDtl.Name = "chkShowFixedFeesInDtl"
        Me.chkShowFixedFeesInDtl.Size = New System.Drawing.Size(216, 20)
        Me.chkShowFixedFeesInDtl.TabIndex = 180
        Me.chkShowFixedFeesInDtl.Text = "Show Fixed Fees in Detail"
        Me.chkShowFixedFeesInDtl.UseVisualStyleBackColor = False
        '
        'cboSortRatesBy
        '
        Me.cboSortRatesBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortRatesBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSortRatesBy.ItemHeight = 14
        Me.cboSortRatesBy.Items.AddRange(New Object() {"Rate Plan", "Room Type"})
        Me.cboSortRatesBy.Location = New System.Drawing.Point(132, 232)
        Me.cboSortRatesBy.Name = "cboSortRatesBy"
        Me.cboSortRatesBy.Size = New System.Drawing.Size(92, 22)
        Me.cboSortRatesBy.TabIndex = 179
        '
        'lblSortRatesBy
        '
        Me.lblSortRatesBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortRatesBy.Location = New System.Drawing.Point(4, 233)
        Me.lblSortRatesBy.Name = "lblSortRatesBy"
        Me.lblSortRatesBy.Size = New System.Drawing.Size(128, 20)
        Me.lblSortRatesBy.TabIndex = 178
        Me.lblSortRatesBy.Text = "Sort Rates By:"
        Me.lblSortRatesBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkShowHeaderFooterHTML
        '
        Me.chkShowHeaderFooterHTML.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkShowHeaderFooterHTML.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowHeaderFooterHTML.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowHeaderFooterHTML.Location = New System.Drawing.Point(4, 138)
        Me.chkShowHeaderFooterHTML.Name = "chkShowHeaderFooterHTML"
        Me.chkShowHeaderFooterHTML.Size = New System.Drawing.Size(216, 17)
        Me.chkShowHeaderFooterHTML.TabIndex = 177
        Me.chkShowHeaderFooterHTML.Text = "Show Header/Footer"
        Me.chkShowHeaderFooterHTML.UseVisualStyleBackColor = False
        '
        'chkShowExtras
        '
        Me.chkShowExtras.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkShowExtras.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowExtras.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowExtras.Location = New System.Drawing.Point(4, 118)
        Me.chkShowExtras.Name = "chkShowExtras"
        Me.chkShowExtras.Size = New System.Drawing.Size(216, 18)
        Me.chkShowExtras.TabIndex = 176
        Me.chkShowExtras.Text = "Show Extras"
        Me.chkShowExtras.UseVisualStyleBackColor = False
        '
        'lblMaxRooms
        '
        Me.lblMaxRooms.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxRooms.Location = New System.Drawing.Point(4, 207)
        Me.lblMaxRooms.Name = "lblMaxRooms"
        Me.lblMaxRooms.Size = New System.Drawing.Size(128, 20)
        Me.lblMaxRooms.TabIndex = 175
        Me.lblMaxRooms.Text = "Max # Rooms:"
        Me.lblMaxRooms.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMaxRooms
        '
        Me.txtMaxRooms.Location = New System.Drawing.Point(172, 205)
        Me.txtMaxRooms.MaxLength = 4
        Me.txtMaxRooms.Multiline = True
        Me.txtMaxRooms.Name = "txtMaxRooms"
        Me.txtMaxRooms.Size = New System.Drawing.Size(48, 24)
        Me.txtMaxRooms.TabIndex = 174
        '
        'lblMaxNights
        '
        Me.lblMaxNights.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxNights.Location = New System.Drawing.Point(4, 181)
        Me.lblMaxNights.Name = "lblMaxNights"
        Me.lblMaxNights.Size = New System.Drawing.Size(128, 20)
        Me.lblMaxNights.TabIndex = 173
        Me.lblMaxNights.Text = "Max # Nights:"
        Me.lblMaxNights.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMaxNights
        '
        Me.txtMaxNights.Location = New System.Drawing.Point(173, 179)
        Me.txtMaxNights.MaxLength = 4
        Me.txtMaxNights.Multiline = True
        Me.txtMaxNights.Name = "txtMaxNights"
        Me.txtMaxNights.Size = New System.Drawing.Size(48, 24)
        Me.txtMaxNights.TabIndex = 172
        '
        'chkCash
        '
        Me.chkCash.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkCash.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCash.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCash.Location = New System.Drawing.Point(4, 58)
        Me.chkCash.Name = "chkCash"
        Me.chkCash.Size = New System.Drawing.Size(216, 18)
        Me.chkCash.TabIndex = 137
        Me.chkCash.Text = "Allow Cash"
        Me.chkCash.UseVisualStyleBackColor = False
        '
        'chkCancel
        '
        Me.chkCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkCancel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCancel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCancel.Location = New System.Drawing.Point(4, 38)
        Me.chkCancel.Name = "chkCancel"
        Me.chkCancel.Size = New System.Drawing.Size(216, 18)
        Me.chkCancel.TabIndex = 136
        Me.chkCancel.Text = "Allow Cancel"
        Me.chkCancel.UseVisualStyleBackColor = False
        '
        'chkChange
        '
        Me.chkChange.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkChange.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkChange.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChange.Location = New System.Drawing.Point(4, 18)
        Me.chkChange.Name = "chkChange"
        Me.chkChange.Size = New System.Drawing.Size(216, 18)
        Me.chkChange.TabIndex = 135
        Me.chkChange.Text = "Allow Change"
        Me.chkChange.UseVisualStyleBackColor = False
        '
        'chkAddress
        '
        Me.chkAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkAddress.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAddress.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddress.Location = New System.Drawing.Point(4, 78)
        Me.chkAddress.Name = "chkAddress"
        Me.chkAddress.Size = New System.Drawing.Size(216, 18)
        Me.chkAddress.TabIndex = 168
        Me.chkAddress.Text = "Include Hotel Address"
        Me.chkAddress.UseVisualStyleBackColor = False
        '
        'chkPhones
        '
        Me.chkPhones.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.chkPhones.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPhones.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhones.Location = New System.Drawing.Point(4, 98)
        Me.chkPhones.Name = "chkPhones"
        Me.chkPhones.Size = New System.Drawing.Size(216, 18)
        Me.chkPhones.TabIndex = 169
        Me.chkPhones.Text = "Include Hotel Phones/Email"
        Me.chkPhones.UseVisualStyleBackColor = False
        '
        'cmdRoomTypeSetup
        '
        Me.cmdRoomTypeSetup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRoomTypeSetup.Location = New System.Drawing.Point(248, 300)
        Me.cmdRoomTypeSetup.Name = "cmdRoomTypeSetup"
        Me.cmdRoomTypeSetup.Size = New System.Drawing.Size(136, 27)
        Me.cmdRoomTypeSetup.TabIndex = 171
        Me.cmdRoomTypeSetup.Text = "Room Type Setup"
        '
        'cmdPackageSetup
        '
        Me.cmdPackageSetup.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPackageSetup.Location = New System.Drawing.Point(389, 300)
        Me.cmdPackageSetup.Name = "cmdPackageSetup"
        Me.cmdPackageSetup.Size = New System.Drawing.Size(115, 27)
        Me.cmdPackageSetup.TabIndex = 172
        Me.cmdPackageSetup.Text = "Package Setup"
        '
        'grpColors
        '
        Me.grpColors.Controls.Add(Me.txtStyleSheets)
        Me.grpColors.Controls.Add(Me.cboSessionTimeout)
        Me.grpColors.Controls.Add(Me.lblSessionTimeout)
        Me.grpColors.Controls.Add(Me.lblStyleSheets)
        Me.grpColors.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpColors.Location = New System.Drawing.Point(5, 281)
        Me.grpColors.Name = "grpColors"
        Me.grpColors.Size = New System.Drawing.Size(244, 79)
        Me.grpColors.TabIndex = 167
        Me.grpColors.TabStop = False
        Me.grpColors.Text = "Colors && Timeout"
        '
        'txtStyleSheets
        '
        Me.txtStyleSheets.Location = New System.Drawing.Point(56, 20)
        Me.txtStyleSheets.MaxLength = 100
        Me.txtStyleSheets.Name = "txtStyleSheets"
        Me.txtStyleSheets.Size = New System.Drawing.Size(176, 23)
        Me.txtStyleSheets.TabIndex = 187
        '
        'cboSessionTimeout
        '
        Me.cboSessionTimeout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSessionTimeout.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSessionTimeout.ItemHeight = 14
        Me.cboSessionTimeout.Location = New System.Drawing.Point(186, 49)
        Me.cboSessionTimeout.Name = "cboSessionTimeout"
        Me.cboSessionTimeout.Size = New System.Drawing.Size(48, 22)
        Me.cboSessionTimeout.TabIndex = 186
        '
        'lblSessionTimeout
        '
        Me.lblSessionTimeout.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblSessionTimeout.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSessionTimeout.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSessionTimeout.Location = New System.Drawing.Point(8, 53)
        Me.lblSessionTimeout.Name = "lblSessionTimeout"
        Me.lblSessionTimeout.Size = New System.Drawing.Size(172, 12)
        Me.lblSessionTimeout.TabIndex = 185
        Me.lblSessionTimeout.Text = "Session Timeout (in Mins):"
        Me.lblSessionTimeout.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStyleSheets
        '
        Me.lblStyleSheets.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblStyleSheets.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStyleSheets.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblStyleSheets.Location = New System.Drawing.Point(8, 24)
        Me.lblStyleSheets.Name = "lblStyleSheets"
        Me.lblStyleSheets.Size = New System.Drawing.Size(44, 18)
        Me.lblStyleSheets.TabIndex = 183
        Me.lblStyleSheets.Text = "Style:"
        Me.lblStyleSheets.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSetIntAccII_New
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 620)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpColors)
        Me.Controls.Add(Me.grpWebRes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetIntAccII_New"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpWebRes.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpColors1.ResumeLayout(False)
        Me.grpArrivalTimeBox.ResumeLayout(False)
        CType(Me.grdArrivalTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCloseOutDays.ResumeLayout(False)
        CType(Me.grdCloseDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDefaults.ResumeLayout(False)
        Me.grpGraphicPath.ResumeLayout(False)
        Me.grpGraphicPath.PerformLayout()
        CType(Me.pbSecureLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBackGround, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLayout.ResumeLayout(False)
        Me.grpLayout.PerformLayout()
        Me.grpFunction.ResumeLayout(False)
        Me.grpFunction.PerformLayout()
        Me.grpColors.ResumeLayout(False)
        Me.grpColors.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents grpWebRes As System.Windows.Forms.GroupBox
    Friend WithEvents grpLayout As System.Windows.Forms.GroupBox
    Friend WithEvents grpFunction As System.Windows.Forms.GroupBox
    Friend WithEvents chkChange As System.Windows.Forms.CheckBox
    Friend WithEvents chkCancel As System.Windows.Forms.CheckBox
    Friend WithEvents chkCash As System.Windows.Forms.CheckBox
    Friend WithEvents cboDefMktSgmt As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboDefRefCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboDefRsnCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtChangeCancelPolicy As System.Windows.Forms.TextBox
    Friend WithEvents txtDisclaimer As System.Windows.Forms.TextBox
    Friend WithEvents chkAddress As System.Windows.Forms.CheckBox
    Friend WithEvents chkPhones As System.Windows.Forms.CheckBox
    Friend WithEvents lblMaxNights As System.Windows.Forms.Label
    Friend WithEvents txtMaxNights As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxRooms As System.Windows.Forms.Label
    Friend WithEvents txtMaxRooms As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpDefaults As System.Windows.Forms.GroupBox
    Friend WithEvents grpColors As System.Windows.Forms.GroupBox
    Friend WithEvents chkShowExtras As System.Windows.Forms.CheckBox
    Friend WithEvents cmdRoomTypeSetup As System.Windows.Forms.Button
    Friend WithEvents grpCloseOutDays As System.Windows.Forms.GroupBox
    Friend WithEvents grdCloseDays As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents grpGraphicPath As System.Windows.Forms.GroupBox
    Friend WithEvents pbSecureLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pbBackGround As System.Windows.Forms.PictureBox
    Friend WithEvents pbHeader As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtHdrWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblHdrHeight As System.Windows.Forms.Label
    Friend WithEvents txtHdrHeight As System.Windows.Forms.TextBox
    Friend WithEvents lblGraphicPath As System.Windows.Forms.Label
    Friend WithEvents lblFooter As System.Windows.Forms.Label
    Friend WithEvents cmdPackageSetup As System.Windows.Forms.Button
    Friend WithEvents txtFooterHTML As System.Windows.Forms.TextBox
    Friend WithEvents txtHeaderHTML As System.Windows.Forms.TextBox
    Friend WithEvents chkShowHeaderFooterHTML As System.Windows.Forms.CheckBox
    Friend WithEvents cmdRateSetup As System.Windows.Forms.Button
    Friend WithEvents LstCCTypes As System.Windows.Forms.ListView
    Friend WithEvents grpArrivalTimeBox As System.Windows.Forms.GroupBox
    Friend WithEvents grdArrivalTime As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblSortRatesBy As System.Windows.Forms.Label
    Friend WithEvents cboSortRatesBy As System.Windows.Forms.ComboBox
    Friend WithEvents grpColors1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboBackColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboForeColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblStyleSheets As System.Windows.Forms.Label
    Friend WithEvents cboSessionTimeout As System.Windows.Forms.ComboBox
    Friend WithEvents lblSessionTimeout As System.Windows.Forms.Label
    Friend WithEvents cmdAnalytics As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboAllowGroups As System.Windows.Forms.ComboBox
    Friend WithEvents txtStyleSheets As System.Windows.Forms.TextBox
    Friend WithEvents chkShowFixedFeesInDtl As System.Windows.Forms.CheckBox
End Class
