Imports BelroVan.Business

''' <summary>
''' Asks for the new arrival date of a reservation or group being moved. It starts at
''' NewArrivalDate; the date given back can not be before AuditDate (the accounting date).
''' </summary>
Public Class frmFroGroGetDate

    Public m_sMsg_Arrival_before_Audit_Date As String = "The new arrival date can not be before the current accounting date."

    Public Property NewArrivalDate As Date
    Public Property AuditDate As Date

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub frmFroGroGetDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If NewArrivalDate <> Nothing Then dtpArrival.Value = NewArrivalDate.Date
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If dtpArrival.Value.Date < AuditDate.Date Then
            MsgBox(m_sMsg_Arrival_before_Audit_Date)
            Exit Sub
        End If
        NewArrivalDate = dtpArrival.Value.Date
        DialogResult = DialogResult.OK
    End Sub

End Class
