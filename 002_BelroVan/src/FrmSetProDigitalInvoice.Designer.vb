<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetProDigitalInvoice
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
        Me.grpDataTransmission = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCFDichiarante = New System.Windows.Forms.TextBox()
        Me.lblDichiarante = New System.Windows.Forms.Label()
        Me.cboCarica = New System.Windows.Forms.ComboBox()
        Me.txtTransmissionInvoiceFlow = New System.Windows.Forms.TextBox()
        Me.lblTransmissionInvoiceFlow = New System.Windows.Forms.Label()
        Me.txtTransmissionEmail = New System.Windows.Forms.TextBox()
        Me.txtTransmissionTelephone = New System.Windows.Forms.TextBox()
        Me.txtTransmissionSending = New System.Windows.Forms.TextBox()
        Me.txtTransmissionCode = New System.Windows.Forms.TextBox()
        Me.txtTransmissionCountry = New System.Windows.Forms.TextBox()
        Me.lblTransmissionEmail = New System.Windows.Forms.Label()
        Me.lblTransmissionTelephone = New System.Windows.Forms.Label()
        Me.lblTransmissionSending = New System.Windows.Forms.Label()
        Me.lblTransmissionCode = New System.Windows.Forms.Label()
        Me.lblTransmissionCountry = New System.Windows.Forms.Label()
        Me.grpLender = New System.Windows.Forms.GroupBox()
        Me.cboLenderFiscalRegime = New System.Windows.Forms.ComboBox()
        Me.grpLenderSede = New System.Windows.Forms.GroupBox()
        Me.cboLenderSedeProvincia = New System.Windows.Forms.ComboBox()
        Me.lblLenderSedeNation = New System.Windows.Forms.Label()
        Me.lblLenderSedeAddress = New System.Windows.Forms.Label()
        Me.lblLenderSedeComune = New System.Windows.Forms.Label()
        Me.txtLenderSedeNation = New System.Windows.Forms.TextBox()
        Me.lblLenderSedeCap = New System.Windows.Forms.Label()
        Me.txtLenderSedeComune = New System.Windows.Forms.TextBox()
        Me.txtLenderSedeBuildingNumber = New System.Windows.Forms.TextBox()
        Me.txtLenderSedeCap = New System.Windows.Forms.TextBox()
        Me.txtLenderSedeStreet = New System.Windows.Forms.TextBox()
        Me.lblLenderSurname = New System.Windows.Forms.Label()
        Me.lblLenderFiscalRegime = New System.Windows.Forms.Label()
        Me.lblLenderName = New System.Windows.Forms.Label()
        Me.lblLenderDenomination = New System.Windows.Forms.Label()
        Me.txtLenderSurname = New System.Windows.Forms.TextBox()
        Me.lblLenderFiscalCode = New System.Windows.Forms.Label()
        Me.txtLenderName = New System.Windows.Forms.TextBox()
        Me.lblLenderCode = New System.Windows.Forms.Label()
        Me.txtLenderDenomination = New System.Windows.Forms.TextBox()
        Me.lblLenderCountry = New System.Windows.Forms.Label()
        Me.txtLenderFiscalCode = New System.Windows.Forms.TextBox()
        Me.txtLenderCode = New System.Windows.Forms.TextBox()
        Me.txtLenderCountry = New System.Windows.Forms.TextBox()
        Me.grpRepresentative = New System.Windows.Forms.GroupBox()
        Me.txtRepresentativeSurname = New System.Windows.Forms.TextBox()
        Me.lblRepresentativeSurname = New System.Windows.Forms.Label()
        Me.txtRepresentativeName = New System.Windows.Forms.TextBox()
        Me.lblRepresentativeName = New System.Windows.Forms.Label()
        Me.txtRepresentativeDenomination = New System.Windows.Forms.TextBox()
        Me.lblRepresentativeDenomination = New System.Windows.Forms.Label()
        Me.txtRepresentativeFiscalCode = New System.Windows.Forms.TextBox()
        Me.lblRepresentativeFiscalCode = New System.Windows.Forms.Label()
        Me.txtRepresentativeCode = New System.Windows.Forms.TextBox()
        Me.lblRepresentativeCode = New System.Windows.Forms.Label()
        Me.txtRepresentativeCountry = New System.Windows.Forms.TextBox()
        Me.lblRepresentativeCountry = New System.Windows.Forms.Label()
        Me.lblLenderLiquidator = New System.Windows.Forms.Label()
        Me.grpLenderContact = New System.Windows.Forms.GroupBox()
        Me.txtLenderContactEmail = New System.Windows.Forms.TextBox()
        Me.lblLenderContactTelephone = New System.Windows.Forms.Label()
        Me.txtLenderContactFax = New System.Windows.Forms.TextBox()
        Me.lblLenderContactEmail = New System.Windows.Forms.Label()
        Me.txtLenderContactTelephone = New System.Windows.Forms.TextBox()
        Me.lblLenderContactFax = New System.Windows.Forms.Label()
        Me.lblLenderOwner = New System.Windows.Forms.Label()
        Me.grpLenderStabile = New System.Windows.Forms.GroupBox()
        Me.cboLenderStabileProvincia = New System.Windows.Forms.ComboBox()
        Me.lblLenderStabileNation = New System.Windows.Forms.Label()
        Me.lblLenderStabileAddress = New System.Windows.Forms.Label()
        Me.lblLenderStabileComune = New System.Windows.Forms.Label()
        Me.txtLenderStabileNation = New System.Windows.Forms.TextBox()
        Me.lblLenderStabileCap = New System.Windows.Forms.Label()
        Me.txtLenderStabileComune = New System.Windows.Forms.TextBox()
        Me.txtLenderStabileBuildingNumber = New System.Windows.Forms.TextBox()
        Me.txtLenderStabileCap = New System.Windows.Forms.TextBox()
        Me.txtLenderStabileStreet = New System.Windows.Forms.TextBox()
        Me.lblLenderCapital = New System.Windows.Forms.Label()
        Me.lblLenderOffice = New System.Windows.Forms.Label()
        Me.lblLenderReaNumber = New System.Windows.Forms.Label()
        Me.txtLenderLiquidator = New System.Windows.Forms.TextBox()
        Me.txtLenderOwner = New System.Windows.Forms.TextBox()
        Me.txtLenderCapital = New System.Windows.Forms.TextBox()
        Me.txtLenderReaNumber = New System.Windows.Forms.TextBox()
        Me.txtLenderOffice = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtInternationBankAccountNumber = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpDataTransmission.SuspendLayout()
        Me.grpLender.SuspendLayout()
        Me.grpLenderSede.SuspendLayout()
        Me.grpRepresentative.SuspendLayout()
        Me.grpLenderContact.SuspendLayout()
        Me.grpLenderStabile.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpDataTransmission
        '
        Me.grpDataTransmission.Controls.Add(Me.Label1)
        Me.grpDataTransmission.Controls.Add(Me.txtCFDichiarante)
        Me.grpDataTransmission.Controls.Add(Me.lblDichiarante)
        Me.grpDataTransmission.Controls.Add(Me.cboCarica)
        Me.grpDataTransmission.Controls.Add(Me.txtTransmissionInvoiceFlow)
        Me.grpDataTransmission.Controls.Add(Me.lblTransmissionInvoiceFlow)
        Me.grpDataTransmission.Controls.Add(Me.txtTransmissionEmail)
        Me.grpDataTransmission.Controls.Add(Me.txtTransmissionTelephone)
        Me.grpDataTransmission.Controls.Add(Me.txtTransmissionSending)
        Me.grpDataTransmission.Controls.Add(Me.txtTransmissionCode)
        Me.grpDataTransmission.Controls.Add(Me.txtTransmissionCountry)
        Me.grpDataTransmission.Controls.Add(Me.lblTransmissionEmail)
        Me.grpDataTransmission.Controls.Add(Me.lblTransmissionTelephone)
        Me.grpDataTransmission.Controls.Add(Me.lblTransmissionSending)
        Me.grpDataTransmission.Controls.Add(Me.lblTransmissionCode)
        Me.grpDataTransmission.Controls.Add(Me.lblTransmissionCountry)
        Me.grpDataTransmission.Location = New System.Drawing.Point(12, 12)
        Me.grpDataTransmission.Name = "grpDataTransmission"
        Me.grpDataTransmission.Size = New System.Drawing.Size(434, 239)
        Me.grpDataTransmission.TabIndex = 0
        Me.grpDataTransmission.TabStop = False
        Me.grpDataTransmission.Text = "Dati Trasmissione"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(326, 189)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 20)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Carica"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCFDichiarante
        '
        Me.txtCFDichiarante.Location = New System.Drawing.Point(183, 189)
        Me.txtCFDichiarante.MaxLength = 16
        Me.txtCFDichiarante.Name = "txtCFDichiarante"
        Me.txtCFDichiarante.Size = New System.Drawing.Size(137, 22)
        Me.txtCFDichiarante.TabIndex = 7
        '
        'lblDichiarante
        '
        Me.lblDichiarante.Location = New System.Drawing.Point(7, 192)
        Me.lblDichiarante.Name = "lblDichiarante"
        Me.lblDichiarante.Size = New System.Drawing.Size(172, 20)
        Me.lblDichiarante.TabIndex = 11
        Me.lblDichiarante.Text = "CF Dichiarante"
        '
        'cboCarica
        '
        Me.cboCarica.FormattingEnabled = True
        Me.cboCarica.ItemHeight = 14
        Me.cboCarica.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.cboCarica.Location = New System.Drawing.Point(378, 189)
        Me.cboCarica.Name = "cboCarica"
        Me.cboCarica.Size = New System.Drawing.Size(44, 22)
        Me.cboCarica.TabIndex = 207
        '
        'txtTransmissionInvoiceFlow
        '
        Me.txtTransmissionInvoiceFlow.Location = New System.Drawing.Point(184, 105)
        Me.txtTransmissionInvoiceFlow.MaxLength = 10
        Me.txtTransmissionInvoiceFlow.Name = "txtTransmissionInvoiceFlow"
        Me.txtTransmissionInvoiceFlow.Size = New System.Drawing.Size(239, 22)
        Me.txtTransmissionInvoiceFlow.TabIndex = 4
        '
        'lblTransmissionInvoiceFlow
        '
        Me.lblTransmissionInvoiceFlow.AutoSize = True
        Me.lblTransmissionInvoiceFlow.Location = New System.Drawing.Point(7, 108)
        Me.lblTransmissionInvoiceFlow.Name = "lblTransmissionInvoiceFlow"
        Me.lblTransmissionInvoiceFlow.Size = New System.Drawing.Size(174, 14)
        Me.lblTransmissionInvoiceFlow.TabIndex = 8
        Me.lblTransmissionInvoiceFlow.Text = "Progressivo Flusso Fatture"
        '
        'txtTransmissionEmail
        '
        Me.txtTransmissionEmail.Location = New System.Drawing.Point(183, 161)
        Me.txtTransmissionEmail.MaxLength = 256
        Me.txtTransmissionEmail.Name = "txtTransmissionEmail"
        Me.txtTransmissionEmail.Size = New System.Drawing.Size(239, 22)
        Me.txtTransmissionEmail.TabIndex = 6
        '
        'txtTransmissionTelephone
        '
        Me.txtTransmissionTelephone.Location = New System.Drawing.Point(183, 133)
        Me.txtTransmissionTelephone.MaxLength = 12
        Me.txtTransmissionTelephone.Name = "txtTransmissionTelephone"
        Me.txtTransmissionTelephone.Size = New System.Drawing.Size(239, 22)
        Me.txtTransmissionTelephone.TabIndex = 5
        '
        'txtTransmissionSending
        '
        Me.txtTransmissionSending.Location = New System.Drawing.Point(183, 77)
        Me.txtTransmissionSending.MaxLength = 10
        Me.txtTransmissionSending.Name = "txtTransmissionSending"
        Me.txtTransmissionSending.Size = New System.Drawing.Size(239, 22)
        Me.txtTransmissionSending.TabIndex = 3
        '
        'txtTransmissionCode
        '
        Me.txtTransmissionCode.Location = New System.Drawing.Point(183, 49)
        Me.txtTransmissionCode.MaxLength = 28
        Me.txtTransmissionCode.Name = "txtTransmissionCode"
        Me.txtTransmissionCode.Size = New System.Drawing.Size(239, 22)
        Me.txtTransmissionCode.TabIndex = 2
        '
        'txtTransmissionCountry
        '
        Me.txtTransmissionCountry.Location = New System.Drawing.Point(183, 21)
        Me.txtTransmissionCountry.MaxLength = 2
        Me.txtTransmissionCountry.Name = "txtTransmissionCountry"
        Me.txtTransmissionCountry.Size = New System.Drawing.Size(239, 22)
        Me.txtTransmissionCountry.TabIndex = 1
        '
        'lblTransmissionEmail
        '
        Me.lblTransmissionEmail.AutoSize = True
        Me.lblTransmissionEmail.Location = New System.Drawing.Point(6, 164)
        Me.lblTransmissionEmail.Name = "lblTransmissionEmail"
        Me.lblTransmissionEmail.Size = New System.Drawing.Size(40, 14)
        Me.lblTransmissionEmail.TabIndex = 10
        Me.lblTransmissionEmail.Text = "Email"
        '
        'lblTransmissionTelephone
        '
        Me.lblTransmissionTelephone.AutoSize = True
        Me.lblTransmissionTelephone.Location = New System.Drawing.Point(6, 136)
        Me.lblTransmissionTelephone.Name = "lblTransmissionTelephone"
        Me.lblTransmissionTelephone.Size = New System.Drawing.Size(60, 14)
        Me.lblTransmissionTelephone.TabIndex = 9
        Me.lblTransmissionTelephone.Text = "Telefono"
        '
        'lblTransmissionSending
        '
        Me.lblTransmissionSending.AutoSize = True
        Me.lblTransmissionSending.Location = New System.Drawing.Point(6, 80)
        Me.lblTransmissionSending.Name = "lblTransmissionSending"
        Me.lblTransmissionSending.Size = New System.Drawing.Size(116, 14)
        Me.lblTransmissionSending.TabIndex = 7
        Me.lblTransmissionSending.Text = "Progressivo Invio"
        '
        'lblTransmissionCode
        '
        Me.lblTransmissionCode.AutoSize = True
        Me.lblTransmissionCode.Location = New System.Drawing.Point(6, 52)
        Me.lblTransmissionCode.Name = "lblTransmissionCode"
        Me.lblTransmissionCode.Size = New System.Drawing.Size(66, 14)
        Me.lblTransmissionCode.TabIndex = 6
        Me.lblTransmissionCode.Text = "Id Codice"
        '
        'lblTransmissionCountry
        '
        Me.lblTransmissionCountry.AutoSize = True
        Me.lblTransmissionCountry.Location = New System.Drawing.Point(6, 24)
        Me.lblTransmissionCountry.Name = "lblTransmissionCountry"
        Me.lblTransmissionCountry.Size = New System.Drawing.Size(63, 14)
        Me.lblTransmissionCountry.TabIndex = 0
        Me.lblTransmissionCountry.Text = "Id Paese"
        '
        'grpLender
        '
        Me.grpLender.Controls.Add(Me.txtInternationBankAccountNumber)
        Me.grpLender.Controls.Add(Me.Label2)
        Me.grpLender.Controls.Add(Me.cboLenderFiscalRegime)
        Me.grpLender.Controls.Add(Me.lblLenderSurname)
        Me.grpLender.Controls.Add(Me.lblLenderFiscalRegime)
        Me.grpLender.Controls.Add(Me.lblLenderName)
        Me.grpLender.Controls.Add(Me.lblLenderDenomination)
        Me.grpLender.Controls.Add(Me.txtLenderSurname)
        Me.grpLender.Controls.Add(Me.lblLenderFiscalCode)
        Me.grpLender.Controls.Add(Me.txtLenderName)
        Me.grpLender.Controls.Add(Me.lblLenderCode)
        Me.grpLender.Controls.Add(Me.txtLenderDenomination)
        Me.grpLender.Controls.Add(Me.lblLenderCountry)
        Me.grpLender.Controls.Add(Me.txtLenderFiscalCode)
        Me.grpLender.Controls.Add(Me.txtLenderCode)
        Me.grpLender.Controls.Add(Me.txtLenderCountry)
        Me.grpLender.Location = New System.Drawing.Point(12, 234)
        Me.grpLender.Name = "grpLender"
        Me.grpLender.Size = New System.Drawing.Size(434, 247)
        Me.grpLender.TabIndex = 100
        Me.grpLender.TabStop = False
        Me.grpLender.Text = "Cedente / Prestatore"
        '
        'cboLenderFiscalRegime
        '
        Me.cboLenderFiscalRegime.FormattingEnabled = True
        Me.cboLenderFiscalRegime.Items.AddRange(New Object() {"", "RF01: Ordinario", "RF02: Contribuenti minimi", "RF04: Agricoltura e attività connesse e pesca", "RF05: Vendita sali e tabacchi", "RF06: Commercio fiammiferi", "RF07: Editoria", "RF08: Gestione servizi telefonia pubblica", "RF09: Rivendita documenti di trasporto pubblico e di sosta", "RF10: Intrattenimenti, giochi e altre attività di cui alla tariffa allegata al DPR 640/72", "RF11: Agenzie viaggi e turismo", "RF12: Agriturismo", "RF13: Vendite a domicilio", "RF14: Rivendita beni usati, oggetti d’arte, d’antiquariato o da collezione", "RF15: Agenzie di vendite all’asta di oggetti d’arte, antiquariato o da collezione", "RF16: IVA per cassa P.A.", "RF17: IVA per cassa", "RF18: Altro", "RF19: Regime forfettario"})
        Me.cboLenderFiscalRegime.Location = New System.Drawing.Point(183, 189)
        Me.cboLenderFiscalRegime.Name = "cboLenderFiscalRegime"
        Me.cboLenderFiscalRegime.Size = New System.Drawing.Size(239, 22)
        Me.cboLenderFiscalRegime.TabIndex = 107
        '
        'grpLenderSede
        '
        Me.grpLenderSede.Controls.Add(Me.cboLenderSedeProvincia)
        Me.grpLenderSede.Controls.Add(Me.lblLenderSedeNation)
        Me.grpLenderSede.Controls.Add(Me.lblLenderSedeAddress)
        Me.grpLenderSede.Controls.Add(Me.lblLenderSedeComune)
        Me.grpLenderSede.Controls.Add(Me.txtLenderSedeNation)
        Me.grpLenderSede.Controls.Add(Me.lblLenderSedeCap)
        Me.grpLenderSede.Controls.Add(Me.txtLenderSedeComune)
        Me.grpLenderSede.Controls.Add(Me.txtLenderSedeBuildingNumber)
        Me.grpLenderSede.Controls.Add(Me.txtLenderSedeCap)
        Me.grpLenderSede.Controls.Add(Me.txtLenderSedeStreet)
        Me.grpLenderSede.Location = New System.Drawing.Point(12, 482)
        Me.grpLenderSede.Name = "grpLenderSede"
        Me.grpLenderSede.Size = New System.Drawing.Size(434, 140)
        Me.grpLenderSede.TabIndex = 200
        Me.grpLenderSede.TabStop = False
        Me.grpLenderSede.Text = "Sede"
        '
        'cboLenderSedeProvincia
        '
        Me.cboLenderSedeProvincia.FormattingEnabled = True
        Me.cboLenderSedeProvincia.Location = New System.Drawing.Point(359, 81)
        Me.cboLenderSedeProvincia.Name = "cboLenderSedeProvincia"
        Me.cboLenderSedeProvincia.Size = New System.Drawing.Size(64, 22)
        Me.cboLenderSedeProvincia.TabIndex = 206
        '
        'lblLenderSedeNation
        '
        Me.lblLenderSedeNation.AutoSize = True
        Me.lblLenderSedeNation.Location = New System.Drawing.Point(7, 112)
        Me.lblLenderSedeNation.Name = "lblLenderSedeNation"
        Me.lblLenderSedeNation.Size = New System.Drawing.Size(58, 14)
        Me.lblLenderSedeNation.TabIndex = 30
        Me.lblLenderSedeNation.Text = "Nazione"
        '
        'lblLenderSedeAddress
        '
        Me.lblLenderSedeAddress.AutoSize = True
        Me.lblLenderSedeAddress.Location = New System.Drawing.Point(7, 28)
        Me.lblLenderSedeAddress.Name = "lblLenderSedeAddress"
        Me.lblLenderSedeAddress.Size = New System.Drawing.Size(90, 14)
        Me.lblLenderSedeAddress.TabIndex = 24
        Me.lblLenderSedeAddress.Text = "Indirizzo / Nr."
        '
        'lblLenderSedeComune
        '
        Me.lblLenderSedeComune.AutoSize = True
        Me.lblLenderSedeComune.Location = New System.Drawing.Point(7, 84)
        Me.lblLenderSedeComune.Name = "lblLenderSedeComune"
        Me.lblLenderSedeComune.Size = New System.Drawing.Size(87, 14)
        Me.lblLenderSedeComune.TabIndex = 29
        Me.lblLenderSedeComune.Text = "Comune / Pr."
        '
        'txtLenderSedeNation
        '
        Me.txtLenderSedeNation.Location = New System.Drawing.Point(184, 109)
        Me.txtLenderSedeNation.MaxLength = 2
        Me.txtLenderSedeNation.Name = "txtLenderSedeNation"
        Me.txtLenderSedeNation.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderSedeNation.TabIndex = 205
        '
        'lblLenderSedeCap
        '
        Me.lblLenderSedeCap.Location = New System.Drawing.Point(7, 58)
        Me.lblLenderSedeCap.Name = "lblLenderSedeCap"
        Me.lblLenderSedeCap.Size = New System.Drawing.Size(174, 14)
        Me.lblLenderSedeCap.TabIndex = 28
        Me.lblLenderSedeCap.Text = "CAP"
        '
        'txtLenderSedeComune
        '
        Me.txtLenderSedeComune.Location = New System.Drawing.Point(184, 81)
        Me.txtLenderSedeComune.MaxLength = 60
        Me.txtLenderSedeComune.Name = "txtLenderSedeComune"
        Me.txtLenderSedeComune.Size = New System.Drawing.Size(169, 22)
        Me.txtLenderSedeComune.TabIndex = 204
        '
        'txtLenderSedeBuildingNumber
        '
        Me.txtLenderSedeBuildingNumber.Location = New System.Drawing.Point(359, 25)
        Me.txtLenderSedeBuildingNumber.MaxLength = 8
        Me.txtLenderSedeBuildingNumber.Name = "txtLenderSedeBuildingNumber"
        Me.txtLenderSedeBuildingNumber.Size = New System.Drawing.Size(64, 22)
        Me.txtLenderSedeBuildingNumber.TabIndex = 202
        '
        'txtLenderSedeCap
        '
        Me.txtLenderSedeCap.Location = New System.Drawing.Point(184, 53)
        Me.txtLenderSedeCap.MaxLength = 5
        Me.txtLenderSedeCap.Name = "txtLenderSedeCap"
        Me.txtLenderSedeCap.Size = New System.Drawing.Size(169, 22)
        Me.txtLenderSedeCap.TabIndex = 203
        '
        'txtLenderSedeStreet
        '
        Me.txtLenderSedeStreet.Location = New System.Drawing.Point(184, 25)
        Me.txtLenderSedeStreet.MaxLength = 60
        Me.txtLenderSedeStreet.Name = "txtLenderSedeStreet"
        Me.txtLenderSedeStreet.Size = New System.Drawing.Size(169, 22)
        Me.txtLenderSedeStreet.TabIndex = 201
        '
        'lblLenderSurname
        '
        Me.lblLenderSurname.AutoSize = True
        Me.lblLenderSurname.Location = New System.Drawing.Point(9, 164)
        Me.lblLenderSurname.Name = "lblLenderSurname"
        Me.lblLenderSurname.Size = New System.Drawing.Size(67, 14)
        Me.lblLenderSurname.TabIndex = 26
        Me.lblLenderSurname.Text = "Cognome"
        '
        'lblLenderFiscalRegime
        '
        Me.lblLenderFiscalRegime.AutoSize = True
        Me.lblLenderFiscalRegime.Location = New System.Drawing.Point(9, 192)
        Me.lblLenderFiscalRegime.Name = "lblLenderFiscalRegime"
        Me.lblLenderFiscalRegime.Size = New System.Drawing.Size(99, 14)
        Me.lblLenderFiscalRegime.TabIndex = 21
        Me.lblLenderFiscalRegime.Text = "Regime Fiscale"
        '
        'lblLenderName
        '
        Me.lblLenderName.AutoSize = True
        Me.lblLenderName.Location = New System.Drawing.Point(9, 136)
        Me.lblLenderName.Name = "lblLenderName"
        Me.lblLenderName.Size = New System.Drawing.Size(43, 14)
        Me.lblLenderName.TabIndex = 25
        Me.lblLenderName.Text = "Nome"
        '
        'lblLenderDenomination
        '
        Me.lblLenderDenomination.AutoSize = True
        Me.lblLenderDenomination.Location = New System.Drawing.Point(9, 108)
        Me.lblLenderDenomination.Name = "lblLenderDenomination"
        Me.lblLenderDenomination.Size = New System.Drawing.Size(104, 14)
        Me.lblLenderDenomination.TabIndex = 24
        Me.lblLenderDenomination.Text = "Denominazione"
        '
        'txtLenderSurname
        '
        Me.txtLenderSurname.Location = New System.Drawing.Point(183, 161)
        Me.txtLenderSurname.MaxLength = 60
        Me.txtLenderSurname.Name = "txtLenderSurname"
        Me.txtLenderSurname.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderSurname.TabIndex = 106
        '
        'lblLenderFiscalCode
        '
        Me.lblLenderFiscalCode.AutoSize = True
        Me.lblLenderFiscalCode.Location = New System.Drawing.Point(9, 80)
        Me.lblLenderFiscalCode.Name = "lblLenderFiscalCode"
        Me.lblLenderFiscalCode.Size = New System.Drawing.Size(95, 14)
        Me.lblLenderFiscalCode.TabIndex = 23
        Me.lblLenderFiscalCode.Text = "Codice Fiscale"
        '
        'txtLenderName
        '
        Me.txtLenderName.Location = New System.Drawing.Point(183, 133)
        Me.txtLenderName.MaxLength = 60
        Me.txtLenderName.Name = "txtLenderName"
        Me.txtLenderName.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderName.TabIndex = 105
        '
        'lblLenderCode
        '
        Me.lblLenderCode.AutoSize = True
        Me.lblLenderCode.Location = New System.Drawing.Point(9, 52)
        Me.lblLenderCode.Name = "lblLenderCode"
        Me.lblLenderCode.Size = New System.Drawing.Size(66, 14)
        Me.lblLenderCode.TabIndex = 21
        Me.lblLenderCode.Text = "Id Codice"
        '
        'txtLenderDenomination
        '
        Me.txtLenderDenomination.Location = New System.Drawing.Point(183, 105)
        Me.txtLenderDenomination.MaxLength = 80
        Me.txtLenderDenomination.Name = "txtLenderDenomination"
        Me.txtLenderDenomination.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderDenomination.TabIndex = 104
        '
        'lblLenderCountry
        '
        Me.lblLenderCountry.AutoSize = True
        Me.lblLenderCountry.Location = New System.Drawing.Point(9, 24)
        Me.lblLenderCountry.Name = "lblLenderCountry"
        Me.lblLenderCountry.Size = New System.Drawing.Size(63, 14)
        Me.lblLenderCountry.TabIndex = 22
        Me.lblLenderCountry.Text = "Id Paese"
        '
        'txtLenderFiscalCode
        '
        Me.txtLenderFiscalCode.Location = New System.Drawing.Point(183, 77)
        Me.txtLenderFiscalCode.MaxLength = 16
        Me.txtLenderFiscalCode.Name = "txtLenderFiscalCode"
        Me.txtLenderFiscalCode.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderFiscalCode.TabIndex = 103
        '
        'txtLenderCode
        '
        Me.txtLenderCode.Location = New System.Drawing.Point(183, 49)
        Me.txtLenderCode.MaxLength = 28
        Me.txtLenderCode.Name = "txtLenderCode"
        Me.txtLenderCode.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderCode.TabIndex = 102
        '
        'txtLenderCountry
        '
        Me.txtLenderCountry.Location = New System.Drawing.Point(183, 21)
        Me.txtLenderCountry.MaxLength = 2
        Me.txtLenderCountry.Name = "txtLenderCountry"
        Me.txtLenderCountry.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderCountry.TabIndex = 101
        '
        'grpRepresentative
        '
        Me.grpRepresentative.Controls.Add(Me.txtRepresentativeSurname)
        Me.grpRepresentative.Controls.Add(Me.lblRepresentativeSurname)
        Me.grpRepresentative.Controls.Add(Me.txtRepresentativeName)
        Me.grpRepresentative.Controls.Add(Me.lblRepresentativeName)
        Me.grpRepresentative.Controls.Add(Me.txtRepresentativeDenomination)
        Me.grpRepresentative.Controls.Add(Me.lblRepresentativeDenomination)
        Me.grpRepresentative.Controls.Add(Me.txtRepresentativeFiscalCode)
        Me.grpRepresentative.Controls.Add(Me.lblRepresentativeFiscalCode)
        Me.grpRepresentative.Controls.Add(Me.txtRepresentativeCode)
        Me.grpRepresentative.Controls.Add(Me.lblRepresentativeCode)
        Me.grpRepresentative.Controls.Add(Me.txtRepresentativeCountry)
        Me.grpRepresentative.Controls.Add(Me.lblRepresentativeCountry)
        Me.grpRepresentative.Location = New System.Drawing.Point(455, 419)
        Me.grpRepresentative.Name = "grpRepresentative"
        Me.grpRepresentative.Size = New System.Drawing.Size(434, 203)
        Me.grpRepresentative.TabIndex = 600
        Me.grpRepresentative.TabStop = False
        Me.grpRepresentative.Text = "Rappresentante fiscale del Cedente / Prestatore"
        '
        'txtRepresentativeSurname
        '
        Me.txtRepresentativeSurname.Location = New System.Drawing.Point(183, 166)
        Me.txtRepresentativeSurname.MaxLength = 60
        Me.txtRepresentativeSurname.Name = "txtRepresentativeSurname"
        Me.txtRepresentativeSurname.Size = New System.Drawing.Size(239, 22)
        Me.txtRepresentativeSurname.TabIndex = 606
        '
        'lblRepresentativeSurname
        '
        Me.lblRepresentativeSurname.AutoSize = True
        Me.lblRepresentativeSurname.Location = New System.Drawing.Point(6, 169)
        Me.lblRepresentativeSurname.Name = "lblRepresentativeSurname"
        Me.lblRepresentativeSurname.Size = New System.Drawing.Size(67, 14)
        Me.lblRepresentativeSurname.TabIndex = 20
        Me.lblRepresentativeSurname.Text = "Cognome"
        '
        'txtRepresentativeName
        '
        Me.txtRepresentativeName.Location = New System.Drawing.Point(183, 138)
        Me.txtRepresentativeName.MaxLength = 60
        Me.txtRepresentativeName.Name = "txtRepresentativeName"
        Me.txtRepresentativeName.Size = New System.Drawing.Size(239, 22)
        Me.txtRepresentativeName.TabIndex = 605
        '
        'lblRepresentativeName
        '
        Me.lblRepresentativeName.AutoSize = True
        Me.lblRepresentativeName.Location = New System.Drawing.Point(6, 141)
        Me.lblRepresentativeName.Name = "lblRepresentativeName"
        Me.lblRepresentativeName.Size = New System.Drawing.Size(43, 14)
        Me.lblRepresentativeName.TabIndex = 19
        Me.lblRepresentativeName.Text = "Nome"
        '
        'txtRepresentativeDenomination
        '
        Me.txtRepresentativeDenomination.Location = New System.Drawing.Point(183, 110)
        Me.txtRepresentativeDenomination.MaxLength = 80
        Me.txtRepresentativeDenomination.Name = "txtRepresentativeDenomination"
        Me.txtRepresentativeDenomination.Size = New System.Drawing.Size(239, 22)
        Me.txtRepresentativeDenomination.TabIndex = 604
        '
        'lblRepresentativeDenomination
        '
        Me.lblRepresentativeDenomination.AutoSize = True
        Me.lblRepresentativeDenomination.Location = New System.Drawing.Point(6, 113)
        Me.lblRepresentativeDenomination.Name = "lblRepresentativeDenomination"
        Me.lblRepresentativeDenomination.Size = New System.Drawing.Size(104, 14)
        Me.lblRepresentativeDenomination.TabIndex = 18
        Me.lblRepresentativeDenomination.Text = "Denominazione"
        '
        'txtRepresentativeFiscalCode
        '
        Me.txtRepresentativeFiscalCode.Location = New System.Drawing.Point(183, 82)
        Me.txtRepresentativeFiscalCode.MaxLength = 16
        Me.txtRepresentativeFiscalCode.Name = "txtRepresentativeFiscalCode"
        Me.txtRepresentativeFiscalCode.Size = New System.Drawing.Size(239, 22)
        Me.txtRepresentativeFiscalCode.TabIndex = 603
        '
        'lblRepresentativeFiscalCode
        '
        Me.lblRepresentativeFiscalCode.AutoSize = True
        Me.lblRepresentativeFiscalCode.Location = New System.Drawing.Point(6, 85)
        Me.lblRepresentativeFiscalCode.Name = "lblRepresentativeFiscalCode"
        Me.lblRepresentativeFiscalCode.Size = New System.Drawing.Size(95, 14)
        Me.lblRepresentativeFiscalCode.TabIndex = 17
        Me.lblRepresentativeFiscalCode.Text = "Codice Fiscale"
        '
        'txtRepresentativeCode
        '
        Me.txtRepresentativeCode.Location = New System.Drawing.Point(183, 54)
        Me.txtRepresentativeCode.MaxLength = 28
        Me.txtRepresentativeCode.Name = "txtRepresentativeCode"
        Me.txtRepresentativeCode.Size = New System.Drawing.Size(239, 22)
        Me.txtRepresentativeCode.TabIndex = 602
        '
        'lblRepresentativeCode
        '
        Me.lblRepresentativeCode.AutoSize = True
        Me.lblRepresentativeCode.Location = New System.Drawing.Point(6, 57)
        Me.lblRepresentativeCode.Name = "lblRepresentativeCode"
        Me.lblRepresentativeCode.Size = New System.Drawing.Size(66, 14)
        Me.lblRepresentativeCode.TabIndex = 16
        Me.lblRepresentativeCode.Text = "Id Codice"
        '
        'txtRepresentativeCountry
        '
        Me.txtRepresentativeCountry.Location = New System.Drawing.Point(183, 26)
        Me.txtRepresentativeCountry.MaxLength = 2
        Me.txtRepresentativeCountry.Name = "txtRepresentativeCountry"
        Me.txtRepresentativeCountry.Size = New System.Drawing.Size(239, 22)
        Me.txtRepresentativeCountry.TabIndex = 601
        '
        'lblRepresentativeCountry
        '
        Me.lblRepresentativeCountry.AutoSize = True
        Me.lblRepresentativeCountry.Location = New System.Drawing.Point(6, 29)
        Me.lblRepresentativeCountry.Name = "lblRepresentativeCountry"
        Me.lblRepresentativeCountry.Size = New System.Drawing.Size(63, 14)
        Me.lblRepresentativeCountry.TabIndex = 16
        Me.lblRepresentativeCountry.Text = "Id Paese"
        '
        'lblLenderLiquidator
        '
        Me.lblLenderLiquidator.AutoSize = True
        Me.lblLenderLiquidator.Location = New System.Drawing.Point(7, 132)
        Me.lblLenderLiquidator.Name = "lblLenderLiquidator"
        Me.lblLenderLiquidator.Size = New System.Drawing.Size(120, 14)
        Me.lblLenderLiquidator.TabIndex = 43
        Me.lblLenderLiquidator.Text = "Stato liquidazione"
        '
        'grpLenderContact
        '
        Me.grpLenderContact.Controls.Add(Me.txtLenderContactEmail)
        Me.grpLenderContact.Controls.Add(Me.lblLenderContactTelephone)
        Me.grpLenderContact.Controls.Add(Me.txtLenderContactFax)
        Me.grpLenderContact.Controls.Add(Me.lblLenderContactEmail)
        Me.grpLenderContact.Controls.Add(Me.txtLenderContactTelephone)
        Me.grpLenderContact.Controls.Add(Me.lblLenderContactFax)
        Me.grpLenderContact.Location = New System.Drawing.Point(455, 307)
        Me.grpLenderContact.Name = "grpLenderContact"
        Me.grpLenderContact.Size = New System.Drawing.Size(434, 105)
        Me.grpLenderContact.TabIndex = 500
        Me.grpLenderContact.TabStop = False
        Me.grpLenderContact.Text = "Contatti"
        '
        'txtLenderContactEmail
        '
        Me.txtLenderContactEmail.Location = New System.Drawing.Point(183, 71)
        Me.txtLenderContactEmail.MaxLength = 256
        Me.txtLenderContactEmail.Name = "txtLenderContactEmail"
        Me.txtLenderContactEmail.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderContactEmail.TabIndex = 503
        '
        'lblLenderContactTelephone
        '
        Me.lblLenderContactTelephone.AutoSize = True
        Me.lblLenderContactTelephone.Location = New System.Drawing.Point(7, 23)
        Me.lblLenderContactTelephone.Name = "lblLenderContactTelephone"
        Me.lblLenderContactTelephone.Size = New System.Drawing.Size(60, 14)
        Me.lblLenderContactTelephone.TabIndex = 24
        Me.lblLenderContactTelephone.Text = "Telefono"
        '
        'txtLenderContactFax
        '
        Me.txtLenderContactFax.Location = New System.Drawing.Point(183, 43)
        Me.txtLenderContactFax.MaxLength = 12
        Me.txtLenderContactFax.Name = "txtLenderContactFax"
        Me.txtLenderContactFax.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderContactFax.TabIndex = 502
        '
        'lblLenderContactEmail
        '
        Me.lblLenderContactEmail.AutoSize = True
        Me.lblLenderContactEmail.Location = New System.Drawing.Point(7, 79)
        Me.lblLenderContactEmail.Name = "lblLenderContactEmail"
        Me.lblLenderContactEmail.Size = New System.Drawing.Size(40, 14)
        Me.lblLenderContactEmail.TabIndex = 29
        Me.lblLenderContactEmail.Text = "Email"
        '
        'txtLenderContactTelephone
        '
        Me.txtLenderContactTelephone.Location = New System.Drawing.Point(183, 15)
        Me.txtLenderContactTelephone.MaxLength = 12
        Me.txtLenderContactTelephone.Name = "txtLenderContactTelephone"
        Me.txtLenderContactTelephone.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderContactTelephone.TabIndex = 501
        '
        'lblLenderContactFax
        '
        Me.lblLenderContactFax.AutoSize = True
        Me.lblLenderContactFax.Location = New System.Drawing.Point(7, 51)
        Me.lblLenderContactFax.Name = "lblLenderContactFax"
        Me.lblLenderContactFax.Size = New System.Drawing.Size(28, 14)
        Me.lblLenderContactFax.TabIndex = 28
        Me.lblLenderContactFax.Text = "Fax"
        '
        'lblLenderOwner
        '
        Me.lblLenderOwner.AutoSize = True
        Me.lblLenderOwner.Location = New System.Drawing.Point(7, 104)
        Me.lblLenderOwner.Name = "lblLenderOwner"
        Me.lblLenderOwner.Size = New System.Drawing.Size(78, 14)
        Me.lblLenderOwner.TabIndex = 42
        Me.lblLenderOwner.Text = "Socio Unico"
        '
        'grpLenderStabile
        '
        Me.grpLenderStabile.Controls.Add(Me.cboLenderStabileProvincia)
        Me.grpLenderStabile.Controls.Add(Me.lblLenderStabileNation)
        Me.grpLenderStabile.Controls.Add(Me.lblLenderStabileAddress)
        Me.grpLenderStabile.Controls.Add(Me.lblLenderStabileComune)
        Me.grpLenderStabile.Controls.Add(Me.txtLenderStabileNation)
        Me.grpLenderStabile.Controls.Add(Me.lblLenderStabileCap)
        Me.grpLenderStabile.Controls.Add(Me.txtLenderStabileComune)
        Me.grpLenderStabile.Controls.Add(Me.txtLenderStabileBuildingNumber)
        Me.grpLenderStabile.Controls.Add(Me.txtLenderStabileCap)
        Me.grpLenderStabile.Controls.Add(Me.txtLenderStabileStreet)
        Me.grpLenderStabile.Location = New System.Drawing.Point(455, 12)
        Me.grpLenderStabile.Name = "grpLenderStabile"
        Me.grpLenderStabile.Size = New System.Drawing.Size(434, 127)
        Me.grpLenderStabile.TabIndex = 300
        Me.grpLenderStabile.TabStop = False
        Me.grpLenderStabile.Text = "Stabile Organizzazione"
        '
        'cboLenderStabileProvincia
        '
        Me.cboLenderStabileProvincia.FormattingEnabled = True
        Me.cboLenderStabileProvincia.Location = New System.Drawing.Point(358, 71)
        Me.cboLenderStabileProvincia.Name = "cboLenderStabileProvincia"
        Me.cboLenderStabileProvincia.Size = New System.Drawing.Size(64, 22)
        Me.cboLenderStabileProvincia.TabIndex = 306
        '
        'lblLenderStabileNation
        '
        Me.lblLenderStabileNation.AutoSize = True
        Me.lblLenderStabileNation.Location = New System.Drawing.Point(7, 102)
        Me.lblLenderStabileNation.Name = "lblLenderStabileNation"
        Me.lblLenderStabileNation.Size = New System.Drawing.Size(58, 14)
        Me.lblLenderStabileNation.TabIndex = 30
        Me.lblLenderStabileNation.Text = "Nazione"
        '
        'lblLenderStabileAddress
        '
        Me.lblLenderStabileAddress.AutoSize = True
        Me.lblLenderStabileAddress.Location = New System.Drawing.Point(7, 18)
        Me.lblLenderStabileAddress.Name = "lblLenderStabileAddress"
        Me.lblLenderStabileAddress.Size = New System.Drawing.Size(90, 14)
        Me.lblLenderStabileAddress.TabIndex = 24
        Me.lblLenderStabileAddress.Text = "Indirizzo / Nr."
        '
        'lblLenderStabileComune
        '
        Me.lblLenderStabileComune.AutoSize = True
        Me.lblLenderStabileComune.Location = New System.Drawing.Point(7, 74)
        Me.lblLenderStabileComune.Name = "lblLenderStabileComune"
        Me.lblLenderStabileComune.Size = New System.Drawing.Size(87, 14)
        Me.lblLenderStabileComune.TabIndex = 29
        Me.lblLenderStabileComune.Text = "Comune / Pr."
        '
        'txtLenderStabileNation
        '
        Me.txtLenderStabileNation.Location = New System.Drawing.Point(184, 99)
        Me.txtLenderStabileNation.MaxLength = 2
        Me.txtLenderStabileNation.Name = "txtLenderStabileNation"
        Me.txtLenderStabileNation.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderStabileNation.TabIndex = 305
        '
        'lblLenderStabileCap
        '
        Me.lblLenderStabileCap.AutoSize = True
        Me.lblLenderStabileCap.Location = New System.Drawing.Point(7, 46)
        Me.lblLenderStabileCap.Name = "lblLenderStabileCap"
        Me.lblLenderStabileCap.Size = New System.Drawing.Size(32, 14)
        Me.lblLenderStabileCap.TabIndex = 28
        Me.lblLenderStabileCap.Text = "CAP"
        '
        'txtLenderStabileComune
        '
        Me.txtLenderStabileComune.Location = New System.Drawing.Point(184, 71)
        Me.txtLenderStabileComune.MaxLength = 60
        Me.txtLenderStabileComune.Name = "txtLenderStabileComune"
        Me.txtLenderStabileComune.Size = New System.Drawing.Size(169, 22)
        Me.txtLenderStabileComune.TabIndex = 304
        '
        'txtLenderStabileBuildingNumber
        '
        Me.txtLenderStabileBuildingNumber.Location = New System.Drawing.Point(358, 15)
        Me.txtLenderStabileBuildingNumber.MaxLength = 8
        Me.txtLenderStabileBuildingNumber.Name = "txtLenderStabileBuildingNumber"
        Me.txtLenderStabileBuildingNumber.Size = New System.Drawing.Size(64, 22)
        Me.txtLenderStabileBuildingNumber.TabIndex = 302
        '
        'txtLenderStabileCap
        '
        Me.txtLenderStabileCap.Location = New System.Drawing.Point(184, 43)
        Me.txtLenderStabileCap.MaxLength = 5
        Me.txtLenderStabileCap.Name = "txtLenderStabileCap"
        Me.txtLenderStabileCap.Size = New System.Drawing.Size(169, 22)
        Me.txtLenderStabileCap.TabIndex = 303
        '
        'txtLenderStabileStreet
        '
        Me.txtLenderStabileStreet.Location = New System.Drawing.Point(184, 15)
        Me.txtLenderStabileStreet.MaxLength = 60
        Me.txtLenderStabileStreet.Name = "txtLenderStabileStreet"
        Me.txtLenderStabileStreet.Size = New System.Drawing.Size(169, 22)
        Me.txtLenderStabileStreet.TabIndex = 301
        '
        'lblLenderCapital
        '
        Me.lblLenderCapital.AutoSize = True
        Me.lblLenderCapital.Location = New System.Drawing.Point(7, 76)
        Me.lblLenderCapital.Name = "lblLenderCapital"
        Me.lblLenderCapital.Size = New System.Drawing.Size(107, 14)
        Me.lblLenderCapital.TabIndex = 41
        Me.lblLenderCapital.Text = "Capitale Sociale"
        '
        'lblLenderOffice
        '
        Me.lblLenderOffice.AutoSize = True
        Me.lblLenderOffice.Location = New System.Drawing.Point(7, 20)
        Me.lblLenderOffice.Name = "lblLenderOffice"
        Me.lblLenderOffice.Size = New System.Drawing.Size(44, 14)
        Me.lblLenderOffice.TabIndex = 40
        Me.lblLenderOffice.Text = "Ufficio"
        '
        'lblLenderReaNumber
        '
        Me.lblLenderReaNumber.AutoSize = True
        Me.lblLenderReaNumber.Location = New System.Drawing.Point(6, 48)
        Me.lblLenderReaNumber.Name = "lblLenderReaNumber"
        Me.lblLenderReaNumber.Size = New System.Drawing.Size(84, 14)
        Me.lblLenderReaNumber.TabIndex = 39
        Me.lblLenderReaNumber.Text = "Numero REA"
        '
        'txtLenderLiquidator
        '
        Me.txtLenderLiquidator.Location = New System.Drawing.Point(183, 129)
        Me.txtLenderLiquidator.MaxLength = 2
        Me.txtLenderLiquidator.Name = "txtLenderLiquidator"
        Me.txtLenderLiquidator.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderLiquidator.TabIndex = 405
        '
        'txtLenderOwner
        '
        Me.txtLenderOwner.Location = New System.Drawing.Point(183, 101)
        Me.txtLenderOwner.MaxLength = 2
        Me.txtLenderOwner.Name = "txtLenderOwner"
        Me.txtLenderOwner.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderOwner.TabIndex = 404
        '
        'txtLenderCapital
        '
        Me.txtLenderCapital.Location = New System.Drawing.Point(183, 73)
        Me.txtLenderCapital.MaxLength = 15
        Me.txtLenderCapital.Name = "txtLenderCapital"
        Me.txtLenderCapital.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderCapital.TabIndex = 403
        '
        'txtLenderReaNumber
        '
        Me.txtLenderReaNumber.Location = New System.Drawing.Point(183, 45)
        Me.txtLenderReaNumber.MaxLength = 20
        Me.txtLenderReaNumber.Name = "txtLenderReaNumber"
        Me.txtLenderReaNumber.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderReaNumber.TabIndex = 402
        '
        'txtLenderOffice
        '
        Me.txtLenderOffice.Location = New System.Drawing.Point(183, 17)
        Me.txtLenderOffice.MaxLength = 2
        Me.txtLenderOffice.Name = "txtLenderOffice"
        Me.txtLenderOffice.Size = New System.Drawing.Size(239, 22)
        Me.txtLenderOffice.TabIndex = 401
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtLenderLiquidator)
        Me.GroupBox1.Controls.Add(Me.lblLenderOwner)
        Me.GroupBox1.Controls.Add(Me.txtLenderOwner)
        Me.GroupBox1.Controls.Add(Me.lblLenderCapital)
        Me.GroupBox1.Controls.Add(Me.txtLenderCapital)
        Me.GroupBox1.Controls.Add(Me.lblLenderOffice)
        Me.GroupBox1.Controls.Add(Me.lblLenderLiquidator)
        Me.GroupBox1.Controls.Add(Me.txtLenderReaNumber)
        Me.GroupBox1.Controls.Add(Me.lblLenderReaNumber)
        Me.GroupBox1.Controls.Add(Me.txtLenderOffice)
        Me.GroupBox1.Location = New System.Drawing.Point(455, 141)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(434, 160)
        Me.GroupBox1.TabIndex = 400
        Me.GroupBox1.TabStop = False
        '
        'txtInternationBankAccountNumber
        '
        Me.txtInternationBankAccountNumber.Location = New System.Drawing.Point(184, 217)
        Me.txtInternationBankAccountNumber.MaxLength = 34
        Me.txtInternationBankAccountNumber.Name = "txtInternationBankAccountNumber"
        Me.txtInternationBankAccountNumber.Size = New System.Drawing.Size(239, 22)
        Me.txtInternationBankAccountNumber.TabIndex = 108
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 220)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 14)
        Me.Label2.TabIndex = 208
        Me.Label2.Text = "IBAN"
        '
        'FrmSetProDigitalInvoice
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(903, 629)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpRepresentative)
        Me.Controls.Add(Me.grpLenderSede)
        Me.Controls.Add(Me.grpLenderContact)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpLenderStabile)
        Me.Controls.Add(Me.grpLender)
        Me.Controls.Add(Me.grpDataTransmission)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSetProDigitalInvoice"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpDataTransmission.ResumeLayout(False)
        Me.grpDataTransmission.PerformLayout()
        Me.grpLender.ResumeLayout(False)
        Me.grpLender.PerformLayout()
        Me.grpLenderSede.ResumeLayout(False)
        Me.grpLenderSede.PerformLayout()
        Me.grpRepresentative.ResumeLayout(False)
        Me.grpRepresentative.PerformLayout()
        Me.grpLenderContact.ResumeLayout(False)
        Me.grpLenderContact.PerformLayout()
        Me.grpLenderStabile.ResumeLayout(False)
        Me.grpLenderStabile.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpDataTransmission As System.Windows.Forms.GroupBox
    Friend WithEvents grpLender As System.Windows.Forms.GroupBox
    Friend WithEvents grpRepresentative As System.Windows.Forms.GroupBox
    Friend WithEvents txtTransmissionEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtTransmissionTelephone As System.Windows.Forms.TextBox
    Friend WithEvents txtTransmissionSending As System.Windows.Forms.TextBox
    Friend WithEvents txtTransmissionCode As System.Windows.Forms.TextBox
    Friend WithEvents txtTransmissionCountry As System.Windows.Forms.TextBox
    Friend WithEvents lblTransmissionEmail As System.Windows.Forms.Label
    Friend WithEvents lblTransmissionTelephone As System.Windows.Forms.Label
    Friend WithEvents lblTransmissionSending As System.Windows.Forms.Label
    Friend WithEvents lblTransmissionCode As System.Windows.Forms.Label
    Friend WithEvents lblTransmissionCountry As System.Windows.Forms.Label
    Friend WithEvents txtLenderLiquidator As System.Windows.Forms.TextBox
    Friend WithEvents txtLenderOwner As System.Windows.Forms.TextBox
    Friend WithEvents txtLenderCapital As System.Windows.Forms.TextBox
    Friend WithEvents txtLenderReaNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtLenderOffice As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderLiquidator As System.Windows.Forms.Label
    Friend WithEvents grpLenderContact As System.Windows.Forms.GroupBox
    Friend WithEvents txtLenderContactEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderContactTelephone As System.Windows.Forms.Label
    Friend WithEvents txtLenderContactFax As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderContactEmail As System.Windows.Forms.Label
    Friend WithEvents txtLenderContactTelephone As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderContactFax As System.Windows.Forms.Label
    Friend WithEvents lblLenderOwner As System.Windows.Forms.Label
    Friend WithEvents grpLenderStabile As System.Windows.Forms.GroupBox
    Friend WithEvents lblLenderStabileNation As System.Windows.Forms.Label
    Friend WithEvents lblLenderStabileAddress As System.Windows.Forms.Label
    Friend WithEvents lblLenderStabileComune As System.Windows.Forms.Label
    Friend WithEvents txtLenderStabileNation As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderStabileCap As System.Windows.Forms.Label
    Friend WithEvents txtLenderStabileComune As System.Windows.Forms.TextBox
    Friend WithEvents txtLenderStabileBuildingNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtLenderStabileCap As System.Windows.Forms.TextBox
    Friend WithEvents txtLenderStabileStreet As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderCapital As System.Windows.Forms.Label
    Friend WithEvents lblLenderOffice As System.Windows.Forms.Label
    Friend WithEvents lblLenderReaNumber As System.Windows.Forms.Label
    Friend WithEvents grpLenderSede As System.Windows.Forms.GroupBox
    Friend WithEvents lblLenderSedeNation As System.Windows.Forms.Label
    Friend WithEvents lblLenderSedeAddress As System.Windows.Forms.Label
    Friend WithEvents lblLenderSedeComune As System.Windows.Forms.Label
    Friend WithEvents txtLenderSedeNation As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderSedeCap As System.Windows.Forms.Label
    Friend WithEvents txtLenderSedeComune As System.Windows.Forms.TextBox
    Friend WithEvents txtLenderSedeBuildingNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtLenderSedeCap As System.Windows.Forms.TextBox
    Friend WithEvents txtLenderSedeStreet As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderSurname As System.Windows.Forms.Label
    Friend WithEvents lblLenderFiscalRegime As System.Windows.Forms.Label
    Friend WithEvents lblLenderName As System.Windows.Forms.Label
    Friend WithEvents lblLenderDenomination As System.Windows.Forms.Label
    Friend WithEvents txtLenderSurname As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderFiscalCode As System.Windows.Forms.Label
    Friend WithEvents txtLenderName As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderCode As System.Windows.Forms.Label
    Friend WithEvents txtLenderDenomination As System.Windows.Forms.TextBox
    Friend WithEvents lblLenderCountry As System.Windows.Forms.Label
    Friend WithEvents txtLenderFiscalCode As System.Windows.Forms.TextBox
    Friend WithEvents txtLenderCode As System.Windows.Forms.TextBox
    Friend WithEvents txtLenderCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtRepresentativeSurname As System.Windows.Forms.TextBox
    Friend WithEvents lblRepresentativeSurname As System.Windows.Forms.Label
    Friend WithEvents txtRepresentativeName As System.Windows.Forms.TextBox
    Friend WithEvents lblRepresentativeName As System.Windows.Forms.Label
    Friend WithEvents txtRepresentativeDenomination As System.Windows.Forms.TextBox
    Friend WithEvents lblRepresentativeDenomination As System.Windows.Forms.Label
    Friend WithEvents txtRepresentativeFiscalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblRepresentativeFiscalCode As System.Windows.Forms.Label
    Friend WithEvents txtRepresentativeCode As System.Windows.Forms.TextBox
    Friend WithEvents lblRepresentativeCode As System.Windows.Forms.Label
    Friend WithEvents txtRepresentativeCountry As System.Windows.Forms.TextBox
    Friend WithEvents lblRepresentativeCountry As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboLenderFiscalRegime As System.Windows.Forms.ComboBox
    Friend WithEvents cboLenderSedeProvincia As System.Windows.Forms.ComboBox
    Friend WithEvents cboLenderStabileProvincia As System.Windows.Forms.ComboBox
    Friend WithEvents txtTransmissionInvoiceFlow As System.Windows.Forms.TextBox
    Friend WithEvents lblTransmissionInvoiceFlow As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCFDichiarante As System.Windows.Forms.TextBox
    Friend WithEvents lblDichiarante As System.Windows.Forms.Label
    Friend WithEvents cboCarica As System.Windows.Forms.ComboBox
    Friend WithEvents txtInternationBankAccountNumber As TextBox
    Friend WithEvents Label2 As Label
End Class
