Option Compare Text

Imports System.IO

''' <summary>
''' The error logs of a central reservation interface: its log file (lblLog) and the rejected XML
''' messages kept in its error folder (lblXML). Inter names the interface ("CR2", "CRG", "CRP" …);
''' when the caller sets no log path the interface's own log file is shown. In Modified mode the
''' form is a child of the night audit screen, which closes it through its side menu.
''' </summary>
Public Class frmFroSysIntMonCR2

    Public Enum eModes
        Standard
        Modified
    End Enum

    Public Mode As eModes = eModes.Standard
    Public Inter As String = "CR2"

    Public m_sMsg_Error As String = "Error"
    Public m_sMsg_Date_Time As String = "Date/Time"
    Public m_sMsg_Action As String = "Action"
    Public m_sMsg_Data As String = "Data"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Translate
        Business.Globals.Translate.TranslateForm(Me)

    End Sub

    Private Sub frmFroSysIntMonCR2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lvFile.Columns.Add(m_sMsg_Date_Time, 180, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_Action, 80, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_Data, 450, HorizontalAlignment.Left)
        pbClose.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbClose_G")
        pbReload.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbReload_G")
        pbClose.Visible = (Mode = eModes.Standard)
    End Sub

    ''' <summary>The same instance is shown again for other interfaces, so each showing reloads.</summary>
    Private Sub frmFroSysIntMonCR2_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then LoadLogs()
    End Sub

    ''' <summary>The log path this form chose itself (not one a caller set), so it follows Inter.</summary>
    Private msAutoLog As String = ""

    Private Sub LoadLogs()
        If Trim(lblLog.Text) = "" OrElse lblLog.Text = msAutoLog Then
            lblLog.Text = Business.Globals.DeviceServer.LogFilePath(Inter)
            msAutoLog = lblLog.Text
        End If
        DumpLog()
        ListXML()
    End Sub

    ''' <summary>
    ''' Lists the records of the log file: action, date/time and data separated by Chr(254); lines
    ''' with fewer parts are skipped. A missing file shows the error and leaves the list empty.
    ''' </summary>
    Private Sub DumpLog()
        Dim sFields As String()
        Dim lvItem As ListViewItem
        Dim i As Integer = 0

        lvFile.Items.Clear()
        lblPacket.Text = ""
        Try
            Using r As StreamReader = File.OpenText(lblLog.Text)
                Do While r.Peek() >= 0
                    sFields = Split(r.ReadLine(), Chr(254))
                    If UBound(sFields) >= 2 Then
                        lvItem = lvFile.Items.Add(sFields(1))
                        lvItem.SubItems.Add(sFields(0))
                        lvItem.SubItems.Add(sFields(2))
                        lblPacket.Text = sFields(2)
                    End If
                    i += 1
                    If i Mod 50 = 0 Then Application.DoEvents()
                Loop
            End Using
            lvFile.Sorting = SortOrder.Descending
        Catch
            MsgBox(Err.Description, MsgBoxStyle.Information, m_sMsg_Error & "# " & Err.Number.ToString)
        End Try
    End Sub

    ''' <summary>The rejected messages of the error folder, newest first.</summary>
    Private Sub ListXML()
        lstXML.Items.Clear()
        txtXML.Text = ""
        If Trim(lblXML.Text) = "" OrElse Not Directory.Exists(lblXML.Text) Then Exit Sub
        Dim files As FileInfo() = New DirectoryInfo(lblXML.Text).GetFiles()
        Array.Sort(files, Function(a, b) b.LastWriteTime.CompareTo(a.LastWriteTime))
        For Each fi As FileInfo In files
            lstXML.Items.Add(fi.Name)
        Next
    End Sub

    Private Sub lstXML_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstXML.SelectedIndexChanged
        If lstXML.SelectedIndex < 0 Then Exit Sub
        Try
            txtXML.Text = File.ReadAllText(Path.Combine(lblXML.Text, CStr(lstXML.SelectedItem)))
        Catch
            MsgBox(Err.Description, MsgBoxStyle.Information, m_sMsg_Error & "# " & Err.Number.ToString)
        End Try
    End Sub

    Private Sub lvFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvFile.SelectedIndexChanged
        If lvFile.SelectedItems.Count > 0 Then
            lblPacket.Text = lvFile.SelectedItems(0).SubItems(2).Text
        End If
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClose.Click
        Me.Close()
    End Sub

    Private Sub pbClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        pbClose.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbClose_C")
    End Sub

    Private Sub pbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        pbClose.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbClose_G")
    End Sub

    Private Sub pbReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbReload.Click
        LoadLogs()
    End Sub

    Private Sub pbReload_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReload.MouseEnter
        pbReload.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbReload_C")
    End Sub

    Private Sub pbReload_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReload.MouseLeave
        pbReload.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbReload_G")
    End Sub

End Class
