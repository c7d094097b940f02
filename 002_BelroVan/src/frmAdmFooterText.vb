Option Compare Text

Public Class frmAdmFooterText
    ''' <summary>
    ''' Public message fields supply the group box caption and the warning shown when no stored text
    ''' exists.
    ''' </summary>
    Public m_sMsg_No_text_found_in_DataBase As String = "No text found in DataBase"
    Public m_sMsg_Registration_Card_Footer As String = "Registration Card Footer"
    Public m_sMsg_Folio_Footer As String = "Folio Footer"
    Public m_sMsg_Other_Footer As String = "Other Footer"

    Private m_sText As String
    Private m_dtText As New DataTable

    Public sArea As String

    ''' <summary>
    ''' Holds the trimmed text after OK, or an empty string after Cancel.
    ''' </summary>
    Public Property ReportText() As String
        Get
            Return m_sText
        End Get
        Set(ByVal intTOffSet As String)
            m_sText = intTOffSet
        End Set
    End Property

    Private Sub frmSetOwnLoo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Business.Globals.Translate.TranslateForm(Me)

        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")

        ' An sArea outside the three cases leaves m_dtText as the empty table created with the
        ' field.
        Select Case UCase(sArea)
            Case "REGCARDFOOTER"
                m_dtText = Business.Reports.FormText("WHERE Form = 'REGCARDFOOTER' AND LanguageID=" & CInt(Me.Tag))
                GroupBox1.Text = m_sMsg_Registration_Card_Footer
            Case "FOLIOFOOTER"
                m_dtText = Business.Reports.FormText("WHERE Form = 'FOLIOFOOTER' AND LanguageID=" & CInt(Me.Tag))
                GroupBox1.Text = m_sMsg_Folio_Footer
            Case "OTHERFOOTER"
                m_dtText = Business.Reports.FormText("WHERE Form = 'OTHERFOOTER' AND LanguageID=" & CInt(Me.Tag))
                GroupBox1.Text = m_sMsg_Other_Footer
        End Select

        If Not m_dtText Is Nothing AndAlso m_dtText.Rows.Count > 0 Then
            txtMessage.Text = m_dtText.Rows(0)("Text")
            ' Places the caret after the first character with nothing selected.
            txtMessage.Select(1, 0)
        Else
            ' The form stays open, so OK can still create the missing row.
            MsgBox(m_sMsg_No_text_found_in_DataBase)
        End If

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        ' The image ending in _B shows while the pointer is over the button, and the image ending
        ' in _G shows otherwise.
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")

    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        m_sText = txtMessage.Text.Trim

        ' The new row is built from the table returned at load, so that table's columns
        ' LanguageID, Form, Description and Text must exist even when it has no rows.
        If m_dtText.Rows.Count = 0 Then
            Dim m_drRow As DataRow
            m_drRow = m_dtText.NewRow
            m_drRow("LanguageID") = CInt(Me.Tag)
            Select Case UCase(sArea)
                Case "REGCARDFOOTER"
                    m_drRow("Form") = "REGCARDFOOTER"
                    m_drRow("Description") = "Registration Card Footer"
                Case "FOLIOFOOTER"
                    m_drRow("Form") = "FOLIOFOOTER"
                    m_drRow("Description") = "Folio Footer"
                Case "OTHERFOOTER"
                    m_drRow("Form") = "OTHERFOOTER"
                    m_drRow("Description") = "Other Footer"
            End Select
            ' The untrimmed box text is saved, while m_sText keeps the trimmed copy.
            m_drRow("Text") = txtMessage.Text
            m_dtText.Rows.Add(m_drRow)
        Else
            m_dtText.Rows(0)("Text") = txtMessage.Text
        End If

    ' GetChanges returns Nothing when no row was added or edited, which skips the database call.
    ' AcceptChanges then marks the rows unchanged, so they are not sent again.
    If Not m_dtText.GetChanges() Is Nothing Then
      Business.Globals.Tables.Update(m_dtText.GetChanges())
      m_dtText.AcceptChanges()
    End If

    DialogResult = Windows.Forms.DialogResult.OK
    Close()

  End Sub

  Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
    ' Setting DialogResult lets the caller that opened the form with ShowDialog tell Cancel from
    ' OK.
    DialogResult = Windows.Forms.DialogResult.Cancel
    m_sText = String.Empty
    Close()
  End Sub

  Private Sub txtMessage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyUp

  End Sub

End Class
