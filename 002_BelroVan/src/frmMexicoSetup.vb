' Edits the Mexico tax configuration through data binding. The constructor loads one settings
' object from the repository. On load, each control is bound to a property of that object and the
' layout is set for the stored provider. Save writes the same object back through the repository
' and closes the form. Export XML asks for a date range and runs the exporter when the dialog
' returns OK.
Imports BelroVan.Business
Imports BelroVan.Mexico
Imports BelroVan.Shared.Contracts.Interfaces

Public Class frmMexicoSetup

    ''' <summary>
    ''' Single settings instance that every binding reads from and writes to; btnSave_Click persists
    ''' exactly this object.
    ''' </summary>
    Private ReadOnly _settings As [Shared].Contracts.Models.Mexico.MexTaxConfig
    Private ReadOnly _configRepo As IMexTaxConfigRepository

    Public Sub New(configRepo As IMexTaxConfigRepository)
        InitializeComponent()

        _configRepo = configRepo
        ' Retrieved once at construction, before Load creates the bindings that reference this
        ' same instance.
        _settings = _configRepo.Retrieve
    End Sub

    Private Sub SetupBindings()
        ' ProviderID is stored as the combo's list position, so values 0 and 1 select the two
        ' layouts in cboProvider_SelectionChangeCommitted.
        cboProvider.DataBindings.Add(New Binding("SelectedIndex", _settings, "ProviderID"))
        txtWebserviceUsername.DataBindings.Add(New Binding("Text", _settings, "WebserviceUsername"))
        txtWebservicePassword.DataBindings.Add(New Binding("Text", _settings, "WebservicePassword"))
        txtCertificatePassword.DataBindings.Add(New Binding("Text", _settings, "CertificatePassword"))
        txtRegimenFiscal.DataBindings.Add(New Binding("Text", _settings, "RegimenFiscal"))
        txtGeneralRfc.DataBindings.Add(New Binding("Text", _settings, "GeneralRfc"))
        chkDebugLog.DataBindings.Add(New Binding("Checked", _settings, "LogDebugFiles"))
        chkPrintInvoiceDetail.DataBindings.Add(New Binding("Checked", _settings, "PrintInvoiceDetail"))
    End Sub

    Private Sub FrmMexicoSetup_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetupBindings()
        ' Runs after the bindings exist, so SelectedIndex already holds the saved ProviderID and
        ' the layout matches it.
        cboProvider_SelectionChangeCommitted(sender, e)

        ' Only the employee with ID 1 can change the provider; everyone else sees the combo
        ' disabled.
        If Globals.VM_EmpLogIn.EmployeeID <> 1 Then
            cboProvider.Enabled = False
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Bound values reach _settings as each control validates, so the object saved here holds
        ' the edited values.
        _configRepo.Save(_settings)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnExportXML_Click(sender As Object, e As EventArgs) Handles btnExportXML.Click
        Using frm As New FrmAccNig_DateRange(False)
            frm.ShowDialog()

            ' Any result other than OK returns here, skipping both the export and the success
            ' message.
            If frm.DialogResult <> DialogResult.OK Then Exit Sub

            Dim exporter As New MexicoXMLExporter
            exporter.Export(frm.Dates)
        End Using

        MsgBox("Successfully completed XML Export!")
    End Sub

    Private Sub cboProvider_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboProvider.SelectionChangeCommitted
        ' A SelectedIndex other than 0 or 1 matches no case and leaves the current layout
        ' unchanged.
        Select Case cboProvider.SelectedIndex
            Case 0
                ' Default
                Size = New Size(446, 480)
                gbWebservice.Location = New Point(12, 40)
                gbCertificate.Location = New Point(12, 124)
                gbRegimenFiscal.Location = New Point(12, 188)
                chkPrintInvoiceDetail.Location = New Point(149, 300)
                btnExportXML.Location = New Point(140, 330)
                chkDebugLog.Location = New Point(157, 366)
                btnCancel.Location = New Point(22, 398)
                btnSave.Location = New Point(260, 398)

                gbWebservice.Visible = True
                chkPrintInvoiceDetail.Visible = True
                btnExportXML.Visible = True
                chkDebugLog.Visible = True
            Case 1
                ' DataExpress
                gbWebservice.Visible = False
                chkPrintInvoiceDetail.Visible = False
                btnExportXML.Visible = False
                chkDebugLog.Visible = False

                gbCertificate.Location = New Point(12, 40)
                gbRegimenFiscal.Location = New Point(12, 104)

                btnCancel.Location = New Point(22, 216)
                btnSave.Location = New Point(260, 216)
                Size = New Size(446, 260)
        End Select
    End Sub
End Class
