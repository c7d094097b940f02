<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetProFor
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblForms As System.Windows.Forms.Label
    Friend WithEvents lblRegistrationCards As System.Windows.Forms.Label
    Friend WithEvents lblGuestFolioReceipts As System.Windows.Forms.Label
    Friend WithEvents lblTravelAgentStatements As System.Windows.Forms.Label
    Friend WithEvents lblDirectBillingInvoice As System.Windows.Forms.Label
    Friend WithEvents lblDirectBillingStatements As System.Windows.Forms.Label
    Friend WithEvents lblOwnerStatements As System.Windows.Forms.Label
    Friend WithEvents lblOwnerChecks As System.Windows.Forms.Label
    Friend WithEvents pbDBInvoice As System.Windows.Forms.PictureBox
    Friend WithEvents pbDBstate As System.Windows.Forms.PictureBox
    Friend WithEvents pbOwnerCheck As System.Windows.Forms.PictureBox
    Friend WithEvents pbOwnerState As System.Windows.Forms.PictureBox
    Friend WithEvents pbTAState As System.Windows.Forms.PictureBox
    Friend WithEvents pbFolioRec As System.Windows.Forms.PictureBox
    Friend WithEvents pbRegCards As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbBrowse As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboGraphic As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboAlign As System.Windows.Forms.ComboBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pbDelete As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboHeaderFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNumCopiesReg As System.Windows.Forms.TextBox
    Friend WithEvents txtNumCopiesFolio As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbSummary As System.Windows.Forms.CheckBox
    Friend WithEvents cbDetails As System.Windows.Forms.CheckBox
    Friend WithEvents rdoNoLogo As System.Windows.Forms.RadioButton
    Friend WithEvents rdoYesLogo As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents rdoYesAddress As System.Windows.Forms.RadioButton
    Friend WithEvents rdoYesPhone As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNoAddress As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNoPhone As System.Windows.Forms.RadioButton
    Friend WithEvents grpLogo As System.Windows.Forms.GroupBox
    Friend WithEvents grpAddress As System.Windows.Forms.GroupBox
    Friend WithEvents grpPhone As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboLang As System.Windows.Forms.ComboBox
    Friend WithEvents cbDriversLic As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPrintGuestCountry As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPrintPropertyCountry As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSuppressPrintingComanyName As System.Windows.Forms.CheckBox
    Friend WithEvents ChkAutoConfLetter As System.Windows.Forms.CheckBox
    Friend WithEvents ChkAutoThankYouLetter As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pbFolioHeading As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents pbRegCardsSigCap As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pbFolioFooter As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents pbFooterText As System.Windows.Forms.PictureBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboDfltLang As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents pbRegCardsFooter As System.Windows.Forms.PictureBox
    Friend WithEvents txtNextSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblNextSerialNumber As System.Windows.Forms.Label
    Friend WithEvents chkUseSerialNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents chkAppendFolio As System.Windows.Forms.CheckBox
    Friend WithEvents txtLocalConvertCode As System.Windows.Forms.TextBox
    Friend WithEvents txtLocalConvertFactor As System.Windows.Forms.TextBox
    Friend WithEvents grpLocalConvert As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents chkAllowPostPreCheckIn As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetProFor))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblForms = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pbSave = New System.Windows.Forms.PictureBox()
        Me.ChkPrintPropertyCountry = New System.Windows.Forms.CheckBox()
        Me.grpLogo = New System.Windows.Forms.GroupBox()
        Me.pbBrowse = New System.Windows.Forms.PictureBox()
        Me.rdoNoLogo = New System.Windows.Forms.RadioButton()
        Me.rdoYesLogo = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboFormat = New System.Windows.Forms.ComboBox()
        Me.pbDelete = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboAlign = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboGraphic = New System.Windows.Forms.ComboBox()
        Me.grpPhone = New System.Windows.Forms.GroupBox()
        Me.rdoYesPhone = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.rdoNoPhone = New System.Windows.Forms.RadioButton()
        Me.grpAddress = New System.Windows.Forms.GroupBox()
        Me.rdoNoAddress = New System.Windows.Forms.RadioButton()
        Me.rdoYesAddress = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboHeaderFormat = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.pbRegCardsFooter = New System.Windows.Forms.PictureBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pbRegCardsSigCap = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pbRegCards = New System.Windows.Forms.PictureBox()
        Me.lblRegistrationCards = New System.Windows.Forms.Label()
        Me.ChkAutoConfLetter = New System.Windows.Forms.CheckBox()
        Me.txtNumCopiesReg = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbDriversLic = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkAllowPostPreCheckIn = New System.Windows.Forms.CheckBox()
        Me.grpLocalConvert = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtLocalConvertFactor = New System.Windows.Forms.TextBox()
        Me.txtLocalConvertCode = New System.Windows.Forms.TextBox()
        Me.chkAppendFolio = New System.Windows.Forms.CheckBox()
        Me.txtNextSerialNumber = New System.Windows.Forms.TextBox()
        Me.lblNextSerialNumber = New System.Windows.Forms.Label()
        Me.chkUseSerialNumbers = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pbFolioFooter = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pbFolioHeading = New System.Windows.Forms.PictureBox()
        Me.pbFolioRec = New System.Windows.Forms.PictureBox()
        Me.ChkAutoThankYouLetter = New System.Windows.Forms.CheckBox()
        Me.lblGuestFolioReceipts = New System.Windows.Forms.Label()
        Me.cbSummary = New System.Windows.Forms.CheckBox()
        Me.cbDetails = New System.Windows.Forms.CheckBox()
        Me.txtNumCopiesFolio = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboDfltLang = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.pbFooterText = New System.Windows.Forms.PictureBox()
        Me.ChkPrintGuestCountry = New System.Windows.Forms.CheckBox()
        Me.ChkSuppressPrintingComanyName = New System.Windows.Forms.CheckBox()
        Me.lblDirectBillingInvoice = New System.Windows.Forms.Label()
        Me.pbDBInvoice = New System.Windows.Forms.PictureBox()
        Me.lblDirectBillingStatements = New System.Windows.Forms.Label()
        Me.pbDBstate = New System.Windows.Forms.PictureBox()
        Me.pbTAState = New System.Windows.Forms.PictureBox()
        Me.lblTravelAgentStatements = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboLang = New System.Windows.Forms.ComboBox()
        Me.lblOwnerStatements = New System.Windows.Forms.Label()
        Me.pbOwnerState = New System.Windows.Forms.PictureBox()
        Me.lblOwnerChecks = New System.Windows.Forms.Label()
        Me.pbOwnerCheck = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLogo.SuspendLayout()
        CType(Me.pbBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPhone.SuspendLayout()
        Me.grpAddress.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.pbRegCardsFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRegCardsSigCap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRegCards, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.grpLocalConvert.SuspendLayout()
        CType(Me.pbFolioFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbFolioHeading, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbFolioRec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.pbFooterText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDBInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDBstate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbTAState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOwnerState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOwnerCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblForms)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.lblOwnerStatements)
        Me.GroupBox1.Controls.Add(Me.pbOwnerState)
        Me.GroupBox1.Controls.Add(Me.lblOwnerChecks)
        Me.GroupBox1.Controls.Add(Me.pbOwnerCheck)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(864, 640)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PRESET SYSTEMS FORM TEXT"
        '
        'lblForms
        '
        Me.lblForms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblForms.Location = New System.Drawing.Point(16, 20)
        Me.lblForms.Name = "lblForms"
        Me.lblForms.Size = New System.Drawing.Size(840, 24)
        Me.lblForms.TabIndex = 1
        Me.lblForms.Text = "FORMS"
        Me.lblForms.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pbSave)
        Me.GroupBox3.Controls.Add(Me.ChkPrintPropertyCountry)
        Me.GroupBox3.Controls.Add(Me.grpLogo)
        Me.GroupBox3.Controls.Add(Me.grpPhone)
        Me.GroupBox3.Controls.Add(Me.grpAddress)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.cboHeaderFormat)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 416)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(840, 216)
        Me.GroupBox3.TabIndex = 400
        Me.GroupBox3.TabStop = False
        '
        'pbSave
        '
        Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
        Me.pbSave.Location = New System.Drawing.Point(488, 14)
        Me.pbSave.Name = "pbSave"
        Me.pbSave.Size = New System.Drawing.Size(75, 30)
        Me.pbSave.TabIndex = 43
        Me.pbSave.TabStop = False
        '
        'ChkPrintPropertyCountry
        '
        Me.ChkPrintPropertyCountry.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkPrintPropertyCountry.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkPrintPropertyCountry.Location = New System.Drawing.Point(24, 188)
        Me.ChkPrintPropertyCountry.Name = "ChkPrintPropertyCountry"
        Me.ChkPrintPropertyCountry.Size = New System.Drawing.Size(376, 24)
        Me.ChkPrintPropertyCountry.TabIndex = 450
        Me.ChkPrintPropertyCountry.Text = "PRINT PROPERTY HOME COUNTRY"
        Me.ChkPrintPropertyCountry.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpLogo
        '
        Me.grpLogo.Controls.Add(Me.pbBrowse)
        Me.grpLogo.Controls.Add(Me.rdoNoLogo)
        Me.grpLogo.Controls.Add(Me.rdoYesLogo)
        Me.grpLogo.Controls.Add(Me.Label3)
        Me.grpLogo.Controls.Add(Me.Label2)
        Me.grpLogo.Controls.Add(Me.cboFormat)
        Me.grpLogo.Controls.Add(Me.pbDelete)
        Me.grpLogo.Controls.Add(Me.Label1)
        Me.grpLogo.Controls.Add(Me.txtFileName)
        Me.grpLogo.Controls.Add(Me.Label4)
        Me.grpLogo.Controls.Add(Me.cboAlign)
        Me.grpLogo.Controls.Add(Me.Label5)
        Me.grpLogo.Controls.Add(Me.cboGraphic)
        Me.grpLogo.Location = New System.Drawing.Point(16, 40)
        Me.grpLogo.Name = "grpLogo"
        Me.grpLogo.Size = New System.Drawing.Size(816, 104)
        Me.grpLogo.TabIndex = 410
        Me.grpLogo.TabStop = False
        '
        'pbBrowse
        '
        Me.pbBrowse.Enabled = False
        Me.pbBrowse.Image = CType(resources.GetObject("pbBrowse.Image"), System.Drawing.Image)
        Me.pbBrowse.Location = New System.Drawing.Point(168, 48)
        Me.pbBrowse.Name = "pbBrowse"
        Me.pbBrowse.Size = New System.Drawing.Size(64, 24)
        Me.pbBrowse.TabIndex = 16
        Me.pbBrowse.TabStop = False
        Me.pbBrowse.Visible = False
        '
        'rdoNoLogo
        '
        Me.rdoNoLogo.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdoNoLogo.Checked = True
        Me.rdoNoLogo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNoLogo.Location = New System.Drawing.Point(256, 16)
        Me.rdoNoLogo.Name = "rdoNoLogo"
        Me.rdoNoLogo.Size = New System.Drawing.Size(96, 24)
        Me.rdoNoLogo.TabIndex = 413
        Me.rdoNoLogo.TabStop = True
        Me.rdoNoLogo.Text = "No"
        Me.rdoNoLogo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdoYesLogo
        '
        Me.rdoYesLogo.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdoYesLogo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoYesLogo.Location = New System.Drawing.Point(152, 16)
        Me.rdoYesLogo.Name = "rdoYesLogo"
        Me.rdoYesLogo.Size = New System.Drawing.Size(88, 24)
        Me.rdoYesLogo.TabIndex = 412
        Me.rdoYesLogo.Text = "Yes"
        Me.rdoYesLogo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 23)
        Me.Label3.TabIndex = 411
        Me.Label3.Text = "PRINT LOGO"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(360, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 24)
        Me.Label2.TabIndex = 414
        Me.Label2.Text = "FORMAT"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboFormat
        '
        Me.cboFormat.Items.AddRange(New Object() {"", "BITMAP (.BMP)", "JPEG (.JPG)"})
        Me.cboFormat.Location = New System.Drawing.Point(448, 16)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(112, 24)
        Me.cboFormat.TabIndex = 415
        '
        'pbDelete
        '
        Me.pbDelete.Image = CType(resources.GetObject("pbDelete.Image"), System.Drawing.Image)
        Me.pbDelete.Location = New System.Drawing.Point(566, 47)
        Me.pbDelete.Name = "pbDelete"
        Me.pbDelete.Size = New System.Drawing.Size(64, 24)
        Me.pbDelete.TabIndex = 48
        Me.pbDelete.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 24)
        Me.Label1.TabIndex = 416
        Me.Label1.Text = "FILE NAME"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFileName
        '
        Me.txtFileName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileName.Location = New System.Drawing.Point(240, 45)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(320, 22)
        Me.txtFileName.TabIndex = 1017
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 24)
        Me.Label4.TabIndex = 418
        Me.Label4.Text = "LOGO IMAGE TYPE"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboAlign
        '
        Me.cboAlign.Items.AddRange(New Object() {"", "RECTANGLE max size (215 h x 503 w) pixels"})
        Me.cboAlign.Location = New System.Drawing.Point(168, 72)
        Me.cboAlign.Name = "cboAlign"
        Me.cboAlign.Size = New System.Drawing.Size(392, 24)
        Me.cboAlign.TabIndex = 44
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(568, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 24)
        Me.Label5.TabIndex = 420
        Me.Label5.Text = "SELECT ONE"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Visible = False
        '
        'cboGraphic
        '
        Me.cboGraphic.Items.AddRange(New Object() {"", "Header", "Footer"})
        Me.cboGraphic.Location = New System.Drawing.Point(696, 73)
        Me.cboGraphic.Name = "cboGraphic"
        Me.cboGraphic.Size = New System.Drawing.Size(112, 24)
        Me.cboGraphic.TabIndex = 421
        Me.cboGraphic.Visible = False
        '
        'grpPhone
        '
        Me.grpPhone.Controls.Add(Me.rdoYesPhone)
        Me.grpPhone.Controls.Add(Me.Label10)
        Me.grpPhone.Controls.Add(Me.rdoNoPhone)
        Me.grpPhone.Location = New System.Drawing.Point(424, 142)
        Me.grpPhone.Name = "grpPhone"
        Me.grpPhone.Size = New System.Drawing.Size(400, 40)
        Me.grpPhone.TabIndex = 440
        Me.grpPhone.TabStop = False
        '
        'rdoYesPhone
        '
        Me.rdoYesPhone.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdoYesPhone.Checked = True
        Me.rdoYesPhone.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoYesPhone.Location = New System.Drawing.Point(208, 13)
        Me.rdoYesPhone.Name = "rdoYesPhone"
        Me.rdoYesPhone.Size = New System.Drawing.Size(80, 24)
        Me.rdoYesPhone.TabIndex = 442
        Me.rdoYesPhone.TabStop = True
        Me.rdoYesPhone.Text = "Yes"
        Me.rdoYesPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(193, 23)
        Me.Label10.TabIndex = 441
        Me.Label10.Text = "PRINT PHONE #"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdoNoPhone
        '
        Me.rdoNoPhone.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdoNoPhone.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNoPhone.Location = New System.Drawing.Point(304, 13)
        Me.rdoNoPhone.Name = "rdoNoPhone"
        Me.rdoNoPhone.Size = New System.Drawing.Size(80, 24)
        Me.rdoNoPhone.TabIndex = 443
        Me.rdoNoPhone.Text = "No"
        Me.rdoNoPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpAddress
        '
        Me.grpAddress.Controls.Add(Me.rdoNoAddress)
        Me.grpAddress.Controls.Add(Me.rdoYesAddress)
        Me.grpAddress.Controls.Add(Me.Label9)
        Me.grpAddress.Location = New System.Drawing.Point(16, 142)
        Me.grpAddress.Name = "grpAddress"
        Me.grpAddress.Size = New System.Drawing.Size(400, 40)
        Me.grpAddress.TabIndex = 430
        Me.grpAddress.TabStop = False
        '
        'rdoNoAddress
        '
        Me.rdoNoAddress.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdoNoAddress.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNoAddress.Location = New System.Drawing.Point(304, 13)
        Me.rdoNoAddress.Name = "rdoNoAddress"
        Me.rdoNoAddress.Size = New System.Drawing.Size(80, 24)
        Me.rdoNoAddress.TabIndex = 433
        Me.rdoNoAddress.Text = "No"
        Me.rdoNoAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdoYesAddress
        '
        Me.rdoYesAddress.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdoYesAddress.Checked = True
        Me.rdoYesAddress.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoYesAddress.Location = New System.Drawing.Point(216, 13)
        Me.rdoYesAddress.Name = "rdoYesAddress"
        Me.rdoYesAddress.Size = New System.Drawing.Size(80, 24)
        Me.rdoYesAddress.TabIndex = 432
        Me.rdoYesAddress.TabStop = True
        Me.rdoYesAddress.Text = "Yes"
        Me.rdoYesAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(7, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(201, 23)
        Me.Label9.TabIndex = 431
        Me.Label9.Text = "PRINT ADDRESS"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(24, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(138, 23)
        Me.Label6.TabIndex = 401
        Me.Label6.Text = "HEADER FORMAT"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboHeaderFormat
        '
        Me.cboHeaderFormat.Location = New System.Drawing.Point(168, 16)
        Me.cboHeaderFormat.Name = "cboHeaderFormat"
        Me.cboHeaderFormat.Size = New System.Drawing.Size(312, 24)
        Me.cboHeaderFormat.TabIndex = 44
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.cboDfltLang)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.cboLang)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 42)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(840, 372)
        Me.GroupBox2.TabIndex = 100
        Me.GroupBox2.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.pbRegCardsFooter)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.pbRegCardsSigCap)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.pbRegCards)
        Me.GroupBox4.Controls.Add(Me.lblRegistrationCards)
        Me.GroupBox4.Controls.Add(Me.ChkAutoConfLetter)
        Me.GroupBox4.Controls.Add(Me.txtNumCopiesReg)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.cbDriversLic)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 41)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(816, 96)
        Me.GroupBox4.TabIndex = 110
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Registration Cards"
        '
        'pbRegCardsFooter
        '
        Me.pbRegCardsFooter.Image = CType(resources.GetObject("pbRegCardsFooter.Image"), System.Drawing.Image)
        Me.pbRegCardsFooter.Location = New System.Drawing.Point(354, 66)
        Me.pbRegCardsFooter.Name = "pbRegCardsFooter"
        Me.pbRegCardsFooter.Size = New System.Drawing.Size(64, 24)
        Me.pbRegCardsFooter.TabIndex = 56
        Me.pbRegCardsFooter.TabStop = False
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(24, 66)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(320, 24)
        Me.Label16.TabIndex = 113
        Me.Label16.Text = "FOOTER TEXT"
        '
        'pbRegCardsSigCap
        '
        Me.pbRegCardsSigCap.Image = CType(resources.GetObject("pbRegCardsSigCap.Image"), System.Drawing.Image)
        Me.pbRegCardsSigCap.Location = New System.Drawing.Point(354, 44)
        Me.pbRegCardsSigCap.Name = "pbRegCardsSigCap"
        Me.pbRegCardsSigCap.Size = New System.Drawing.Size(64, 24)
        Me.pbRegCardsSigCap.TabIndex = 54
        Me.pbRegCardsSigCap.TabStop = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(24, 44)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(320, 24)
        Me.Label13.TabIndex = 112
        Me.Label13.Text = "PRESET TEXT FOR SIGNATURE CAPTURE"
        '
        'pbRegCards
        '
        Me.pbRegCards.Image = CType(resources.GetObject("pbRegCards.Image"), System.Drawing.Image)
        Me.pbRegCards.Location = New System.Drawing.Point(354, 20)
        Me.pbRegCards.Name = "pbRegCards"
        Me.pbRegCards.Size = New System.Drawing.Size(64, 24)
        Me.pbRegCards.TabIndex = 33
        Me.pbRegCards.TabStop = False
        '
        'lblRegistrationCards
        '
        Me.lblRegistrationCards.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegistrationCards.Location = New System.Drawing.Point(24, 20)
        Me.lblRegistrationCards.Name = "lblRegistrationCards"
        Me.lblRegistrationCards.Size = New System.Drawing.Size(320, 23)
        Me.lblRegistrationCards.TabIndex = 111
        Me.lblRegistrationCards.Text = "PRESET TEXT"
        '
        'ChkAutoConfLetter
        '
        Me.ChkAutoConfLetter.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAutoConfLetter.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkAutoConfLetter.Location = New System.Drawing.Point(424, 62)
        Me.ChkAutoConfLetter.Name = "ChkAutoConfLetter"
        Me.ChkAutoConfLetter.Size = New System.Drawing.Size(384, 24)
        Me.ChkAutoConfLetter.TabIndex = 117
        Me.ChkAutoConfLetter.Text = "AUTOMATICALLY SEND CONFIRMATION"
        Me.ChkAutoConfLetter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNumCopiesReg
        '
        Me.txtNumCopiesReg.Location = New System.Drawing.Point(736, 16)
        Me.txtNumCopiesReg.Name = "txtNumCopiesReg"
        Me.txtNumCopiesReg.Size = New System.Drawing.Size(72, 23)
        Me.txtNumCopiesReg.TabIndex = 115
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(426, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(304, 23)
        Me.Label7.TabIndex = 114
        Me.Label7.Text = "# COPIES ON C/I"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbDriversLic
        '
        Me.cbDriversLic.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbDriversLic.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDriversLic.Location = New System.Drawing.Point(424, 40)
        Me.cbDriversLic.Name = "cbDriversLic"
        Me.cbDriversLic.Size = New System.Drawing.Size(384, 24)
        Me.cbDriversLic.TabIndex = 116
        Me.cbDriversLic.Text = "SUPPRESS DRIVER’S LICENSE"
        Me.cbDriversLic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkAllowPostPreCheckIn)
        Me.GroupBox5.Controls.Add(Me.grpLocalConvert)
        Me.GroupBox5.Controls.Add(Me.chkAppendFolio)
        Me.GroupBox5.Controls.Add(Me.txtNextSerialNumber)
        Me.GroupBox5.Controls.Add(Me.lblNextSerialNumber)
        Me.GroupBox5.Controls.Add(Me.chkUseSerialNumbers)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.pbFolioFooter)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.pbFolioHeading)
        Me.GroupBox5.Controls.Add(Me.pbFolioRec)
        Me.GroupBox5.Controls.Add(Me.ChkAutoThankYouLetter)
        Me.GroupBox5.Controls.Add(Me.lblGuestFolioReceipts)
        Me.GroupBox5.Controls.Add(Me.cbSummary)
        Me.GroupBox5.Controls.Add(Me.cbDetails)
        Me.GroupBox5.Controls.Add(Me.txtNumCopiesFolio)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 138)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(816, 126)
        Me.GroupBox5.TabIndex = 200
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Guest Folios"
        '
        'chkAllowPostPreCheckIn
        '
        Me.chkAllowPostPreCheckIn.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAllowPostPreCheckIn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowPostPreCheckIn.Location = New System.Drawing.Point(420, 96)
        Me.chkAllowPostPreCheckIn.Name = "chkAllowPostPreCheckIn"
        Me.chkAllowPostPreCheckIn.Size = New System.Drawing.Size(140, 24)
        Me.chkAllowPostPreCheckIn.TabIndex = 226
        Me.chkAllowPostPreCheckIn.Text = "POST BEFORE C/I"
        '
        'grpLocalConvert
        '
        Me.grpLocalConvert.Controls.Add(Me.Label19)
        Me.grpLocalConvert.Controls.Add(Me.Label20)
        Me.grpLocalConvert.Controls.Add(Me.txtLocalConvertFactor)
        Me.grpLocalConvert.Controls.Add(Me.txtLocalConvertCode)
        Me.grpLocalConvert.Location = New System.Drawing.Point(330, 16)
        Me.grpLocalConvert.Name = "grpLocalConvert"
        Me.grpLocalConvert.Size = New System.Drawing.Size(217, 74)
        Me.grpLocalConvert.TabIndex = 210
        Me.grpLocalConvert.TabStop = False
        Me.grpLocalConvert.Text = "Convert Local Currency"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(23, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 23)
        Me.Label19.TabIndex = 211
        Me.Label19.Text = "CODE"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(94, 19)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(98, 23)
        Me.Label20.TabIndex = 213
        Me.Label20.Text = "MULTIPLIER"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLocalConvertFactor
        '
        Me.txtLocalConvertFactor.Location = New System.Drawing.Point(94, 45)
        Me.txtLocalConvertFactor.MaxLength = 10
        Me.txtLocalConvertFactor.Name = "txtLocalConvertFactor"
        Me.txtLocalConvertFactor.Size = New System.Drawing.Size(98, 23)
        Me.txtLocalConvertFactor.TabIndex = 214
        Me.txtLocalConvertFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLocalConvertCode
        '
        Me.txtLocalConvertCode.Location = New System.Drawing.Point(22, 45)
        Me.txtLocalConvertCode.MaxLength = 3
        Me.txtLocalConvertCode.Name = "txtLocalConvertCode"
        Me.txtLocalConvertCode.Size = New System.Drawing.Size(64, 23)
        Me.txtLocalConvertCode.TabIndex = 212
        '
        'chkAppendFolio
        '
        Me.chkAppendFolio.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAppendFolio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAppendFolio.Location = New System.Drawing.Point(152, 96)
        Me.chkAppendFolio.Name = "chkAppendFolio"
        Me.chkAppendFolio.Size = New System.Drawing.Size(133, 24)
        Me.chkAppendFolio.TabIndex = 205
        Me.chkAppendFolio.Text = "APPEND FOLIO?"
        '
        'txtNextSerialNumber
        '
        Me.txtNextSerialNumber.Location = New System.Drawing.Point(354, 96)
        Me.txtNextSerialNumber.MaxLength = 10
        Me.txtNextSerialNumber.Name = "txtNextSerialNumber"
        Me.txtNextSerialNumber.Size = New System.Drawing.Size(64, 23)
        Me.txtNextSerialNumber.TabIndex = 207
        '
        'lblNextSerialNumber
        '
        Me.lblNextSerialNumber.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNextSerialNumber.Location = New System.Drawing.Point(291, 96)
        Me.lblNextSerialNumber.Name = "lblNextSerialNumber"
        Me.lblNextSerialNumber.Size = New System.Drawing.Size(61, 23)
        Me.lblNextSerialNumber.TabIndex = 206
        Me.lblNextSerialNumber.Text = "NEXT #"
        Me.lblNextSerialNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkUseSerialNumbers
        '
        Me.chkUseSerialNumbers.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkUseSerialNumbers.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseSerialNumbers.Location = New System.Drawing.Point(16, 96)
        Me.chkUseSerialNumbers.Name = "chkUseSerialNumbers"
        Me.chkUseSerialNumbers.Size = New System.Drawing.Size(127, 24)
        Me.chkUseSerialNumbers.TabIndex = 204
        Me.chkUseSerialNumbers.Text = "USE SERIAL #"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(16, 72)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(208, 23)
        Me.Label14.TabIndex = 203
        Me.Label14.Text = "FOLIO FOOTER"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbFolioFooter
        '
        Me.pbFolioFooter.Image = CType(resources.GetObject("pbFolioFooter.Image"), System.Drawing.Image)
        Me.pbFolioFooter.Location = New System.Drawing.Point(230, 72)
        Me.pbFolioFooter.Name = "pbFolioFooter"
        Me.pbFolioFooter.Size = New System.Drawing.Size(64, 24)
        Me.pbFolioFooter.TabIndex = 57
        Me.pbFolioFooter.TabStop = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(16, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(208, 23)
        Me.Label12.TabIndex = 202
        Me.Label12.Text = "FOLIO HEADING"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbFolioHeading
        '
        Me.pbFolioHeading.Image = CType(resources.GetObject("pbFolioHeading.Image"), System.Drawing.Image)
        Me.pbFolioHeading.Location = New System.Drawing.Point(230, 48)
        Me.pbFolioHeading.Name = "pbFolioHeading"
        Me.pbFolioHeading.Size = New System.Drawing.Size(64, 24)
        Me.pbFolioHeading.TabIndex = 55
        Me.pbFolioHeading.TabStop = False
        '
        'pbFolioRec
        '
        Me.pbFolioRec.Image = CType(resources.GetObject("pbFolioRec.Image"), System.Drawing.Image)
        Me.pbFolioRec.Location = New System.Drawing.Point(230, 24)
        Me.pbFolioRec.Name = "pbFolioRec"
        Me.pbFolioRec.Size = New System.Drawing.Size(64, 24)
        Me.pbFolioRec.TabIndex = 34
        Me.pbFolioRec.TabStop = False
        '
        'ChkAutoThankYouLetter
        '
        Me.ChkAutoThankYouLetter.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkAutoThankYouLetter.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkAutoThankYouLetter.Location = New System.Drawing.Point(556, 95)
        Me.ChkAutoThankYouLetter.Name = "ChkAutoThankYouLetter"
        Me.ChkAutoThankYouLetter.Size = New System.Drawing.Size(252, 24)
        Me.ChkAutoThankYouLetter.TabIndex = 225
        Me.ChkAutoThankYouLetter.Text = "AUTOMATICALLY SEND THANK YOU"
        Me.ChkAutoThankYouLetter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGuestFolioReceipts
        '
        Me.lblGuestFolioReceipts.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGuestFolioReceipts.Location = New System.Drawing.Point(16, 24)
        Me.lblGuestFolioReceipts.Name = "lblGuestFolioReceipts"
        Me.lblGuestFolioReceipts.Size = New System.Drawing.Size(208, 23)
        Me.lblGuestFolioReceipts.TabIndex = 201
        Me.lblGuestFolioReceipts.Text = "GUEST FOLIO RECEIPTS"
        Me.lblGuestFolioReceipts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbSummary
        '
        Me.cbSummary.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbSummary.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSummary.Location = New System.Drawing.Point(553, 71)
        Me.cbSummary.Name = "cbSummary"
        Me.cbSummary.Size = New System.Drawing.Size(255, 24)
        Me.cbSummary.TabIndex = 224
        Me.cbSummary.Text = "INCLUDE FOLIO SUMMARY"
        Me.cbSummary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbDetails
        '
        Me.cbDetails.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbDetails.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDetails.Location = New System.Drawing.Point(553, 47)
        Me.cbDetails.Name = "cbDetails"
        Me.cbDetails.Size = New System.Drawing.Size(255, 24)
        Me.cbDetails.TabIndex = 223
        Me.cbDetails.Text = "INCLUDE FOLIO DETAIL"
        Me.cbDetails.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNumCopiesFolio
        '
        Me.txtNumCopiesFolio.Location = New System.Drawing.Point(736, 24)
        Me.txtNumCopiesFolio.Name = "txtNumCopiesFolio"
        Me.txtNumCopiesFolio.Size = New System.Drawing.Size(72, 23)
        Me.txtNumCopiesFolio.TabIndex = 222
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(553, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(179, 23)
        Me.Label8.TabIndex = 221
        Me.Label8.Text = "# COPIES ON C/O"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDfltLang
        '
        Me.cboDfltLang.Font = New System.Drawing.Font("Verdana", 9.75!)
        Me.cboDfltLang.Location = New System.Drawing.Point(728, 16)
        Me.cboDfltLang.Name = "cboDfltLang"
        Me.cboDfltLang.Size = New System.Drawing.Size(96, 24)
        Me.cboDfltLang.TabIndex = 104
        Me.cboDfltLang.Text = "ComboBox1"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(352, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(368, 21)
        Me.Label17.TabIndex = 103
        Me.Label17.Text = "DEFAULT LANGUAGE FOR GUEST FORMS"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.pbFooterText)
        Me.GroupBox6.Controls.Add(Me.ChkPrintGuestCountry)
        Me.GroupBox6.Controls.Add(Me.ChkSuppressPrintingComanyName)
        Me.GroupBox6.Controls.Add(Me.lblDirectBillingInvoice)
        Me.GroupBox6.Controls.Add(Me.pbDBInvoice)
        Me.GroupBox6.Controls.Add(Me.lblDirectBillingStatements)
        Me.GroupBox6.Controls.Add(Me.pbDBstate)
        Me.GroupBox6.Controls.Add(Me.pbTAState)
        Me.GroupBox6.Controls.Add(Me.lblTravelAgentStatements)
        Me.GroupBox6.Location = New System.Drawing.Point(16, 264)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(816, 102)
        Me.GroupBox6.TabIndex = 300
        Me.GroupBox6.TabStop = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(16, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(328, 23)
        Me.Label15.TabIndex = 303
        Me.Label15.Text = "DIRECT BILLING FOOTER"
        '
        'pbFooterText
        '
        Me.pbFooterText.Image = CType(resources.GetObject("pbFooterText.Image"), System.Drawing.Image)
        Me.pbFooterText.Location = New System.Drawing.Point(354, 72)
        Me.pbFooterText.Name = "pbFooterText"
        Me.pbFooterText.Size = New System.Drawing.Size(64, 24)
        Me.pbFooterText.TabIndex = 53
        Me.pbFooterText.TabStop = False
        '
        'ChkPrintGuestCountry
        '
        Me.ChkPrintGuestCountry.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkPrintGuestCountry.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkPrintGuestCountry.Location = New System.Drawing.Point(424, 16)
        Me.ChkPrintGuestCountry.Name = "ChkPrintGuestCountry"
        Me.ChkPrintGuestCountry.Size = New System.Drawing.Size(384, 24)
        Me.ChkPrintGuestCountry.TabIndex = 304
        Me.ChkPrintGuestCountry.Text = "PRINT GUEST HOME COUNTRY"
        Me.ChkPrintGuestCountry.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkSuppressPrintingComanyName
        '
        Me.ChkSuppressPrintingComanyName.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSuppressPrintingComanyName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkSuppressPrintingComanyName.Location = New System.Drawing.Point(424, 40)
        Me.ChkSuppressPrintingComanyName.Name = "ChkSuppressPrintingComanyName"
        Me.ChkSuppressPrintingComanyName.Size = New System.Drawing.Size(384, 24)
        Me.ChkSuppressPrintingComanyName.TabIndex = 305
        Me.ChkSuppressPrintingComanyName.Text = "SUPPRESS PRINTING COMPANY NAME"
        Me.ChkSuppressPrintingComanyName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDirectBillingInvoice
        '
        Me.lblDirectBillingInvoice.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirectBillingInvoice.Location = New System.Drawing.Point(16, 24)
        Me.lblDirectBillingInvoice.Name = "lblDirectBillingInvoice"
        Me.lblDirectBillingInvoice.Size = New System.Drawing.Size(328, 23)
        Me.lblDirectBillingInvoice.TabIndex = 301
        Me.lblDirectBillingInvoice.Text = "DIRECT BILLING INVOICE"
        '
        'pbDBInvoice
        '
        Me.pbDBInvoice.Image = CType(resources.GetObject("pbDBInvoice.Image"), System.Drawing.Image)
        Me.pbDBInvoice.Location = New System.Drawing.Point(354, 24)
        Me.pbDBInvoice.Name = "pbDBInvoice"
        Me.pbDBInvoice.Size = New System.Drawing.Size(64, 24)
        Me.pbDBInvoice.TabIndex = 37
        Me.pbDBInvoice.TabStop = False
        '
        'lblDirectBillingStatements
        '
        Me.lblDirectBillingStatements.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirectBillingStatements.Location = New System.Drawing.Point(16, 48)
        Me.lblDirectBillingStatements.Name = "lblDirectBillingStatements"
        Me.lblDirectBillingStatements.Size = New System.Drawing.Size(328, 23)
        Me.lblDirectBillingStatements.TabIndex = 302
        Me.lblDirectBillingStatements.Text = "DIRECT BILLING STATEMENTS"
        '
        'pbDBstate
        '
        Me.pbDBstate.Image = CType(resources.GetObject("pbDBstate.Image"), System.Drawing.Image)
        Me.pbDBstate.Location = New System.Drawing.Point(354, 48)
        Me.pbDBstate.Name = "pbDBstate"
        Me.pbDBstate.Size = New System.Drawing.Size(64, 24)
        Me.pbDBstate.TabIndex = 38
        Me.pbDBstate.TabStop = False
        '
        'pbTAState
        '
        Me.pbTAState.Image = CType(resources.GetObject("pbTAState.Image"), System.Drawing.Image)
        Me.pbTAState.Location = New System.Drawing.Point(744, 64)
        Me.pbTAState.Name = "pbTAState"
        Me.pbTAState.Size = New System.Drawing.Size(64, 24)
        Me.pbTAState.TabIndex = 35
        Me.pbTAState.TabStop = False
        '
        'lblTravelAgentStatements
        '
        Me.lblTravelAgentStatements.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTravelAgentStatements.Location = New System.Drawing.Point(424, 64)
        Me.lblTravelAgentStatements.Name = "lblTravelAgentStatements"
        Me.lblTravelAgentStatements.Size = New System.Drawing.Size(312, 23)
        Me.lblTravelAgentStatements.TabIndex = 306
        Me.lblTravelAgentStatements.Text = "TRAVEL AGENT STATEMENTS"
        Me.lblTravelAgentStatements.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(43, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(197, 24)
        Me.Label11.TabIndex = 101
        Me.Label11.Text = "SELECT LANGUAGE TO EDIT"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboLang
        '
        Me.cboLang.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLang.Location = New System.Drawing.Point(248, 16)
        Me.cboLang.Name = "cboLang"
        Me.cboLang.Size = New System.Drawing.Size(96, 24)
        Me.cboLang.TabIndex = 102
        Me.cboLang.Text = "ComboBox1"
        '
        'lblOwnerStatements
        '
        Me.lblOwnerStatements.Enabled = False
        Me.lblOwnerStatements.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOwnerStatements.Location = New System.Drawing.Point(336, 656)
        Me.lblOwnerStatements.Name = "lblOwnerStatements"
        Me.lblOwnerStatements.Size = New System.Drawing.Size(198, 23)
        Me.lblOwnerStatements.TabIndex = 7
        Me.lblOwnerStatements.Text = "OWNER STATEMENTS"
        Me.lblOwnerStatements.Visible = False
        '
        'pbOwnerState
        '
        Me.pbOwnerState.Enabled = False
        Me.pbOwnerState.Image = CType(resources.GetObject("pbOwnerState.Image"), System.Drawing.Image)
        Me.pbOwnerState.Location = New System.Drawing.Point(512, 640)
        Me.pbOwnerState.Name = "pbOwnerState"
        Me.pbOwnerState.Size = New System.Drawing.Size(90, 45)
        Me.pbOwnerState.TabIndex = 39
        Me.pbOwnerState.TabStop = False
        Me.pbOwnerState.Visible = False
        '
        'lblOwnerChecks
        '
        Me.lblOwnerChecks.Enabled = False
        Me.lblOwnerChecks.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOwnerChecks.Location = New System.Drawing.Point(64, 656)
        Me.lblOwnerChecks.Name = "lblOwnerChecks"
        Me.lblOwnerChecks.Size = New System.Drawing.Size(198, 23)
        Me.lblOwnerChecks.TabIndex = 8
        Me.lblOwnerChecks.Text = "OWNER CHECKS"
        Me.lblOwnerChecks.Visible = False
        '
        'pbOwnerCheck
        '
        Me.pbOwnerCheck.Enabled = False
        Me.pbOwnerCheck.Image = CType(resources.GetObject("pbOwnerCheck.Image"), System.Drawing.Image)
        Me.pbOwnerCheck.Location = New System.Drawing.Point(248, 640)
        Me.pbOwnerCheck.Name = "pbOwnerCheck"
        Me.pbOwnerCheck.Size = New System.Drawing.Size(90, 45)
        Me.pbOwnerCheck.TabIndex = 40
        Me.pbOwnerCheck.TabStop = False
        Me.pbOwnerCheck.Visible = False
        '
        'frmSetProFor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(880, 653)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetProFor"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLogo.ResumeLayout(False)
        Me.grpLogo.PerformLayout()
        CType(Me.pbBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPhone.ResumeLayout(False)
        Me.grpAddress.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.pbRegCardsFooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRegCardsSigCap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRegCards, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.grpLocalConvert.ResumeLayout(False)
        Me.grpLocalConvert.PerformLayout()
        CType(Me.pbFolioFooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbFolioHeading, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbFolioRec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.pbFooterText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDBInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDBstate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbTAState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOwnerState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOwnerCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
