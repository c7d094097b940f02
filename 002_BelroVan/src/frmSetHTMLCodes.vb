''' <summary>
''' Edits the HTML activity text font name, size and color kept in the first row of the system
''' parameter table. Load fills the three boxes from that row, skipping null values. Save checks the
''' boxes, writes them back to the same row, sends the table to the database and closes. Cancel
''' closes without writing, and the button images change on hover.
''' </summary>
Public Class frmSetHTMLCodes
    ''' <summary>
    ''' Prompts shown by Save when a box fails its check, one each for name, size and color.
    ''' </summary>
    Public m_sMsg_Please_enter_the_HTML_Activity_Text_Font_N As String = "Please enter the HTML Activity Text Font Name"
    Public m_sMsg_Please_enter_the_HTML_Activity_Text_Font_S As String = "Please enter the HTML Activity Text Font Size"
    Public m_sMsg_Please_enter_the_HTML_Activity_Text_Font_C As String = "Please enter the HTML Activity Text Font Color"

    ''' <summary>
    ''' Filled in Load and edited in place by Save; only row 0 is read or written.
    ''' </summary>
    Dim m_dtSystemParam As DataTable

    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click

        Try

            ' Checks run in the order name, size, color. The first failure shows its prompt,
            ' focuses that box and returns before any column is changed.
            If txtFontName.Text.Trim.Length = 0 Then
                MsgBox(m_sMsg_Please_enter_the_HTML_Activity_Text_Font_N, MsgBoxStyle.Information)
                txtFontName.Focus()
                Exit Sub
            End If

            ' The size must be numeric so the Decimal conversion below succeeds; for example, "12"
            ' becomes 12, while "12px" stops here.
            If txtFontSize.Text.Trim.Length = 0 OrElse Not IsNumeric(txtFontSize.Text.Trim) Then
                MsgBox(m_sMsg_Please_enter_the_HTML_Activity_Text_Font_S, MsgBoxStyle.Information)
                txtFontSize.Focus()
                Exit Sub
            End If

            If txtFontColor.Text.Trim.Length = 0 Then
                MsgBox(m_sMsg_Please_enter_the_HTML_Activity_Text_Font_C, MsgBoxStyle.Information)
                txtFontColor.Focus()
                Exit Sub
            End If

            ' This expects Load to have found at least one row; with none, indexing row 0 throws
            ' and the Catch shows the message.
            m_dtSystemParam.Rows(0).Item("HTMLActivityTextFontName") = txtFontName.Text.Trim
            m_dtSystemParam.Rows(0).Item("HTMLActivityTextFontSize") = CType(txtFontSize.Text.Trim, Decimal)
            m_dtSystemParam.Rows(0).Item("HTMLActivityTextFontColor") = txtFontColor.Text.Trim
            Business.TwoWay.UpdateTable(m_dtSystemParam)
            ' Reached only if UpdateTable returns, and marks the row unchanged. If UpdateTable
            ' throws, the edits stay pending and the form stays open.
            m_dtSystemParam.AcceptChanges()
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub frmSetHTMLCodes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sTranslated As String

        Business.Globals.Translate.TranslateForm(Me)

        ' The caption is replaced only when the phrase translates to a non-empty string.
        sTranslated = Business.Globals.Translate.TranslatePhrase(Nothing, "sStr_HTML Codes")
        If sTranslated.Length > 0 Then
            Me.Text = sTranslated
        End If

        m_dtSystemParam = Business.Globals.Tables.SystemParam("")
        If m_dtSystemParam IsNot Nothing AndAlso m_dtSystemParam.Rows.Count > 0 Then
            ' A null column leaves its box as designed, so Save will then ask for a value.
            If m_dtSystemParam.Rows(0).Item("HTMLActivityTextFontName") IsNot Nothing AndAlso m_dtSystemParam.Rows(0).Item("HTMLActivityTextFontName") IsNot DBNull.Value Then
                txtFontName.Text = CStr(m_dtSystemParam.Rows(0).Item("HTMLActivityTextFontName"))
            End If

            If m_dtSystemParam.Rows(0).Item("HTMLActivityTextFontSize") IsNot Nothing AndAlso m_dtSystemParam.Rows(0).Item("HTMLActivityTextFontSize") IsNot DBNull.Value Then
                txtFontSize.Text = CStr(m_dtSystemParam.Rows(0).Item("HTMLActivityTextFontSize"))
            End If

            If m_dtSystemParam.Rows(0).Item("HTMLActivityTextFontColor") IsNot Nothing AndAlso m_dtSystemParam.Rows(0).Item("HTMLActivityTextFontColor") IsNot DBNull.Value Then
                txtFontColor.Text = CStr(m_dtSystemParam.Rows(0).Item("HTMLActivityTextFontColor"))
            End If
        End If

    End Sub


    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    Private Sub pbSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        ' Uses the _B image while the pointer is over a button and the _G image once it leaves.
        pbSave.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_B")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSave_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

End Class
