' Edits the City Ledger Statement text for the language ID that the caller puts in the form's Tag.
' Tag must convert with CInt when the form loads and when OK is pressed. Load reads the matching
' rows into m_dtText and shows the first row's Text. OK updates that row or inserts a new one,
' then saves only the pending changes and exposes the trimmed text through ReportText. Cancel
' stores nothing and empties ReportText.
Imports System.Windows.Forms
Imports BelroVan.Business
Imports System.Data
Imports BelroVan.Data

Public Class frmAdmCLStmtText

#Region "Declarations"
    Public m_sMsg_No_text_found_in_DataBase As String = "No text found in DataBase"
    Private m_sText As String
    ''' <summary>
    ''' Load fills this table, and OK relies on it. A row count of zero makes OK insert rather than
    ''' update.
    ''' </summary>
    Private m_dtText As New DataTable

#End Region

    Public Property ReportText() As String
#Region "Properties"
        Get
            Return m_sText
        End Get

        Set(ByVal value As String)
            m_sText = value
        End Set
#End Region
    End Property

    Private Sub frmSetOwnLoo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")

        ' If Tag is 3, the filter reads "WHERE Form = 'CLStatement' AND LanguageID=3". Only row 0
        ' of the result is used.
        m_dtText = Reports.FormText("WHERE Form = 'CLStatement' AND LanguageID=" & CInt(Me.Tag))

        If Not m_dtText Is Nothing AndAlso m_dtText.Rows.Count > 0 Then
            txtMessage.Text = m_dtText.Rows(0).Item("Text")

            'to center the label in the textbox, we put default invisible character in the textbox and start typing from there at any other spot.
            txtMessage.Select(1, 0)

        Else
            MsgBox(m_sMsg_No_text_found_in_DataBase)

        End If

    End Sub

    Private Sub pbOK_MouseEnter(sender As Object, e As EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(sender As Object, e As EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")
    End Sub

    Private Sub pbOK_Click(sender As Object, e As EventArgs) Handles pbOK.Click

#Region "Store Changes"
        m_sText = txtMessage.Text.Trim

        ' When load found no text, a new row gets the language, the form key and a fixed
        ' description. Its Text is the untrimmed box content.
        If m_dtText.Rows.Count = 0 Then
            Dim nRow As DataRow = m_dtText.NewRow
            nRow.Item("LanguageID") = CInt(Me.Tag)
            nRow.Item("Form") = "CLStatement"
            nRow.Item("Description") = "City Ledger Statement"
            nRow.Item("Text") = txtMessage.Text
            m_dtText.Rows.Add(nRow)
        Else
            m_dtText.Rows(0).Item("Text") = txtMessage.Text
        End If

        ' Saving is skipped when GetChanges returns Nothing. AcceptChanges clears the row states
        ' afterwards, so the same edit is not sent twice.
        If m_dtText.GetChanges IsNot Nothing Then
            Globals.Tables.Update(m_dtText.GetChanges)
            m_dtText.AcceptChanges()
        End If
#End Region

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel

        ' Any earlier ReportText value is discarded on cancel.
        m_sText = String.Empty
        Me.Close()

    End Sub

    Private Sub txtMessage_KeyUp(sender As Object, e As KeyEventArgs) Handles txtMessage.KeyUp

    End Sub

End Class
