<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMexicoSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.errorProviderInvoice = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errorProviderDocument = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.gbWebservice = New System.Windows.Forms.GroupBox()
        Me.txtWebservicePassword = New System.Windows.Forms.TextBox()
        Me.lblWebservicePassword = New System.Windows.Forms.Label()
        Me.lblWebserviceUsername = New System.Windows.Forms.Label()
        Me.txtWebserviceUsername = New System.Windows.Forms.TextBox()
        Me.gbCertificate = New System.Windows.Forms.GroupBox()
        Me.txtCertificatePassword = New System.Windows.Forms.TextBox()
        Me.gbRegimenFiscal = New System.Windows.Forms.GroupBox()
        Me.txtGeneralRfc = New System.Windows.Forms.TextBox()
        Me.lblGeneralRfc = New System.Windows.Forms.Label()
        Me.txtRegimenFiscal = New System.Windows.Forms.TextBox()
        Me.chkDebugLog = New System.Windows.Forms.CheckBox()
        Me.btnExportXML = New System.Windows.Forms.Button()
        Me.chkPrintInvoiceDetail = New System.Windows.Forms.CheckBox()
        Me.cboProvider = New System.Windows.Forms.ComboBox()
        Me.lblProvider = New System.Windows.Forms.Label()
        CType(Me.errorProviderInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errorProviderDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbWebservice.SuspendLayout()
        Me.gbCertificate.SuspendLayout()
        Me.gbRegimenFiscal.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(22, 398)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(157, 26)
        Me.btnCancel.TabIndex = 139
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnSave.FlatAppearance.BorderSize = 0
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(260, 398)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(157, 26)
        Me.btnSave.TabIndex = 140
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'errorProviderInvoice
        '
        Me.errorProviderInvoice.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProviderInvoice.ContainerControl = Me
        '
        'errorProviderDocument
        '
        Me.errorProviderDocument.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProviderDocument.ContainerControl = Me
        '
        'gbWebservice
        '
        Me.gbWebservice.Controls.Add(Me.txtWebservicePassword)
        Me.gbWebservice.Controls.Add(Me.lblWebservicePassword)
        Me.gbWebservice.Controls.Add(Me.lblWebserviceUsername)
        Me.gbWebservice.Controls.Add(Me.txtWebserviceUsername)
        Me.gbWebservice.Location = New System.Drawing.Point(12, 40)
        Me.gbWebservice.Name = "gbWebservice"
        Me.gbWebservice.Size = New System.Drawing.Size(412, 77)
        Me.gbWebservice.TabIndex = 141
        Me.gbWebservice.TabStop = False
        Me.gbWebservice.Text = "Webservices"
        '
        'txtWebservicePassword
        '
        Me.txtWebservicePassword.Location = New System.Drawing.Point(249, 37)
        Me.txtWebservicePassword.MaxLength = 20
        Me.txtWebservicePassword.Name = "txtWebservicePassword"
        Me.txtWebservicePassword.Size = New System.Drawing.Size(157, 22)
        Me.txtWebservicePassword.TabIndex = 144
        Me.txtWebservicePassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblWebservicePassword
        '
        Me.lblWebservicePassword.AutoSize = True
        Me.lblWebservicePassword.Location = New System.Drawing.Point(246, 18)
        Me.lblWebservicePassword.Name = "lblWebservicePassword"
        Me.lblWebservicePassword.Size = New System.Drawing.Size(69, 14)
        Me.lblWebservicePassword.TabIndex = 143
        Me.lblWebservicePassword.Text = "Password"
        '
        'lblWebserviceUsername
        '
        Me.lblWebserviceUsername.AutoSize = True
        Me.lblWebserviceUsername.Location = New System.Drawing.Point(7, 18)
        Me.lblWebserviceUsername.Name = "lblWebserviceUsername"
        Me.lblWebserviceUsername.Size = New System.Drawing.Size(71, 14)
        Me.lblWebserviceUsername.TabIndex = 142
        Me.lblWebserviceUsername.Text = "Username"
        '
        'txtWebserviceUsername
        '
        Me.txtWebserviceUsername.Location = New System.Drawing.Point(10, 37)
        Me.txtWebserviceUsername.MaxLength = 20
        Me.txtWebserviceUsername.Name = "txtWebserviceUsername"
        Me.txtWebserviceUsername.Size = New System.Drawing.Size(157, 22)
        Me.txtWebserviceUsername.TabIndex = 142
        Me.txtWebserviceUsername.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbCertificate
        '
        Me.gbCertificate.Controls.Add(Me.txtCertificatePassword)
        Me.gbCertificate.Location = New System.Drawing.Point(12, 123)
        Me.gbCertificate.Name = "gbCertificate"
        Me.gbCertificate.Size = New System.Drawing.Size(412, 59)
        Me.gbCertificate.TabIndex = 142
        Me.gbCertificate.TabStop = False
        Me.gbCertificate.Text = "Certificate Password"
        '
        'txtCertificatePassword
        '
        Me.txtCertificatePassword.Location = New System.Drawing.Point(10, 21)
        Me.txtCertificatePassword.MaxLength = 20
        Me.txtCertificatePassword.Name = "txtCertificatePassword"
        Me.txtCertificatePassword.Size = New System.Drawing.Size(396, 22)
        Me.txtCertificatePassword.TabIndex = 148
        Me.txtCertificatePassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbRegimenFiscal
        '
        Me.gbRegimenFiscal.Controls.Add(Me.txtGeneralRfc)
        Me.gbRegimenFiscal.Controls.Add(Me.lblGeneralRfc)
        Me.gbRegimenFiscal.Controls.Add(Me.txtRegimenFiscal)
        Me.gbRegimenFiscal.Location = New System.Drawing.Point(12, 188)
        Me.gbRegimenFiscal.Name = "gbRegimenFiscal"
        Me.gbRegimenFiscal.Size = New System.Drawing.Size(412, 104)
        Me.gbRegimenFiscal.TabIndex = 143
        Me.gbRegimenFiscal.TabStop = False
        Me.gbRegimenFiscal.Text = "Regimen Fiscal"
        '
        'txtGeneralRfc
        '
        Me.txtGeneralRfc.Location = New System.Drawing.Point(10, 63)
        Me.txtGeneralRfc.MaxLength = 20
        Me.txtGeneralRfc.Name = "txtGeneralRfc"
        Me.txtGeneralRfc.Size = New System.Drawing.Size(396, 22)
        Me.txtGeneralRfc.TabIndex = 150
        Me.txtGeneralRfc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblGeneralRfc
        '
        Me.lblGeneralRfc.AutoSize = True
        Me.lblGeneralRfc.Location = New System.Drawing.Point(7, 46)
        Me.lblGeneralRfc.Name = "lblGeneralRfc"
        Me.lblGeneralRfc.Size = New System.Drawing.Size(84, 14)
        Me.lblGeneralRfc.TabIndex = 145
        Me.lblGeneralRfc.Text = "General RFC"
        '
        'txtRegimenFiscal
        '
        Me.txtRegimenFiscal.Location = New System.Drawing.Point(10, 21)
        Me.txtRegimenFiscal.MaxLength = 200
        Me.txtRegimenFiscal.Name = "txtRegimenFiscal"
        Me.txtRegimenFiscal.Size = New System.Drawing.Size(396, 22)
        Me.txtRegimenFiscal.TabIndex = 149
        Me.txtRegimenFiscal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkDebugLog
        '
        Me.chkDebugLog.AutoSize = True
        Me.chkDebugLog.Location = New System.Drawing.Point(157, 366)
        Me.chkDebugLog.Name = "chkDebugLog"
        Me.chkDebugLog.Size = New System.Drawing.Size(126, 18)
        Me.chkDebugLog.TabIndex = 160
        Me.chkDebugLog.Text = "Log Debug Files"
        Me.chkDebugLog.UseVisualStyleBackColor = True
        '
        'btnExportXML
        '
        Me.btnExportXML.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnExportXML.FlatAppearance.BorderSize = 0
        Me.btnExportXML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExportXML.ForeColor = System.Drawing.Color.White
        Me.btnExportXML.Location = New System.Drawing.Point(140, 330)
        Me.btnExportXML.Name = "btnExportXML"
        Me.btnExportXML.Size = New System.Drawing.Size(157, 26)
        Me.btnExportXML.TabIndex = 161
        Me.btnExportXML.Text = "Export XML"
        Me.btnExportXML.UseVisualStyleBackColor = False
        '
        'chkPrintInvoiceDetail
        '
        Me.chkPrintInvoiceDetail.AutoSize = True
        Me.chkPrintInvoiceDetail.Location = New System.Drawing.Point(149, 300)
        Me.chkPrintInvoiceDetail.Name = "chkPrintInvoiceDetail"
        Me.chkPrintInvoiceDetail.Size = New System.Drawing.Size(144, 18)
        Me.chkPrintInvoiceDetail.TabIndex = 162
        Me.chkPrintInvoiceDetail.Text = "Print Invoice Detail"
        Me.chkPrintInvoiceDetail.UseVisualStyleBackColor = True
        '
        'cboProvider
        '
        Me.cboProvider.FormattingEnabled = True
        Me.cboProvider.Items.AddRange(New Object() {"InvoiceOne", "DataExpress"})
        Me.cboProvider.Location = New System.Drawing.Point(189, 12)
        Me.cboProvider.Name = "cboProvider"
        Me.cboProvider.Size = New System.Drawing.Size(228, 22)
        Me.cboProvider.TabIndex = 1
        '
        'lblProvider
        '
        Me.lblProvider.AutoSize = True
        Me.lblProvider.Location = New System.Drawing.Point(112, 15)
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Size = New System.Drawing.Size(59, 14)
        Me.lblProvider.TabIndex = 0
        Me.lblProvider.Text = "Provider"
        Me.lblProvider.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmMexicoSetup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(429, 441)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblProvider)
        Me.Controls.Add(Me.cboProvider)
        Me.Controls.Add(Me.chkPrintInvoiceDetail)
        Me.Controls.Add(Me.btnExportXML)
        Me.Controls.Add(Me.chkDebugLog)
        Me.Controls.Add(Me.gbRegimenFiscal)
        Me.Controls.Add(Me.gbCertificate)
        Me.Controls.Add(Me.gbWebservice)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMexicoSetup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.errorProviderInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errorProviderDocument, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbWebservice.ResumeLayout(False)
        Me.gbWebservice.PerformLayout()
        Me.gbCertificate.ResumeLayout(False)
        Me.gbCertificate.PerformLayout()
        Me.gbRegimenFiscal.ResumeLayout(False)
        Me.gbRegimenFiscal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents errorProviderInvoice As System.Windows.Forms.ErrorProvider
    Friend WithEvents errorProviderDocument As System.Windows.Forms.ErrorProvider
    Friend WithEvents gbRegimenFiscal As System.Windows.Forms.GroupBox
    Friend WithEvents txtRegimenFiscal As System.Windows.Forms.TextBox
    Friend WithEvents gbCertificate As System.Windows.Forms.GroupBox
    Friend WithEvents txtCertificatePassword As System.Windows.Forms.TextBox
    Friend WithEvents gbWebservice As System.Windows.Forms.GroupBox
    Friend WithEvents txtWebservicePassword As System.Windows.Forms.TextBox
    Friend WithEvents lblWebservicePassword As System.Windows.Forms.Label
    Friend WithEvents lblWebserviceUsername As System.Windows.Forms.Label
    Friend WithEvents txtWebserviceUsername As System.Windows.Forms.TextBox
    Friend WithEvents txtGeneralRfc As System.Windows.Forms.TextBox
    Friend WithEvents lblGeneralRfc As System.Windows.Forms.Label
    Friend WithEvents chkDebugLog As System.Windows.Forms.CheckBox
    Friend WithEvents btnExportXML As System.Windows.Forms.Button
    Friend WithEvents chkPrintInvoiceDetail As System.Windows.Forms.CheckBox
    Friend WithEvents lblProvider As Label
    Friend WithEvents cboProvider As ComboBox
End Class
