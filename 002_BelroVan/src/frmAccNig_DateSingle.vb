' A dialog for picking a single date. It starts from the accounting timestamp, or from a date the
' caller passes in. Submit copies the picker value into SelectedDate and returns OK. Cancel
' returns Cancel and leaves SelectedDate as it was.
Imports BelroVan.Business
Imports BelroVan.Business.Globals

Public Class frmAccNig_DateSingle

#Region "Sub Form Constructor"

    Public Sub New()
        InitializeComponent()
        SetupDatePicker()
    End Sub

    Public Sub New(auditDate As Date)
        InitializeComponent()
        SetupDatePicker(auditDate)
    End Sub

#End Region

#Region "Module Level Settings"
    Public Property SelectedDate As Date
#End Region

#Region "Sub Form Methods"

    Private Sub SetupDatePicker()
        Dim auditDate As Date
        auditDate = Utility.AccountingTimeStamp()
        SetupDatePicker(auditDate)
    End Sub

    Private Sub SetupDatePicker(auditDate As Date)
        ' The custom format is set before the value, so the date first appears in the short date
        ' format.
        dtpStart.CustomFormat = VM_Date.VM_DateInfo.dtShortFormat
        dtpStart.Value = auditDate
    End Sub


#End Region

#Region "Form Controls"

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        Me.DialogResult = DialogResult.OK
        ' SelectedDate is set only here, so callers should read it only after an OK result.
        Me.SelectedDate = Me.dtpStart.Value
        Me.Close()
    End Sub

#End Region

End Class
