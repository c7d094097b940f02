<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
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

    Friend WithEvents grpInternalMail As System.Windows.Forms.GroupBox
    Friend WithEvents btnViewSent As System.Windows.Forms.Button
    Friend WithEvents btnSendMail As System.Windows.Forms.Button
    Friend WithEvents btnOldMsgs As System.Windows.Forms.Button
    Friend WithEvents btnNewMsgs As System.Windows.Forms.Button
    Friend WithEvents grdInternalMail As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grpRolodex As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents grpHotelLog As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents pbLogAddNew As System.Windows.Forms.PictureBox
    Friend WithEvents txtLogComment As System.Windows.Forms.TextBox
    Friend WithEvents cboLogDept As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnLogNextDate As System.Windows.Forms.Button
    Friend WithEvents btnLogPrevDate As System.Windows.Forms.Button
    Friend WithEvents txtLogDate As System.Windows.Forms.TextBox
    Friend WithEvents grdHotelLog As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grpEmpSchedule As System.Windows.Forms.GroupBox
    Friend WithEvents btnNextDate As System.Windows.Forms.Button
    Friend WithEvents btnPrevDate As System.Windows.Forms.Button
    Friend WithEvents pbRolodexAdd As System.Windows.Forms.PictureBox
    Friend WithEvents pbRolodexCategoryAdd As System.Windows.Forms.PictureBox
    Friend WithEvents pbRolodexSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbRolodexCancel As System.Windows.Forms.PictureBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr1 As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents txtAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxExt As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneExt As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents txtContactFName As System.Windows.Forms.TextBox
    Friend WithEvents txtContactLName As System.Windows.Forms.TextBox
    Friend WithEvents cboDept As System.Windows.Forms.ComboBox
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents cboCategoryCode As System.Windows.Forms.ComboBox
    Friend WithEvents pbLookup As System.Windows.Forms.PictureBox
    Friend WithEvents grdSchedule As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtSupScheduleDates As System.Windows.Forms.TextBox
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox
    Friend WithEvents pbRolodexDel As System.Windows.Forms.PictureBox
    Friend WithEvents pbEventCal As System.Windows.Forms.PictureBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents cboPhoneType1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboPhoneType2 As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfo))
        Me.grpInternalMail = New System.Windows.Forms.GroupBox()
        Me.btnViewSent = New System.Windows.Forms.Button()
        Me.btnSendMail = New System.Windows.Forms.Button()
        Me.btnOldMsgs = New System.Windows.Forms.Button()
        Me.btnNewMsgs = New System.Windows.Forms.Button()
        Me.grdInternalMail = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.grpRolodex = New System.Windows.Forms.GroupBox()
        Me.cboPhoneType1 = New System.Windows.Forms.ComboBox()
        Me.cboPhoneType2 = New System.Windows.Forms.ComboBox()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.pbRolodexDel = New System.Windows.Forms.PictureBox()
        Me.txtContactLName = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtFaxExt = New System.Windows.Forms.TextBox()
        Me.txtPhoneExt = New System.Windows.Forms.TextBox()
        Me.txtFaxAreaCode = New System.Windows.Forms.TextBox()
        Me.txtAreaCode = New System.Windows.Forms.TextBox()
        Me.txtCountryCode = New System.Windows.Forms.TextBox()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.pbRolodexCancel = New System.Windows.Forms.PictureBox()
        Me.pbRolodexSave = New System.Windows.Forms.PictureBox()
        Me.pbRolodexCategoryAdd = New System.Windows.Forms.PictureBox()
        Me.pbLookup = New System.Windows.Forms.PictureBox()
        Me.pbRolodexAdd = New System.Windows.Forms.PictureBox()
        Me.cboDept = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.cboCategoryCode = New System.Windows.Forms.ComboBox()
        Me.txtAddr2 = New System.Windows.Forms.TextBox()
        Me.txtAddr1 = New System.Windows.Forms.TextBox()
        Me.txtContactFName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pbEventCal = New System.Windows.Forms.PictureBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grpHotelLog = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.pbLogAddNew = New System.Windows.Forms.PictureBox()
        Me.txtLogComment = New System.Windows.Forms.TextBox()
        Me.cboLogDept = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnLogNextDate = New System.Windows.Forms.Button()
        Me.btnLogPrevDate = New System.Windows.Forms.Button()
        Me.txtLogDate = New System.Windows.Forms.TextBox()
        Me.grdHotelLog = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.grpEmpSchedule = New System.Windows.Forms.GroupBox()
        Me.pbClose = New System.Windows.Forms.PictureBox()
        Me.btnNextDate = New System.Windows.Forms.Button()
        Me.btnPrevDate = New System.Windows.Forms.Button()
        Me.txtSupScheduleDates = New System.Windows.Forms.TextBox()
        Me.grdSchedule = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpInternalMail.SuspendLayout()
        CType(Me.grdInternalMail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRolodex.SuspendLayout()
        CType(Me.pbRolodexDel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRolodexCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRolodexSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRolodexCategoryAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRolodexAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEventCal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHotelLog.SuspendLayout()
        CType(Me.pbLogAddNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHotelLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEmpSchedule.SuspendLayout()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpInternalMail
        '
        Me.grpInternalMail.Controls.Add(Me.btnViewSent)
        Me.grpInternalMail.Controls.Add(Me.btnSendMail)
        Me.grpInternalMail.Controls.Add(Me.btnOldMsgs)
        Me.grpInternalMail.Controls.Add(Me.btnNewMsgs)
        Me.grpInternalMail.Controls.Add(Me.grdInternalMail)
        Me.grpInternalMail.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpInternalMail.Location = New System.Drawing.Point(0, 0)
        Me.grpInternalMail.Name = "grpInternalMail"
        Me.grpInternalMail.Size = New System.Drawing.Size(452, 337)
        Me.grpInternalMail.TabIndex = 0
        Me.grpInternalMail.TabStop = False
        Me.grpInternalMail.Text = "INTERNAL MAIL"
        '
        'btnViewSent
        '
        Me.btnViewSent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnViewSent.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewSent.ForeColor = System.Drawing.Color.Transparent
        Me.btnViewSent.Image = CType(resources.GetObject("btnViewSent.Image"), System.Drawing.Image)
        Me.btnViewSent.Location = New System.Drawing.Point(313, 24)
        Me.btnViewSent.Name = "btnViewSent"
        Me.btnViewSent.Size = New System.Drawing.Size(59, 20)
        Me.btnViewSent.TabIndex = 3
        '
        'btnSendMail
        '
        Me.btnSendMail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSendMail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendMail.ForeColor = System.Drawing.Color.Transparent
        Me.btnSendMail.Image = CType(resources.GetObject("btnSendMail.Image"), System.Drawing.Image)
        Me.btnSendMail.Location = New System.Drawing.Point(233, 24)
        Me.btnSendMail.Name = "btnSendMail"
        Me.btnSendMail.Size = New System.Drawing.Size(59, 20)
        Me.btnSendMail.TabIndex = 2
        '
        'btnOldMsgs
        '
        Me.btnOldMsgs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOldMsgs.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOldMsgs.ForeColor = System.Drawing.Color.Transparent
        Me.btnOldMsgs.Image = CType(resources.GetObject("btnOldMsgs.Image"), System.Drawing.Image)
        Me.btnOldMsgs.Location = New System.Drawing.Point(145, 24)
        Me.btnOldMsgs.Name = "btnOldMsgs"
        Me.btnOldMsgs.Size = New System.Drawing.Size(59, 20)
        Me.btnOldMsgs.TabIndex = 1
        '
        'btnNewMsgs
        '
        Me.btnNewMsgs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNewMsgs.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewMsgs.ForeColor = System.Drawing.Color.Transparent
        Me.btnNewMsgs.Image = CType(resources.GetObject("btnNewMsgs.Image"), System.Drawing.Image)
        Me.btnNewMsgs.Location = New System.Drawing.Point(65, 24)
        Me.btnNewMsgs.Name = "btnNewMsgs"
        Me.btnNewMsgs.Size = New System.Drawing.Size(59, 20)
        Me.btnNewMsgs.TabIndex = 0
        '
        'grdInternalMail
        '
        Me.grdInternalMail.CaptionHeight = 17
        Me.grdInternalMail.ExtendRightColumn = True
        Me.grdInternalMail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdInternalMail.Images.Add(CType(resources.GetObject("grdInternalMail.Images"), System.Drawing.Image))
        Me.grdInternalMail.Location = New System.Drawing.Point(10, 53)
        Me.grdInternalMail.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdInternalMail.Name = "grdInternalMail"
        Me.grdInternalMail.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdInternalMail.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdInternalMail.PreviewInfo.ZoomFactor = 75.0R
        Me.grdInternalMail.PrintInfo.PageSettings = CType(resources.GetObject("grdInternalMail.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdInternalMail.PropBag = resources.GetString("grdInternalMail.PropBag")
        Me.grdInternalMail.RecordSelectors = False
        Me.grdInternalMail.RecordSelectorWidth = 10
        Me.grdInternalMail.RowHeight = 15
        Me.grdInternalMail.Size = New System.Drawing.Size(429, 265)
        Me.grdInternalMail.TabIndex = 4
        Me.grdInternalMail.Text = "C1TrueDBGrid1"
        '
        'grpRolodex
        '
        Me.grpRolodex.Controls.Add(Me.cboPhoneType1)
        Me.grpRolodex.Controls.Add(Me.cboPhoneType2)
        Me.grpRolodex.Controls.Add(Me.txtCompany)
        Me.grpRolodex.Controls.Add(Me.pbRolodexDel)
        Me.grpRolodex.Controls.Add(Me.txtContactLName)
        Me.grpRolodex.Controls.Add(Me.Label17)
        Me.grpRolodex.Controls.Add(Me.Label18)
        Me.grpRolodex.Controls.Add(Me.txtFaxExt)
        Me.grpRolodex.Controls.Add(Me.txtPhoneExt)
        Me.grpRolodex.Controls.Add(Me.txtFaxAreaCode)
        Me.grpRolodex.Controls.Add(Me.txtAreaCode)
        Me.grpRolodex.Controls.Add(Me.txtCountryCode)
        Me.grpRolodex.Controls.Add(Me.cboCountry)
        Me.grpRolodex.Controls.Add(Me.pbRolodexCancel)
        Me.grpRolodex.Controls.Add(Me.pbRolodexSave)
        Me.grpRolodex.Controls.Add(Me.pbRolodexCategoryAdd)
        Me.grpRolodex.Controls.Add(Me.pbLookup)
        Me.grpRolodex.Controls.Add(Me.pbRolodexAdd)
        Me.grpRolodex.Controls.Add(Me.cboDept)
        Me.grpRolodex.Controls.Add(Me.Label16)
        Me.grpRolodex.Controls.Add(Me.txtFax)
        Me.grpRolodex.Controls.Add(Me.txtZip)
        Me.grpRolodex.Controls.Add(Me.txtComments)
        Me.grpRolodex.Controls.Add(Me.txtEmail)
        Me.grpRolodex.Controls.Add(Me.txtPhone)
        Me.grpRolodex.Controls.Add(Me.txtCity)
        Me.grpRolodex.Controls.Add(Me.cboCategoryCode)
        Me.grpRolodex.Controls.Add(Me.txtAddr2)
        Me.grpRolodex.Controls.Add(Me.txtAddr1)
        Me.grpRolodex.Controls.Add(Me.txtContactFName)
        Me.grpRolodex.Controls.Add(Me.Label2)
        Me.grpRolodex.Controls.Add(Me.Label10)
        Me.grpRolodex.Controls.Add(Me.Label11)
        Me.grpRolodex.Controls.Add(Me.Label8)
        Me.grpRolodex.Controls.Add(Me.Label7)
        Me.grpRolodex.Controls.Add(Me.Label6)
        Me.grpRolodex.Controls.Add(Me.Label5)
        Me.grpRolodex.Controls.Add(Me.Label4)
        Me.grpRolodex.Controls.Add(Me.Label1)
        Me.grpRolodex.Controls.Add(Me.Label13)
        Me.grpRolodex.Controls.Add(Me.Label14)
        Me.grpRolodex.Controls.Add(Me.pbEventCal)
        Me.grpRolodex.Controls.Add(Me.txtState)
        Me.grpRolodex.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRolodex.Location = New System.Drawing.Point(450, 0)
        Me.grpRolodex.Name = "grpRolodex"
        Me.grpRolodex.Size = New System.Drawing.Size(462, 336)
        Me.grpRolodex.TabIndex = 3
        Me.grpRolodex.TabStop = False
        Me.grpRolodex.Text = "ROLODEX"
        '
        'cboPhoneType1
        '
        Me.cboPhoneType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType1.Location = New System.Drawing.Point(48, 200)
        Me.cboPhoneType1.Name = "cboPhoneType1"
        Me.cboPhoneType1.Size = New System.Drawing.Size(64, 24)
        Me.cboPhoneType1.TabIndex = 204
        Me.cboPhoneType1.Tag = "PhoneType1"
        '
        'cboPhoneType2
        '
        Me.cboPhoneType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhoneType2.Location = New System.Drawing.Point(48, 224)
        Me.cboPhoneType2.Name = "cboPhoneType2"
        Me.cboPhoneType2.Size = New System.Drawing.Size(64, 24)
        Me.cboPhoneType2.TabIndex = 205
        Me.cboPhoneType2.Tag = "PhoneType2"
        '
        'txtCompany
        '
        Me.txtCompany.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompany.Location = New System.Drawing.Point(111, 73)
        Me.txtCompany.MaxLength = 30
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(320, 21)
        Me.txtCompany.TabIndex = 5
        '
        'pbRolodexDel
        '
        Me.pbRolodexDel.BackColor = System.Drawing.Color.Transparent
        Me.pbRolodexDel.Image = CType(resources.GetObject("pbRolodexDel.Image"), System.Drawing.Image)
        Me.pbRolodexDel.Location = New System.Drawing.Point(24, 291)
        Me.pbRolodexDel.Name = "pbRolodexDel"
        Me.pbRolodexDel.Size = New System.Drawing.Size(76, 32)
        Me.pbRolodexDel.TabIndex = 135
        Me.pbRolodexDel.TabStop = False
        '
        'txtContactLName
        '
        Me.txtContactLName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactLName.Location = New System.Drawing.Point(232, 94)
        Me.txtContactLName.MaxLength = 20
        Me.txtContactLName.Name = "txtContactLName"
        Me.txtContactLName.Size = New System.Drawing.Size(117, 21)
        Me.txtContactLName.TabIndex = 8
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(303, 223)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(27, 19)
        Me.Label17.TabIndex = 30
        Me.Label17.Text = "EXT"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(303, 199)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(27, 21)
        Me.Label18.TabIndex = 25
        Me.Label18.Text = "EXT"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFaxExt
        '
        Me.txtFaxExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaxExt.Location = New System.Drawing.Point(343, 221)
        Me.txtFaxExt.MaxLength = 3
        Me.txtFaxExt.Name = "txtFaxExt"
        Me.txtFaxExt.Size = New System.Drawing.Size(41, 21)
        Me.txtFaxExt.TabIndex = 31
        '
        'txtPhoneExt
        '
        Me.txtPhoneExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneExt.Location = New System.Drawing.Point(343, 199)
        Me.txtPhoneExt.MaxLength = 3
        Me.txtPhoneExt.Name = "txtPhoneExt"
        Me.txtPhoneExt.Size = New System.Drawing.Size(41, 21)
        Me.txtPhoneExt.TabIndex = 26
        '
        'txtFaxAreaCode
        '
        Me.txtFaxAreaCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaxAreaCode.Location = New System.Drawing.Point(162, 221)
        Me.txtFaxAreaCode.MaxLength = 4
        Me.txtFaxAreaCode.Name = "txtFaxAreaCode"
        Me.txtFaxAreaCode.Size = New System.Drawing.Size(41, 21)
        Me.txtFaxAreaCode.TabIndex = 28
        '
        'txtAreaCode
        '
        Me.txtAreaCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAreaCode.Location = New System.Drawing.Point(162, 200)
        Me.txtAreaCode.MaxLength = 4
        Me.txtAreaCode.Name = "txtAreaCode"
        Me.txtAreaCode.Size = New System.Drawing.Size(41, 21)
        Me.txtAreaCode.TabIndex = 23
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountryCode.Location = New System.Drawing.Point(112, 200)
        Me.txtCountryCode.MaxLength = 3
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(41, 21)
        Me.txtCountryCode.TabIndex = 22
        '
        'cboCountry
        '
        Me.cboCountry.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCountry.Location = New System.Drawing.Point(257, 178)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(174, 21)
        Me.cboCountry.TabIndex = 20
        '
        'pbRolodexCancel
        '
        Me.pbRolodexCancel.Image = CType(resources.GetObject("pbRolodexCancel.Image"), System.Drawing.Image)
        Me.pbRolodexCancel.Location = New System.Drawing.Point(337, 291)
        Me.pbRolodexCancel.Name = "pbRolodexCancel"
        Me.pbRolodexCancel.Size = New System.Drawing.Size(75, 30)
        Me.pbRolodexCancel.TabIndex = 41
        Me.pbRolodexCancel.TabStop = False
        '
        'pbRolodexSave
        '
        Me.pbRolodexSave.Image = CType(resources.GetObject("pbRolodexSave.Image"), System.Drawing.Image)
        Me.pbRolodexSave.Location = New System.Drawing.Point(233, 291)
        Me.pbRolodexSave.Name = "pbRolodexSave"
        Me.pbRolodexSave.Size = New System.Drawing.Size(75, 30)
        Me.pbRolodexSave.TabIndex = 40
        Me.pbRolodexSave.TabStop = False
        '
        'pbRolodexCategoryAdd
        '
        Me.pbRolodexCategoryAdd.Image = CType(resources.GetObject("pbRolodexCategoryAdd.Image"), System.Drawing.Image)
        Me.pbRolodexCategoryAdd.Location = New System.Drawing.Point(256, 51)
        Me.pbRolodexCategoryAdd.Name = "pbRolodexCategoryAdd"
        Me.pbRolodexCategoryAdd.Size = New System.Drawing.Size(58, 18)
        Me.pbRolodexCategoryAdd.TabIndex = 39
        Me.pbRolodexCategoryAdd.TabStop = False
        '
        'pbLookup
        '
        Me.pbLookup.Image = CType(resources.GetObject("pbLookup.Image"), System.Drawing.Image)
        Me.pbLookup.Location = New System.Drawing.Point(256, 30)
        Me.pbLookup.Name = "pbLookup"
        Me.pbLookup.Size = New System.Drawing.Size(58, 18)
        Me.pbLookup.TabIndex = 38
        Me.pbLookup.TabStop = False
        '
        'pbRolodexAdd
        '
        Me.pbRolodexAdd.Image = CType(resources.GetObject("pbRolodexAdd.Image"), System.Drawing.Image)
        Me.pbRolodexAdd.Location = New System.Drawing.Point(129, 291)
        Me.pbRolodexAdd.Name = "pbRolodexAdd"
        Me.pbRolodexAdd.Size = New System.Drawing.Size(75, 30)
        Me.pbRolodexAdd.TabIndex = 37
        Me.pbRolodexAdd.TabStop = False
        '
        'cboDept
        '
        Me.cboDept.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDept.Location = New System.Drawing.Point(111, 31)
        Me.cboDept.Name = "cboDept"
        Me.cboDept.Size = New System.Drawing.Size(136, 21)
        Me.cboDept.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(15, 31)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 21)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "DEPT"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFax
        '
        Me.txtFax.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFax.Location = New System.Drawing.Point(213, 221)
        Me.txtFax.MaxLength = 9
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(79, 21)
        Me.txtFax.TabIndex = 29
        '
        'txtZip
        '
        Me.txtZip.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip.Location = New System.Drawing.Point(314, 157)
        Me.txtZip.MaxLength = 10
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(117, 21)
        Me.txtZip.TabIndex = 16
        '
        'txtComments
        '
        Me.txtComments.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(111, 263)
        Me.txtComments.MaxLength = 100
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(320, 22)
        Me.txtComments.TabIndex = 35
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(111, 242)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(320, 21)
        Me.txtEmail.TabIndex = 33
        '
        'txtPhone
        '
        Me.txtPhone.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.Location = New System.Drawing.Point(213, 199)
        Me.txtPhone.MaxLength = 9
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(79, 21)
        Me.txtPhone.TabIndex = 24
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(111, 157)
        Me.txtCity.MaxLength = 24
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(152, 21)
        Me.txtCity.TabIndex = 14
        '
        'cboCategoryCode
        '
        Me.cboCategoryCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategoryCode.Location = New System.Drawing.Point(111, 52)
        Me.cboCategoryCode.Name = "cboCategoryCode"
        Me.cboCategoryCode.Size = New System.Drawing.Size(136, 21)
        Me.cboCategoryCode.TabIndex = 3
        '
        'txtAddr2
        '
        Me.txtAddr2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddr2.Location = New System.Drawing.Point(111, 136)
        Me.txtAddr2.MaxLength = 30
        Me.txtAddr2.Name = "txtAddr2"
        Me.txtAddr2.Size = New System.Drawing.Size(320, 21)
        Me.txtAddr2.TabIndex = 12
        '
        'txtAddr1
        '
        Me.txtAddr1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddr1.Location = New System.Drawing.Point(111, 115)
        Me.txtAddr1.MaxLength = 30
        Me.txtAddr1.Name = "txtAddr1"
        Me.txtAddr1.Size = New System.Drawing.Size(320, 21)
        Me.txtAddr1.TabIndex = 10
        '
        'txtContactFName
        '
        Me.txtContactFName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactFName.Location = New System.Drawing.Point(111, 94)
        Me.txtContactFName.MaxLength = 15
        Me.txtContactFName.Name = "txtContactFName"
        Me.txtContactFName.Size = New System.Drawing.Size(117, 21)
        Me.txtContactFName.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(263, 159)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 19)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "ZIP"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(15, 263)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 21)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "COMMENTS"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(15, 242)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 21)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "EMAIL"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(178, 178)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 21)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "COUNTRY"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 178)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 21)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "STATE/PROV"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 157)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 21)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "CITY"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 21)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "ADDRESS2"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 21)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "ADDRESS1"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "CATEGORY"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 21)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "CONTACT"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(15, 73)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 21)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "VENDOR NAME"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbEventCal
        '
        Me.pbEventCal.Image = CType(resources.GetObject("pbEventCal.Image"), System.Drawing.Image)
        Me.pbEventCal.Location = New System.Drawing.Point(328, 26)
        Me.pbEventCal.Name = "pbEventCal"
        Me.pbEventCal.Size = New System.Drawing.Size(91, 48)
        Me.pbEventCal.TabIndex = 203
        Me.pbEventCal.TabStop = False
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtState.Location = New System.Drawing.Point(112, 178)
        Me.txtState.MaxLength = 5
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(50, 21)
        Me.txtState.TabIndex = 203
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(312, 224)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 19)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "FAX #"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(312, 200)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 21)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "PHONE"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.Visible = False
        '
        'grpHotelLog
        '
        Me.grpHotelLog.Controls.Add(Me.Label15)
        Me.grpHotelLog.Controls.Add(Me.pbLogAddNew)
        Me.grpHotelLog.Controls.Add(Me.txtLogComment)
        Me.grpHotelLog.Controls.Add(Me.cboLogDept)
        Me.grpHotelLog.Controls.Add(Me.Label12)
        Me.grpHotelLog.Controls.Add(Me.btnLogNextDate)
        Me.grpHotelLog.Controls.Add(Me.btnLogPrevDate)
        Me.grpHotelLog.Controls.Add(Me.txtLogDate)
        Me.grpHotelLog.Controls.Add(Me.grdHotelLog)
        Me.grpHotelLog.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpHotelLog.Location = New System.Drawing.Point(0, 328)
        Me.grpHotelLog.Name = "grpHotelLog"
        Me.grpHotelLog.Size = New System.Drawing.Size(453, 248)
        Me.grpHotelLog.TabIndex = 2
        Me.grpHotelLog.TabStop = False
        Me.grpHotelLog.Text = "HOTEL LOG BOOK"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(7, 203)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(82, 21)
        Me.Label15.TabIndex = 35
        Me.Label15.Text = "COMMENT"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbLogAddNew
        '
        Me.pbLogAddNew.Image = CType(resources.GetObject("pbLogAddNew.Image"), System.Drawing.Image)
        Me.pbLogAddNew.Location = New System.Drawing.Point(388, 206)
        Me.pbLogAddNew.Name = "pbLogAddNew"
        Me.pbLogAddNew.Size = New System.Drawing.Size(58, 18)
        Me.pbLogAddNew.TabIndex = 34
        Me.pbLogAddNew.TabStop = False
        '
        'txtLogComment
        '
        Me.txtLogComment.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLogComment.Location = New System.Drawing.Point(94, 203)
        Me.txtLogComment.MaxLength = 376
        Me.txtLogComment.Multiline = True
        Me.txtLogComment.Name = "txtLogComment"
        Me.txtLogComment.Size = New System.Drawing.Size(288, 35)
        Me.txtLogComment.TabIndex = 6
        '
        'cboLogDept
        '
        Me.cboLogDept.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLogDept.Location = New System.Drawing.Point(64, 20)
        Me.cboLogDept.Name = "cboLogDept"
        Me.cboLogDept.Size = New System.Drawing.Size(136, 21)
        Me.cboLogDept.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(10, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 21)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "DEPT"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLogNextDate
        '
        Me.btnLogNextDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLogNextDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogNextDate.ForeColor = System.Drawing.Color.Transparent
        Me.btnLogNextDate.Image = CType(resources.GetObject("btnLogNextDate.Image"), System.Drawing.Image)
        Me.btnLogNextDate.Location = New System.Drawing.Point(328, 16)
        Me.btnLogNextDate.Name = "btnLogNextDate"
        Me.btnLogNextDate.Size = New System.Drawing.Size(33, 28)
        Me.btnLogNextDate.TabIndex = 4
        '
        'btnLogPrevDate
        '
        Me.btnLogPrevDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLogPrevDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogPrevDate.ForeColor = System.Drawing.Color.Transparent
        Me.btnLogPrevDate.Image = CType(resources.GetObject("btnLogPrevDate.Image"), System.Drawing.Image)
        Me.btnLogPrevDate.Location = New System.Drawing.Point(206, 16)
        Me.btnLogPrevDate.Name = "btnLogPrevDate"
        Me.btnLogPrevDate.Size = New System.Drawing.Size(33, 28)
        Me.btnLogPrevDate.TabIndex = 2
        '
        'txtLogDate
        '
        Me.txtLogDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLogDate.Location = New System.Drawing.Point(244, 20)
        Me.txtLogDate.Name = "txtLogDate"
        Me.txtLogDate.Size = New System.Drawing.Size(81, 21)
        Me.txtLogDate.TabIndex = 3
        '
        'grdHotelLog
        '
        Me.grdHotelLog.CaptionHeight = 17
        Me.grdHotelLog.ExtendRightColumn = True
        Me.grdHotelLog.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdHotelLog.Images.Add(CType(resources.GetObject("grdHotelLog.Images"), System.Drawing.Image))
        Me.grdHotelLog.Location = New System.Drawing.Point(10, 51)
        Me.grdHotelLog.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdHotelLog.Name = "grdHotelLog"
        Me.grdHotelLog.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdHotelLog.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdHotelLog.PreviewInfo.ZoomFactor = 75.0R
        Me.grdHotelLog.PrintInfo.PageSettings = CType(resources.GetObject("grdHotelLog.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdHotelLog.PropBag = resources.GetString("grdHotelLog.PropBag")
        Me.grdHotelLog.RecordSelectors = False
        Me.grdHotelLog.RowHeight = 15
        Me.grdHotelLog.Size = New System.Drawing.Size(429, 145)
        Me.grdHotelLog.TabIndex = 5
        Me.grdHotelLog.Text = "C1TrueDBGrid1"
        '
        'grpEmpSchedule
        '
        Me.grpEmpSchedule.Controls.Add(Me.pbClose)
        Me.grpEmpSchedule.Controls.Add(Me.btnNextDate)
        Me.grpEmpSchedule.Controls.Add(Me.btnPrevDate)
        Me.grpEmpSchedule.Controls.Add(Me.txtSupScheduleDates)
        Me.grpEmpSchedule.Controls.Add(Me.grdSchedule)
        Me.grpEmpSchedule.Controls.Add(Me.Label3)
        Me.grpEmpSchedule.Controls.Add(Me.Label9)
        Me.grpEmpSchedule.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEmpSchedule.Location = New System.Drawing.Point(451, 328)
        Me.grpEmpSchedule.Name = "grpEmpSchedule"
        Me.grpEmpSchedule.Size = New System.Drawing.Size(461, 248)
        Me.grpEmpSchedule.TabIndex = 3
        Me.grpEmpSchedule.TabStop = False
        Me.grpEmpSchedule.Text = "EMPLOYEE SCHEDULE"
        '
        'pbClose
        '
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(184, 201)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(91, 44)
        Me.pbClose.TabIndex = 202
        Me.pbClose.TabStop = False
        '
        'btnNextDate
        '
        Me.btnNextDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNextDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNextDate.ForeColor = System.Drawing.Color.Transparent
        Me.btnNextDate.Image = CType(resources.GetObject("btnNextDate.Image"), System.Drawing.Image)
        Me.btnNextDate.Location = New System.Drawing.Point(392, 22)
        Me.btnNextDate.Name = "btnNextDate"
        Me.btnNextDate.Size = New System.Drawing.Size(41, 28)
        Me.btnNextDate.TabIndex = 2
        '
        'btnPrevDate
        '
        Me.btnPrevDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrevDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevDate.ForeColor = System.Drawing.Color.Transparent
        Me.btnPrevDate.Image = CType(resources.GetObject("btnPrevDate.Image"), System.Drawing.Image)
        Me.btnPrevDate.Location = New System.Drawing.Point(179, 22)
        Me.btnPrevDate.Name = "btnPrevDate"
        Me.btnPrevDate.Size = New System.Drawing.Size(36, 28)
        Me.btnPrevDate.TabIndex = 0
        '
        'txtSupScheduleDates
        '
        Me.txtSupScheduleDates.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSupScheduleDates.Location = New System.Drawing.Point(222, 26)
        Me.txtSupScheduleDates.Name = "txtSupScheduleDates"
        Me.txtSupScheduleDates.Size = New System.Drawing.Size(171, 22)
        Me.txtSupScheduleDates.TabIndex = 1
        '
        'grdSchedule
        '
        Me.grdSchedule.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdSchedule.AllowEditing = False
        Me.grdSchedule.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdSchedule.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdSchedule.ColumnInfo = "4,0,0,0,0,105,Columns:"
        Me.grdSchedule.ExtendLastCol = True
        Me.grdSchedule.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSchedule.Location = New System.Drawing.Point(14, 55)
        Me.grdSchedule.Name = "grdSchedule"
        Me.grdSchedule.Rows.DefaultSize = 21
        Me.grdSchedule.Size = New System.Drawing.Size(432, 144)
        Me.grdSchedule.StyleInfo = resources.GetString("grdSchedule.StyleInfo")
        Me.grdSchedule.TabIndex = 3
        '
        'frmInfo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.Controls.Add(Me.grpEmpSchedule)
        Me.Controls.Add(Me.grpHotelLog)
        Me.Controls.Add(Me.grpRolodex)
        Me.Controls.Add(Me.grpInternalMail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(101, 129)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmFroSupResInf2"
        Me.grpInternalMail.ResumeLayout(False)
        CType(Me.grdInternalMail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRolodex.ResumeLayout(False)
        Me.grpRolodex.PerformLayout()
        CType(Me.pbRolodexDel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRolodexCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRolodexSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRolodexCategoryAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLookup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRolodexAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEventCal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHotelLog.ResumeLayout(False)
        Me.grpHotelLog.PerformLayout()
        CType(Me.pbLogAddNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHotelLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEmpSchedule.ResumeLayout(False)
        Me.grpEmpSchedule.PerformLayout()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
