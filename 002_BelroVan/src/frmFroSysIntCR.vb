' Lists central-reservation records for one interface type, chosen by the form's Tag, and lets the
' user search them, print them, view error logs and open availability or override dialogs for that
' type. Load builds the list columns, sets the title and buttons for the Tag, puts the system date
' in both date boxes and runs sbShowRecords. sbShowRecords turns the confirmation, name or
' date-range box into strFilter and fills lvReport from Globals.Tables.Verify_CR_Lookup; for an
' unfound CR1 or CR2 confirmation it may offer to request or cancel it through
' Globals.DeviceServer. Print queries vw_VM_Verify_CR_Lookup with the same stored strFilter, so it
' prints what the last search selected. Double-clicking a row raises LoadMDIChild with that row's
' ResID for the host to act on. Option Compare Text makes every string comparison in this file
' case-insensitive, including the Tag tests and Select Case branches.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports BelroVan.Business

''' <summary>
''' The host must set Tag, and bFO_Interfaces if needed, before the form loads, because Load reads
''' both once to choose the title, columns and buttons.
''' </summary>
Public Class frmFroSysIntCR
    ''' <summary>
    ''' Read only in Load, after the per-Tag setup: True hides pbAvail and btnPCAlloc, False shows
    ''' both.
    ''' </summary>
    Public bFO_Interfaces As Boolean
    ''' <summary>
    ''' Public message texts for column headers, titles and prompts; each is read when used, so
    ''' changing one before Load or before a prompt changes what the user sees.
    ''' </summary>
    Public m_sMsg_Ctrl_Res_Num As String = "Ctrl Res #"
    Public m_sMsg_Conf_Num As String = "Conf #"
    Public m_sMsg_Date_Made As String = "Date Made"
    Public m_sMsg_Guest_Name As String = "Guest Name"
    Public m_sMsg_Arrival_Date As String = "Arrival Date"
    Public m_sMsg_Departure_Date As String = "Departure Date"
    Public m_sMsg_Status As String = "Status"
    Public m_sMsg_Central_Reservations As String = "Central Reservations"
    Public m_sMsg_Error_Logs As String = "Error Logs"
    ''' <summary>
    ''' Joined directly to the trimmed upper-case search text and a period, with no space between:
    ''' searching "ab12" shows "Cannot find confirmation #AB12."
    ''' </summary>
    Public m_sMsg_Cannot_find_confirmation As String = "Cannot find confirmation #"
    Public m_sMsg_Would_you_like_to_request As String = "Would you like to request a copy from Best Western Central Reservations?"
    Public m_sMsg_Retrieving_reservation_Ma As String = "Retrieving reservation. May take a couple of minutes."
    Public m_sMsg_Device_Server_Error As String = "Device Server Error"
    Public m_sMsg_Would_you_like_to_cancel As String = "Would you like to cancel this Best Western Central Reservation"
    ''' <summary>
    ''' Followed directly by the ResID and "?", so the prompt ends like "with Conf#1234?".
    ''' </summary>
    Public m_sMsg_with_ConfNum As String = "with Conf#"
    Public m_sMsg_Invalid_Date As String = "Invalid Date!"
    Public m_sMsg_Error_in_report_printing As String = "Error in report printing"
    Public m_sMsg_0x64941bcc_Front_Office As String = "Front Office"


    ''' <summary>
    ''' One instance of each monitor form is created with this form and reused for every pbMonitor
    ''' click, so Mode, Inter and Text set on one click stay until a later click overwrites them.
    ''' </summary>
    Dim frmMonCR As New frmFroSysIntMonCR
    Dim frmMonCR2 As New frmFroSysIntMonCR2
    Dim lvItem As ListViewItem
    Dim miRowR As Integer
    Dim mdtDeviceIPC As New DataTable
    Dim mdtDevices As New DataTable
    Dim mdtDeviceCR As New DataTable
    Dim mdtReserve As New DataTable
    Dim mdtAcntCode As New DataTable
    Dim mdtRoomLUT As New DataTable
    Dim mdtSecEmp As New DataTable
    Dim mdtSysPar As New DataTable
    Dim marrTypes As ArrayList
    Dim marrPrtCodes As ArrayList
    Dim marrDefG As ArrayList
    Dim marrDefC As ArrayList
    Dim bFormLoaded As Boolean = False
    ''' <summary>
    ''' Re-entry guard for sbShowRecords: Application.DoEvents inside its fill loop can let another
    ''' refresh click call it again, and this flag makes that nested call return at once.
    ''' </summary>
    Dim mbShowing As Boolean = False
    Dim csPortDesc As String
    ''' <summary>
    ''' Set only in Load for Tag CR1, and passed to LogFilePath when the CR1 monitor opens.
    ''' </summary>
    Dim csDevType As String
    Dim csIntNum As String
    ''' <summary>
    ''' Picks between the rate-level and the non-rate-level dialogs for CR2 in pbAvail_Click and
    ''' btnPCAlloc_Click; stays False if the TwoWay query throws.
    ''' </summary>
    Dim mblnRateLevelEnabled As Boolean = False

    ''' <summary>
    ''' Raised from lvReport_DoubleClick with FrmIndex 0 and the selected row's ResID; the
    ''' subscriber decides what to open.
    ''' </summary>
    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)
    ''' <summary>
    ''' Overridable so a derived form can act on the request before or instead of raising the event.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    Dim dDateBeg As Date, dDateEnd As Date
    ''' <summary>
    ''' WHERE clause from the last sbShowRecords call that got past its date check; Print appends it
    ''' to its own SELECT, so a printout follows the last list shown, not the current text of the
    ''' boxes.
    ''' </summary>
    Dim strFilter As String


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Runs after InitializeComponent so the designer-created controls already exist when the
        ' form is translated.
        Globals.Translate.TranslateForm(Me)
        ' Add any initialization after the InitializeComponent() call.

    End Sub

''' <summary>
''' Moves the form back to the container's top-left corner on every repaint.
''' </summary>
Private Sub frmFroSysIntCR_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    Top = 0
    Left = 0
End Sub

Private Sub frmFroSysIntCR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' This placement lasts only until the first paint, when the Paint handler moves the form to
    ' 0,0.
    Top = 2000
    Left = 2000


    ' Column order must match the order sbShowRecords adds subitems: column 0 holds the
    ' confirmation number and column 1 ("Conf #") holds the ResID, which lvReport_DoubleClick
    ' reads back.
    lvReport.Columns.Add(m_sMsg_Ctrl_Res_Num, 160, HorizontalAlignment.Left)
    lvReport.Columns.Add(m_sMsg_Conf_Num, 80, HorizontalAlignment.Left)
    lvReport.Columns.Add(m_sMsg_Date_Made, 100, HorizontalAlignment.Center)
    lvReport.Columns.Add(m_sMsg_Guest_Name, 200, HorizontalAlignment.Left)
    lvReport.Columns.Add(m_sMsg_Arrival_Date, 110, HorizontalAlignment.Center)
    lvReport.Columns.Add(m_sMsg_Departure_Date, 110, HorizontalAlignment.Center)
    lvReport.Columns.Add(m_sMsg_Status, 70, HorizontalAlignment.Center)

    ' Tag selects the interface; a Tag not listed keeps the designer's title and button states,
    ' which the bFO_Interfaces step below still changes.
    Select Case Tag
        Case "CR1" 'UDP
            ' Needs at least one DEVID 11 interface row, since row 0 is read with no count check;
            ' no other Tag loads this table.
            mdtDevices = Globals.Tables.DeviceInterfaces("where DEVID = 11")
            csDevType = mdtDevices.Rows(0).Item("Type")
            ' IsSureStay only changes the title suffix; both branches behave the same.
            If Globals.VM_TW.IsSureStay Then
                lblTitle.Text = m_sMsg_Central_Reservations + " (SureStay)"
            Else
                lblTitle.Text = m_sMsg_Central_Reservations + " (Best Western)"
            End If
            pbAvail.Visible = False
            pbAvail.Enabled = False

        Case "CR2" 'CBSP
           If Globals.VM_TW.IsSureStay Then
                lblTitle.Text = m_sMsg_Central_Reservations + " (SureStay 2 Way)"
           Else
                lblTitle.Text = m_sMsg_Central_Reservations + " (Best Western 2 Way)"
           End If
           pbAvail.Visible = True
           pbAvail.Enabled = True


        Case "CRE" 'CRE
            lblTitle.Text = m_sMsg_Central_Reservations + " (Expedia)"
            pbAvail.Visible = True
            pbAvail.Enabled = True
            btnPCAlloc.Visible = False
            btnPCAlloc.Enabled = False


        Case "CRY" 'CRY
            lblTitle.Text = m_sMsg_Central_Reservations + " (SynXis)"
            pbAvail.Visible = True
            pbAvail.Enabled = True
            btnPCAlloc.Visible = False
            btnPCAlloc.Enabled = False


        Case "CRT" 'CRT
            lblTitle.Text = m_sMsg_Central_Reservations + " (TravelClick)"
            pbAvail.Visible = True
            pbAvail.Enabled = True
            btnPCAlloc.Visible = False
            btnPCAlloc.Enabled = False

        Case "CRG" 'CRG
            lblTitle.Text = m_sMsg_Central_Reservations + " (GenaRes)"
            pbAvail.Visible = True
            pbAvail.Enabled = True
            btnPCAlloc.Visible = False
            btnPCAlloc.Enabled = False

        Case "CRI" 'CRI
            lblTitle.Text = m_sMsg_Central_Reservations + " (InnLink)"
            pbAvail.Visible = True
            pbAvail.Enabled = True
            btnPCAlloc.Visible = False
            btnPCAlloc.Enabled = False

        Case "CRS" 'CRS
            lblTitle.Text = m_sMsg_Central_Reservations + " (SiteMinder)"
            pbAvail.Visible = True
            pbAvail.Enabled = True
            btnPCAlloc.Visible = False
            btnPCAlloc.Enabled = False

        ' CRW also hides the monitor button, and pbMonitor_Click has no CRW case either.
        Case "CRW" 'CRW
            lblTitle.Text = m_sMsg_Central_Reservations + " (VM Web)"
            pbAvail.Visible = False
            pbAvail.Enabled = False
            pbMonitor.Visible = False
            btnPCAlloc.Visible = False


        Case "CRZ" 'CRZ
            lblTitle.Text = m_sMsg_Central_Reservations + " (EZ_Yield)"
            pbAvail.Visible = True
            pbAvail.Enabled = True
            btnPCAlloc.Visible = False
            btnPCAlloc.Enabled = False

        Case "CRP" 'CRP
            lblTitle.Text = m_sMsg_Central_Reservations + " (Pegasus)"
            pbAvail.Visible = True
            pbAvail.Enabled = True
            btnPCAlloc.Visible = False
            btnPCAlloc.Enabled = False

        Case "CRM" 'CRM
            lblTitle.Text = m_sMsg_Central_Reservations + " (Cubilis)"
            pbAvail.Visible = True
            pbAvail.Enabled = True
            btnPCAlloc.Visible = False
            btnPCAlloc.Enabled = False

        Case "CRN" 'CRN
            lblTitle.Text = m_sMsg_Central_Reservations + " (ReservIT)"
            pbAvail.Visible = True
            pbAvail.Enabled = True
            btnPCAlloc.Visible = False
            btnPCAlloc.Enabled = False

        Case "CRV" 'CRV
            lblTitle.Text = m_sMsg_Central_Reservations + " (BelroVan)"
            pbAvail.Visible = True
            pbAvail.Enabled = True
            btnPCAlloc.Visible = True
            btnPCAlloc.Enabled = True

        Case "CRF" 'CRF
            lblTitle.Text = m_sMsg_Central_Reservations + " (WindSurfer)"
            pbAvail.Visible = True
            pbAvail.Enabled = True
            btnPCAlloc.Visible = False
            btnPCAlloc.Enabled = False
    End Select

    ' Runs after the Select, so these two Visible values replace the per-Tag ones while Enabled is
    ' kept: CR1 hides and disables pbAvail, but with bFO_Interfaces False it ends up visible and
    ' still disabled.
    If bFO_Interfaces Then
        pbAvail.Visible=False
        btnPCAlloc.Visible=False
    Else
        pbAvail.Visible=True
        btnPCAlloc.Visible=True
    End If

    ' Row 0 supplies SystemDate here and in both calendar handlers, so this table must hold at
    ' least one row.
    mdtSysPar = Globals.Tables.SystemParam("")
    
    Try
        ' Any exception from the rate-level check is swallowed, leaving the non-rate-level dialogs
        ' in use.
        mblnRateLevelEnabled = TwoWay.GetRateLevelEnabled
    Catch Ex As Exception
        mblnRateLevelEnabled = False
    End Try

    ' Both boxes start at the system date rather than the PC clock, so the first listing covers
    ' records made on that one system day.
    txtDateStart.Text = CDate(mdtSysPar.Rows(0).Item("SystemDate")).ToShortDateString
    txtDateEnd.Text = CDate(mdtSysPar.Rows(0).Item("SystemDate")).ToShortDateString

    ' The first search runs with the empty name and confirmation boxes, so it is a date-range
    ' search.
    sbShowRecords()
End Sub


''' <summary>
''' CR1 opens the non-modal log viewer on the device log file; every other listed Tag opens the
''' modal viewer in Standard mode. CR2 sets neither Inter nor Text, so the viewer keeps its current
''' values; Tags with no case here, such as CRW and CRF, do nothing.
''' </summary>
Private Sub pbMonitor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
    'Events for clicking on and mouse over the button to display the error logs
    Select Case Tag
        Case "CR1" 'UDP
            ' Show is non-modal, so the log viewer stays open beside this form, and a later click
            ' reuses the same instance.
            frmMonCR.lblCurFile.Text = Globals.DeviceServer.LogFilePath(csDevType)
            frmMonCR.Show()

        Case "CR2" 'CBSP
            frmMonCR2.Mode = frmFroSysIntMonCR2.eModes.Standard
            frmMonCR2.BringToFront()
            ' ShowDialog with Me as owner blocks this form until the log viewer closes.
            frmMonCR2.ShowDialog(Me)

        Case "CRE" 'CRE
            frmMonCR2.Mode = frmFroSysIntMonCR2.eModes.Standard
            frmMonCR2.Inter = Tag
            frmMonCR2.Text = "EXPEDIA " + m_sMsg_Error_Logs
            frmMonCR2.BringToFront()
            frmMonCR2.ShowDialog(Me)

        Case "CRY" 'CRY
            frmMonCR2.Mode = frmFroSysIntMonCR2.eModes.Standard
            frmMonCR2.Inter = Tag
            frmMonCR2.Text = "SYNXIS " + m_sMsg_Error_Logs
            frmMonCR2.BringToFront()
            frmMonCR2.ShowDialog(Me)

        Case "CRT" 'CRT
            frmMonCR2.Mode = frmFroSysIntMonCR2.eModes.Standard
            frmMonCR2.Inter = Tag
            frmMonCR2.Text = "TravelClick " + m_sMsg_Error_Logs
            frmMonCR2.BringToFront()
            frmMonCR2.ShowDialog(Me)

        Case "CRG" 'CRG
            frmMonCR2.Mode = frmFroSysIntMonCR2.eModes.Standard
            frmMonCR2.Inter = Tag
            frmMonCR2.Text = "GenaRes " + m_sMsg_Error_Logs
            frmMonCR2.BringToFront()
            frmMonCR2.ShowDialog(Me)

        Case "CRI" 'CRI
            frmMonCR2.Mode = frmFroSysIntMonCR2.eModes.Standard
            frmMonCR2.Inter = Tag
            frmMonCR2.Text = "InnLink " + m_sMsg_Error_Logs
            frmMonCR2.BringToFront()
            frmMonCR2.ShowDialog(Me)

        Case "CRS" 'CRS
            frmMonCR2.Mode = frmFroSysIntMonCR2.eModes.Standard
            frmMonCR2.Inter = Tag
            frmMonCR2.Text = "SiteMinder " + m_sMsg_Error_Logs
            frmMonCR2.BringToFront()
            frmMonCR2.ShowDialog(Me)

        Case "CRZ" 'CRZ
            frmMonCR2.Mode = frmFroSysIntMonCR2.eModes.Standard
            frmMonCR2.Inter = Tag
            frmMonCR2.Text = "EZ_Yield " + m_sMsg_Error_Logs
            frmMonCR2.BringToFront()
            frmMonCR2.ShowDialog(Me)

        Case "CRP" 'CRP
            frmMonCR2.Mode = frmFroSysIntMonCR2.eModes.Standard
            frmMonCR2.Inter = Tag
            frmMonCR2.Text = "Pegasus " + m_sMsg_Error_Logs
            frmMonCR2.BringToFront()
            frmMonCR2.ShowDialog(Me)

        Case "CRM" 'CRM
            frmMonCR2.Mode = frmFroSysIntMonCR2.eModes.Standard
            frmMonCR2.Inter = Tag
            frmMonCR2.Text = "Cubilis " + m_sMsg_Error_Logs
            frmMonCR2.BringToFront()
            frmMonCR2.ShowDialog(Me)

        Case "CRN" 'CRN
            frmMonCR2.Mode = frmFroSysIntMonCR2.eModes.Standard
            frmMonCR2.Inter = Tag
            frmMonCR2.Text = "ReservIT " + m_sMsg_Error_Logs
            frmMonCR2.BringToFront()
            frmMonCR2.ShowDialog(Me)

        Case "CRV" 'CRV
            frmMonCR2.Mode = frmFroSysIntMonCR2.eModes.Standard
            frmMonCR2.Inter = Tag
            frmMonCR2.Text = "BelroVan " + m_sMsg_Error_Logs
            frmMonCR2.BringToFront()
            frmMonCR2.ShowDialog(Me)
    End Select
End Sub

Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
    ' Hover swaps in the "_C" image; MouseLeave puts back the "_G" image. The refresh and print
    ' buttons follow the same pattern.
    pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbErrLog_C")
End Sub

Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
    pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbErrLog_G")
    End Sub

Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
    'Show the Central Reservations searched between the proper dates
    sbShowRecords()
End Sub

Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
    pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
End Sub

Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
    pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
End Sub

''' <summary>
''' Asks whether to fetch an unfound confirmation from central reservations and on Yes sends a
''' GetConf request with the trimmed, upper-cased search text. Nothing here waits for the
''' reservation to arrive; the user only gets a notice, and a send failure is shown in a message box
''' instead of being rethrown.
''' </summary>
Private Sub RequestLookup()
    If MsgBox(m_sMsg_Cannot_find_confirmation + Trim(UCase(txtCR.Text)) + "." + vbCrLf + vbCrLf + m_sMsg_Would_you_like_to_request, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
        Try
            Call Globals.DeviceServer.sbSend(enFNCodesToTW.GetConf, Trim(UCase(txtCR.Text)))
            MsgBox(m_sMsg_Retrieving_reservation_Ma)
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, m_sMsg_Device_Server_Error)
        End Try
    End If
End Sub

Private Sub sbShowRecords()
    'Show the Central Reservations searched between the proper dates
    If mbShowing Then Exit Sub
    ' Either box failing IsDate stops the search before strFilter is rebuilt, so Print keeps the
    ' previous filter. Or evaluates both tests, which is harmless here.
    If Not IsDate(txtDateStart.Text) Or Not IsDate(txtDateEnd.Text) Then
        MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
        Exit Sub
    End If
    ' Base filter limits rows to this form's interface type; the branches below either extend it
    ' or replace it.
    strFilter = "Where CentralResType = '" + Tag + "'"
    Dim sc As Integer
    Dim r As Integer
    Dim conf As String, name As String
    ' The range covers whole days. Start 3/1 and end 3/2 select 3/1 00:00:00 through 3/2 23:59:59.
    Dim starting As Date = CDate(txtDateStart.Text + " 00:00:00"), ending As Date = CDate(txtDateEnd.Text + " 23:59:59")
    Dim m_dt As Date
    Dim blnFoundData As Boolean
    Dim blnFoundAllMatch As Boolean
    ' Only one search criterion applies: a confirmation number takes priority over a name, and a
    ' name over the date range.
    If Trim(txtCR.Text) <> "" Then
        Select Case Tag
            Case "CR1", "CR2", "CRF"
                ' A confirmation search replaces the whole filter, including the CentralResType
                ' condition, so prefix matches from any interface type are listed: typing "12"
                ' finds "12", "123" and "12-A". CR1, CR2 and CRF match CentralConfNumber and every
                ' other Tag matches AltConfNumber, the same split the fill loop and Print use.
                ' Single quotes are doubled so the text stays inside the SQL literal.
                strFilter = "Where CentralConfNumber Like '" + Replace(Trim(txtCR.Text), "'", "''") + "%'"
            Case Else
                strFilter = "Where AltConfNumber Like '" + Replace(Trim(txtCR.Text), "'", "''") + "%'"
        End Select
    ElseIf Trim(txtName.Text) <> "" Then
        ' Prefix match on "Last, First" built from right-trimmed columns: "Smi" finds "Smith, Ann"
        ' and "Smithers, Bo", while "Smith, A" narrows the result to first names starting with A.
        strFilter = strFilter + " AND RTrim(LastName) + ', ' + RTrim(FirstName) Like '" & Replace(Trim(txtName.Text), "'", "''") & "%'"
    Else
        ' DateMade must fall between midnight of the start day and 23:59:59 of the end day; an end
        ' before the start returns no rows, because BETWEEN needs the low bound first.
        strFilter = strFilter + " AND DateMade Between '" & Globals.VM_Date.ToSql(starting) & " 00:00:00' AND '" & Globals.VM_Date.ToSql(ending) & " 23:59:59' "
    End If

    ' Replaces the form-level table; Print does not reuse it but queries the view again with
    ' strFilter.
    mdtReserve = Globals.Tables.Verify_CR_Lookup(strFilter)

    lvReport.Items.Clear()

    blnFoundData = False
    blnFoundAllMatch = False

    ' The flag is set only around the fill loop. Finally clears it even when a row throws, so
    ' later refreshes still run, but the exception still propagates to the caller with the earlier
    ' rows already listed.
    mbShowing = True
    Try
        For r = 0 To mdtReserve.Rows.Count - 1
            ' A null DateMade, ArrivalDate or DepartureDate makes CDate throw and ends the fill at
            ' that row.
            m_dt = CDate(mdtReserve.Rows(r).Item("DateMade"))
            Select Case Tag
                Case "CR1", "CR2", "CRF"
                    ' Appending "" turns a null number into an empty string, so a missing
                    ' confirmation number still gives a row.
                    conf = Trim(mdtReserve.Rows(r).Item("CentralConfNumber") & "")
                Case Else
                    conf = Trim(mdtReserve.Rows(r).Item("AltConfNumber") & "")
            End Select

            ' LastName and FirstName have no such guard, so a null name throws here.
            name = Trim(mdtReserve.Rows(r).Item("LastName")) + ", " + Trim(mdtReserve.Rows(r).Item("FirstName"))
            ' Subitems are added in the column order set in Load, with ResID in column 1.
            lvItem = lvReport.Items.Add(conf)
            lvItem.SubItems.Add(mdtReserve.Rows(r).Item("ResID").ToString)
            lvItem.SubItems.Add(m_dt.ToShortDateString)
            lvItem.SubItems.Add(name)
            lvItem.SubItems.Add(CDate(mdtReserve.Rows(r).Item("ArrivalDate")).ToShortDateString)
            lvItem.SubItems.Add(CDate(mdtReserve.Rows(r).Item("DepartureDate")).ToShortDateString)
            lvItem.SubItems.Add(mdtReserve.Rows(r).Item("ResStatus").ToString)
            blnFoundData = True
            ' Records whether any listed number equals the search text exactly rather than only as
            ' a prefix; under Option Compare Text "ab12" equals "AB12".
            If blnFoundAllMatch = False Then
                If Trim(conf) = Trim(txtCR.Text) Then
                    blnFoundAllMatch = True
                End If
            End If
            ' DoEvents every 50 rows keeps the window responsive during long loads.
            sc += 1
            If sc Mod 50 = 0 Then
                    Application.DoEvents()
            End If
        Next
    Finally
        mbShowing = False
    End Try


    ' The label shows the count of rows listed, which equals the rows returned when the loop
    ' finishes.
    lblRecNum.Text = lvReport.Items.Count


    ' Fallback only when a confirmation search listed nothing. It needs the CRBestWestern2 license
    ' and Tag CR1 or CR2; then employee ID 1 gets the cancel check below and any other employee
    ' gets RequestLookup. Other Tags or no license end here silently.
    If blnFoundData = False AndAlso Trim(UCase(txtCR.Text)) <> "" AndAlso lvReport.Items.Count = 0 Then
        ' Reads "mdtReserve is not Nothing"; a Nothing table skips the fallback.
        If mdtReserve Is Nothing = False AndAlso mdtReserve.Rows.Count = 0 Then
            If Globals.LicenseKey.CRBestWestern2 Then
                If Tag = "CR1" OrElse Tag = "CR2" Then
                    If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                        Dim strConf As String = Trim(UCase(txtCR.Text))
                        Dim idx As Integer
                        ' Cuts at the first hyphen: "12345-2" becomes "12345", and text with no
                        ' hyphen is kept whole.
                        idx = InStr(strConf, "-")
                        If idx > 0 Then
                            strConf = Microsoft.VisualBasic.Left(strConf, idx - 1)
                        End If
                        ' This lookup has no CentralResType condition and uses the base number as
                        ' a prefix, so it can also return longer numbers such as "123456".
                        Dim dt As DataTable = Globals.Tables.Verify_CR_Lookup("WHERE CentralConfNumber LIKE '" & Replace(strConf, "'", "''") & "%'")
                        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                            ' Only the first returned row is checked, after the same first-hyphen
                            ' cut.
                            Dim sConfNum As String = dt.Rows(0).Item("CentralConfNumber")
                            idx = InStr(sConfNum, "-")
                            If idx > 0 Then
                                sConfNum = Microsoft.VisualBasic.Left(sConfNum, idx - 1)
                            End If
                            ' Offers a cancel only when the base numbers match exactly: searching
                            ' "12345-3" against stored "12345-1" gives "12345" on both sides,
                            ' while stored "123456-1" gives "123456" and falls through to the
                            ' request prompt.
                            If sConfNum.Length = strConf.Length AndAlso sConfNum = strConf Then
                                ' ResID must convert to Integer; it goes into both the prompt and
                                ' the cancel message.
                                Dim resid As Integer = dt.Rows(0).Item("ResID")
                                If MsgBox(m_sMsg_Cannot_find_confirmation + Trim(UCase(txtCR.Text)) + "." + vbCrLf + vbCrLf + m_sMsg_Would_you_like_to_cancel + " " + Trim(UCase(txtCR.Text)) + " " + m_sMsg_with_ConfNum + resid.ToString + _
                                          "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    Try
                                        ' The CancelConf payload is the typed confirmation and the
                                        ' ResID joined by "~", for example "12345-3~987".
                                        Call Globals.DeviceServer.sbSend(enFNCodesToTW.CancelConf, Trim(UCase(txtCR.Text)) & "~" & resid)
                                    Catch Ex As Exception
                                        MsgBox(Ex.Message, MsgBoxStyle.Exclamation, m_sMsg_Device_Server_Error)
                                    End Try
                                Else
                                    ' Declining the cancel still offers to request the
                                    ' reservation.
                                    RequestLookup()
                                End If
                            ElseIf MsgBox(m_sMsg_Cannot_find_confirmation + Trim(UCase(txtCR.Text)) + "." + vbCrLf + vbCrLf + m_sMsg_Would_you_like_to_request, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                Try
                                    Call Globals.DeviceServer.sbSend(enFNCodesToTW.GetConf, Trim(UCase(txtCR.Text)))
                                    MsgBox(m_sMsg_Retrieving_reservation_Ma)
                                Catch Ex As Exception
                                    MsgBox(Ex.Message, MsgBoxStyle.Exclamation, m_sMsg_Device_Server_Error)
                                End Try
                            End If
                        Else
                            ' No stored number shares the base prefix, so only a request can be
                            ' offered.
                            RequestLookup()
                        End If
                    Else
                        RequestLookup()
                    End If
                End If
            End If
        End If
    End If
End Sub

''' <summary>
''' Rewrites the text in short-date form when focus leaves the box; text that is not a date shows
''' the message and keeps focus there by setting e.Cancel.
''' </summary>
Private Sub txtDateStart_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateStart.Validating
    'Validate date
    Try
        txtDateStart.Text = CType(txtDateStart.Text, Date).ToShortDateString
    Catch
        MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
        e.Cancel = True
    End Try
End Sub
Private Sub txtDateEnd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateEnd.Validating
    'Validate date
    Try
        txtDateEnd.Text = CType(txtDateEnd.Text, Date).ToShortDateString
    Catch
        MsgBox(m_sMsg_Invalid_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Date)
        e.Cancel = True
    End Try
End Sub

''' <summary>
''' Toggles the shared calendar and marks it for the start box, starting on the box's date, which
''' must parse or CDate throws. Clicking while the calendar is open, even for the end box, hides it
''' instead of switching it.
''' </summary>
Private Sub pbStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbStart.Click
    With Cal1
        .Tag = "start"
        .TodayDate = CDate(mdtSysPar.Rows(0).Item("SystemDate"))
        .SelectionStart = CDate(txtDateStart.Text)
        .SelectionEnd = CDate(txtDateStart.Text)
        .Visible = Not .Visible
        If .Visible Then .BringToFront()
    End With
End Sub
Private Sub pbEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEnd.Click
    With Cal1
        .Tag = "end"
        .TodayDate = CDate(mdtSysPar.Rows(0).Item("SystemDate"))
        .SelectionStart = CDate(txtDateEnd.Text)
        .SelectionEnd = CDate(txtDateEnd.Text)
        .Visible = Not .Visible
        If .Visible Then .BringToFront()
    End With
End Sub
''' <summary>
''' Only e.Start is used, so a dragged range gives its first day; the text is written in short-date
''' form, matching what the validators produce.
''' </summary>
Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
    'Adjust date ranges
    Select Case CStr(Cal1.Tag)
        Case "start"
            txtDateStart.Text = e.Start.ToShortDateString
            Cal1.Visible = False
        Case "end"
            txtDateEnd.Text = e.Start.ToShortDateString
            Cal1.Visible = False
    End Select
End Sub

''' <summary>
''' With exactly Ctrl held, so Ctrl+Shift does not count, each Tag launches its external override
''' program from the application folder if licensed and the file exists, otherwise nothing happens.
''' A plain click opens the Tag's availability dialog modally.
''' </summary>
Private Sub pbAvail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAvail.Click
    If Control.ModifierKeys = Keys.Control Then
        Select Case Tag
            Case "CR2"
                If Globals.LicenseKey.CRBestWestern2 Then
                    If IO.File.Exists(Application.StartupPath & "\TWOverride.exe") Then
                        ' Shell starts the program and returns without waiting for it.
                        Shell(Application.StartupPath & "\TWOverride.exe", AppWinStyle.NormalFocus)
                    End If
                End If
            Case "CRE"
                If Globals.LicenseKey.CRExpedia Then
                    If IO.File.Exists(Application.StartupPath & "\EXOverride.exe") Then
                        Shell(Application.StartupPath & "\EXOverride.exe", AppWinStyle.NormalFocus)
                    End If
                End If
            Case "CRY"
                If Globals.LicenseKey.CRSynXis Then
                    If IO.File.Exists(Application.StartupPath & "\SYOverride.exe") Then
                        Shell(Application.StartupPath & "\SYOverride.exe", AppWinStyle.NormalFocus)
                    End If
                End If
            Case "CRT"
                If Globals.LicenseKey.CRTravelClick Then
                    If IO.File.Exists(Application.StartupPath & "\TCOverride.exe") Then
                        Shell(Application.StartupPath & "\TCOverride.exe", AppWinStyle.NormalFocus)
                    End If
                End If
            Case "CRG"
                If Globals.LicenseKey.CRGenaRes Then
                    If IO.File.Exists(Application.StartupPath & "\GROverride.exe") Then
                        Shell(Application.StartupPath & "\GROverride.exe", AppWinStyle.NormalFocus)
                    End If
                End If
            Case "CRI"
                If Globals.LicenseKey.CRInnLink Then
                    If IO.File.Exists(Application.StartupPath & "\ILOverride.exe") Then
                        Shell(Application.StartupPath & "\ILOverride.exe", AppWinStyle.NormalFocus)
                    End If
                End If
            Case "CRS"
                ' Either SiteMinder license is enough for this Tag.
                If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then
                    If IO.File.Exists(Application.StartupPath & "\SMOverride.exe") Then
                        Shell(Application.StartupPath & "\SMOverride.exe", AppWinStyle.NormalFocus)
                    End If
                End If
            Case "CRZ"
                If Globals.LicenseKey.CREZ_Yield Then
                    If IO.File.Exists(Application.StartupPath & "\EYOverride.exe") Then
                        Shell(Application.StartupPath & "\EYOverride.exe", AppWinStyle.NormalFocus)
                    End If
                End If
            Case "CRP"
                If Globals.LicenseKey.CRPegasus Then
                    If IO.File.Exists(Application.StartupPath & "\PGOverride.exe") Then
                        Shell(Application.StartupPath & "\PGOverride.exe", AppWinStyle.NormalFocus)
                    End If
                End If
            Case "CRM"
                If Globals.LicenseKey.CRMakeRes Then
                    If IO.File.Exists(Application.StartupPath & "\CBOverride.exe") Then
                        Shell(Application.StartupPath & "\CBOverride.exe", AppWinStyle.NormalFocus)
                    End If
                End If
            Case "CRN"
                If Globals.LicenseKey.CRReservIT Then
                    If IO.File.Exists(Application.StartupPath & "\RIOverride.exe") Then
                        Shell(Application.StartupPath & "\RIOverride.exe", AppWinStyle.NormalFocus)
                    End If
                End If
            Case "CRV"
                If Globals.LicenseKey.CRBelroVan Then
                    If IO.File.Exists(Application.StartupPath & "\VMOverride.exe") Then
                        Shell(Application.StartupPath & "\VMOverride.exe", AppWinStyle.NormalFocus)
                    End If
                End If
            Case "CRF"
                ' CRF checks the same license property as CRV but launches a different program.
                If Globals.LicenseKey.CRBelroVan Then
                    If IO.File.Exists(Application.StartupPath & "\WIOverride.exe") Then
                        Shell(Application.StartupPath & "\WIOverride.exe", AppWinStyle.NormalFocus)
                    End If
                End If
        End Select
    Else
        Select Case Tag
            Case "CR2"
                ' CR2 alone chooses between two dialogs, using the flag read in Load.
                If mblnRateLevelEnabled = True Then
                    ' A new dialog is created on each click, and ShowDialog blocks this form until
                    ' it closes.
                    Dim objFrmRLAvailability As New frmFroRLAva
                    objFrmRLAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                    objFrmRLAvailability.ShowDialog()
                Else
                    Dim objFrmPCAvailability As New frmFrotoAva
                    objFrmPCAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                    objFrmPCAvailability.ShowDialog()
                End If
            Case "CRE"
                Dim objFrmPCAvailability As New frm_EXFrotoAva
                objFrmPCAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmPCAvailability.ShowDialog()
            Case "CRY"
                Dim objFrmPCAvailability As New frm_SyFrotoAva
                objFrmPCAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmPCAvailability.ShowDialog()
            Case "CRT"
                Dim objFrmPCAvailability As New frm_TCFrotoAva
                objFrmPCAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmPCAvailability.ShowDialog()
            Case "CRG"
                Dim objFrmPCAvailability As New frm_GRFrotoAva
                objFrmPCAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmPCAvailability.ShowDialog()
            Case "CRI"
                Dim objFrmPCAvailability As New frm_ILFrotoAva
                objFrmPCAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmPCAvailability.ShowDialog()
            Case "CRS"
                Dim objFrmPCAvailability As New frm_SM_FrotoAva
                objFrmPCAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmPCAvailability.ShowDialog()
            Case "CRZ"
                Dim objFrmPCAvailability As New frm_EYFrotoAva
                objFrmPCAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmPCAvailability.ShowDialog()
            Case "CRP"
                Dim objFrmPCAvailability As New frm_PG_FrotoAva
                objFrmPCAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmPCAvailability.ShowDialog()
            Case "CRM"
                Dim objFrmPCAvailability As New frm_MRFrotoAva
                objFrmPCAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmPCAvailability.ShowDialog()
            Case "CRN"
                Dim objFrmPCAvailability As New frm_IPFrotoAva
                objFrmPCAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmPCAvailability.ShowDialog()
            Case "CRV"
                Dim objFrmPCAvailability As New frm_VM_FrotoAva
                objFrmPCAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmPCAvailability.ShowDialog()
            Case "CRF"
                Dim objFrmPCAvailability As New frm_WIFrotoAva
                objFrmPCAvailability.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmPCAvailability.ShowDialog()
        End Select
    End If
End Sub

''' <summary>
''' Only CR2 and CRV have an override editor; other Tags ignore the click, even though Load can
''' leave the button visible for them.
''' </summary>
Private Sub btnPCAlloc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPCAlloc.Click
    Select Case Tag
        Case "CR2"
            If mblnRateLevelEnabled = True Then
                Dim objFrmSetTWRLOverride As New frmSetTWRLOverride
                objFrmSetTWRLOverride.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmSetTWRLOverride.ShowDialog()
            Else
                Dim objFrmSetTWPCOverride As New frmSetTWPCOverride
                objFrmSetTWPCOverride.StartingLoc = Me.PointToScreen(Me.Location)
                objFrmSetTWPCOverride.ShowDialog()
            End If
        Case "CRV"
            Dim objFrmSetRTPCOverride As New frmSetVM_RTPCOverride
            objFrmSetRTPCOverride.StartingLoc = Me.PointToScreen(Me.Location)
            objFrmSetRTPCOverride.ShowDialog()
    End Select
End Sub

''' <summary>
''' Any exception from Print, from report loading through printing, becomes one generic message;
''' Finally restores the cursor either way.
''' </summary>
Private Sub pbPrint_G_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint_G.Click
    Cursor.Current = Cursors.WaitCursor 'Change the cursor to an hourglass
    Try
        Call Print()
    Catch
        MsgBox(m_sMsg_Error_in_report_printing, MsgBoxStyle.Exclamation, m_sMsg_Error_in_report_printing)
    Finally
        Cursor.Current = Cursors.Default
    End Try
End Sub
''' <summary>
''' Runs its own query rather than printing mdtReserve, so it depends on sbShowRecords having set
''' strFilter. With zero rows nothing prints and no message appears.
''' </summary>
Public Sub Print()
    Dim objPrintDialog As New Windows.Forms.PrintDialog()
    Dim dtResLookup As New DataTable
    Dim blnDefault As Boolean
    Dim strPrinterName As String
    Dim strSql As String= ""

    ' Chooses the number column the same way the list does for CR1, CR2 and CRF. All other types print
    ' AltConfNumber.
    strSql = "Select DateMade, CASE WHEN CentralResType='CR1' THEN CentralConfNumber "
    strSql += "               WHEN CentralResType='CR2' THEN CentralConfNumber "
    strSql += "               WHEN CentralResType='CRF' THEN CentralConfNumber "
    strSql += "               ELSE AltConfNumber "
    ' The number chosen by the CASE is returned under the alias CentralConfNumber, and
    ' AltConfNumber is also selected as its own column.
    strSql += "               END As CentralConfNumber "
    strSql += "  ,ResID,ArrivalDate,DepartureDate,LastName,FirstName,CentralResType,ResStatus,AltConfNumber "
    strSql += "  From vw_VM_Verify_CR_Lookup "
    ' strFilter starts with "Where" and follows the view name directly; the trailing space after
    ' the view name keeps the two apart.
    dtResLookup = Globals.SQLServer.ExecSQLReturnDT(strSql & strFilter, "NewTable")

    If dtResLookup.Rows.Count > 0 Then
        Dim rptRes As ReportDocument
        ' The report is loaded by name from ReportFactory and filled from the table just queried.
        rptRes = ReportFactory.Get("CRInterfaces", False, False)

        rptRes.SetDataSource(dtResLookup)
        rptRes.SetParameterValue("Title",lblTitle.Text)
        ' The hotel name parameter also carries the current date and time from VM_Date.
        rptRes.SetParameterValue("HotelName",Utility.GetHotelName + " " + Globals.VM_Date._Now())
        rptRes.SetParameterValue("Clerk",Globals.VM_EmpLogIn.EmpLogIn)
        rptRes.SetParameterValue("ReportLocation",m_sMsg_0x64941bcc_Front_Office)
        rptRes.SetParameterValue("DateFormat",Globals.VM_Date.VM_DateInfo.dtShortFormat)
        ' Shows one date when both boxes match, otherwise "start - end"; it shows the box text
        ' even when the filter came from a name or confirmation search.
        rptRes.SetParameterValue("DateRange",IIf(txtDateStart.Text=txtDateEnd.Text,txtDateStart.Text,txtDateStart.Text + " - " + txtDateEnd.Text))

        ' set default printer
        objPrintDialog.Document = New PrintDocument()
        objPrintDialog.PrinterSettings = New PrinterSettings()

        ' blnDefault keeps its default False, so the Else branch runs: a new PrinterSettings names
        ' the system default printer, and strPrinterName copies that name.
        If blnDefault Then
            rptRes.PrintOptions.PrinterName = Trim(strPrinterName)
        Else
              rptRes.PrintOptions.PrinterName = objPrintDialog.PrinterSettings.PrinterName
              strPrinterName = objPrintDialog.PrinterSettings.PrinterName
        End If

        Try
            ' The dialog appears only when the report's printer name differs from strPrinterName
            ' or that name is blank; otherwise one copy goes straight to the printer. Or evaluates
            ' both tests.
            If rptRes.PrintOptions.PrinterName <> strPrinterName Or Trim(strPrinterName) = String.Empty Then
                If objPrintDialog.ShowDialog = DialogResult.OK Then
                    Dim iCopies As Integer = objPrintDialog.PrinterSettings.Copies
                    strPrinterName = objPrintDialog.PrinterSettings.PrinterName

                    strPrinterName = strPrinterName
                    rptRes.PrintOptions.PrinterName = strPrinterName

                    ' Prints the copies chosen in the dialog, collated, pages 1 through 999;
                    ' cancelling the dialog prints nothing.
                    rptRes.PrintToPrinter(iCopies, True, 1, 999)
                End If
            Else
                rptRes.PrintToPrinter(1, True, 1, 999)
            End If
        Finally
            ' Closes the report and clears its data source whether printing succeeded, was
            ' cancelled or threw; an exception still reaches pbPrint_G_Click.
            rptRes.Close()

            rptRes.SetDataSource(Nothing)
        End Try
    End If

End Sub

Private Sub pbPrint_G_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint_G.MouseEnter
    pbPrint_G.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPrint")
End Sub

Private Sub pbPrint_G_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint_G.MouseLeave
    pbPrint_G.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPrint_G")
End Sub

    ''' <summary>
    ''' Acts only when column 1 of the selected row is numeric, which is the ResID sbShowRecords
    ''' wrote there; any exception from a LoadMDIChild handler is shown in a message box.
    ''' </summary>
    Private Sub lvReport_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvReport.DoubleClick
        'Load new reservation
        Try
            If lvReport.SelectedItems.Count > 0 AndAlso lvReport.SelectedItems(0).SubItems.Count > 1 _
                AndAlso lvReport.SelectedItems(0).SubItems(1).Text <> "" _
                AndAlso IsNumeric(lvReport.SelectedItems(0).SubItems(1).Text) Then
                Dim oArg As New MDIChildEventArgs
                oArg.FrmIndex = 0 'Res File
                oArg.ResID = CInt(lvReport.SelectedItems(0).SubItems(1).Text)
                ' The wait cursor stays on while the event's handlers run, and Finally restores
                ' it.
                Cursor.Current = Cursors.WaitCursor
                ChildFormRaiseEvent(oArg)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

End Class
