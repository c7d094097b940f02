' Shows a device's log file in a three-column list view. On load the form reads several tables,
' takes the type from the first row of the DEVID 4 device query to build the log path shown in
' lblCurFile, and starts a timer. The timer's first tick turns itself off and calls DumpLog, which
' the reload button also calls. DumpLog adds one list row for each line that splits into at least
' three fields. ListViewItemComparer compares list items by the text of one subitem column.
Option Compare Text

Public Class ListViewItemComparer
    Implements IComparer

    Private col As Integer

    Public Sub New()
        col = 0

    End Sub

    ''' <summary>
    ''' column is a zero-based subitem index, and index 0 is the item's own text, which the
    ''' parameterless constructor uses.
    ''' </summary>
    Public Sub New(ByVal column As Integer)
        col = column

    End Sub

    ''' <summary>
    ''' If the cast or the column index fails, the exception is caught and the function returns its
    ''' default of 0, so the two items count as equal.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Try
            Compare = String.Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)

        Catch ex As Exception

        End Try
    End Function

End Class

Public Class frmFroSysIntPBX
    Inherits System.Windows.Forms.Form
    Public m_sMsg_Date_Time As String = "Date/Time"
    Public m_sMsg_Action As String = "Action"
    Public m_sMsg_Data As String = "Data"
    Public m_sMsg_Error As String = "Error"
    Private lvItem As ListViewItem
    ''' <summary>
    ''' This field is passed to DumpLog but never set, because DumpLog assigns only its own
    ''' parameter, so each call opens the file again.
    ''' </summary>
    Dim r As System.IO.StreamReader
    Private mdtDeviceIPC As DataTable = New DataTable
    Private mdtDevices As DataTable = New DataTable
    Private mdtCashTL As DataTable = New DataTable
    Private mdtRoomLUT As DataTable = New DataTable
    Private mdtSecEmp As DataTable = New DataTable
    Private mdtSysPar As DataTable = New DataTable
    Private marrTypes As ArrayList
    Private marrPrtCodes As ArrayList
    Private marrDefG, marrDefC As ArrayList
    Private bFormLoaded As Boolean = False
    Private csPortDesc, csDevType, csIntNum As String

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        BelroVan.Business.Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub frmFroSysIntPBX_Paint(ByVal sender As Object, _
                 ByVal e As System.Windows.Forms.PaintEventArgs) Handles _
                 Me.Paint
        Me.Top = 0
        Me.Left = 0


    End Sub

    Private Sub frmFroSysIntPBX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form starts far off screen, and the Paint handler moves it to the top-left corner
        ' each time it is drawn.
        Me.Top = 2000
        Me.Left = 2000

        mdtDeviceIPC = BelroVan.Business.Globals.Tables.DeviceInterfacePostingCodes("where INTID = 4")
        mdtDevices = BelroVan.Business.Globals.Tables.DeviceInterfaces("where DEVID = 4")
        mdtCashTL = BelroVan.Business.Globals.Tables.CashieringTransLog("", False, "")
        mdtRoomLUT = BelroVan.Business.Globals.Tables.RoomLUT("")
        mdtSecEmp = BelroVan.Business.Globals.Tables.SecEmployee("", 0)
        mdtSysPar = BelroVan.Business.Globals.Tables.SystemParam("")

        ' Rows(0) needs the DEVID 4 query to return at least one row, and an empty table raises an
        ' error here.
        csPortDesc = mdtDevices.Rows(0)("Description")
        csDevType = mdtDevices.Rows(0)("Type")
        csIntNum = mdtDevices.Rows(0)("DevID")


        lblPacket.Text = ""
        lvFile.Columns.Add(m_sMsg_Date_Time, 180, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_Action, 80, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_Data, 450, HorizontalAlignment.Left)
        lblCurFile.Text = BelroVan.Business.Globals.DeviceServer.LogFilePath(csDevType, False)

        tmrShowLog.Enabled = True

    End Sub

    Private Sub DumpLog(ByVal r As System.IO.StreamReader)
        Dim counter As Integer
        Dim n As String
        Dim LogLine() As String
        Try
            If IsNothing(r) Then
                r = System.IO.File.OpenText(lblCurFile.Text)
            End If
            lvFile.Items.Clear()
            n = r.ReadLine()
            Do While n IsNot Nothing
                ' Fields are split on Chr(254). For a line that splits into X, Y and Z, the row
                ' shows Y under Date/Time, X under Action and Z under Data, and lines with fewer
                ' than three fields are skipped.
                LogLine = Split(n, Chr(254))
                If UBound(LogLine) >= 2 Then
                    lvItem = lvFile.Items.Add(LogLine(1))
                    lvItem.SubItems.Add(LogLine(0))
                    lvItem.SubItems.Add(LogLine(2))
                    ' The label is overwritten for each row, so it ends up showing the data of the
                    ' last valid line.
                    lblPacket.Text = LogLine(2)
                    counter = counter + 1
                    ' Every 50 rows the form handles pending messages, so it stays responsive
                    ' while a long file loads.
                    If counter Mod 50 = 0 Then Application.DoEvents()
                End If
                n = r.ReadLine()
            Loop
            r.Close()
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Information, m_sMsg_Error + "# " + Err.Number.ToString)
        End Try
    End Sub

    Private Sub pbReload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReload.Click
        DumpLog(r)
    End Sub

    Private Sub pbReload_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReload.MouseEnter
        pbReload.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbReload_C")
    End Sub

    Private Sub pbReload_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbReload.MouseLeave
        pbReload.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbReload_G")
    End Sub

    Private Sub tmrShowLog_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrShowLog.Tick
        ' Turning the timer off first makes it fire only once, so the log loads a single time
        ' after the form opens.
        tmrShowLog.Enabled = False
        DumpLog(r)
    End Sub
End Class
