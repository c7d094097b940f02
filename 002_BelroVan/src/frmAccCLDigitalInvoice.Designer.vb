<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccCLDigitalInvoice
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccCLDigitalInvoice))
        Me.grpDataTransmission = New System.Windows.Forms.GroupBox()
        Me.cboTransmissionFormat = New System.Windows.Forms.ComboBox()
        Me.lblTransmissionFormat = New System.Windows.Forms.Label()
        Me.txtAdministrationOffice = New System.Windows.Forms.TextBox()
        Me.lblTransmissionCountry = New System.Windows.Forms.Label()
        Me.grpLender = New System.Windows.Forms.GroupBox()
        Me.cboPaymentMethod = New System.Windows.Forms.ComboBox()
        Me.cboPaymentTerms = New System.Windows.Forms.ComboBox()
        Me.lblSplitPayment = New System.Windows.Forms.Label()
        Me.chkSplitPayment = New System.Windows.Forms.CheckBox()
        Me.txtInternationBankAccountNumber = New System.Windows.Forms.TextBox()
        Me.grpLenderSede = New System.Windows.Forms.GroupBox()
        Me.cboState = New System.Windows.Forms.ComboBox()
        Me.lblLenderSedeNation = New System.Windows.Forms.Label()
        Me.lblLenderSedeAddress = New System.Windows.Forms.Label()
        Me.lblLenderSedeComune = New System.Windows.Forms.Label()
        Me.txtCountryCode = New System.Windows.Forms.TextBox()
        Me.lblLenderSedeCap = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtBuildingNumber = New System.Windows.Forms.TextBox()
        Me.txtZipCode = New System.Windows.Forms.TextBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lblLenderSurname = New System.Windows.Forms.Label()
        Me.lblLenderOwner = New System.Windows.Forms.Label()
        Me.lblLenderName = New System.Windows.Forms.Label()
        Me.txtPaymentTermsDays = New System.Windows.Forms.TextBox()
        Me.lblLenderDenomination = New System.Windows.Forms.Label()
        Me.lblLenderCapital = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.lblLenderFiscalCode = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.lblLenderCode = New System.Windows.Forms.Label()
        Me.lblLenderLiquidator = New System.Windows.Forms.Label()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.lblLenderReaNumber = New System.Windows.Forms.Label()
        Me.lblLenderCountry = New System.Windows.Forms.Label()
        Me.txtTaxCode = New System.Windows.Forms.TextBox()
        Me.txtTaxId = New System.Windows.Forms.TextBox()
        Me.txtTaxCountryCode = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.PictureBox()
        Me.pbSaveBox_G = New System.Windows.Forms.PictureBox()
        Me.btnCustomElements = New System.Windows.Forms.Button()
        Me.grpStabile = New System.Windows.Forms.GroupBox()
        Me.cboStabileState = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtStabileCountryCode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtStabileCity = New System.Windows.Forms.TextBox()
        Me.txtStabileBuildingNumber = New System.Windows.Forms.TextBox()
        Me.txtStabileZipcode = New System.Windows.Forms.TextBox()
        Me.txtStabileAddress = New System.Windows.Forms.TextBox()
        Me.grpRappresentante = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRepLastName = New System.Windows.Forms.TextBox()
        Me.txtRepFirstName = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRepCompanyName = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtRepTaxId = New System.Windows.Forms.TextBox()
        Me.txtRepTaxCountryCode = New System.Windows.Forms.TextBox()
        Me.txtIndirizzoPEC = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpDataTransmission.SuspendLayout()
        Me.grpLender.SuspendLayout()
        Me.grpLenderSede.SuspendLayout()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSaveBox_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpStabile.SuspendLayout()
        Me.grpRappresentante.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpDataTransmission
        '
        Me.grpDataTransmission.Controls.Add(Me.cboTransmissionFormat)
        Me.grpDataTransmission.Controls.Add(Me.lblTransmissionFormat)
        Me.grpDataTransmission.Controls.Add(Me.txtAdministrationOffice)
        Me.grpDataTransmission.Controls.Add(Me.lblTransmissionCountry)
        Me.grpDataTransmission.Location = New System.Drawing.Point(12, 12)
        Me.grpDataTransmission.Name = "grpDataTransmission"
        Me.grpDataTransmission.Size = New System.Drawing.Size(896, 62)
        Me.grpDataTransmission.TabIndex = 100
        Me.grpDataTransmission.TabStop = False
        Me.grpDataTransmission.Text = "Dati Trasmissione"
        '
        'cboTransmissionFormat
        '
        Me.cboTransmissionFormat.FormattingEnabled = True
        Me.cboTransmissionFormat.Items.AddRange(New Object() {"FPA12", "FPR12"})
        Me.cboTransmissionFormat.Location = New System.Drawing.Point(183, 18)
        Me.cboTransmissionFormat.Name = "cboTransmissionFormat"
        Me.cboTransmissionFormat.Size = New System.Drawing.Size(239, 22)
        Me.cboTransmissionFormat.TabIndex = 102
        '
        'lblTransmissionFormat
        '
        Me.lblTransmissionFormat.AutoSize = True
        Me.lblTransmissionFormat.Location = New System.Drawing.Point(6, 23)
        Me.lblTransmissionFormat.Name = "lblTransmissionFormat"
        Me.lblTransmissionFormat.Size = New System.Drawing.Size(144, 14)
        Me.lblTransmissionFormat.TabIndex = 101
        Me.lblTransmissionFormat.Text = "Formato Trasmissione"
        '
        'txtAdministrationOffice
        '
        Me.txtAdministrationOffice.Location = New System.Drawing.Point(629, 18)
        Me.txtAdministrationOffice.MaxLength = 7
        Me.txtAdministrationOffice.Name = "txtAdministrationOffice"
        Me.txtAdministrationOffice.Size = New System.Drawing.Size(239, 22)
        Me.txtAdministrationOffice.TabIndex = 104
        '
        'lblTransmissionCountry
        '
        Me.lblTransmissionCountry.AutoSize = True
        Me.lblTransmissionCountry.Location = New System.Drawing.Point(452, 23)
        Me.lblTransmissionCountry.Name = "lblTransmissionCountry"
        Me.lblTransmissionCountry.Size = New System.Drawing.Size(130, 14)
        Me.lblTransmissionCountry.TabIndex = 103
        Me.lblTransmissionCountry.Text = "Codice Destinatario"
        '
        'grpLender
        '
        Me.grpLender.Controls.Add(Me.cboPaymentMethod)
        Me.grpLender.Controls.Add(Me.cboPaymentTerms)
        Me.grpLender.Controls.Add(Me.lblSplitPayment)
        Me.grpLender.Controls.Add(Me.chkSplitPayment)
        Me.grpLender.Controls.Add(Me.txtInternationBankAccountNumber)
        Me.grpLender.Controls.Add(Me.grpLenderSede)
        Me.grpLender.Controls.Add(Me.lblLenderSurname)
        Me.grpLender.Controls.Add(Me.lblLenderOwner)
        Me.grpLender.Controls.Add(Me.lblLenderName)
        Me.grpLender.Controls.Add(Me.txtPaymentTermsDays)
        Me.grpLender.Controls.Add(Me.lblLenderDenomination)
        Me.grpLender.Controls.Add(Me.lblLenderCapital)
        Me.grpLender.Controls.Add(Me.txtLastName)
        Me.grpLender.Controls.Add(Me.lblLenderFiscalCode)
        Me.grpLender.Controls.Add(Me.txtFirstName)
        Me.grpLender.Controls.Add(Me.lblLenderCode)
        Me.grpLender.Controls.Add(Me.lblLenderLiquidator)
        Me.grpLender.Controls.Add(Me.txtCompanyName)
        Me.grpLender.Controls.Add(Me.lblLenderReaNumber)
        Me.grpLender.Controls.Add(Me.lblLenderCountry)
        Me.grpLender.Controls.Add(Me.txtTaxCode)
        Me.grpLender.Controls.Add(Me.txtTaxId)
        Me.grpLender.Controls.Add(Me.txtTaxCountryCode)
        Me.grpLender.Location = New System.Drawing.Point(12, 65)
        Me.grpLender.Name = "grpLender"
        Me.grpLender.Size = New System.Drawing.Size(432, 495)
        Me.grpLender.TabIndex = 200
        Me.grpLender.TabStop = False
        Me.grpLender.Text = "Cessionario / Committente"
        '
        'cboPaymentMethod
        '
        Me.cboPaymentMethod.FormattingEnabled = True
        Me.cboPaymentMethod.Items.AddRange(New Object() {"", "MP01: contanti", "MP02: assegno", "MP03: assegno circolare", "MP04: contanti presso Tesoreria", "MP05: bonifico", "MP06: vaglia cambiario", "MP07: bollettino bancario", "MP08: carta di pagamento", "MP09: RID", "MP10: RID utenze", "MP11: RID veloce", "MP12: RIBA", "MP13: MAV", "MP14: quietanza erario", "MP15: giroconto su conti di contabilità speciale", "MP16: domiciliazione bancaria", "MP17: domiciliazione postale", "MP18: bollettino di c/c postale", "MP19: SEPA Direct Debit", "MP20: SEPA Direct Debit CORE", "MP21: SEPA Direct Debit B2B", "MP22: Trattenuta su somme già riscosse", "MP23: PagoPA"})
        Me.cboPaymentMethod.Location = New System.Drawing.Point(183, 374)
        Me.cboPaymentMethod.Name = "cboPaymentMethod"
        Me.cboPaymentMethod.Size = New System.Drawing.Size(239, 22)
        Me.cboPaymentMethod.TabIndex = 404
        '
        'cboPaymentTerms
        '
        Me.cboPaymentTerms.FormattingEnabled = True
        Me.cboPaymentTerms.Items.AddRange(New Object() {"", "TP01: pagamento a rate ", "TP02: pagamento completo", "TP03: anticipo"})
        Me.cboPaymentTerms.Location = New System.Drawing.Point(183, 346)
        Me.cboPaymentTerms.Name = "cboPaymentTerms"
        Me.cboPaymentTerms.Size = New System.Drawing.Size(239, 22)
        Me.cboPaymentTerms.TabIndex = 402
        '
        'lblSplitPayment
        '
        Me.lblSplitPayment.AutoSize = True
        Me.lblSplitPayment.Location = New System.Drawing.Point(6, 461)
        Me.lblSplitPayment.Name = "lblSplitPayment"
        Me.lblSplitPayment.Size = New System.Drawing.Size(93, 14)
        Me.lblSplitPayment.TabIndex = 409
        Me.lblSplitPayment.Text = "Split Payment"
        '
        'chkSplitPayment
        '
        Me.chkSplitPayment.AutoSize = True
        Me.chkSplitPayment.Location = New System.Drawing.Point(183, 462)
        Me.chkSplitPayment.Name = "chkSplitPayment"
        Me.chkSplitPayment.Size = New System.Drawing.Size(15, 14)
        Me.chkSplitPayment.TabIndex = 410
        Me.chkSplitPayment.UseVisualStyleBackColor = True
        '
        'txtInternationBankAccountNumber
        '
        Me.txtInternationBankAccountNumber.Location = New System.Drawing.Point(183, 430)
        Me.txtInternationBankAccountNumber.MaxLength = 34
        Me.txtInternationBankAccountNumber.Name = "txtInternationBankAccountNumber"
        Me.txtInternationBankAccountNumber.Size = New System.Drawing.Size(239, 22)
        Me.txtInternationBankAccountNumber.TabIndex = 408
        '
        'grpLenderSede
        '
        Me.grpLenderSede.Controls.Add(Me.cboState)
        Me.grpLenderSede.Controls.Add(Me.lblLenderSedeNation)
        Me.grpLenderSede.Controls.Add(Me.lblLenderSedeAddress)
        Me.grpLenderSede.Controls.Add(Me.lblLenderSedeComune)
        Me.grpLenderSede.Controls.Add(Me.txtCountryCode)
        Me.grpLenderSede.Controls.Add(Me.lblLenderSedeCap)
        Me.grpLenderSede.Controls.Add(Me.txtCity)
        Me.grpLenderSede.Controls.Add(Me.txtBuildingNumber)
        Me.grpLenderSede.Controls.Add(Me.txtZipCode)
        Me.grpLenderSede.Controls.Add(Me.txtAddress)
        Me.grpLenderSede.Location = New System.Drawing.Point(0, 186)
        Me.grpLenderSede.Name = "grpLenderSede"
        Me.grpLenderSede.Size = New System.Drawing.Size(434, 140)
        Me.grpLenderSede.TabIndex = 300
        Me.grpLenderSede.TabStop = False
        Me.grpLenderSede.Text = "Sede"
        '
        'cboState
        '
        Me.cboState.FormattingEnabled = True
        Me.cboState.Items.AddRange(New Object() {"FPA12", "FPR12"})
        Me.cboState.Location = New System.Drawing.Point(361, 81)
        Me.cboState.Name = "cboState"
        Me.cboState.Size = New System.Drawing.Size(61, 22)
        Me.cboState.TabIndex = 308
        '
        'lblLenderSedeNation
        '
        Me.lblLenderSedeNation.AutoSize = True
        Me.lblLenderSedeNation.Location = New System.Drawing.Point(9, 112)
        Me.lblLenderSedeNation.Name = "lblLenderSedeNation"
        Me.lblLenderSedeNation.Size = New System.Drawing.Size(58, 14)
        Me.lblLenderSedeNation.TabIndex = 309
        Me.lblLenderSedeNation.Text = "Nazione"
        '
        'lblLenderSedeAddress
        '
        Me.lblLenderSedeAddress.AutoSize = True
        Me.lblLenderSedeAddress.Location = New System.Drawing.Point(9, 28)
        Me.lblLenderSedeAddress.Name = "lblLenderSedeAddress"
        Me.lblLenderSedeAddress.Size = New System.Drawing.Size(90, 14)
        Me.lblLenderSedeAddress.TabIndex = 301
        Me.lblLenderSedeAddress.Text = "Indirizzo / Nr."
        '
        'lblLenderSedeComune
        '
        Me.lblLenderSedeComune.AutoSize = True
        Me.lblLenderSedeComune.Location = New System.Drawing.Point(9, 84)
        Me.lblLenderSedeComune.Name = "lblLenderSedeComune"
        Me.lblLenderSedeComune.Size = New System.Drawing.Size(87, 14)
        Me.lblLenderSedeComune.TabIndex = 306
        Me.lblLenderSedeComune.Text = "Comune / Pr."
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Location = New System.Drawing.Point(186, 109)
        Me.txtCountryCode.MaxLength = 2
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(236, 22)
        Me.txtCountryCode.TabIndex = 310
        '
        'lblLenderSedeCap
        '
        Me.lblLenderSedeCap.AutoSize = True
        Me.lblLenderSedeCap.Location = New System.Drawing.Point(9, 56)
        Me.lblLenderSedeCap.Name = "lblLenderSedeCap"
        Me.lblLenderSedeCap.Size = New System.Drawing.Size(32, 14)
        Me.lblLenderSedeCap.TabIndex = 304
        Me.lblLenderSedeCap.Text = "CAP"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(186, 81)
        Me.txtCity.MaxLength = 60
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(169, 22)
        Me.txtCity.TabIndex = 307
        '
        'txtBuildingNumber
        '
        Me.txtBuildingNumber.Location = New System.Drawing.Point(361, 25)
        Me.txtBuildingNumber.MaxLength = 8
        Me.txtBuildingNumber.Name = "txtBuildingNumber"
        Me.txtBuildingNumber.Size = New System.Drawing.Size(61, 22)
        Me.txtBuildingNumber.TabIndex = 303
        '
        'txtZipCode
        '
        Me.txtZipCode.Location = New System.Drawing.Point(186, 53)
        Me.txtZipCode.MaxLength = 5
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.Size = New System.Drawing.Size(169, 22)
        Me.txtZipCode.TabIndex = 305
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(186, 25)
        Me.txtAddress.MaxLength = 60
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(169, 22)
        Me.txtAddress.TabIndex = 302
        '
        'lblLenderSurname
        '
        Me.lblLenderSurname.AutoSize = True
        Me.lblLenderSurname.Location = New System.Drawing.Point(9, 164)
        Me.lblLenderSurname.Name = "lblLenderSurname"
        Me.lblLenderSurname.Size = New System.Drawing.Size(67, 14)
        Me.lblLenderSurname.TabIndex = 211
        Me.lblLenderSurname.Text = "Cognome"
        '
        'lblLenderOwner
        '
        Me.lblLenderOwner.AutoSize = True
        Me.lblLenderOwner.Location = New System.Drawing.Point(7, 405)
        Me.lblLenderOwner.Name = "lblLenderOwner"
        Me.lblLenderOwner.Size = New System.Drawing.Size(167, 14)
        Me.lblLenderOwner.TabIndex = 405
        Me.lblLenderOwner.Text = "Giorni Termini Pagamento"
        '
        'lblLenderName
        '
        Me.lblLenderName.AutoSize = True
        Me.lblLenderName.Location = New System.Drawing.Point(9, 136)
        Me.lblLenderName.Name = "lblLenderName"
        Me.lblLenderName.Size = New System.Drawing.Size(43, 14)
        Me.lblLenderName.TabIndex = 209
        Me.lblLenderName.Text = "Nome"
        '
        'txtPaymentTermsDays
        '
        Me.txtPaymentTermsDays.Location = New System.Drawing.Point(183, 402)
        Me.txtPaymentTermsDays.MaxLength = 3
        Me.txtPaymentTermsDays.Name = "txtPaymentTermsDays"
        Me.txtPaymentTermsDays.Size = New System.Drawing.Size(239, 22)
        Me.txtPaymentTermsDays.TabIndex = 406
        '
        'lblLenderDenomination
        '
        Me.lblLenderDenomination.AutoSize = True
        Me.lblLenderDenomination.Location = New System.Drawing.Point(9, 108)
        Me.lblLenderDenomination.Name = "lblLenderDenomination"
        Me.lblLenderDenomination.Size = New System.Drawing.Size(104, 14)
        Me.lblLenderDenomination.TabIndex = 207
        Me.lblLenderDenomination.Text = "Denominazione"
        '
        'lblLenderCapital
        '
        Me.lblLenderCapital.AutoSize = True
        Me.lblLenderCapital.Location = New System.Drawing.Point(7, 377)
        Me.lblLenderCapital.Name = "lblLenderCapital"
        Me.lblLenderCapital.Size = New System.Drawing.Size(136, 14)
        Me.lblLenderCapital.TabIndex = 403
        Me.lblLenderCapital.Text = "Modalità Pagamento"
        '
        'txtLastName
        '
        Me.txtLastName.Location = New System.Drawing.Point(183, 161)
        Me.txtLastName.MaxLength = 60
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(239, 22)
        Me.txtLastName.TabIndex = 212
        '
        'lblLenderFiscalCode
        '
        Me.lblLenderFiscalCode.AutoSize = True
        Me.lblLenderFiscalCode.Location = New System.Drawing.Point(9, 80)
        Me.lblLenderFiscalCode.Name = "lblLenderFiscalCode"
        Me.lblLenderFiscalCode.Size = New System.Drawing.Size(95, 14)
        Me.lblLenderFiscalCode.TabIndex = 205
        Me.lblLenderFiscalCode.Text = "Codice Fiscale"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(183, 133)
        Me.txtFirstName.MaxLength = 60
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(239, 22)
        Me.txtFirstName.TabIndex = 210
        '
        'lblLenderCode
        '
        Me.lblLenderCode.AutoSize = True
        Me.lblLenderCode.Location = New System.Drawing.Point(9, 52)
        Me.lblLenderCode.Name = "lblLenderCode"
        Me.lblLenderCode.Size = New System.Drawing.Size(66, 14)
        Me.lblLenderCode.TabIndex = 203
        Me.lblLenderCode.Text = "Id Codice"
        '
        'lblLenderLiquidator
        '
        Me.lblLenderLiquidator.AutoSize = True
        Me.lblLenderLiquidator.Location = New System.Drawing.Point(7, 433)
        Me.lblLenderLiquidator.Name = "lblLenderLiquidator"
        Me.lblLenderLiquidator.Size = New System.Drawing.Size(37, 14)
        Me.lblLenderLiquidator.TabIndex = 407
        Me.lblLenderLiquidator.Text = "IBAN"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(183, 105)
        Me.txtCompanyName.MaxLength = 80
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(239, 22)
        Me.txtCompanyName.TabIndex = 208
        '
        'lblLenderReaNumber
        '
        Me.lblLenderReaNumber.AutoSize = True
        Me.lblLenderReaNumber.Location = New System.Drawing.Point(6, 349)
        Me.lblLenderReaNumber.Name = "lblLenderReaNumber"
        Me.lblLenderReaNumber.Size = New System.Drawing.Size(148, 14)
        Me.lblLenderReaNumber.TabIndex = 401
        Me.lblLenderReaNumber.Text = "Condizioni Pagamento"
        '
        'lblLenderCountry
        '
        Me.lblLenderCountry.AutoSize = True
        Me.lblLenderCountry.Location = New System.Drawing.Point(9, 24)
        Me.lblLenderCountry.Name = "lblLenderCountry"
        Me.lblLenderCountry.Size = New System.Drawing.Size(63, 14)
        Me.lblLenderCountry.TabIndex = 201
        Me.lblLenderCountry.Text = "Id Paese"
        '
        'txtTaxCode
        '
        Me.txtTaxCode.Location = New System.Drawing.Point(183, 77)
        Me.txtTaxCode.MaxLength = 16
        Me.txtTaxCode.Name = "txtTaxCode"
        Me.txtTaxCode.Size = New System.Drawing.Size(239, 22)
        Me.txtTaxCode.TabIndex = 206
        '
        'txtTaxId
        '
        Me.txtTaxId.Location = New System.Drawing.Point(183, 49)
        Me.txtTaxId.MaxLength = 28
        Me.txtTaxId.Name = "txtTaxId"
        Me.txtTaxId.Size = New System.Drawing.Size(239, 22)
        Me.txtTaxId.TabIndex = 204
        '
        'txtTaxCountryCode
        '
        Me.txtTaxCountryCode.Location = New System.Drawing.Point(183, 21)
        Me.txtTaxCountryCode.MaxLength = 2
        Me.txtTaxCountryCode.Name = "txtTaxCountryCode"
        Me.txtTaxCountryCode.Size = New System.Drawing.Size(239, 22)
        Me.txtTaxCountryCode.TabIndex = 202
        '
        'btnCancel
        '
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(464, 577)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(91, 44)
        Me.btnCancel.TabIndex = 174
        Me.btnCancel.TabStop = False
        '
        'pbSaveBox_G
        '
        Me.pbSaveBox_G.BackColor = System.Drawing.Color.Transparent
        Me.pbSaveBox_G.Image = CType(resources.GetObject("pbSaveBox_G.Image"), System.Drawing.Image)
        Me.pbSaveBox_G.Location = New System.Drawing.Point(355, 577)
        Me.pbSaveBox_G.Name = "pbSaveBox_G"
        Me.pbSaveBox_G.Size = New System.Drawing.Size(91, 44)
        Me.pbSaveBox_G.TabIndex = 173
        Me.pbSaveBox_G.TabStop = False
        '
        'btnCustomElements
        '
        Me.btnCustomElements.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnCustomElements.FlatAppearance.BorderSize = 0
        Me.btnCustomElements.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCustomElements.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCustomElements.ForeColor = System.Drawing.Color.White
        Me.btnCustomElements.Location = New System.Drawing.Point(668, 526)
        Me.btnCustomElements.Name = "btnCustomElements"
        Me.btnCustomElements.Size = New System.Drawing.Size(188, 28)
        Me.btnCustomElements.TabIndex = 800
        Me.btnCustomElements.Text = "OTHER CUSTOM ELEMENTS"
        Me.btnCustomElements.UseVisualStyleBackColor = False
        '
        'grpStabile
        '
        Me.grpStabile.Controls.Add(Me.cboStabileState)
        Me.grpStabile.Controls.Add(Me.Label3)
        Me.grpStabile.Controls.Add(Me.Label4)
        Me.grpStabile.Controls.Add(Me.Label5)
        Me.grpStabile.Controls.Add(Me.txtStabileCountryCode)
        Me.grpStabile.Controls.Add(Me.Label6)
        Me.grpStabile.Controls.Add(Me.txtStabileCity)
        Me.grpStabile.Controls.Add(Me.txtStabileBuildingNumber)
        Me.grpStabile.Controls.Add(Me.txtStabileZipcode)
        Me.grpStabile.Controls.Add(Me.txtStabileAddress)
        Me.grpStabile.Location = New System.Drawing.Point(444, 362)
        Me.grpStabile.Name = "grpStabile"
        Me.grpStabile.Size = New System.Drawing.Size(462, 151)
        Me.grpStabile.TabIndex = 700
        Me.grpStabile.TabStop = False
        Me.grpStabile.Text = "Stabile Organizzazione"
        '
        'cboStabileState
        '
        Me.cboStabileState.FormattingEnabled = True
        Me.cboStabileState.Items.AddRange(New Object() {"FPA12", "FPR12"})
        Me.cboStabileState.Location = New System.Drawing.Point(375, 78)
        Me.cboStabileState.Name = "cboStabileState"
        Me.cboStabileState.Size = New System.Drawing.Size(61, 22)
        Me.cboStabileState.TabIndex = 708
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 109)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 14)
        Me.Label3.TabIndex = 709
        Me.Label3.Text = "Nazione"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 14)
        Me.Label4.TabIndex = 701
        Me.Label4.Text = "Indirizzo / Nr."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 14)
        Me.Label5.TabIndex = 706
        Me.Label5.Text = "Comune / Pr."
        '
        'txtStabileCountryCode
        '
        Me.txtStabileCountryCode.Location = New System.Drawing.Point(197, 106)
        Me.txtStabileCountryCode.MaxLength = 2
        Me.txtStabileCountryCode.Name = "txtStabileCountryCode"
        Me.txtStabileCountryCode.Size = New System.Drawing.Size(239, 22)
        Me.txtStabileCountryCode.TabIndex = 710
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 14)
        Me.Label6.TabIndex = 704
        Me.Label6.Text = "CAP"
        '
        'txtStabileCity
        '
        Me.txtStabileCity.Location = New System.Drawing.Point(197, 78)
        Me.txtStabileCity.MaxLength = 60
        Me.txtStabileCity.Name = "txtStabileCity"
        Me.txtStabileCity.Size = New System.Drawing.Size(169, 22)
        Me.txtStabileCity.TabIndex = 707
        '
        'txtStabileBuildingNumber
        '
        Me.txtStabileBuildingNumber.Location = New System.Drawing.Point(375, 22)
        Me.txtStabileBuildingNumber.MaxLength = 8
        Me.txtStabileBuildingNumber.Name = "txtStabileBuildingNumber"
        Me.txtStabileBuildingNumber.Size = New System.Drawing.Size(61, 22)
        Me.txtStabileBuildingNumber.TabIndex = 703
        '
        'txtStabileZipcode
        '
        Me.txtStabileZipcode.Location = New System.Drawing.Point(197, 50)
        Me.txtStabileZipcode.MaxLength = 5
        Me.txtStabileZipcode.Name = "txtStabileZipcode"
        Me.txtStabileZipcode.Size = New System.Drawing.Size(169, 22)
        Me.txtStabileZipcode.TabIndex = 705
        '
        'txtStabileAddress
        '
        Me.txtStabileAddress.Location = New System.Drawing.Point(197, 22)
        Me.txtStabileAddress.MaxLength = 60
        Me.txtStabileAddress.Name = "txtStabileAddress"
        Me.txtStabileAddress.Size = New System.Drawing.Size(169, 22)
        Me.txtStabileAddress.TabIndex = 702
        '
        'grpRappresentante
        '
        Me.grpRappresentante.Controls.Add(Me.Label12)
        Me.grpRappresentante.Controls.Add(Me.Label7)
        Me.grpRappresentante.Controls.Add(Me.Label8)
        Me.grpRappresentante.Controls.Add(Me.txtRepLastName)
        Me.grpRappresentante.Controls.Add(Me.txtRepFirstName)
        Me.grpRappresentante.Controls.Add(Me.Label10)
        Me.grpRappresentante.Controls.Add(Me.txtRepCompanyName)
        Me.grpRappresentante.Controls.Add(Me.Label11)
        Me.grpRappresentante.Controls.Add(Me.txtRepTaxId)
        Me.grpRappresentante.Controls.Add(Me.txtRepTaxCountryCode)
        Me.grpRappresentante.Location = New System.Drawing.Point(444, 144)
        Me.grpRappresentante.Name = "grpRappresentante"
        Me.grpRappresentante.Size = New System.Drawing.Size(462, 228)
        Me.grpRappresentante.TabIndex = 600
        Me.grpRappresentante.TabStop = False
        Me.grpRappresentante.Text = "Rappresentante Fiscale"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(20, 123)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 14)
        Me.Label12.TabIndex = 611
        Me.Label12.Text = "Nome"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(20, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 14)
        Me.Label7.TabIndex = 613
        Me.Label7.Text = "Cognome"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(20, 94)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 14)
        Me.Label8.TabIndex = 609
        Me.Label8.Text = "Denominazione"
        '
        'txtRepLastName
        '
        Me.txtRepLastName.Location = New System.Drawing.Point(197, 149)
        Me.txtRepLastName.MaxLength = 60
        Me.txtRepLastName.Name = "txtRepLastName"
        Me.txtRepLastName.Size = New System.Drawing.Size(239, 22)
        Me.txtRepLastName.TabIndex = 614
        '
        'txtRepFirstName
        '
        Me.txtRepFirstName.Location = New System.Drawing.Point(197, 120)
        Me.txtRepFirstName.MaxLength = 60
        Me.txtRepFirstName.Name = "txtRepFirstName"
        Me.txtRepFirstName.Size = New System.Drawing.Size(239, 22)
        Me.txtRepFirstName.TabIndex = 612
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 65)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 14)
        Me.Label10.TabIndex = 605
        Me.Label10.Text = "Id Codice"
        '
        'txtRepCompanyName
        '
        Me.txtRepCompanyName.Location = New System.Drawing.Point(197, 91)
        Me.txtRepCompanyName.MaxLength = 80
        Me.txtRepCompanyName.Name = "txtRepCompanyName"
        Me.txtRepCompanyName.Size = New System.Drawing.Size(239, 22)
        Me.txtRepCompanyName.TabIndex = 610
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(20, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 14)
        Me.Label11.TabIndex = 603
        Me.Label11.Text = "Id Paese"
        '
        'txtRepTaxId
        '
        Me.txtRepTaxId.Location = New System.Drawing.Point(197, 62)
        Me.txtRepTaxId.MaxLength = 28
        Me.txtRepTaxId.Name = "txtRepTaxId"
        Me.txtRepTaxId.Size = New System.Drawing.Size(239, 22)
        Me.txtRepTaxId.TabIndex = 606
        '
        'txtRepTaxCountryCode
        '
        Me.txtRepTaxCountryCode.Location = New System.Drawing.Point(197, 33)
        Me.txtRepTaxCountryCode.MaxLength = 2
        Me.txtRepTaxCountryCode.Name = "txtRepTaxCountryCode"
        Me.txtRepTaxCountryCode.Size = New System.Drawing.Size(239, 22)
        Me.txtRepTaxCountryCode.TabIndex = 604
        '
        'txtIndirizzoPEC
        '
        Me.txtIndirizzoPEC.Location = New System.Drawing.Point(641, 89)
        Me.txtIndirizzoPEC.MaxLength = 256
        Me.txtIndirizzoPEC.Name = "txtIndirizzoPEC"
        Me.txtIndirizzoPEC.Size = New System.Drawing.Size(239, 22)
        Me.txtIndirizzoPEC.TabIndex = 502
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(464, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 14)
        Me.Label2.TabIndex = 501
        Me.Label2.Text = "Indirizzo PEC"
        '
        'FrmAccClDigitalInvoice
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(913, 630)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpStabile)
        Me.Controls.Add(Me.txtIndirizzoPEC)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.grpRappresentante)
        Me.Controls.Add(Me.btnCustomElements)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pbSaveBox_G)
        Me.Controls.Add(Me.grpLender)
        Me.Controls.Add(Me.grpDataTransmission)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAccClDigitalInvoice"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpDataTransmission.ResumeLayout(False)
        Me.grpDataTransmission.PerformLayout()
        Me.grpLender.ResumeLayout(False)
        Me.grpLender.PerformLayout()
        Me.grpLenderSede.ResumeLayout(False)
        Me.grpLenderSede.PerformLayout()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSaveBox_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStabile.ResumeLayout(False)
        Me.grpStabile.PerformLayout()
        Me.grpRappresentante.ResumeLayout(False)
        Me.grpRappresentante.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grpDataTransmission As System.Windows.Forms.GroupBox
    Friend WithEvents grpLender As System.Windows.Forms.GroupBox
    Friend WithEvents txtAdministrationOffice As System.Windows.Forms.TextBox
    Friend WithEvents lblTransmissionCountry As System.Windows.Forms.Label
    Friend WithEvents txtInternationBankAccountNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymentTermsDays As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderLiquidator As System.Windows.Forms.Label
    Friend WithEvents lblLenderOwner As System.Windows.Forms.Label
    Friend WithEvents lblLenderCapital As System.Windows.Forms.Label
    Friend WithEvents lblLenderReaNumber As System.Windows.Forms.Label
    Friend WithEvents grpLenderSede As System.Windows.Forms.GroupBox
    Friend WithEvents lblLenderSedeNation As System.Windows.Forms.Label
    Friend WithEvents lblLenderSedeAddress As System.Windows.Forms.Label
    Friend WithEvents lblLenderSedeComune As System.Windows.Forms.Label
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderSedeCap As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtBuildingNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtZipCode As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderSurname As System.Windows.Forms.Label
    Friend WithEvents lblLenderName As System.Windows.Forms.Label
    Friend WithEvents lblLenderDenomination As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderFiscalCode As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderCode As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderCountry As System.Windows.Forms.Label
    Friend WithEvents txtTaxCode As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxId As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents lblSplitPayment As System.Windows.Forms.Label
    Friend WithEvents chkSplitPayment As System.Windows.Forms.CheckBox
    Friend WithEvents pbSaveBox_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.PictureBox
    Friend WithEvents cboTransmissionFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblTransmissionFormat As System.Windows.Forms.Label
    Friend WithEvents btnCustomElements As System.Windows.Forms.Button
    Friend WithEvents grpStabile As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtStabileCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtStabileCity As System.Windows.Forms.TextBox
    Friend WithEvents txtStabileBuildingNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtStabileZipcode As System.Windows.Forms.TextBox
    Friend WithEvents txtStabileAddress As System.Windows.Forms.TextBox
    Friend WithEvents grpRappresentante As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRepLastName As System.Windows.Forms.TextBox
    Friend WithEvents txtRepFirstName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtRepCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtRepTaxId As System.Windows.Forms.TextBox
    Friend WithEvents txtRepTaxCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents txtIndirizzoPEC As Windows.Forms.TextBox
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents cboState As Windows.Forms.ComboBox
    Friend WithEvents cboStabileState As Windows.Forms.ComboBox
    Friend WithEvents cboPaymentMethod As Windows.Forms.ComboBox
    Friend WithEvents cboPaymentTerms As Windows.Forms.ComboBox
End Class
