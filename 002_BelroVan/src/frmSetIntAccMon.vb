' Shows a Chr(254)-delimited log file in a three-column list view. On load it translates the form,
' builds the columns and reads the file named by LogFileName line by line. The reload button
' repeats that read, and selecting a row copies its data field into lblPacket. Closing by the user
' hides the form instead of disposing it.
Option Compare Text

Public Class frmSetIntAccMon

    Dim r As System.IO.StreamReader
    Dim lvItem As ListViewItem
    ''' <summary>
    ''' Guards DumpLog against re-entry, since DoEvents inside its loop can let a Reload click start
    ''' a second read while one is running.
    ''' </summary>
    Private m_bLoading As Boolean = False

    Public m_sMsg_Error As String = "Error"
    Public m_sMsg_Date_Time As String = "Date/Time"
    Public m_sMsg_Action As String = "Action"
    Public m_sMsg_Data As String = "Data"

    Public m_sMsg_16_Display_Log_File As String = "Display Log File"

    ''' <summary>
    ''' Must hold a real path before Load runs, because DumpLog opens it; otherwise the catch
    ''' reports the error.
    ''' </summary>
    Public LogFileName As String = "Directory is not yet setup!"


    Private Sub frmSetIntAccMon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Business.Globals.Translate.TranslateForm(Me)

        Me.Text = m_sMsg_16_Display_Log_File

        lblPacket.Text = ""
        ' Clear removes columns as well as items, so the columns are added again afterwards.
        lvFile.Clear()
        lvFile.Columns.Add(m_sMsg_Date_Time, 180, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_Action, 80, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_Data, 450, HorizontalAlignment.Left)

        DumpLog(r)

        lblCurFile.Text = LogFileName
        lblCurFile.Refresh()
        Me.Refresh()
    End Sub

    Private Sub DumpLog(ByVal r As System.IO.StreamReader)
        Dim sLine() As String
        Dim i As Integer = 0
        Dim szTemp As String

        If m_bLoading Then Exit Sub
        m_bLoading = True
        Try

            ' The field r is passed in but never assigned in this class, so the file is reopened
            ' on each call. The new reader is local, because r is ByVal.
            If IsNothing(r) Then
                r = System.IO.File.OpenText(LogFileName)
            End If

            lvFile.Items.Clear()

            Do While r.Peek() >= 0
                szTemp = r.ReadLine

                ' Field order in a line is action, date/time, data. For example "SEND", Chr(254),
                ' "12:00", Chr(254), "abc" gives the row 12:00 | SEND | abc. Lines with fewer than
                ' three fields are skipped, and extra fields are ignored.
                sLine = Split(szTemp, Chr(254))
                If UBound(sLine) >= 2 Then
                    lvItem = lvFile.Items.Add(sLine(1))
                    lvItem.SubItems.Add(sLine(0))
                    lvItem.SubItems.Add(sLine(2))
                    ' When the loop ends, lblPacket holds the data of the last valid line.
                    lblPacket.Text = sLine(2)
                End If
                i += 1
                ' Every 50 lines the message loop runs, so the window keeps repainting on large
                ' files.
                If (i Mod 50 = 0) Then System.Windows.Forms.Application.DoEvents()
            Loop
            r.Close()
            ' Sorts on the first column's text, so the order is by string and not by parsed date.
            lvFile.Sorting = SortOrder.Descending
        Catch
            MsgBox(Err.Description, MsgBoxStyle.Information, m_sMsg_Error & "# " & Err.Number.ToString)
        Finally
            m_bLoading = False
        End Try

    End Sub

    Private Sub frmSetIntAccMon_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        Dim fe As FormClosingEventArgs = TryCast(e, FormClosingEventArgs)
        ' Only closes started by the user are cancelled; other close reasons proceed normally.
        If fe IsNot Nothing AndAlso fe.CloseReason <> CloseReason.UserClosing Then Exit Sub
        Me.Visible = False
        ' Closing by the user only hides the form, so this instance can be shown again.
        e.Cancel = True
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClose.Click
        Me.Close()
    End Sub

    Private Sub pbClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        ' The button switches between the _C and _G images as the pointer enters and leaves;
        ' pbReload does the same.
        pbClose.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbClose_C")
    End Sub

    Private Sub pbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        pbClose.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbClose_G")
    End Sub

    Private Sub pbReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbReload.Click
        DumpLog(r)
    End Sub

    Private Sub pbReload_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReload.MouseEnter
        pbReload.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbReload_C")
    End Sub

    Private Sub pbReload_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReload.MouseLeave
        pbReload.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbReload_G")
    End Sub

    Private Sub lvFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvFile.SelectedIndexChanged

        If lvFile.SelectedItems.Count > 0 Then
            ' Index 2 is the Data column, which every row has because DumpLog adds only lines with
            ' three or more fields.
            lblPacket.Text = lvFile.SelectedItems(0).SubItems(2).Text
        End If
    End Sub

End Class
