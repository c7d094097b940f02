Imports BelroVan.Business
Imports BelroVan.Business.Globals

''' <summary>
''' Asks for a start and an end date (the exports of the night audit and the setups). Built with
''' True it also offers whether to send the invoices and whether to send them electronically.
''' </summary>
Public Class FrmAccNig_DateRange

#Region "Sub Form Constructor"

    Public Sub New(showSendOptions As Boolean)
        InitializeComponent()
        chkSendInvoice.Visible = showSendOptions
        chkSendElectronic.Visible = showSendOptions
        Dim auditDate As Date = Utility.AccountingTimeStamp()
        SetupDatePickers(auditDate, auditDate)
    End Sub

    Public Sub New(range As [Shared].Contracts.DateRange)
        Me.New(False)
        SetupDatePickers(range.StartDate, range.EndDate)
    End Sub

#End Region

#Region "Module Level Settings"
    ''' <summary>
    ''' Set only by Submit; after Cancel it stays Nothing.
    ''' </summary>
    Public Property Dates As [Shared].Contracts.DateRange
#End Region

#Region "Sub Form Methods"

    Private Sub SetupDatePickers(startDate As Date, endDate As Date)
        dtpStart.CustomFormat = VM_Date.VM_DateInfo.dtShortFormat
        dtpEnd.CustomFormat = VM_Date.VM_DateInfo.dtShortFormat
        dtpStart.Value = startDate
        dtpEnd.Value = endDate
    End Sub

#End Region

#Region "Form Controls"

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>An end before the start is refused; the dialog stays open.</summary>
    Private Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        If dtpEnd.Value.Date < dtpStart.Value.Date Then
            MsgBox("The end date must not be before the start date.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Me.Dates = New [Shared].Contracts.DateRange With {.StartDate = dtpStart.Value.Date, .EndDate = dtpEnd.Value.Date}
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

#End Region

End Class
