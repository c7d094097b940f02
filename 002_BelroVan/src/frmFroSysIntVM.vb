' Shows a device interface's log file in a list view. Load reads device and lookup tables filtered
' to ID 5, gets the log path for that device's type from the device server, and enables a timer
' whose first tick loads the log once. The reload picture box loads it again on demand. Each log
' line is split on a separator character into three columns.
Option Compare Text

Imports BelroVan.Business

Public Class frmFroSysIntVM

    Public m_sMsg_Error As String = "Error"
    Public m_sMsg_Date_Time As String = "Date/Time"
    Public m_sMsg_Action As String = "Action"
    Public m_sMsg_Data As String = "Data"

    Private lvItem As ListViewItem
    Private r As System.IO.StreamReader

    Private mdtDeviceIPC As New DataTable
    Private mdtDevices As New DataTable
    Private mdtCashTL As New DataTable
    Private mdtRoomLUT As New DataTable
    Private mdtSecEmp As New DataTable
    Private mdtSysPar As New DataTable
    Private marrTypes As ArrayList
    Private marrPrtCodes As ArrayList
    Private marrDefG As ArrayList
    Private marrDefC As ArrayList
    Private bFormLoaded As Boolean = False
    Private csPortDesc As String
    Private csDevType As String
    Private csIntNum As String

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Business.Globals.Translate.TranslateForm(Me)

    End Sub

    ''' <summary>
    ''' Moves the form back to the top-left corner on every repaint, undoing the offset set in Load.
    ''' </summary>
    Private Sub frmFroSysIntVM_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Me.Top = 0
        Me.Left = 0
    End Sub

    Private Sub frmFroSysIntVM_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Starts the form away from the corner until the first Paint moves it.
        Me.Top = 2000
        Me.Left = 2000

        mdtDeviceIPC = Business.Globals.Tables.DeviceInterfacePostingCodes("where INTID = 5")
        mdtDevices = Business.Globals.Tables.DeviceInterfaces("where DEVID = 5")
        mdtCashTL = Business.Globals.Tables.CashieringTransLog("", False, "")
        mdtRoomLUT = Business.Globals.Tables.RoomLUT("")
        mdtSecEmp = Business.Globals.Tables.SecEmployee()
        mdtSysPar = Business.Globals.Tables.SystemParam("")
        ' Needs at least one device row; the first row supplies the description, type and
        ' interface number.
        csPortDesc = mdtDevices.Rows(0).Item("Description")
        csDevType = mdtDevices.Rows(0).Item("Type")
        csIntNum = mdtDevices.Rows(0).Item("DevID")

        lblPacket.Text = ""

        lvFile.Columns.Add(m_sMsg_Date_Time, 180, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_Action, 80, HorizontalAlignment.Left)
        lvFile.Columns.Add(m_sMsg_Data, 450, HorizontalAlignment.Left)

        lblCurFile.Text = Business.Globals.DeviceServer.LogFilePath(csDevType)

        tmrShowLog.Enabled = True

    End Sub
    ''' <summary>
    ''' Callers pass the field r, which this code leaves unassigned, so each call reopens the file
    ''' named in lblCurFile.
    ''' </summary>
    Private Sub DumpLog(ByVal r As IO.StreamReader)
        Dim iFRCount As Integer
        Dim vItem() As String
        Dim sLine As String
        Try
            If IsNothing(r) Then
                r = IO.File.OpenText(lblCurFile.Text)
            End If
            lvFile.Items.Clear()
            Dim cTemp As Char = Chr(254)

            sLine = r.ReadLine
            Do While sLine IsNot Nothing
                ' Lines split into fewer than three fields are skipped. For "AþBþC" the columns
                ' show B, A, C; any fields after the third are ignored.
                vItem = Split(sLine, cTemp, , CompareMethod.Text)
                If UBound(vItem) >= 2 Then
                    lvItem = lvFile.Items.Add(vItem(1))
                    lvItem.SubItems.Add(vItem(0))
                    lvItem.SubItems.Add(vItem(2))
                    ' When the loop ends, lblPacket holds the data field of the last line that was
                    ' shown.
                    lblPacket.Text = vItem(2)
                    iFRCount += 1
                    ' Every 50 rows, DoEvents lets the window repaint and take input while a long
                    ' file loads.
                    If (iFRCount Mod 50) = 0 Then
                        System.Windows.Forms.Application.DoEvents()
                    End If
                End If
                sLine = r.ReadLine
            Loop
            r.Close()
        Catch
            MsgBox(Err.Description, MsgBoxStyle.Information, _
                m_sMsg_Error & "# " & Err.Number.ToString)
            If r IsNot Nothing Then r.Close()
        End Try
    End Sub

    Private Sub pbReload_Click(sender As System.Object, e As System.EventArgs) Handles pbReload.Click
        DumpLog(r)
    End Sub

    Private Sub pbReload_MouseEnter(sender As Object, e As EventArgs) Handles pbReload.MouseEnter
        ' Hovering shows one translated image, and MouseLeave puts back the other.
        pbReload.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbReload_C")
    End Sub

    Private Sub pbReload_MouseLeave(sender As Object, e As EventArgs) Handles pbReload.MouseLeave
        pbReload.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbReload_G")
    End Sub

    Private Sub tmrShowLog_Tick(sender As Object, e As EventArgs) Handles tmrShowLog.Tick
        ' Disabling the timer first makes it fire only once, so the log loads a single time after
        ' the form opens.
        Me.tmrShowLog.Enabled = False
        Me.DumpLog(Me.r)
    End Sub
End Class
