' Lets the user edit the folio heading text for one language, read and stored as the row whose
' Form is 'FOLIOHEADING'. The language ID comes from the form's Tag, which load and OK both
' convert with CInt. Load shows the first matching row in txtMessage. OK either updates that row
' or adds one, and then saves pending changes through Globals.Tables.Update. The picture-box
' buttons switch between _G and _B images as the mouse enters and leaves.
Imports BelroVan.Business

Public Class frmAdmFolioHeadingText
    Public m_sMsg_No_text_found_in_DataBase As String = "No text found in DataBase"
    Private m_sText As String
    ''' <summary>
    ''' This is the same table that load filled; OK adds to it or edits it before saving.
    ''' </summary>
    Private m_dtText As New DataTable

    ''' <summary>
    ''' Holds the trimmed text after OK, or an empty string after Cancel.
    ''' </summary>
    Public Property ReportText() As String
        Get
            Return m_sText
        End Get
        Set(ByVal Value As String)
            m_sText = Value
        End Set
    End Property

    Private Sub frmSetOwnLoo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")

        ' Only the first row matching this form name and language is shown.
        m_dtText = Reports.FormText("WHERE Form = 'FOLIOHEADING' AND LanguageID=" & CInt(Me.Tag))

        If Not m_dtText Is Nothing AndAlso m_dtText.Rows.Count > 0 Then
            Me.txtMessage.Text = m_dtText.Rows(0)("Text")
            txtMessage.Select(1, 0)
        Else
            MsgBox(m_sMsg_No_text_found_in_DataBase)
        End If

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub
    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_B")
    End Sub
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        ' ReportText keeps the trimmed text, while the row below gets the box text untrimmed.
        m_sText = txtMessage.Text.Trim

        ' An empty result means this language has no heading yet, so a new row is built with the
        ' Form value the load filter matches.
        If m_dtText.Rows.Count = 0 Then
            Dim dr As DataRow = m_dtText.NewRow

            dr.Item("LanguageID") = CInt(Me.Tag)
            dr.Item("Form") = "FOLIOHEADING"
            dr.Item("Description") = "Folio Heading"
            dr.Item("Text") = Me.txtMessage.Text
            m_dtText.Rows.Add(dr)
        Else
            m_dtText.Rows(0).Item("Text") = Me.txtMessage.Text
        End If

        ' Update runs only when a row was added or its text changed; AcceptChanges then clears the
        ' pending state.
        If Not m_dtText.GetChanges Is Nothing Then
            Globals.Tables.Update(m_dtText.GetChanges)
            m_dtText.AcceptChanges()
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        ' A caller reading ReportText after Cancel gets an empty string.
        m_sText = String.Empty
        Me.Close()
    End Sub

    Private Sub txtMessage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyUp

    End Sub
End Class
