' Shows the system modification log in a list view on a form that is hidden rather than destroyed
' when closed. Load builds the six columns and puts the database version in the label. The first
' Paint then fills the list once through DumpLog, and the reload button calls DumpLog again.
' Because closing only hides the form, later showings reuse the same rows and do not refetch until
' reload is clicked.
Imports System.ComponentModel
Imports BelroVan.Business

Public Class frmSysModLog

    ''' <summary>
    ''' Public so callers can replace these texts. Load reads them as column headers and as the
    ''' label prefix.
    ''' </summary>
    Public m_sMsg_7_Version As String = "Version"

    Public m_sMsg_10_Table_Name As String = "Table Name"

    Public m_sMsg_10_Field_Name As String = "Field Name"

    Public m_sMsg_15_Field_Old_Value As String = "Field Old Value"

    Public m_sMsg_15_Field_New_Value As String = "Field New Value"

    Public m_sMsg_13_Modified_Date As String = "Modified Date"

    Public m_sMsg_11_Modified_By As String = "Modified By"

    Dim r As System.IO.StreamReader
    Dim lvItem As ListViewItem
    ''' <summary>
    ''' Set on the first Paint so that DumpLog runs only once per form instance.
    ''' </summary>
    Private bPainted As Boolean

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Private Sub frmSysModLog_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The fetch waits until the form is first painted, so the window appears before the data
        ' loads.
        If bPainted = False Then
            bPainted = True
            DumpLog()
        End If
    End Sub

    Private Sub frmSysModLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        lblPacket.Text = m_sMsg_7_Version & " - " & Utility.GetDBVersion()

        bPainted = False
        ' Clear removes columns as well as items, so the columns added below never appear twice.
        lvFile.Clear()
        lvFile.Columns.Add(m_sMsg_10_Table_Name, 110, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_10_Field_Name, 110, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_15_Field_Old_Value, 130, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_15_Field_New_Value, 130, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_13_Modified_Date, 160, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_11_Modified_By, 120, HorizontalAlignment.Left)

    End Sub

    Private Sub DumpLog()
        ' All the filter arguments passed are zero or Nothing.
        Dim dataTable As DataTable = Business.Management.GetSysModLog(0, 0, Nothing, Nothing, Nothing, 0)

        ' Cleared before the check, so a Nothing or empty result leaves an empty list.
        lvFile.Items.Clear()
        If ((Not dataTable Is Nothing) AndAlso (dataTable.Rows.Count > 0)) Then
            Dim i As Integer
            For i = 0 To dataTable.Rows.Count - 1
                ' Sub-items are added in the same order as the column headers built in Load.
                lvItem = lvFile.Items.Add(dataTable.Rows(i).Item("TableName"))
                lvItem.SubItems.Add(dataTable.Rows(i).Item("FieldName"))
                lvItem.SubItems.Add(dataTable.Rows(i).Item("FieldOldValue"))
                lvItem.SubItems.Add(dataTable.Rows(i).Item("FieldNewValue"))
                lvItem.SubItems.Add(CStr(dataTable.Rows(i).Item("ModifiedDate")))
                lvItem.SubItems.Add(dataTable.Rows(i).Item("ModifiedBy"))
            Next i
            ' The ListView sorts on item text, which is the TableName column, not the date.
            lvFile.Sorting = SortOrder.Descending
        End If

    End Sub

    Private Sub frmSysModLog_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.FormClosing
        Me.Visible = False
        ' Cancelling keeps the instance alive, and closing only hides it. Load and the first-paint
        ' fetch do not run again when the form is shown later.
        e.Cancel = True

    End Sub

    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.Click
        Close()
    End Sub

    Private Sub pbClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbClose_C")
    End Sub

    Private Sub pbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbClose_G")
    End Sub

    Private Sub pbReload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReload.Click
        DumpLog()
    End Sub

    Private Sub pbReload_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReload.MouseEnter
        pbReload.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReload_C")
    End Sub

    Private Sub pbReload_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReload.MouseLeave
        pbReload.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReload_G")
    End Sub

    Private Sub lvFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvFile.SelectedIndexChanged
        If lvFile.SelectedItems.Count > 0 Then
            ' Sub-item 2 is the Field Old Value column. It replaces the version text in the label.
            lblPacket.Text = lvFile.SelectedItems(0).SubItems(2).Text
        End If
    End Sub

End Class
