' Edits the stored text of a registration card or signature capture form for one language. On
' load, sFormName picks the form and, with iLanguageID, builds the filter passed to
' Reports.FormText; the first returned row's Text is shown in one of two text boxes. On OK the
' edited text is written into that row, or into a new row if none came back, and only the changed
' rows go to Globals.Tables.Update. Signature capture text is word-wrapped by ConvertText and
' InsertEnter before saving; registration card text is only trimmed. The caller reads ReportText
' after the dialog closes, so sFormName and iLanguageID must be set before the form is shown.
Option Compare Text
Imports BelroVan.Business


Public Class frmAdmRegCardText
    '------------------------------------------------------------------------
    'Purpose: create and update the Registration Card text report 
    '------------------------------------------------------------------------
    Dim m_iRegCardWidth As Integer
    Dim m_iRegCardMaxLines As Short

    Dim m_sText As String
    ''' <summary>
    ''' Holds the rows loaded for the current form and language; pbOK_Click either edits row 0 or
    ''' adds a row, then submits only what changed.
    ''' </summary>
    Dim m_dtText As DataTable = New DataTable
    ''' <summary>
    ''' Matched against "Registration Card" and "Signature Capture"; for any other value nothing is
    ''' loaded and neither box's visibility is changed.
    ''' </summary>
    Public sFormName As String
    Public iLanguageID As Integer
    ''' <summary>
    ''' These messages are public, so they can be set before the form is shown.
    ''' </summary>
    Public m_sMsg_No_text_found_in_DataBase As String = "No text found in DataBase"
    Public m_sMsg_Registration_Card As String = "Registration Card"
    Public m_sMsg_Registration_Agreement As String = "Registration Agreement"
    Public m_sMsg_Signature_Capture As String = "Signature Capture"

    ''' <summary>
    ''' Read by the caller after closing: the saved text on OK and an empty string on Cancel.
    ''' </summary>
    Public Property ReportText() As String
        Get
            Return m_sText
        End Get
        Set(ByVal Value As String)
            m_sText = Value
        End Set
    End Property
    '------------------------------------------------------------------------
    'Purpose: This subroutine handles the reports information loading.
    '------------------------------------------------------------------------
    Private Sub frmSetOwnLoo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'STEP 1: set translations.
        Globals.Translate.TranslateForm(Me)
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")

        Dim sReportID As String


        Select Case UCase(sFormName)
            Case UCase("Registration Card")
                ' Only the first row's Text is used, even if the filter matches several rows.
                sReportID = "WHERE Form = 'Registration Card' AND LanguageID=" & iLanguageID
                m_dtText = Reports.FormText(sReportID)
                txtMessageSigCap.Visible = False
                txtMessage.Visible = True

                If Not m_dtText Is Nothing AndAlso m_dtText.Rows.Count > 0 Then
                    txtMessage.Text = m_dtText.Rows(0).Item("Text")
                    ' Puts the caret after the first character with nothing selected, so the
                    ' loaded text is not shown highlighted.
                    txtMessage.Select(1, 0)
                Else
                    MsgBox(m_sMsg_No_text_found_in_DataBase)
                End If

                grpStatic.Text = m_sMsg_Registration_Card

            Case UCase("Signature Capture")
                sReportID = "WHERE Form = 'Signature Capture' AND LanguageID=" & iLanguageID
                m_dtText = Reports.FormText(sReportID)
                txtMessageSigCap.Visible = True
                txtMessage.Visible = False
                If Not m_dtText Is Nothing AndAlso m_dtText.Rows.Count > 0 Then
                    txtMessageSigCap.Text = m_dtText.Rows(0).Item("Text")
                    txtMessageSigCap.Select(1, 0)
                Else
                    MsgBox(m_sMsg_No_text_found_in_DataBase)
                End If
                grpStatic.Text = m_sMsg_Signature_Capture

        End Select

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
        Dim sText As String = ""

        Select Case UCase(sFormName)
            Case UCase("Registration Card")
                sText = txtMessage.Text.Trim
            Case UCase("Signature Capture")
                ' Only signature capture text is rewrapped to a fixed line width; registration
                ' card text keeps its own line breaks.
                sText = ConvertText(txtMessageSigCap.Text)
        End Select
        m_sText = sText
        ' No row was loaded, so a new one is built; Description gets the agreement message for
        ' both form names.
        If m_dtText.Rows.Count = 0 Then
            Dim myRow As DataRow = m_dtText.NewRow()
            myRow("LanguageID") = iLanguageID

            Select Case UCase(sFormName)

                Case UCase("Registration Card")
                    myRow("Form") = "Registration Card"

                Case UCase("Signature Capture")
                    myRow("Form") = "Signature Capture"
            End Select

            myRow("Text") = sText
            myRow("Description") = m_sMsg_Registration_Agreement
            m_dtText.Rows.Add(myRow)
        Else

            m_dtText.Rows(0).Item("Text") = sText
        End If

        ' GetChanges returns Nothing when the text is unchanged, so no update is sent;
        ' AcceptChanges then marks the rows unchanged so the same edit is not sent twice.
        If Not m_dtText.GetChanges Is Nothing Then
            'Update the text table
            Globals.Tables.Update(m_dtText.GetChanges())
            m_dtText.AcceptChanges()
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    '-----------------------------------------------------------------------------------------
    'Purpose: create text for registration card.
    '--------------------------------------------------------------------------------------------
    Private Function ConvertText(ByVal s As String) As String

        Dim i As Integer
        Dim sTemp, sText, sResult As String
        Dim sResultList() As String
        ' Target line width in characters for signature capture text.
        Dim iLineLen As Integer = 42
        sText = ""
        sResult = ""

        Try
            ' Splits on CR, strips leftover LFs, wraps lines longer than 42 characters and rejoins
            ' with CRLF. For example, "abc" CRLF CRLF splits into "abc", LF and an empty string,
            ' which become "abc" and two empty lines; trimming trailing CR, LF and spaces leaves
            ' "abc". On any exception the input is returned trimmed.
            sResultList = s.Split(Chr(13))
            For i = 0 To UBound(sResultList)
                sResultList(i) = sResultList(i).Replace(Chr(10), "")
                sResultList(i) = sResultList(i).Replace(Chr(13), "")

                If (Len(sResultList(i)) > iLineLen) Then
                    sTemp = InsertEnter(sResultList(i), iLineLen)
                Else
                    sTemp = sResultList(i)
                End If
                sText = sText & sTemp & vbCrLf
            Next
            sResult = Trim(sText.TrimEnd(Chr(13), Chr(10), " "c))
        Catch ex As Exception
            sResult = Trim(s)
        Finally
            ConvertText = sResult
        End Try

    End Function
    '---------------------------------------------------------------
    'Purpose: special insert entry in the text.
    '---------------------------------------------------------------
    Private Function InsertEnter(ByVal s As String, ByVal iLineLen As Integer) As String
        'iLineLen - length of the line
        Dim sSplit() As String
        Dim i As Integer
        Dim sTempLine, sTempResult, sResult As String
        sTempLine = ""
        sTempResult = ""
        sResult = ""

        Try
            ' Greedy wrap: sTempLine tracks the current line, including a trailing space. When
            ' adding a word brings it to iLineLen or more, a CRLF goes before that word and the
            ' line restarts with it. With iLineLen 10, "aaaa bbbb cccc" gives "aaaa " CRLF "bbbb "
            ' CRLF "cccc ". A word that alone reaches the width is not split. If that word comes
            ' first, the result begins with a CRLF.
            sSplit = Split(s, " ")
            For i = 0 To UBound(sSplit)
                sTempLine = sTempLine & sSplit(i) & " "
                If Len(sTempLine) < iLineLen Then
                    sTempResult = sTempResult & sSplit(i) & " "
                Else
                    sTempResult = sTempResult & vbCrLf & sSplit(i) & " "
                    sTempLine = sSplit(i) & " "
                End If
            Next
            sResult = sTempResult
        Catch ex As Exception
            ' Falls back to the unwrapped input if the split or joining throws.
            sResult = s
        Finally
            InsertEnter = sResult
        End Try

    End Function
    ''' <summary>
    ''' Nothing is saved, and ReportText is cleared so the caller sees no text.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        m_sText = String.Empty
        Me.Close()

    End Sub

    Private Sub txtMessage_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyUp

    End Sub

    ''' <summary>
    ''' This runs on every close. When no dialog result was set, ReportText becomes the raw,
    ''' unwrapped box text; otherwise what pbOK_Click or pbCancel_Click set is kept.
    ''' </summary>
    Private Sub frmAdmRegCardText_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> System.Windows.Forms.DialogResult.None Then Exit Sub
        Select Case UCase(sFormName)
            Case UCase("Registration Card")
                m_sText = txtMessage.Text
            Case UCase("Signature Capture")
                m_sText = txtMessageSigCap.Text
        End Select
    End Sub
End Class
