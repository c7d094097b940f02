Imports BelroVan.Business

''' <summary>
''' Sends the confirmation letters of the reservations arriving (or made) in a date range, printed,
''' e-mailed or both, through the confirmation letter's batch.
''' </summary>
Public Class frmFroPreprintConf

    Public m_sMsg_ARRIVAL_DATE As String = "ARRIVAL DATE"
    Public m_sMsg_DATE_MADE As String = "DATE MADE"
    Public m_sMsg_PRINT As String = "PRINT"
    Public m_sMsg_EMAIL As String = "E-MAIL"
    Public m_sMsg_BOTH As String = "PRINT AND E-MAIL"
    Public m_sMsg_Invalid_Dates As String = "The From date can not be after the To date."

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
        ' The medium's index is the batch's MediumOption: 0 print, 1 e-mail, 2 both.
        cboBy.Items.AddRange(New Object() {m_sMsg_ARRIVAL_DATE, m_sMsg_DATE_MADE})
        cboMedium.Items.AddRange(New Object() {m_sMsg_PRINT, m_sMsg_EMAIL, m_sMsg_BOTH})
        cboBy.SelectedIndex = 0
        cboMedium.SelectedIndex = 0
        dtpFrom.Value = Utility.AccountingTimeStamp.Date
        dtpTo.Value = dtpFrom.Value
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If dtpFrom.Value.Date > dtpTo.Value.Date Then
            MsgBox(m_sMsg_Invalid_Dates)
            Exit Sub
        End If
        Dim oLetter As New RegCardConfirmLetter
        Try
            Cursor.Current = Cursors.WaitCursor
            oLetter.BatchProcess(dtpFrom.Value.Date, dtpTo.Value.Date, cboBy.SelectedIndex = 0, cboMedium.SelectedIndex)
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            oLetter.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

End Class
