<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntAccII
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

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents grpWebRes As System.Windows.Forms.GroupBox
    Friend WithEvents grpRoomTypes As System.Windows.Forms.GroupBox
    Friend WithEvents grdRoomTypes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grpLayout As System.Windows.Forms.GroupBox
    Friend WithEvents grpFunction As System.Windows.Forms.GroupBox
    Friend WithEvents grpPromoCodes As System.Windows.Forms.GroupBox
    Friend WithEvents grdPromoCodes As C1.Win.C1FlexGrid.C1FlexGrid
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
    Friend WithEvents grpGraphicPath As System.Windows.Forms.GroupBox
    Friend WithEvents lblGraphicPath As System.Windows.Forms.Label
    Friend WithEvents chkAddress As System.Windows.Forms.CheckBox
    Friend WithEvents chkPhones As System.Windows.Forms.CheckBox
    Friend WithEvents txtHdrHeight As System.Windows.Forms.TextBox
    Friend WithEvents lblHdrHeight As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtHdrWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxNights As System.Windows.Forms.Label
    Friend WithEvents txtMaxNights As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxRooms As System.Windows.Forms.Label
    Friend WithEvents txtMaxRooms As System.Windows.Forms.TextBox
    Friend WithEvents grpCloseOutDays As System.Windows.Forms.GroupBox
    Friend WithEvents grdCloseDays As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboRoomTypes As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblAmenities As System.Windows.Forms.Label
    Public WithEvents txtAmenities As System.Windows.Forms.TextBox
    Friend WithEvents grpDefaults As System.Windows.Forms.GroupBox
    Friend WithEvents grpColors As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboBackColor As System.Windows.Forms.ComboBox
    Friend WithEvents cboForeColor As System.Windows.Forms.ComboBox
    Friend WithEvents pbHeader As System.Windows.Forms.PictureBox
    Friend WithEvents pbBackGround As System.Windows.Forms.PictureBox
    Friend WithEvents pbSecureLogo As System.Windows.Forms.PictureBox
    Friend WithEvents chkShowExtras As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntAccII))
        Me.grpWebRes = New System.Windows.Forms.GroupBox()
        Me.grpPromoCodes = New System.Windows.Forms.GroupBox()
        Me.grdPromoCodes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpCloseOutDays = New System.Windows.Forms.GroupBox()
        Me.grdCloseDays = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpRoomTypes = New System.Windows.Forms.GroupBox()
        Me.grdRoomTypes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpLayout = New System.Windows.Forms.GroupBox()
        Me.lblAmenities = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAmenities = New System.Windows.Forms.TextBox()
        Me.cboRoomTypes = New System.Windows.Forms.ComboBox()
        Me.txtChangeCancelPolicy = New System.Windows.Forms.TextBox()
        Me.txtDisclaimer = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.grpGraphicPath = New System.Windows.Forms.GroupBox()
        Me.pbSecureLogo = New System.Windows.Forms.PictureBox()
        Me.pbBackGround = New System.Windows.Forms.PictureBox()
        Me.pbHeader = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtHdrWidth = New System.Windows.Forms.TextBox()
        Me.lblHdrHeight = New System.Windows.Forms.Label()
        Me.txtHdrHeight = New System.Windows.Forms.TextBox()
        Me.lblGraphicPath = New System.Windows.Forms.Label()
        Me.grpDefaults = New System.Windows.Forms.GroupBox()
        Me.cboDefMktSgmt = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboDefRefCode = New System.Windows.Forms.ComboBox()
        Me.cboDefRsnCode = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.grpColors = New System.Windows.Forms.GroupBox()
        Me.cboBackColor = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboForeColor = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpFunction = New System.Windows.Forms.GroupBox()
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
        Me.grpWebRes.SuspendLayout()
        Me.grpPromoCodes.SuspendLayout()
        CType(Me.grdPromoCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCloseOutDays.SuspendLayout()
        CType(Me.grdCloseDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRoomTypes.SuspendLayout()
        CType(Me.grdRoomTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLayout.SuspendLayout()
        Me.grpGraphicPath.SuspendLayout()
        CType(Me.pbSecureLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbBackGround, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDefaults.SuspendLayout()
        Me.grpColors.SuspendLayout()
        Me.grpFunction.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpWebRes
        '
        Me.grpWebRes.Controls.Add(Me.grpPromoCodes)
        Me.grpWebRes.Controls.Add(Me.grpCloseOutDays)
        Me.grpWebRes.Controls.Add(Me.grpRoomTypes)
        Me.grpWebRes.Controls.Add(Me.grpLayout)
        Me.grpWebRes.Controls.Add(Me.grpDefaults)
        Me.grpWebRes.Controls.Add(Me.grpColors)
        Me.grpWebRes.Controls.Add(Me.grpFunction)
        Me.grpWebRes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpWebRes.Location = New System.Drawing.Point(4, 4)
        Me.grpWebRes.Name = "grpWebRes"
        Me.grpWebRes.Size = New System.Drawing.Size(908, 628)
        Me.grpWebRes.TabIndex = 6
        Me.grpWebRes.TabStop = False
        Me.grpWebRes.Text = "ONLINE RESERVATIONS"
        '
        'grpPromoCodes
        '
        Me.grpPromoCodes.Controls.Add(Me.grdPromoCodes)
        Me.grpPromoCodes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPromoCodes.Location = New System.Drawing.Point(336, 400)
        Me.grpPromoCodes.Name = "grpPromoCodes"
        Me.grpPromoCodes.Size = New System.Drawing.Size(572, 228)
        Me.grpPromoCodes.TabIndex = 149
        Me.grpPromoCodes.TabStop = False
        Me.grpPromoCodes.Text = "Source / Promo Codes"
        '
        'grdPromoCodes
        '
        Me.grdPromoCodes.ColumnInfo = "6,0,0,0,0,100,Columns:"
        Me.grdPromoCodes.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdPromoCodes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPromoCodes.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdPromoCodes.Location = New System.Drawing.Point(8, 20)
        Me.grdPromoCodes.Name = "grdPromoCodes"
        Me.grdPromoCodes.Rows.Count = 1
        Me.grdPromoCodes.Rows.DefaultSize = 20
        Me.grdPromoCodes.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdPromoCodes.Size = New System.Drawing.Size(556, 200)
        Me.grdPromoCodes.StyleInfo = resources.GetString("grdPromoCodes.StyleInfo")
        Me.grdPromoCodes.TabIndex = 136
        '
        'grpCloseOutDays
        '
        Me.grpCloseOutDays.Controls.Add(Me.grdCloseDays)
        Me.grpCloseOutDays.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCloseOutDays.Location = New System.Drawing.Point(0, 520)
        Me.grpCloseOutDays.Name = "grpCloseOutDays"
        Me.grpCloseOutDays.Size = New System.Drawing.Size(340, 108)
        Me.grpCloseOutDays.TabIndex = 166
        Me.grpCloseOutDays.TabStop = False
        Me.grpCloseOutDays.Text = "Close Out Days"
        '
        'grdCloseDays
        '
        Me.grdCloseDays.ColumnInfo = "2,0,0,0,0,100,Columns:"
        Me.grdCloseDays.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdCloseDays.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCloseDays.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdCloseDays.Location = New System.Drawing.Point(8, 17)
        Me.grdCloseDays.Name = "grdCloseDays"
        Me.grdCloseDays.Rows.Count = 1
        Me.grdCloseDays.Rows.DefaultSize = 20
        Me.grdCloseDays.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdCloseDays.Size = New System.Drawing.Size(324, 84)
        Me.grdCloseDays.StyleInfo = resources.GetString("grdCloseDays.StyleInfo")
        Me.grdCloseDays.TabIndex = 135
        '
        'grpRoomTypes
        '
        Me.grpRoomTypes.Controls.Add(Me.grdRoomTypes)
        Me.grpRoomTypes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRoomTypes.Location = New System.Drawing.Point(0, 400)
        Me.grpRoomTypes.Name = "grpRoomTypes"
        Me.grpRoomTypes.Size = New System.Drawing.Size(340, 128)
        Me.grpRoomTypes.TabIndex = 132
        Me.grpRoomTypes.TabStop = False
        Me.grpRoomTypes.Text = "Room Types"
        '
        'grdRoomTypes
        '
        Me.grdRoomTypes.ColumnInfo = "4,0,0,0,0,100,Columns:"
        Me.grdRoomTypes.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdRoomTypes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRoomTypes.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdRoomTypes.Location = New System.Drawing.Point(8, 20)
        Me.grdRoomTypes.Name = "grdRoomTypes"
        Me.grdRoomTypes.Rows.Count = 1
        Me.grdRoomTypes.Rows.DefaultSize = 20
        Me.grdRoomTypes.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdRoomTypes.Size = New System.Drawing.Size(324, 100)
        Me.grdRoomTypes.StyleInfo = resources.GetString("grdRoomTypes.StyleInfo")
        Me.grdRoomTypes.TabIndex = 135
        '
        'grpLayout
        '
        Me.grpLayout.Controls.Add(Me.lblAmenities)
        Me.grpLayout.Controls.Add(Me.Label4)
        Me.grpLayout.Controls.Add(Me.txtAmenities)
        Me.grpLayout.Controls.Add(Me.cboRoomTypes)
        Me.grpLayout.Controls.Add(Me.txtChangeCancelPolicy)
        Me.grpLayout.Controls.Add(Me.txtDisclaimer)
        Me.grpLayout.Controls.Add(Me.Label7)
        Me.grpLayout.Controls.Add(Me.Label8)
        Me.grpLayout.Controls.Add(Me.grpGraphicPath)
        Me.grpLayout.Location = New System.Drawing.Point(240, 28)
        Me.grpLayout.Name = "grpLayout"
        Me.grpLayout.Size = New System.Drawing.Size(668, 376)
        Me.grpLayout.TabIndex = 164
        Me.grpLayout.TabStop = False
        Me.grpLayout.Text = "Content"
        '
        'lblAmenities
        '
        Me.lblAmenities.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmenities.Location = New System.Drawing.Point(8, 248)
        Me.lblAmenities.Name = "lblAmenities"
        Me.lblAmenities.Size = New System.Drawing.Size(100, 16)
        Me.lblAmenities.TabIndex = 171
        Me.lblAmenities.Text = "Amenities:"
        Me.lblAmenities.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(648, 28)
        Me.Label4.TabIndex = 170
        Me.Label4.Text = "<BR> For New Line   -   <B> Bold Text </B>   -   <I> Italic Text </I>"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAmenities
        '
        Me.txtAmenities.Location = New System.Drawing.Point(112, 248)
        Me.txtAmenities.MaxLength = 500
        Me.txtAmenities.Multiline = True
        Me.txtAmenities.Name = "txtAmenities"
        Me.txtAmenities.Size = New System.Drawing.Size(544, 40)
        Me.txtAmenities.TabIndex = 169
        '
        'cboRoomTypes
        '
        Me.cboRoomTypes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRoomTypes.ItemHeight = 14
        Me.cboRoomTypes.Location = New System.Drawing.Point(4, 264)
        Me.cboRoomTypes.Name = "cboRoomTypes"
        Me.cboRoomTypes.Size = New System.Drawing.Size(108, 22)
        Me.cboRoomTypes.TabIndex = 168
        '
        'txtChangeCancelPolicy
        '
        Me.txtChangeCancelPolicy.Location = New System.Drawing.Point(112, 148)
        Me.txtChangeCancelPolicy.MaxLength = 3998
        Me.txtChangeCancelPolicy.Multiline = True
        Me.txtChangeCancelPolicy.Name = "txtChangeCancelPolicy"
        Me.txtChangeCancelPolicy.Size = New System.Drawing.Size(544, 96)
        Me.txtChangeCancelPolicy.TabIndex = 2
        '
        'txtDisclaimer
        '
        Me.txtDisclaimer.Location = New System.Drawing.Point(112, 52)
        Me.txtDisclaimer.MaxLength = 3998
        Me.txtDisclaimer.Multiline = True
        Me.txtDisclaimer.Name = "txtDisclaimer"
        Me.txtDisclaimer.Size = New System.Drawing.Size(544, 92)
        Me.txtDisclaimer.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 48)
        Me.Label7.TabIndex = 77
        Me.Label7.Text = "Change/Cancel Policy:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 28)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "Disclaimer:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.grpGraphicPath.Location = New System.Drawing.Point(0, 292)
        Me.grpGraphicPath.Name = "grpGraphicPath"
        Me.grpGraphicPath.Size = New System.Drawing.Size(668, 86)
        Me.grpGraphicPath.TabIndex = 167
        Me.grpGraphicPath.TabStop = False
        Me.grpGraphicPath.Text = "Graphics Path"
        '
        'pbSecureLogo
        '
        Me.pbSecureLogo.Image = CType(resources.GetObject("pbSecureLogo.Image"), System.Drawing.Image)
        Me.pbSecureLogo.Location = New System.Drawing.Point(508, 44)
        Me.pbSecureLogo.Name = "pbSecureLogo"
        Me.pbSecureLogo.Size = New System.Drawing.Size(152, 32)
        Me.pbSecureLogo.TabIndex = 177
        Me.pbSecureLogo.TabStop = False
        '
        'pbBackGround
        '
        Me.pbBackGround.Image = CType(resources.GetObject("pbBackGround.Image"), System.Drawing.Image)
        Me.pbBackGround.Location = New System.Drawing.Point(340, 44)
        Me.pbBackGround.Name = "pbBackGround"
        Me.pbBackGround.Size = New System.Drawing.Size(152, 32)
        Me.pbBackGround.TabIndex = 176
        Me.pbBackGround.TabStop = False
        '
        'pbHeader
        '
        Me.pbHeader.Image = CType(resources.GetObject("pbHeader.Image"), System.Drawing.Image)
        Me.pbHeader.Location = New System.Drawing.Point(172, 44)
        Me.pbHeader.Name = "pbHeader"
        Me.pbHeader.Size = New System.Drawing.Size(152, 32)
        Me.pbHeader.TabIndex = 175
        Me.pbHeader.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(84, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 20)
        Me.Label3.TabIndex = 173
        Me.Label3.Text = "Wd:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtHdrWidth
        '
        Me.txtHdrWidth.Location = New System.Drawing.Point(116, 44)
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
        Me.lblHdrHeight.Size = New System.Drawing.Size(24, 20)
        Me.lblHdrHeight.TabIndex = 171
        Me.lblHdrHeight.Text = "Ht:"
        Me.lblHdrHeight.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtHdrHeight
        '
        Me.txtHdrHeight.Location = New System.Drawing.Point(36, 44)
        Me.txtHdrHeight.MaxLength = 4
        Me.txtHdrHeight.Multiline = True
        Me.txtHdrHeight.Name = "txtHdrHeight"
        Me.txtHdrHeight.Size = New System.Drawing.Size(44, 24)
        Me.txtHdrHeight.TabIndex = 170
        '
        'lblGraphicPath
        '
        Me.lblGraphicPath.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.lblGraphicPath.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGraphicPath.Location = New System.Drawing.Point(12, 20)
        Me.lblGraphicPath.Name = "lblGraphicPath"
        Me.lblGraphicPath.Size = New System.Drawing.Size(644, 16)
        Me.lblGraphicPath.TabIndex = 167
        Me.lblGraphicPath.Text = ""
        Me.lblGraphicPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.grpDefaults.Location = New System.Drawing.Point(0, 296)
        Me.grpDefaults.Name = "grpDefaults"
        Me.grpDefaults.Size = New System.Drawing.Size(244, 104)
        Me.grpDefaults.TabIndex = 165
        Me.grpDefaults.TabStop = False
        Me.grpDefaults.Text = "Defaults"
        '
        'cboDefMktSgmt
        '
        Me.cboDefMktSgmt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefMktSgmt.ItemHeight = 14
        Me.cboDefMktSgmt.Location = New System.Drawing.Point(128, 20)
        Me.cboDefMktSgmt.Name = "cboDefMktSgmt"
        Me.cboDefMktSgmt.Size = New System.Drawing.Size(108, 22)
        Me.cboDefMktSgmt.TabIndex = 141
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(116, 18)
        Me.Label6.TabIndex = 140
        Me.Label6.Text = "Market Segment:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 18)
        Me.Label1.TabIndex = 143
        Me.Label1.Text = "Referral Method:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDefRefCode
        '
        Me.cboDefRefCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefRefCode.ItemHeight = 14
        Me.cboDefRefCode.Location = New System.Drawing.Point(128, 48)
        Me.cboDefRefCode.Name = "cboDefRefCode"
        Me.cboDefRefCode.Size = New System.Drawing.Size(108, 22)
        Me.cboDefRefCode.TabIndex = 142
        '
        'cboDefRsnCode
        '
        Me.cboDefRsnCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefRsnCode.ItemHeight = 14
        Me.cboDefRsnCode.Location = New System.Drawing.Point(128, 76)
        Me.cboDefRsnCode.Name = "cboDefRsnCode"
        Me.cboDefRsnCode.Size = New System.Drawing.Size(108, 22)
        Me.cboDefRsnCode.TabIndex = 144
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(4, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 18)
        Me.Label10.TabIndex = 145
        Me.Label10.Text = "Reason For Stay:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpColors
        '
        Me.grpColors.Controls.Add(Me.cboBackColor)
        Me.grpColors.Controls.Add(Me.Label5)
        Me.grpColors.Controls.Add(Me.cboForeColor)
        Me.grpColors.Controls.Add(Me.Label2)
        Me.grpColors.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpColors.Location = New System.Drawing.Point(0, 220)
        Me.grpColors.Name = "grpColors"
        Me.grpColors.Size = New System.Drawing.Size(244, 75)
        Me.grpColors.TabIndex = 167
        Me.grpColors.TabStop = False
        Me.grpColors.Text = "Colors"
        '
        'cboBackColor
        '
        Me.cboBackColor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBackColor.ItemHeight = 14
        Me.cboBackColor.Location = New System.Drawing.Point(48, 48)
        Me.cboBackColor.Name = "cboBackColor"
        Me.cboBackColor.Size = New System.Drawing.Size(188, 22)
        Me.cboBackColor.TabIndex = 151
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 18)
        Me.Label5.TabIndex = 150
        Me.Label5.Text = "Back:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboForeColor
        '
        Me.cboForeColor.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboForeColor.ItemHeight = 14
        Me.cboForeColor.Location = New System.Drawing.Point(48, 20)
        Me.cboForeColor.Name = "cboForeColor"
        Me.cboForeColor.Size = New System.Drawing.Size(188, 22)
        Me.cboForeColor.TabIndex = 149
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 18)
        Me.Label2.TabIndex = 148
        Me.Label2.Text = "Fore:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpFunction
        '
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
        Me.grpFunction.Location = New System.Drawing.Point(0, 28)
        Me.grpFunction.Name = "grpFunction"
        Me.grpFunction.Size = New System.Drawing.Size(244, 192)
        Me.grpFunction.TabIndex = 123
        Me.grpFunction.TabStop = False
        Me.grpFunction.Text = "Functionality"
        '
        'chkShowExtras
        '
        Me.chkShowExtras.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.chkShowExtras.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowExtras.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowExtras.Location = New System.Drawing.Point(28, 120)
        Me.chkShowExtras.Name = "chkShowExtras"
        Me.chkShowExtras.Size = New System.Drawing.Size(176, 20)
        Me.chkShowExtras.TabIndex = 176
        Me.chkShowExtras.Text = "Show Extras"
        Me.chkShowExtras.UseVisualStyleBackColor = False
        '
        'lblMaxRooms
        '
        Me.lblMaxRooms.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxRooms.Location = New System.Drawing.Point(28, 168)
        Me.lblMaxRooms.Name = "lblMaxRooms"
        Me.lblMaxRooms.Size = New System.Drawing.Size(124, 20)
        Me.lblMaxRooms.TabIndex = 175
        Me.lblMaxRooms.Text = "Max # Rooms:"
        Me.lblMaxRooms.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMaxRooms
        '
        Me.txtMaxRooms.Location = New System.Drawing.Point(160, 164)
        Me.txtMaxRooms.MaxLength = 4
        Me.txtMaxRooms.Multiline = True
        Me.txtMaxRooms.Name = "txtMaxRooms"
        Me.txtMaxRooms.Size = New System.Drawing.Size(44, 24)
        Me.txtMaxRooms.TabIndex = 174
        '
        'lblMaxNights
        '
        Me.lblMaxNights.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxNights.Location = New System.Drawing.Point(28, 144)
        Me.lblMaxNights.Name = "lblMaxNights"
        Me.lblMaxNights.Size = New System.Drawing.Size(124, 20)
        Me.lblMaxNights.TabIndex = 173
        Me.lblMaxNights.Text = "Max # Nights:"
        Me.lblMaxNights.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMaxNights
        '
        Me.txtMaxNights.Location = New System.Drawing.Point(160, 140)
        Me.txtMaxNights.MaxLength = 4
        Me.txtMaxNights.Multiline = True
        Me.txtMaxNights.Name = "txtMaxNights"
        Me.txtMaxNights.Size = New System.Drawing.Size(44, 24)
        Me.txtMaxNights.TabIndex = 172
        '
        'chkCash
        '
        Me.chkCash.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.chkCash.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCash.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCash.Location = New System.Drawing.Point(27, 60)
        Me.chkCash.Name = "chkCash"
        Me.chkCash.Size = New System.Drawing.Size(176, 20)
        Me.chkCash.TabIndex = 137
        Me.chkCash.Text = "Allow Cash"
        Me.chkCash.UseVisualStyleBackColor = False
        '
        'chkCancel
        '
        Me.chkCancel.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.chkCancel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCancel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCancel.Location = New System.Drawing.Point(27, 40)
        Me.chkCancel.Name = "chkCancel"
        Me.chkCancel.Size = New System.Drawing.Size(176, 20)
        Me.chkCancel.TabIndex = 136
        Me.chkCancel.Text = "Allow Cancel"
        Me.chkCancel.UseVisualStyleBackColor = False
        '
        'chkChange
        '
        Me.chkChange.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.chkChange.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkChange.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChange.Location = New System.Drawing.Point(27, 24)
        Me.chkChange.Name = "chkChange"
        Me.chkChange.Size = New System.Drawing.Size(176, 20)
        Me.chkChange.TabIndex = 135
        Me.chkChange.Text = "Allow Change"
        Me.chkChange.UseVisualStyleBackColor = False
        '
        'chkAddress
        '
        Me.chkAddress.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.chkAddress.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAddress.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddress.Location = New System.Drawing.Point(27, 80)
        Me.chkAddress.Name = "chkAddress"
        Me.chkAddress.Size = New System.Drawing.Size(176, 20)
        Me.chkAddress.TabIndex = 168
        Me.chkAddress.Text = "Include Hotel Address"
        Me.chkAddress.UseVisualStyleBackColor = False
        '
        'chkPhones
        '
        Me.chkPhones.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.chkPhones.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPhones.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPhones.Location = New System.Drawing.Point(27, 100)
        Me.chkPhones.Name = "chkPhones"
        Me.chkPhones.Size = New System.Drawing.Size(176, 20)
        Me.chkPhones.TabIndex = 169
        Me.chkPhones.Text = "Include Hotel Phones"
        Me.chkPhones.UseVisualStyleBackColor = False
        '
        'frmSetIntAccII
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpWebRes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetIntAccII"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpWebRes.ResumeLayout(False)
        Me.grpPromoCodes.ResumeLayout(False)
        CType(Me.grdPromoCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCloseOutDays.ResumeLayout(False)
        CType(Me.grdCloseDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRoomTypes.ResumeLayout(False)
        CType(Me.grdRoomTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLayout.ResumeLayout(False)
        Me.grpLayout.PerformLayout()
        Me.grpGraphicPath.ResumeLayout(False)
        Me.grpGraphicPath.PerformLayout()
        CType(Me.pbSecureLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbBackGround, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDefaults.ResumeLayout(False)
        Me.grpColors.ResumeLayout(False)
        Me.grpFunction.ResumeLayout(False)
        Me.grpFunction.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
