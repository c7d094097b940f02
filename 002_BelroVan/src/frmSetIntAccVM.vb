' Edits the settings for device interface 5: its serial port parameters and a list of message
' formats, one of which is marked as in use, whose field positions appear in four grids. Load
' reads four tables, fills the format list in table-row order and fills the screen from the used
' format; picking a format shows its panels and refills them from that row. sbSaveData copies the
' screen back into the rows and writes all four tables, and runs on Save, Update and closing. Text
' comparison mode makes string equality and Select Case in this file ignore letter case.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic
Imports BelroVan.Business

''' <summary>
''' Row i of mdtDevice_VM and item i of lstAccType describe the same format throughout: SetupClist
''' builds the list in row order, pbAdd appends to both, pbDel removes from both, and the Paint,
''' ItemCheck, fill and update code index one by the other. Any change that reorders, sorts or
''' filters either one must keep that pairing, or the wrong row is read, flagged or overwritten.
''' </summary>
Public Class frmSetIntAccVM
    ''' <summary>
    ''' Monitor dialog kept for the form's lifetime; pbMonitor_Click points it at the log file each
    ''' time before showing it and reads its packet label back after it closes.
    ''' </summary>
    Private frmMon As New frmSetIntAccMon

    ''' <summary>
    ''' Posting codes for interface 5, loaded at Load; this form only commits pending edits on it
    ''' and writes it back on each save.
    ''' </summary>
    Private mdtDeviceIPC As New DataTable
    ''' <summary>
    ''' Device row for DEVID 5; every read and write here uses row 0 only, which supplies the serial
    ''' settings and the description, type and ID strings.
    ''' </summary>
    Private mdtDevices As New DataTable
    ''' <summary>
    ''' All port assignment rows, unfiltered; sbSaveData moves this device's description onto the
    ''' chosen port.
    ''' </summary>
    Private mdtDevicePA As New DataTable
    ''' <summary>
    ''' Message formats, one row per lstAccType item, holding the three command strings, the used
    ''' flag and the field positions shown in g1 to g4.
    ''' </summary>
    Private mdtDevice_VM As New DataTable

    Private marrTypes As ArrayList
    Private marrDirCodes As ArrayList
    Private marrIntCodes As ArrayList
    Private marrLocCodes As ArrayList
    Private marrLonCodes As ArrayList
    Private marrTolCodes As ArrayList
    Private marrAdmCodes As ArrayList
    Private marrLosCodes As ArrayList
    ''' <summary>
    ''' List behind cboPort: the free ports plus this device's own, headed by a "0" entry added in
    ''' SetupBindings.
    ''' </summary>
    Private marrPrtCodes As ArrayList

    ''' <summary>
    ''' False until Load finishes; the list event handlers return at once while it is false, and
    ''' ItemCheck clears it for its own duration so its nested check changes are ignored.
    ''' </summary>
    Private bFormLoaded As Boolean = False
    ''' <summary>
    ''' Set by sbSaveData when any step of the save throws; pbUpdate checks it before telling the
    ''' device server to reload.
    ''' </summary>
    Private bSaveFailed As Boolean = False

    ''' <summary>
    ''' Description, type and ID of the device row, read once at Load. The description is the key
    ''' used to find and tag this device's port assignment, the type names the log file and the
    ''' server update, and the ID becomes DEVID of new format rows through Val.
    ''' </summary>
    Private csPortDesc As String,
            csDevType As String,
            csIntNum As String

    ''' <summary>
    ''' Captions for the grid headers and the prompts of the add and delete dialogs. SetupSegment
    ''' copies the captions into the grids, so they must hold their final text before it runs.
    ''' </summary>
    Public m_sMsg_3_UC_STX As String = "STX"
    Public m_sMsg_4_Code As String = "Code"
    Public m_sMsg_4_Room As String = "Room"
    Public m_sMsg_3_UC_ETX As String = "ETX"
    Public m_sMsg_3_UC_XOR As String = "XOR"
    Public m_sMsg_8_XOR_Calc As String = "XOR Calc"
    Public m_sMsg_2_UC_FS As String = "FS"
    Public m_sMsg_3_UC_POS As String = "POS"
    Public m_sMsg_5_Start As String = "Start"
    Public m_sMsg_3_End As String = "End"
    Public m_sMsg_8_Check_In As String = "Check In"
    Public m_sMsg_9_Check_Out As String = "Check Out"
    Public m_sMsg_12_Check_InOut As String = "Check In/Out"
    Public m_sMsg_8_Old_Room As String = "Old Room"
    Public m_sMsg_8_New_Room As String = "New Room"
    Public m_sMsg_9_Room_Swap As String = "Room Swap"
    Public m_sMsg_11_Room_Change As String = "Room Change"
    Public m_sMsg_33_Enter_the_name_of_the_new_format As String = "Enter the name of the new format."
    Public m_sMsg_10_Add_Format As String = "Add Format"
    Public m_sMsg_27_That_format_already_exists As String = "That format already exists!"
    Public m_sMsg_13_Invalid_entry As String = "Invalid entry"
    Public m_sMsg_35_You_Cannot_delete_the_Custom_format As String = "You Cannot delete the Custom format"
    Public m_sMsg_16_Invalid_Function As String = "Invalid Function"
    Public m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo As String = "Are you sure you want to delete this format?"
    Public m_sMsg_13_Delete_Format As String = "Delete Format"

    ''' <summary>
    ''' Lays out the four position grids. Each has two fixed header rows, row 0 naming the message
    ''' part and row 1 saying whether the column is a single position or the start or end of a
    ''' range, with column 0 holding the row label. Grid g1 is the check in/out layout, g2 room
    ''' swap, g3 check in and check out on separate rows with FS separators, and g4 room change with
    ''' three FS separators. Only header cells and row labels are written here; sbFillScreen fills
    ''' the data rows.
    ''' </summary>
    Public Sub SetupSegment()
        PaintGrid(g1, 0, 0, 1, g1.Cols - 1, 2, 0, g1.Rows - 1, 0)

        ' gbFormat2 is placed exactly over gbFormat1; lstAccType_SelectedIndexChanged shows at
        ' most one of them at a time, so both use the same spot.
        gbFormat2.Top = gbFormat1.Top
        gbFormat2.Left = gbFormat1.Left

        g1.FixedAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(2) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(3) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(4) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(5) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(6) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(7) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(8) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(9) = AlignmentSettings.flexAlignCenterCenter

        g1.ColAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(2) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(3) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(4) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(5) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(6) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(7) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(8) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(9) = AlignmentSettings.flexAlignCenterCenter

        ' Only header row 0 merges, so equal adjacent captions join: in g1, columns 2 and 3 both
        ' read Code and show as one header above the Start and End cells of row 1.
        g1.MergeCells = MergeSettings.flexMergeRestrictAll
        g1.MergeRow(0) = True

        ' Column 0 holds the row label and is wider; the nine data columns share one width so they
        ' fit beside it.
        g1.ColWidth(0) = 110
        g1.ColWidth(1) = 71
        g1.ColWidth(2) = 71
        g1.ColWidth(3) = 71
        g1.ColWidth(4) = 71
        g1.ColWidth(5) = 71
        g1.ColWidth(6) = 71
        g1.ColWidth(7) = 71
        g1.ColWidth(8) = 71
        g1.ColWidth(9) = 71

        ' Column order here is the order sbFillScreen, sbUpdateTables and pbAdd_Click use to map
        ' cells to table columns, for g1 in_pos_stx through in_end_xorcalc in columns 1 to 9.
        ' Moving a header means moving those mappings too.
        g1.TextMatrix(0, 1) = m_sMsg_3_UC_STX
        g1.TextMatrix(0, 2) = m_sMsg_4_Code
        g1.TextMatrix(0, 3) = m_sMsg_4_Code
        g1.TextMatrix(0, 4) = m_sMsg_4_Room
        g1.TextMatrix(0, 5) = m_sMsg_4_Room
        g1.TextMatrix(0, 6) = m_sMsg_3_UC_ETX
        g1.TextMatrix(0, 7) = m_sMsg_3_UC_XOR
        g1.TextMatrix(0, 8) = m_sMsg_8_XOR_Calc
        g1.TextMatrix(0, 9) = m_sMsg_8_XOR_Calc

        g1.TextMatrix(1, 1) = m_sMsg_3_UC_POS
        g1.TextMatrix(1, 2) = m_sMsg_5_Start
        g1.TextMatrix(1, 3) = m_sMsg_3_End
        g1.TextMatrix(1, 4) = m_sMsg_5_Start
        g1.TextMatrix(1, 5) = m_sMsg_3_End
        g1.TextMatrix(1, 6) = m_sMsg_3_UC_POS
        g1.TextMatrix(1, 7) = m_sMsg_3_UC_POS
        g1.TextMatrix(1, 8) = m_sMsg_5_Start
        g1.TextMatrix(1, 9) = m_sMsg_3_End

        ' Only row 2 is a data row in g1; it maps to the in_* columns under the one check in/out
        ' label.
        g1.TextMatrix(2, 0) = m_sMsg_12_Check_InOut

        PaintGrid(g2, 0, 0, 1, g2.Cols - 1, 2, 0, g2.Rows - 1, 0)

        g2.FixedAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        g2.FixedAlignment(2) = AlignmentSettings.flexAlignCenterCenter
        g2.FixedAlignment(3) = AlignmentSettings.flexAlignCenterCenter
        g2.FixedAlignment(4) = AlignmentSettings.flexAlignCenterCenter
        g2.FixedAlignment(5) = AlignmentSettings.flexAlignCenterCenter
        g2.FixedAlignment(6) = AlignmentSettings.flexAlignCenterCenter
        g2.FixedAlignment(7) = AlignmentSettings.flexAlignCenterCenter
        g2.FixedAlignment(8) = AlignmentSettings.flexAlignCenterCenter
        g2.FixedAlignment(9) = AlignmentSettings.flexAlignCenterCenter
        g2.FixedAlignment(10) = AlignmentSettings.flexAlignCenterCenter
        g2.FixedAlignment(11) = AlignmentSettings.flexAlignCenterCenter

        g2.ColAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        g2.ColAlignment(2) = AlignmentSettings.flexAlignCenterCenter
        g2.ColAlignment(3) = AlignmentSettings.flexAlignCenterCenter
        g2.ColAlignment(4) = AlignmentSettings.flexAlignCenterCenter
        g2.ColAlignment(5) = AlignmentSettings.flexAlignCenterCenter
        g2.ColAlignment(6) = AlignmentSettings.flexAlignCenterCenter
        g2.ColAlignment(7) = AlignmentSettings.flexAlignCenterCenter
        g2.ColAlignment(8) = AlignmentSettings.flexAlignCenterCenter
        g2.ColAlignment(9) = AlignmentSettings.flexAlignCenterCenter
        g2.ColAlignment(10) = AlignmentSettings.flexAlignCenterCenter
        g2.ColAlignment(11) = AlignmentSettings.flexAlignCenterCenter

        g2.MergeCells = MergeSettings.flexMergeRestrictAll
        g2.MergeRow(0) = True

        ' Eleven data columns here, so each is narrower than in g1.
        g2.ColWidth(0) = 110
        g2.ColWidth(1) = 58
        g2.ColWidth(2) = 58
        g2.ColWidth(3) = 58
        g2.ColWidth(4) = 58
        g2.ColWidth(5) = 58
        g2.ColWidth(6) = 58
        g2.ColWidth(7) = 58
        g2.ColWidth(8) = 58
        g2.ColWidth(9) = 58
        g2.ColWidth(10) = 58
        g2.ColWidth(11) = 58

        g2.TextMatrix(0, 1) = m_sMsg_3_UC_STX
        g2.TextMatrix(0, 2) = m_sMsg_4_Code
        g2.TextMatrix(0, 3) = m_sMsg_4_Code
        g2.TextMatrix(0, 4) = m_sMsg_8_Old_Room
        g2.TextMatrix(0, 5) = m_sMsg_8_Old_Room
        g2.TextMatrix(0, 6) = m_sMsg_8_New_Room
        g2.TextMatrix(0, 7) = m_sMsg_8_New_Room
        g2.TextMatrix(0, 8) = m_sMsg_3_UC_ETX
        g2.TextMatrix(0, 9) = m_sMsg_3_UC_XOR
        g2.TextMatrix(0, 10) = m_sMsg_8_XOR_Calc
        g2.TextMatrix(0, 11) = m_sMsg_8_XOR_Calc

        g2.TextMatrix(1, 1) = m_sMsg_3_UC_POS
        g2.TextMatrix(1, 2) = m_sMsg_5_Start
        g2.TextMatrix(1, 3) = m_sMsg_3_End
        g2.TextMatrix(1, 4) = m_sMsg_5_Start
        g2.TextMatrix(1, 5) = m_sMsg_3_End
        g2.TextMatrix(1, 6) = m_sMsg_5_Start
        g2.TextMatrix(1, 7) = m_sMsg_3_End
        g2.TextMatrix(1, 8) = m_sMsg_3_UC_POS
        g2.TextMatrix(1, 9) = m_sMsg_3_UC_POS
        g2.TextMatrix(1, 10) = m_sMsg_5_Start
        g2.TextMatrix(1, 11) = m_sMsg_3_End

        ' Row 2 of g2 maps to the swap_* columns, old room in columns 4 and 5 and new room in 6
        ' and 7.
        g2.TextMatrix(2, 0) = m_sMsg_9_Room_Swap

        PaintGrid(g3, 0, 0, 1, g3.Cols - 1, 2, 0, g3.Rows - 1, 0)

        g3.FixedAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        g3.FixedAlignment(2) = AlignmentSettings.flexAlignCenterCenter
        g3.FixedAlignment(3) = AlignmentSettings.flexAlignCenterCenter
        g3.FixedAlignment(4) = AlignmentSettings.flexAlignCenterCenter
        g3.FixedAlignment(5) = AlignmentSettings.flexAlignCenterCenter
        g3.FixedAlignment(6) = AlignmentSettings.flexAlignCenterCenter
        g3.FixedAlignment(7) = AlignmentSettings.flexAlignCenterCenter
        g3.FixedAlignment(8) = AlignmentSettings.flexAlignCenterCenter
        g3.FixedAlignment(9) = AlignmentSettings.flexAlignCenterCenter
        g3.FixedAlignment(10) = AlignmentSettings.flexAlignCenterCenter
        g3.FixedAlignment(11) = AlignmentSettings.flexAlignCenterCenter

        g3.ColAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        g3.ColAlignment(2) = AlignmentSettings.flexAlignCenterCenter
        g3.ColAlignment(3) = AlignmentSettings.flexAlignCenterCenter
        g3.ColAlignment(4) = AlignmentSettings.flexAlignCenterCenter
        g3.ColAlignment(5) = AlignmentSettings.flexAlignCenterCenter
        g3.ColAlignment(6) = AlignmentSettings.flexAlignCenterCenter
        g3.ColAlignment(7) = AlignmentSettings.flexAlignCenterCenter
        g3.ColAlignment(8) = AlignmentSettings.flexAlignCenterCenter
        g3.ColAlignment(9) = AlignmentSettings.flexAlignCenterCenter
        g3.ColAlignment(10) = AlignmentSettings.flexAlignCenterCenter
        g3.ColAlignment(11) = AlignmentSettings.flexAlignCenterCenter

        g3.MergeCells = MergeSettings.flexMergeRestrictAll
        g3.MergeRow(0) = True

        g3.ColWidth(0) = 113
        g3.ColWidth(1) = 58
        g3.ColWidth(2) = 58
        g3.ColWidth(3) = 58
        g3.ColWidth(4) = 58
        g3.ColWidth(5) = 58
        g3.ColWidth(6) = 58
        g3.ColWidth(7) = 58
        g3.ColWidth(8) = 58
        g3.ColWidth(9) = 58
        g3.ColWidth(10) = 58
        g3.ColWidth(11) = 58

        g3.TextMatrix(0, 1) = m_sMsg_3_UC_STX
        g3.TextMatrix(0, 2) = m_sMsg_4_Code
        g3.TextMatrix(0, 3) = m_sMsg_4_Code
        ' FS columns hold single positions (in_pos_fs1, in_pos_fs2); in this layout XOR comes
        ' before ETX, the reverse of g1 and g2.
        g3.TextMatrix(0, 4) = m_sMsg_2_UC_FS
        g3.TextMatrix(0, 5) = m_sMsg_4_Room
        g3.TextMatrix(0, 6) = m_sMsg_4_Room
        g3.TextMatrix(0, 7) = m_sMsg_2_UC_FS
        g3.TextMatrix(0, 8) = m_sMsg_3_UC_XOR
        g3.TextMatrix(0, 9) = m_sMsg_3_UC_ETX
        g3.TextMatrix(0, 10) = m_sMsg_8_XOR_Calc
        g3.TextMatrix(0, 11) = m_sMsg_8_XOR_Calc

        g3.TextMatrix(1, 1) = m_sMsg_3_UC_POS
        g3.TextMatrix(1, 2) = m_sMsg_5_Start
        g3.TextMatrix(1, 3) = m_sMsg_3_End
        g3.TextMatrix(1, 4) = m_sMsg_3_UC_POS
        g3.TextMatrix(1, 5) = m_sMsg_5_Start
        g3.TextMatrix(1, 6) = m_sMsg_3_End
        g3.TextMatrix(1, 7) = m_sMsg_3_UC_POS
        g3.TextMatrix(1, 8) = m_sMsg_3_UC_POS
        g3.TextMatrix(1, 9) = m_sMsg_3_UC_POS
        g3.TextMatrix(1, 10) = m_sMsg_5_Start
        g3.TextMatrix(1, 11) = m_sMsg_3_End

        ' g3 is the only grid with two data rows: row 2 maps to the in_* columns and row 3 to the
        ' matching out_* columns.
        g3.TextMatrix(2, 0) = m_sMsg_8_Check_In
        g3.TextMatrix(3, 0) = m_sMsg_9_Check_Out

        PaintGrid(g4, 0, 0, 1, g4.Cols - 1, 2, 0, g4.Rows - 1, 0)

        g4.FixedAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        g4.FixedAlignment(2) = AlignmentSettings.flexAlignCenterCenter
        g4.FixedAlignment(3) = AlignmentSettings.flexAlignCenterCenter
        g4.FixedAlignment(4) = AlignmentSettings.flexAlignCenterCenter
        g4.FixedAlignment(5) = AlignmentSettings.flexAlignCenterCenter
        g4.FixedAlignment(6) = AlignmentSettings.flexAlignCenterCenter
        g4.FixedAlignment(7) = AlignmentSettings.flexAlignCenterCenter
        g4.FixedAlignment(8) = AlignmentSettings.flexAlignCenterCenter
        g4.FixedAlignment(9) = AlignmentSettings.flexAlignCenterCenter
        g4.FixedAlignment(10) = AlignmentSettings.flexAlignCenterCenter
        g4.FixedAlignment(11) = AlignmentSettings.flexAlignCenterCenter
        g4.FixedAlignment(12) = AlignmentSettings.flexAlignCenterCenter
        g4.FixedAlignment(13) = AlignmentSettings.flexAlignCenterCenter
        g4.FixedAlignment(14) = AlignmentSettings.flexAlignCenterCenter

        g4.ColAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        g4.ColAlignment(2) = AlignmentSettings.flexAlignCenterCenter
        g4.ColAlignment(3) = AlignmentSettings.flexAlignCenterCenter
        g4.ColAlignment(4) = AlignmentSettings.flexAlignCenterCenter
        g4.ColAlignment(5) = AlignmentSettings.flexAlignCenterCenter
        g4.ColAlignment(6) = AlignmentSettings.flexAlignCenterCenter
        g4.ColAlignment(7) = AlignmentSettings.flexAlignCenterCenter
        g4.ColAlignment(8) = AlignmentSettings.flexAlignCenterCenter
        g4.ColAlignment(9) = AlignmentSettings.flexAlignCenterCenter
        g4.ColAlignment(10) = AlignmentSettings.flexAlignCenterCenter
        g4.ColAlignment(11) = AlignmentSettings.flexAlignCenterCenter
        g4.ColAlignment(12) = AlignmentSettings.flexAlignCenterCenter
        g4.ColAlignment(13) = AlignmentSettings.flexAlignCenterCenter
        g4.ColAlignment(14) = AlignmentSettings.flexAlignCenterCenter

        g4.MergeCells = MergeSettings.flexMergeRestrictAll
        g4.MergeRow(0) = True

        ' Fourteen data columns, the most of any grid; single-position columns get 45 and
        ' Start/End columns 47.
        g4.ColWidth(0) = 110
        g4.ColWidth(1) = 45
        g4.ColWidth(2) = 47
        g4.ColWidth(3) = 47
        g4.ColWidth(4) = 45
        g4.ColWidth(5) = 47
        g4.ColWidth(6) = 47
        g4.ColWidth(7) = 45
        g4.ColWidth(8) = 47
        g4.ColWidth(9) = 47
        g4.ColWidth(10) = 45
        g4.ColWidth(11) = 45
        g4.ColWidth(12) = 45
        g4.ColWidth(13) = 47
        g4.ColWidth(14) = 47

        g4.TextMatrix(0, 1) = m_sMsg_3_UC_STX
        g4.TextMatrix(0, 2) = m_sMsg_4_Code
        g4.TextMatrix(0, 3) = m_sMsg_4_Code
        g4.TextMatrix(0, 4) = m_sMsg_2_UC_FS
        g4.TextMatrix(0, 5) = m_sMsg_8_Old_Room
        g4.TextMatrix(0, 6) = m_sMsg_8_Old_Room
        g4.TextMatrix(0, 7) = m_sMsg_2_UC_FS
        g4.TextMatrix(0, 8) = m_sMsg_8_New_Room
        g4.TextMatrix(0, 9) = m_sMsg_8_New_Room
        g4.TextMatrix(0, 10) = m_sMsg_2_UC_FS
        g4.TextMatrix(0, 11) = m_sMsg_3_UC_XOR
        g4.TextMatrix(0, 12) = m_sMsg_3_UC_ETX
        g4.TextMatrix(0, 13) = m_sMsg_8_XOR_Calc
        g4.TextMatrix(0, 14) = m_sMsg_8_XOR_Calc

        g4.TextMatrix(1, 1) = m_sMsg_3_UC_POS
        g4.TextMatrix(1, 2) = m_sMsg_5_Start
        g4.TextMatrix(1, 3) = m_sMsg_3_End
        g4.TextMatrix(1, 4) = m_sMsg_3_UC_POS
        g4.TextMatrix(1, 5) = m_sMsg_5_Start
        g4.TextMatrix(1, 6) = m_sMsg_3_End
        g4.TextMatrix(1, 7) = m_sMsg_3_UC_POS
        g4.TextMatrix(1, 8) = m_sMsg_5_Start
        g4.TextMatrix(1, 9) = m_sMsg_3_End
        g4.TextMatrix(1, 10) = m_sMsg_3_UC_POS
        g4.TextMatrix(1, 11) = m_sMsg_3_UC_POS
        g4.TextMatrix(1, 12) = m_sMsg_3_UC_POS
        g4.TextMatrix(1, 13) = m_sMsg_5_Start
        g4.TextMatrix(1, 14) = m_sMsg_3_End

        ' Row 2 of g4 maps to the swap_* columns, including swap_pos_fs1 to swap_pos_fs3.
        g4.TextMatrix(2, 0) = m_sMsg_11_Room_Change
    End Sub

    ''' <summary>
    ''' Saves on each close. A failed save is only reported through sbSaveData's message box;
    ''' e.Cancel is not touched here, so the form still closes.
    ''' </summary>
    Protected Overloads Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        sbSaveData()
    End Sub

    ''' <summary>
    ''' Copies the screen into the tables and writes them: port reassignment first, then the device
    ''' row's serial settings, then the format row, the commits and the writes inside the Try.
    ''' </summary>
    Private Sub sbSaveData()
        Dim i As Integer
        ' Moves this device's port tag: a row already carrying csPortDesc is blanked, and the row
        ' whose PortNum equals the chosen port gets it. Example: tag on port 3 and cboPort showing
        ' 5 leaves port 3 blank and tags port 5; if 3 is chosen again, row 3 is blanked and
        ' retagged in the same pass. Val of empty text is 0, so no row is tagged unless one has
        ' PortNum 0.
        With mdtDevicePA
            For i = 0 To .Rows.Count - 1
                If .Rows(i).Item("Description") = csPortDesc Then
                    .Rows(i).Item("Description") = ""
                End If
                If .Rows(i).Item("PortNum") = Val(cboPort.Text) Then
                    .Rows(i).Item("Description") = csPortDesc
                End If
            Next
        End With

        ' Serial settings go to row 0 of mdtDevices as the combo text, so they are stored as
        ' displayed, and Load puts them back through Text.
        mdtDevices.Rows(0).Item("port") = cboPort.Text
        mdtDevices.Rows(0).Item("baud") = cboBaud.Text
        mdtDevices.Rows(0).Item("parity") = cboParity.Text
        mdtDevices.Rows(0).Item("data_bit") = cboData.Text
        mdtDevices.Rows(0).Item("stop_bit") = cboStop.Text

        mdtDevices.Rows(0).Item("DTREnable") = chkDTREnable.Checked
        mdtDevices.Rows(0).Item("RTSEnable") = chkRTSEnable.Checked
        ' The handshake is stored as the list position, -1 when nothing is selected; Load sets
        ' SelectedIndex back from this number.
        mdtDevices.Rows(0).Item("HandShake") = cboHandShake.SelectedIndex

        ' sbUpdateTables copies the screen into the selected format row, when one is selected.
        ' EndCurrentEdit then commits pending binding edits before the tables are written. Any
        ' exception, from the copy or from a database write, is shown and recorded in bSaveFailed.
        bSaveFailed = False
        Try
            If lstAccType.SelectedIndex >= 0 Then sbUpdateTables()
            BindingContext(mdtDevice_VM).EndCurrentEdit()
            BindingContext(mdtDevices).EndCurrentEdit()
            BindingContext(mdtDevicePA).EndCurrentEdit()
            BindingContext(mdtDeviceIPC).EndCurrentEdit()

            ' Writes run in this order; if one throws, the tables after it are not written in this
            ' call.
            Globals.Tables.Update(mdtDevice_VM)
            Globals.Tables.Update(mdtDevices)
            Globals.Tables.Update(mdtDevicePA)
            Globals.Tables.Update(mdtDeviceIPC)
        Catch ex As Exception
            ' The message box is the only report to the user; callers learn of the failure through
            ' bSaveFailed.
            bSaveFailed = True
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Puts focus on the format list whenever the form is activated.
    ''' </summary>
    Private Sub frmSetIntAccVM_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        lstAccType.Focus()
    End Sub

    ''' <summary>
    ''' Order matters here: the tables must be loaded before the row 0 strings are read,
    ''' SetupBindings must give cboPort its list before its Text is set, and the list and grids must
    ''' exist before sbFillScreen. bFormLoaded is set last so list events raised during setup are
    ''' ignored.
    ''' </summary>
    Private Sub frmSetIntAccVM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        ' Publishes this instance through frmVM.
        frmVM = Me

        ' The filter strings are passed through as given; the empty ones load every row. Rows(0)
        ' below needs the device query to return at least one row.
        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("where INTID = 5")
        mdtDevices = Globals.Tables.DeviceInterfaces("where DEVID = 5")
        mdtDevicePA = Globals.Tables.PortAssignment("")
        mdtDevice_VM = Globals.Tables.DeviceInterface_VM("")

        ' Read once; later edits to the device row on this form do not update these three values.
        csPortDesc = mdtDevices.Rows(0).Item("Description")
        csDevType = mdtDevices.Rows(0).Item("Type")
        csIntNum = mdtDevices.Rows(0).Item("DevID")

        SetupBindings()
        ' A missing column stops the remaining assignments. The Catch leaves those controls at
        ' their defaults. A null column leaves only that control at its default.
        Try
            If Not IsDBNull(mdtDevices.Rows(0).Item("port")) Then cboPort.Text = mdtDevices.Rows(0).Item("port")
            If Not IsDBNull(mdtDevices.Rows(0).Item("baud")) Then cboBaud.Text = mdtDevices.Rows(0).Item("baud")
            If Not IsDBNull(mdtDevices.Rows(0).Item("parity")) Then cboParity.Text = mdtDevices.Rows(0).Item("parity")
            If Not IsDBNull(mdtDevices.Rows(0).Item("data_bit")) Then cboData.Text = mdtDevices.Rows(0).Item("data_bit")
            If Not IsDBNull(mdtDevices.Rows(0).Item("stop_bit")) Then cboStop.Text = mdtDevices.Rows(0).Item("stop_bit")
            If Not IsDBNull(mdtDevices.Rows(0).Item("DTREnable")) Then chkDTREnable.Checked = mdtDevices.Rows(0).Item("DTREnable")
            If Not IsDBNull(mdtDevices.Rows(0).Item("RTSEnable")) Then chkRTSEnable.Checked = mdtDevices.Rows(0).Item("RTSEnable")
            If Not IsDBNull(mdtDevices.Rows(0).Item("HandShake")) Then cboHandShake.SelectedIndex = mdtDevices.Rows(0).Item("HandShake")
        Catch
        End Try

        ' SetupClist fills the list in row order; SetupSegment then writes the grid headers that
        ' sbFillScreen's data cells sit under.
        SetupClist()
        SetupSegment()

        ' With -1 the text boxes come from the first used row; the grids fill only if a list item
        ' is already selected.
        sbFillScreen(-1)

        ' Only employee ID 1 may edit. The enabling branch leaves pbAdd, pbDel, pbSave, the DTR
        ' and RTS boxes and cboHandShake in their designer state; the other branch disables those
        ' as well.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            cboPort.Enabled = True
            cboBaud.Enabled = True
            cboParity.Enabled = True
            cboData.Enabled = True
            cboStop.Enabled = True
            lstAccType.Enabled = True
            txtCheckin.Enabled = True
            txtCheckout.Enabled = True
            txtRoomSwap.Enabled = True
            g1.Enabled = True
            g2.Enabled = True
            g3.Enabled = True
            g4.Enabled = True
        Else
            cboPort.Enabled = False
            cboBaud.Enabled = False
            cboParity.Enabled = False
            cboData.Enabled = False
            cboStop.Enabled = False
            lstAccType.Enabled = False
            txtCheckin.Enabled = False
            txtCheckout.Enabled = False
            txtRoomSwap.Enabled = False
            g1.Enabled = False
            g2.Enabled = False
            g3.Enabled = False
            g4.Enabled = False
            pbAdd.Enabled = False
            pbDel.Enabled = False
            pbSave.Enabled = False
            chkDTREnable.Enabled = False
            chkRTSEnable.Enabled = False
            cboHandShake.Enabled = False
        End If

        bFormLoaded = True
    End Sub

    ''' <summary>
    ''' Runs its body on the first paint only, guarded by the Static flag, which keeps its value
    ''' between calls. For each format row marked Is_Used it checks and selects the matching list
    ''' item; because bFormLoaded is already true by then, the selection raises
    ''' lstAccType_SelectedIndexChanged, which shows the right panels and fills the grids.
    ''' </summary>
    Private Sub frmSetIntAccVM_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Static em As Boolean
        Dim i As Short
        If Not em Then
            em = True
            ' The loop bound is the list count but rows are read by the same index, relying on the
            ' row and item pairing.
            For i = 0 To lstAccType.Items.Count - 1
                If mdtDevice_VM.Rows(i).Item("Is_Used") Then
                    lstAccType.SetItemChecked(i, True)
                    lstAccType.SetSelected(i, True)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows the monitor for this device type's log file. ShowDialog blocks until the monitor
    ''' closes, and the last packet it showed is then copied to lblPacket.
    ''' </summary>
    Private Sub pbMonitor_Click(sender As Object, e As EventArgs) Handles pbMonitor.Click
        frmMon.LogFileName = (Globals.DeviceServer.LogFilePath(csDevType, False))
        frmMon.ShowDialog(Me)
        lblPacket.Text = frmMon.lblPacket.Text
    End Sub

    ''' <summary>
    ''' Adds one item per format row in row order, checked when is_used is true; this order is what
    ''' makes item i and row i the same format. Runs before bFormLoaded is set, so check events from
    ''' these adds are ignored.
    ''' </summary>
    Private Sub SetupClist()
        Dim i As Integer

        For i = 0 To mdtDevice_VM.Rows.Count - 1
            lstAccType.Items.Add(mdtDevice_VM.Rows(i).Item("acnt_type"), mdtDevice_VM.Rows(i).Item("is_used"))
        Next
    End Sub

    ''' <summary>
    ''' Builds cboPort's list from ports whose Description is empty or already this device's, so
    ''' ports tagged by other devices are not offered. Apostrophes in the description are doubled to
    ''' keep the filter a valid quoted literal, e.g. A'B becomes 'A''B'. Any failure leaves cboPort
    ''' without a list.
    ''' </summary>
    Private Sub SetupBindings()
        Dim iPortNum As Integer
        Dim sPort As String = mdtDevices.Rows(0).Item("port")
        Dim bFound As Boolean = False

        Try
            marrPrtCodes = Utility.BuildComboArray("DevicePortAssignment", "PortNum",
                                           "", "", "",
                                           "Description = '' or Description = '" + Replace(csPortDesc, "'", "''") + "'",
                                           "", True)
            ' The entry at index 0 lets the user pick port 0, which on save clears the device's
            ' port tag unless some row has PortNum 0.
            marrPrtCodes.Insert(0, New ComboArray(Convert.ToString("0")))
            cboPort.DataSource = marrPrtCodes
            cboPort.DisplayMember = "Description"
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Shows one format row: the three command strings, and grid cells only for the layouts named
    ''' below. iVal -1 means the first row with is_used set, or row 0 when none is. Example: flags
    ''' False, True, True give row 1; all False ends the loop with i equal to the row count, so row
    ''' 0 is used. Other values are taken as a row index.
    ''' </summary>
    Private Sub sbFillScreen(iVal As Short)
        Dim i As Short
        Dim dr As DataRow

        ' Empty table: nothing to show, and Rows(iVal) below would throw.
        If mdtDevice_VM.Rows.Count = 0 Then
            Exit Sub
        End If

        Select Case iVal
            Case -1
                For i = 0 To mdtDevice_VM.Rows.Count - 1
                    If mdtDevice_VM.Rows(i).Item("is_used") Then
                        Exit For
                    End If
                Next
                iVal = IIf(i >= mdtDevice_VM.Rows.Count, 0, i)
        End Select

        dr = mdtDevice_VM.Rows(iVal)

        ' Text is assigned straight from the column, so a null command stops this block and leaves
        ' the later boxes as they were; grid cells below use ToString, which turns a null into an
        ' empty cell.
        Try
            txtCheckin.Text = dr.Item("cmd_checkin")
            txtCheckout.Text = dr.Item("cmd_checkout")
            txtRoomSwap.Text = dr.Item("cmd_rmswap")
        Catch
        End Try

        Try
            ' The layout is chosen from the selected list item's name, in lower case, not from
            ' iVal; with no selection the indexer throws and the Catch leaves the grids untouched.
            ' Both Active Voice Imagine names fill nothing, and names matching no case fill
            ' nothing either.
            Select Case LCase(lstAccType.Items(CType(lstAccType, ListBox).SelectedIndex))
                Case "active voice - imagine"
                Case "active voice - imagine2"
                Case "custom", "centigram"
                    g1.TextMatrix(2, 1) = dr.Item("in_pos_stx").ToString
                    g1.TextMatrix(2, 2) = dr.Item("in_beg_code").ToString
                    g1.TextMatrix(2, 3) = dr.Item("in_end_code").ToString
                    g1.TextMatrix(2, 4) = dr.Item("in_beg_room").ToString
                    g1.TextMatrix(2, 5) = dr.Item("in_end_room").ToString
                    g1.TextMatrix(2, 6) = dr.Item("in_pos_etx").ToString
                    g1.TextMatrix(2, 7) = dr.Item("in_pos_xor").ToString
                    g1.TextMatrix(2, 8) = dr.Item("in_beg_xorcalc").ToString
                    g1.TextMatrix(2, 9) = dr.Item("in_end_xorcalc").ToString

                    g2.TextMatrix(2, 1) = dr.Item("swap_pos_stx").ToString
                    g2.TextMatrix(2, 2) = dr.Item("swap_beg_code").ToString
                    g2.TextMatrix(2, 3) = dr.Item("swap_end_code").ToString
                    g2.TextMatrix(2, 4) = dr.Item("swap_beg_oldroom").ToString
                    g2.TextMatrix(2, 5) = dr.Item("swap_end_oldroom").ToString
                    g2.TextMatrix(2, 6) = dr.Item("swap_beg_newroom").ToString
                    g2.TextMatrix(2, 7) = dr.Item("swap_end_newroom").ToString
                    g2.TextMatrix(2, 8) = dr.Item("swap_pos_etx").ToString
                    g2.TextMatrix(2, 9) = dr.Item("swap_pos_xor").ToString
                    g2.TextMatrix(2, 10) = dr.Item("swap_beg_xorcalc").ToString
                    g2.TextMatrix(2, 11) = dr.Item("swap_end_xorcalc").ToString

                ' CoVoice has no XOR fields, so its XOR cells are blanked rather than left over
                ' from a previous format.
                Case "covoice"
                    g1.TextMatrix(2, 1) = dr.Item("in_pos_stx").ToString
                    g1.TextMatrix(2, 2) = dr.Item("in_beg_code").ToString
                    g1.TextMatrix(2, 3) = dr.Item("in_end_code").ToString
                    g1.TextMatrix(2, 4) = dr.Item("in_beg_room").ToString
                    g1.TextMatrix(2, 5) = dr.Item("in_end_room").ToString
                    g1.TextMatrix(2, 6) = dr.Item("in_pos_etx").ToString
                    g1.TextMatrix(2, 7) = ""
                    g1.TextMatrix(2, 8) = ""
                    g1.TextMatrix(2, 9) = ""

                ' DuVoice fills g3 rows 2 and 3 and g4 row 2; g1 and g2 keep what they held.
                Case "duvoice"
                    g3.TextMatrix(2, 1) = dr.Item("in_pos_stx").ToString
                    g3.TextMatrix(2, 2) = dr.Item("in_beg_code").ToString
                    g3.TextMatrix(2, 3) = dr.Item("in_end_code").ToString
                    g3.TextMatrix(2, 4) = dr.Item("in_pos_fs1").ToString
                    g3.TextMatrix(2, 5) = dr.Item("in_beg_room").ToString
                    g3.TextMatrix(2, 6) = dr.Item("in_end_room").ToString
                    g3.TextMatrix(2, 7) = dr.Item("in_pos_fs2").ToString
                    g3.TextMatrix(2, 8) = dr.Item("in_pos_xor").ToString
                    g3.TextMatrix(2, 9) = dr.Item("in_pos_etx").ToString
                    g3.TextMatrix(2, 10) = dr.Item("in_beg_xorcalc").ToString
                    g3.TextMatrix(2, 11) = dr.Item("in_end_xorcalc").ToString

                    g3.TextMatrix(3, 1) = dr.Item("out_pos_stx").ToString
                    g3.TextMatrix(3, 2) = dr.Item("out_beg_code").ToString
                    g3.TextMatrix(3, 3) = dr.Item("out_end_code").ToString
                    g3.TextMatrix(3, 4) = dr.Item("out_pos_fs1").ToString
                    g3.TextMatrix(3, 5) = dr.Item("out_beg_room").ToString
                    g3.TextMatrix(3, 6) = dr.Item("out_end_room").ToString
                    g3.TextMatrix(3, 7) = dr.Item("out_pos_fs2").ToString
                    g3.TextMatrix(3, 8) = dr.Item("out_pos_xor").ToString
                    g3.TextMatrix(3, 9) = dr.Item("out_pos_etx").ToString
                    g3.TextMatrix(3, 10) = dr.Item("out_beg_xorcalc").ToString
                    g3.TextMatrix(3, 11) = dr.Item("out_end_xorcalc").ToString

                    g4.TextMatrix(2, 1) = dr.Item("swap_pos_stx").ToString
                    g4.TextMatrix(2, 2) = dr.Item("swap_beg_code").ToString
                    g4.TextMatrix(2, 3) = dr.Item("swap_end_code").ToString
                    g4.TextMatrix(2, 4) = dr.Item("swap_pos_fs1").ToString
                    g4.TextMatrix(2, 5) = dr.Item("swap_beg_oldroom").ToString
                    g4.TextMatrix(2, 6) = dr.Item("swap_end_oldroom").ToString
                    g4.TextMatrix(2, 7) = dr.Item("swap_pos_fs2").ToString
                    g4.TextMatrix(2, 8) = dr.Item("swap_beg_newroom").ToString
                    g4.TextMatrix(2, 9) = dr.Item("swap_end_newroom").ToString
                    g4.TextMatrix(2, 10) = dr.Item("swap_pos_fs3").ToString
                    g4.TextMatrix(2, 11) = dr.Item("swap_pos_xor").ToString
                    g4.TextMatrix(2, 12) = dr.Item("swap_pos_etx").ToString
                    g4.TextMatrix(2, 13) = dr.Item("swap_beg_xorcalc").ToString
                    g4.TextMatrix(2, 14) = dr.Item("swap_end_xorcalc").ToString
            End Select
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Shows the panel set for the chosen format and refills the screen from its row. The three
    ''' Active Voice formats hide the grids and list their fixed field layout in lbStatus as text;
    ''' the grid formats show GroupBox5 and one of gbFormat1 or gbFormat2. A name matching no case,
    ''' such as a newly added one, keeps the panels as they were.
    ''' </summary>
    Private Sub lstAccType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAccType.SelectedIndexChanged
        If bFormLoaded = False Then
            Exit Sub
        End If

        ' Lower-casing the name lets the lower-case labels below match the stored spelling.
        Select Case LCase(lstAccType.Items(lstAccType.SelectedIndex))

            Case "active voice - av01"
                GroupBox5.Visible = False
                gbFormat1.Visible = False
                gbFormat2.Visible = False
                gbFormat3.Visible = True

                lbStatus.Items.Clear()
                ' Fixed help text describing this format's fields and commands; nothing in this
                ' form reads lbStatus back.
                lbStatus.Items.Add("MSGNUM      - Marriott/AT&T protocol message number")
                lbStatus.Items.Add("MAILBOX     - the voice mailbox number / room number / dialable number")
                lbStatus.Items.Add("NEW_BOX     - the new MAILBOX for room-transfer")
                lbStatus.Items.Add("NAME        - the guest's name")
                lbStatus.Items.Add("")
                lbStatus.Items.Add("$MSGNUM=   1,     MSGNUM")
                lbStatus.Items.Add("$MAILBOX=  7  D,  MAILBOX")
                lbStatus.Items.Add("$NEW_BOX=  7  D,  NEW_BOX")
                lbStatus.Items.Add("$NAME=     20 D,  NAME")
                lbStatus.Items.Add("")
                lbStatus.Items.Add("CheckIn=       CheckIn   $MSGNUM $MAILBOX $NAME $FOLIO $PW $LNG")
                lbStatus.Items.Add("CheckOut=      CheckOut  $MSGNUM $MAILBOX")
                lbStatus.Items.Add("MoveMailbox=   MoveGST   $MSGNUM $MAILBOX $NEWBOX")

            Case "active voice - imagine"
                GroupBox5.Visible = False
                gbFormat1.Visible = False
                gbFormat2.Visible = False
                gbFormat3.Visible = True

                lbStatus.Items.Clear()
                lbStatus.Items.Add("MAILBOX     - the voice mailbox number / room number / dialable number")
                lbStatus.Items.Add("NAME        - the guest's name")
                lbStatus.Items.Add("")
                lbStatus.Items.Add("$MAILBOX=  4,  MAILBOX")
                lbStatus.Items.Add("$NAME=     18, NAME")
                lbStatus.Items.Add("")
                lbStatus.Items.Add("CheckIn=       CHK1 $MAILBOX")
                lbStatus.Items.Add("CheckOut=      CHK0 $MAILBOX")

            Case "active voice - imagine2"
                GroupBox5.Visible = False
                gbFormat1.Visible = False
                gbFormat2.Visible = False
                gbFormat3.Visible = True

                lbStatus.Items.Clear()
                lbStatus.Items.Add("MAILBOX     - the voice mailbox number / room number / dialable number")
                lbStatus.Items.Add("NEW_BOX     - the new MAILBOX for room-transfer")
                lbStatus.Items.Add("NAME        - the guest's name")
                lbStatus.Items.Add("IGNORE1     - ignored field")
                lbStatus.Items.Add("")
                lbStatus.Items.Add("$MAILBOX=  7  V,  MAILBOX")
                lbStatus.Items.Add("$NEW_BOX=  7  V,  NEW_BOX")
                lbStatus.Items.Add("$NAME=     30 V,  NAME")
                lbStatus.Items.Add("$IGNORE30= 30 V,  IGNORE1")
                lbStatus.Items.Add("")
                lbStatus.Items.Add("CheckIn=       CHKIN<fs>$MAILBOX<fs>$NAME<fs>$IGNORE30")
                lbStatus.Items.Add("CheckOut=      CHKOUT<fs>$MAILBOX<fs>$IGNORE30")
                lbStatus.Items.Add("MoveMailbox=   ROOMCHG<fs>$MAILBOX<fs>$NEW_BOX<fs>$IGNORE30")

            Case "custom"
                GroupBox5.Visible = True
                gbFormat1.Visible = True
                gbFormat2.Visible = False
                gbFormat3.Visible = False

                ' Custom and Centigram use g1 and g2 together; CoVoice below hides g2 because only
                ' its g1 cells are filled.
                g2.Visible = True

            Case "centigram"
                GroupBox5.Visible = True
                gbFormat1.Visible = True
                gbFormat2.Visible = False
                gbFormat3.Visible = False

                g2.Visible = True

            Case "covoice"
                GroupBox5.Visible = True
                gbFormat1.Visible = True
                gbFormat2.Visible = False
                gbFormat3.Visible = False

                g2.Visible = False

            ' DuVoice switches to gbFormat2, which sits where gbFormat1 was placed in
            ' SetupSegment; g2's visibility is left as it was.
            Case "duvoice"
                GroupBox5.Visible = True
                gbFormat1.Visible = False
                gbFormat2.Visible = True
                gbFormat3.Visible = False
        End Select

        sbFillScreen(lstAccType.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Keeps exactly one format marked as used. Example: with item 0 checked, clicking item 2
    ''' unchecks every item, sets Is_Used false on every row, then checks item 2 and sets its row
    ''' true. Clicking the checked item to clear it is overridden by forcing e.NewValue to Checked,
    ''' so it stays checked.
    ''' </summary>
    Private Sub lstAccType_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstAccType.ItemCheck
        Dim i As Short

        If bFormLoaded = False Then
            Exit Sub
        End If

        ' Cleared so the SetItemChecked calls below, which raise this event again, return at once
        ' instead of recursing.
        bFormLoaded = False
        For i = 0 To lstAccType.Items.Count - 1
            lstAccType.SetItemChecked(i, False)
            mdtDevice_VM.Rows(i).Item("Is_Used") = False
        Next i

        lstAccType.SetItemChecked(e.Index, True)
        ' Setting NewValue makes the state the list applies after this handler Checked, whatever
        ' the click asked for.
        e.NewValue = CheckState.Checked
        mdtDevice_VM.Rows(e.Index).Item("Is_Used") = True
        bFormLoaded = True
    End Sub

    ''' <summary>
    ''' Saves, then asks the device server to reload this device type, but only when the save raised
    ''' no error.
    ''' </summary>
    Private Sub pbUpdate_Click(sender As Object, e As EventArgs) Handles pbUpdate.Click
        sbSaveData()
        If Not bSaveFailed Then Globals.DeviceServer.sbSend(enFNCodesToSRV.DevUpdate, csDevType)
    End Sub

    ''' <summary>
    ''' Adds a new format named by the user, seeded from the current screen. An empty name, which is
    ''' also what Cancel returns, adds nothing. The duplicate check ignores case, so custom is
    ''' refused when Custom exists.
    ''' </summary>
    Private Sub pbAdd_Click(sender As Object, e As EventArgs) Handles pbAdd.Click
        Dim sType As String
        Dim i As Int16

        sType = InputBox(m_sMsg_33_Enter_the_name_of_the_new_format, _
                         m_sMsg_10_Add_Format)

        If sType <> "" Then
            For i = 0 To lstAccType.Items.Count - 1
                If sType = lstAccType.Items(i) Then
                    MsgBox(m_sMsg_27_That_format_already_exists, _
                           MsgBoxStyle.Information, _
                           m_sMsg_13_Invalid_entry)
                    Exit Sub
                End If
            Next i

            ' List item and table row are appended together so their indexes stay paired.
            lstAccType.Items.Add(sType, False)

            With mdtDevice_VM
                Dim dr As DataRow = .NewRow

                dr.Item("DEVID") = Val(csIntNum)
                dr.Item("acnt_type") = sType
                dr.Item("is_used") = False

                ' Only the command text boxes and the g1 and g2 data rows are copied; the fs,
                ' out_* and other g3/g4 columns of the new row are not assigned here.
                dr.Item("cmd_checkin") = txtCheckin.Text
                dr.Item("cmd_checkout") = txtCheckout.Text
                dr.Item("cmd_rmswap") = txtRoomSwap.Text

                dr.Item("in_pos_stx") = g1.TextMatrix(2, 1) 'g1
                dr.Item("in_beg_code") = g1.TextMatrix(2, 2)
                dr.Item("in_end_code") = g1.TextMatrix(2, 3)
                dr.Item("in_beg_room") = g1.TextMatrix(2, 4)
                dr.Item("in_end_room") = g1.TextMatrix(2, 5)
                dr.Item("in_pos_etx") = g1.TextMatrix(2, 6)
                dr.Item("in_pos_xor") = g1.TextMatrix(2, 7)
                dr.Item("in_beg_xorcalc") = g1.TextMatrix(2, 8)
                dr.Item("in_end_xorcalc") = g1.TextMatrix(2, 9)

                dr.Item("swap_pos_stx") = g2.TextMatrix(2, 1) 'g2
                dr.Item("swap_beg_code") = g2.TextMatrix(2, 2)
                dr.Item("swap_end_code") = g2.TextMatrix(2, 3)
                dr.Item("swap_beg_oldroom") = g2.TextMatrix(2, 4)
                dr.Item("swap_end_oldroom") = g2.TextMatrix(2, 5)
                dr.Item("swap_beg_newroom") = g2.TextMatrix(2, 6)
                dr.Item("swap_end_newroom") = g2.TextMatrix(2, 7)
                dr.Item("swap_pos_etx") = g2.TextMatrix(2, 8)
                dr.Item("swap_pos_xor") = g2.TextMatrix(2, 9)
                dr.Item("swap_beg_xorcalc") = g2.TextMatrix(2, 10)
                dr.Item("swap_end_xorcalc") = g2.TextMatrix(2, 11)

                .Rows.Add(dr)

                ' The last row index equals the new item's index; selecting it raises
                ' SelectedIndexChanged, which refills the screen from the new row.
                lstAccType.SetSelected(mdtDevice_VM.Rows.Count - 1, True)

                g2.Enabled = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Hover swaps in the _C image and leaving restores the _G image; every picture button on this
    ''' form uses the same pair.
    ''' </summary>
    Private Sub pbAdd_MouseEnter(sender As Object, e As EventArgs) Handles pbAdd.MouseEnter
        pbAdd.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_C")
    End Sub

    Private Sub pbAdd_MouseLeave(sender As Object, e As EventArgs) Handles pbAdd.MouseLeave
        pbAdd.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_G")
    End Sub

    ''' <summary>
    ''' Deletes the selected format after confirmation. The format named Custom, in any letter case,
    ''' cannot be deleted, and nothing happens when no format is selected.
    ''' </summary>
    Private Sub pbDel_Click(sender As Object, e As EventArgs) Handles pbDel.Click
        Dim iRow As Integer = lstAccType.SelectedIndex
        If iRow < 0 Then Exit Sub
        With mdtDevice_VM
            If .Rows(iRow).Item("acnt_type") = "Custom" Then
                MsgBox(m_sMsg_35_You_Cannot_delete_the_Custom_format, _
                       MsgBoxStyle.Information, _
                       m_sMsg_16_Invalid_Function)
                Exit Sub
            End If

            If MsgBox(m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo, _
                      MsgBoxStyle.YesNo, _
                      m_sMsg_13_Delete_Format) = MsgBoxResult.Yes Then
                ' The delete is written at once, so the table rows keep matching the list items.
                ' Selecting item 0 refreshes the screen.
                .Rows(iRow).Delete()
                Globals.Tables.Update(mdtDevice_VM)
                lstAccType.Items.RemoveAt(iRow)
                lstAccType.SetSelected(0, True)
            End If
        End With
    End Sub

    Private Sub pbDel_MouseEnter(sender As Object, e As EventArgs) Handles pbDel.MouseEnter
        pbDel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbDel_C")
    End Sub

    Private Sub pbDel_MouseLeave(sender As Object, e As EventArgs) Handles pbDel.MouseLeave
        pbDel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbDel_G")
    End Sub

    ''' <summary>
    ''' Saves and then refills the screen from the saved row, so the fields show the values as
    ''' stored.
    ''' </summary>
    Private Sub pbSave_Click(sender As Object, e As EventArgs) Handles pbSave.Click
        sbSaveData()
        sbFillScreen(lstAccType.SelectedIndex)
    End Sub

    Private Sub pbSave_MouseEnter(sender As Object, e As EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(sender As Object, e As EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    ''' <summary>
    ''' Copies the screen into the selected format row: the command text boxes for any format, and
    ''' grid cells for the layouts matched below. The case labels are in mixed case, but text
    ''' comparison makes them match any letter case, like the lower-case labels in sbFillScreen. A
    ''' format whose name matches no case keeps its grid columns unchanged.
    ''' </summary>
    Private Sub sbUpdateTables()
        mdtDevice_VM.Rows(Me.lstAccType.SelectedIndex).Item("cmd_checkin") = txtCheckin.Text
        mdtDevice_VM.Rows(Me.lstAccType.SelectedIndex).Item("cmd_checkout") = txtCheckout.Text
        mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("cmd_rmswap") = txtRoomSwap.Text

        Select Case lstAccType.Items(lstAccType.SelectedIndex)
            Case "Custom", "Centigram"
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_pos_stx") = g1.TextMatrix(2, 1)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_beg_code") = g1.TextMatrix(2, 2)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_end_code") = g1.TextMatrix(2, 3)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_beg_room") = g1.TextMatrix(2, 4)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_end_room") = g1.TextMatrix(2, 5)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_pos_etx") = g1.TextMatrix(2, 6)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_pos_xor") = g1.TextMatrix(2, 7)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_beg_xorcalc") = g1.TextMatrix(2, 8)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_end_xorcalc") = g1.TextMatrix(2, 9)

                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_pos_stx") = g2.TextMatrix(2, 1)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_beg_code") = g2.TextMatrix(2, 2)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_end_code") = g2.TextMatrix(2, 3)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_beg_oldroom") = g2.TextMatrix(2, 4)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_end_oldroom") = g2.TextMatrix(2, 5)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_beg_newroom") = g2.TextMatrix(2, 6)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_end_newroom") = g2.TextMatrix(2, 7)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_pos_etx") = g2.TextMatrix(2, 8)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_pos_xor") = g2.TextMatrix(2, 9)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_beg_xorcalc") = g2.TextMatrix(2, 10)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_end_xorcalc") = g2.TextMatrix(2, 11)

            ' CoVoice stores only the first six g1 columns, matching sbFillScreen, which blanks
            ' the XOR cells for it.
            Case "CoVoice"
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_pos_stx") = g1.TextMatrix(2, 1)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_beg_code") = g1.TextMatrix(2, 2)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_end_code") = g1.TextMatrix(2, 3)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_beg_room") = g1.TextMatrix(2, 4)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_end_room") = g1.TextMatrix(2, 5)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_pos_etx") = g1.TextMatrix(2, 6)
            ' Each g3 and g4 cell goes back to the column sbFillScreen read it from; the two
            ' methods must stay mirrored cell for cell.
            Case "DuVoice"
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_pos_stx") = g3.TextMatrix(2, 1)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_beg_code") = g3.TextMatrix(2, 2)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_end_code") = g3.TextMatrix(2, 3)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_pos_fs1") = g3.TextMatrix(2, 4)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_beg_room") = g3.TextMatrix(2, 5)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_end_room") = g3.TextMatrix(2, 6)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_pos_fs2") = g3.TextMatrix(2, 7)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_pos_xor") = g3.TextMatrix(2, 8)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_pos_etx") = g3.TextMatrix(2, 9)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_beg_xorcalc") = g3.TextMatrix(2, 10)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("in_end_xorcalc") = g3.TextMatrix(2, 11)

                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("out_pos_stx") = g3.TextMatrix(3, 1)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("out_beg_code") = g3.TextMatrix(3, 2)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("out_end_code") = g3.TextMatrix(3, 3)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("out_pos_fs1") = g3.TextMatrix(3, 4)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("out_beg_room") = g3.TextMatrix(3, 5)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("out_end_room") = g3.TextMatrix(3, 6)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("out_pos_fs2") = g3.TextMatrix(3, 7)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("out_pos_xor") = g3.TextMatrix(3, 8)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("out_pos_etx") = g3.TextMatrix(3, 9)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("out_beg_xorcalc") = g3.TextMatrix(3, 10)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("out_end_xorcalc") = g3.TextMatrix(3, 11)

                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_pos_stx") = g4.TextMatrix(2, 1)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_beg_code") = g4.TextMatrix(2, 2)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_end_code") = g4.TextMatrix(2, 3)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_pos_fs1") = g4.TextMatrix(2, 4)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_beg_oldroom") = g4.TextMatrix(2, 5)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_end_oldroom") = g4.TextMatrix(2, 6)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_pos_fs2") = g4.TextMatrix(2, 7)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_beg_newroom") = g4.TextMatrix(2, 8)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_end_newroom") = g4.TextMatrix(2, 9)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_pos_fs3") = g4.TextMatrix(2, 10)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_pos_xor") = g4.TextMatrix(2, 11)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_pos_etx") = g4.TextMatrix(2, 12)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_beg_xorcalc") = g4.TextMatrix(2, 13)
                mdtDevice_VM.Rows(lstAccType.SelectedIndex).Item("swap_end_xorcalc") = g4.TextMatrix(2, 14)
        End Select
    End Sub

    ''' <summary>
    ''' Same hover pair as the other buttons, using the pbMonCom images.
    ''' </summary>
    Private Sub pbMonitor_MouseEnter(sender As Object, e As EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(sender As Object, e As EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub

    ''' <summary>
    ''' Same hover pair, using the pbUpdate images.
    ''' </summary>
    Private Sub pbUpdate_MouseEnter(sender As Object, e As EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub

    Private Sub pbUpdate_MouseLeave(sender As Object, e As EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub
End Class
