' Edits the minibar interface (device 19, type MB): its serial port settings, which account format
' is in use, the verification and segment layouts of each format, and the posting codes for the
' custom/image and LodgeNet formats. Load fetches five datasets, builds the combo lists, fills
' lstAccType from mdsDevice_MB in row order, and shows the first used format. Handlers pick table
' rows by list index, so item i is taken to be row i. Grid edits and check clicks go straight into
' the in-memory rows, but serial and posting-code controls reach their rows only through
' sbSaveData, which then writes all five datasets back and runs on Save, Update and close.
' bFormLoaded keeps list events idle until Load ends, and Option Compare Text makes string
' comparisons here, such as format names and Select Case labels, ignore case.
Option Compare Text
'**********************************************************************************
'* File Name:	frmSetIntAccMB.vb
'*
'* Description:	Performs The Management task for the Interface Minibar setup
'**********************************************************************************
Option Explicit On

Imports System.Collections.Generic
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Globals.Tables
Imports BelroVan.Business.DeviceInterface
Imports BelroVan.Business.Management
Imports BelroVan.Controls.BaseClasses
Imports BelroVan.Controls.Beefeater
Imports BelroVan.Controls.Simple

Public Class frmSetIntAccMB
    'Acount Class Variables -> will be populated from database
    Public m_sMsg_12_Verification As String = "Verification"
    ''' <summary>
    ''' The number in each name is the length of its default text: "Verification" has 12 characters
    ''' and "Enter the name of the new format." has 33. The grid headings copy these values when
    ''' SetupValid and SetupSegment run during Load, so a replacement text must be assigned before
    ''' then to show in the grids.
    ''' </summary>
    Public m_sMsg_9_Character As String = "Character"
    Public m_sMsg_8_Position As String = "Position"
    Public m_sMsg_5_Start As String = "Start"
    Public m_sMsg_3_End As String = "End"
    Public m_sMsg_3_Seq As String = "Seq"
    Public m_sMsg_4_Date As String = "Date"
    Public m_sMsg_4_Time As String = "Time"
    Public m_sMsg_6_Room_N As String = "Room #"
    Public m_sMsg_5_Money As String = "Money"
    Public m_sMsg_33_Enter_the_name_of_the_new_format As String = "Enter the name of the new format."
    Public m_sMsg_10_Add_Format As String = "Add Format"
    Public m_sMsg_13_Invalid_entry As String = "Invalid entry"
    Public m_sMsg_27_That_format_already_exists As String = "That format already exists!"
    Public m_sMsg_29_You_cannot_delete_his_format As String = "You cannot delete his format!"
    Public m_sMsg_16_Invalid_Function As String = "Invalid Function"
    Public m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo As String = "Are you sure you want to delete this format?"
    Public m_sMsg_13_Delete_Format As String = "Delete Format"

    ''' <summary>
    ''' Created once with the form and shown modally from pbMonitor_Click. A modal form is hidden,
    ''' not disposed, when it closes, so the same instance can be shown again and its lblPacket read
    ''' after ShowDialog returns.
    ''' </summary>
    Dim frmMon As New frmSetIntAccMon

    ''' <summary>
    ''' Each of these New DataSet objects is replaced in Load by the lookup result, and sbSaveData
    ''' writes all five back.
    ''' </summary>
    Dim mdsDeviceIPC As New DataSet
    Dim mdsDevices As New DataSet
    Dim mdsDevicePA As New DataSet
    ''' <summary>
    ''' Rows of this table are kept in step with lstAccType items. Paint, ItemCheck, the AfterEdit
    ''' handlers, sbFillScreen and pbDel_Click all use a list index as a row index.
    ''' </summary>
    Dim mdsDevice_MB As New DataSet
    Dim mdsDevice_MB_LN As New DataSet 'LodgeNet Minibar
    Dim marrTypes As ArrayList

    Dim marrDirCodes As ArrayList
    Dim marrIntCodes As ArrayList
    Dim marrLocCodes As ArrayList
    Dim marrLonCodes As ArrayList
    Dim marrTolCodes As ArrayList
    Dim marrAdmCodes As ArrayList
    Dim marrLosCodes As ArrayList

    Dim marrPrtCodes As ArrayList
    ''' <summary>
    ''' Each revenue combo gets its own list. Combos bound to the same list object share one
    ''' position in the form's BindingContext, so separate lists let the five hold different
    ''' selections.
    ''' </summary>
    Dim marrRev1 As ArrayList
    Dim marrRev2 As ArrayList
    Dim marrRev3 As ArrayList
    Dim marrRev4 As ArrayList
    Dim marrRev5 As ArrayList

    ''' <summary>
    ''' Filtered to device 19 in Load. Only row 0 of each view is read.
    ''' </summary>
    Dim mDeviceIFView As New DataView
    Dim mDevicePCView As New DataView

    ''' <summary>
    ''' False until Load ends. While it is False, SelectedIndexChanged skips sbFillScreen and
    ''' ItemCheck does nothing, and ItemCheck also clears it to ignore the check events it raises
    ''' itself.
    ''' </summary>
    Dim bFormLoaded As Boolean = False

    ''' <summary>
    ''' csIntNum is compared with DEVID and INTID in sbSaveData, while the Load views filter on a
    ''' literal '19', so both must change together. csPortDesc is written into and matched against
    ''' DevicePortAssignment.Description.
    ''' </summary>
    Const csPortDesc As String = "Mini Bar"
    Const csDevType = "MB"
    Const csIntNum As String = "19"

    ''' <summary>
    ''' Lays out the verification grid. Row 0 is a merged heading, row 1 labels the Character and
    ''' Position columns, and rows 2 to 5 hold four character/position pairs that sbFillScreen fills
    ''' and g1_AfterEdit and pbAdd_Click read back.
    ''' </summary>
    Public Sub SetupValid(ByVal g1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        PaintGrid(g1, 0, 0, 1, CShort(g1.Cols - 1), -1, -1, -1, -1)

        g1.FixedAlignment(0) = 4
        g1.FixedAlignment(1) = 4

        g1.ColAlignment(0) = 4
        g1.ColAlignment(1) = 4

        g1.MergeCells = 4
        g1.MergeRow(0) = True

        ' Both cells get the same text so that MergeRow(0) joins them into one heading across the
        ' two columns.
        g1.TextMatrix(0, 0) = m_sMsg_12_Verification ' "Verification"
        g1.TextMatrix(0, 1) = m_sMsg_12_Verification ' "Verification"
        g1.TextMatrix(1, 0) = m_sMsg_9_Character '"Character"
        g1.TextMatrix(1, 1) = m_sMsg_8_Position '"Position"
    End Sub

    ''' <summary>
    ''' Lays out the segment grid. Columns 1 and 2 hold start and end positions, and rows 2 to 6 are
    ''' Seq, Date, Time, Room # and Money, the same cells that sbFillScreen, g2_AfterEdit and
    ''' pbAdd_Click use.
    ''' </summary>
    Public Sub SetupSegment(ByVal g1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        PaintGrid(g1, 0, 0, 1, CShort(g1.Cols - 1), 2, 0, CShort(g1.Rows - 1), 0)

        g1.FixedAlignment(0) = 4
        g1.FixedAlignment(1) = 4
        g1.FixedAlignment(2) = 4

        g1.ColAlignment(1) = 4
        g1.ColAlignment(2) = 4

        g1.MergeCells = 4
        g1.MergeRow(0) = True

        g1.TextMatrix(0, 1) = m_sMsg_8_Position '"Position"
        g1.TextMatrix(0, 2) = m_sMsg_8_Position '"Position"
        g1.TextMatrix(1, 1) = m_sMsg_5_Start '"Start"
        g1.TextMatrix(1, 2) = m_sMsg_3_End '"End"
        g1.TextMatrix(2, 0) = m_sMsg_3_Seq '"Seq"
        g1.TextMatrix(3, 0) = m_sMsg_4_Date '"Date"
        g1.TextMatrix(4, 0) = m_sMsg_4_Time '"Time"
        g1.TextMatrix(5, 0) = m_sMsg_6_Room_N '"Room #"
        g1.TextMatrix(6, 0) = m_sMsg_5_Money '"Money"
    End Sub

    ''' <summary>
    ''' Every close writes the screen back through sbSaveData, with no prompt and no way to discard
    ''' edits.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)

        sbSaveData()
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' Runs on each activation, including return from the monitor dialog, so focus always goes back
    ''' to the format list.
    ''' </summary>
    Private Sub frmSetIntAccIRM_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        lstAccType.Focus()
    End Sub

    Private Sub frmSetIntAccIRM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        frmMB = Me
        mdsDeviceIPC = GetDeviceInterfacePostingCodes()
        mdsDevices = GetDeviceInterfaces()
        mdsDevicePA = GetDevicePA()
        mdsDevice_MB = GetDeviceInterface_MB()
        mdsDevice_MB_LN = GetDeviceInterface_MB_LN()
        ' The row filter compares DevID and INTID with the text '19'. A device with no matching
        ' row leaves the views empty, and the Try blocks below and in sbFillScreen absorb the
        ' resulting errors.
        mDeviceIFView = New DataView(mdsDevices.Tables(0), "DevID = '19'", "", DataViewRowState.CurrentRows)
        mDevicePCView = New DataView(mdsDeviceIPC.Tables(0), "INTID = '19'", "", DataViewRowState.CurrentRows)

        ' Must run before the port settings are set below, because cboPort.Text only picks an item
        ' once the combo has its DataSource.
        SetupBindings()        'setup combo box values

        'Populate data
        Try
            ' A missing row throws here, and the serial settings keep their designer defaults. A
            ' null field leaves only that setting at its default.
            If Not IsDBNull(mDeviceIFView(0)("port")) Then cboPort.Text = mDeviceIFView(0)("port")
            If Not IsDBNull(mDeviceIFView(0)("baud")) Then cboBaud.Text = mDeviceIFView(0)("baud")
            If Not IsDBNull(mDeviceIFView(0)("parity")) Then cboParity.Text = mDeviceIFView(0)("parity")
            If Not IsDBNull(mDeviceIFView(0)("data_bit")) Then cboData.Text = mDeviceIFView(0)("data_bit")
            If Not IsDBNull(mDeviceIFView(0)("stop_bit")) Then cboStop.Text = mDeviceIFView(0)("stop_bit")

            If Not IsDBNull(mDeviceIFView(0)("DTREnable")) Then chkDTREnable.Checked = mDeviceIFView(0)("DTREnable")
            If Not IsDBNull(mDeviceIFView(0)("RTSEnable")) Then chkRTSEnable.Checked = mDeviceIFView(0)("RTSEnable")
            ' HandShake is stored as a list position, so the order of cboHandShake items must
            ' match the numbers that sbSaveData writes back from SelectedIndex.
            If Not IsDBNull(mDeviceIFView(0)("HandShake")) Then cboHandShake.SelectedIndex = mDeviceIFView(0)("HandShake")
        Catch
        End Try

        ' GroupBox7 takes GroupBox5's place on the form. sbFillScreen shows one or the other, so
        ' the LodgeNet controls appear in the same area.
        GroupBox7.Location = GroupBox5.Location

        'populate Vertification & Segment formats here
        Setupclist()
        SetupValid(g1)
        SetupSegment(g2)

        ' An index of -1 makes sbFillScreen pick the first used format, or row 0 if none is used.
        sbFillScreen(-1)

        ' Only employee 1 can edit. For that user the grids are enabled here whatever format
        ' sbFillScreen just showed, and later list clicks apply sbFillScreen's own enabling again.
        ' Other users get read-only controls and disabled buttons.
        If VM_EmpLogIn.EmployeeID = 1 Then
            cboPort.Enabled = True
            cboBaud.Enabled = True
            cboParity.Enabled = True
            cboData.Enabled = True
            cboStop.Enabled = True
            lstAccType.Enabled = True
            g1.Enabled = True
            g2.Enabled = True
        Else
            cboPort.Enabled = False
            cboBaud.Enabled = False
            cboParity.Enabled = False
            cboData.Enabled = False
            cboStop.Enabled = False
            lstAccType.Enabled = False
            g1.Enabled = False
            g2.Enabled = False
            pbAdd.Enabled = False
            pbDel.Enabled = False
            pbSave.Enabled = False
            chkDTREnable.Enabled = False
            chkRTSEnable.Enabled = False
            cboHandShake.Enabled = False
        End If

        ' Set last, so list events raised during Load never reach sbFillScreen before the grids
        ' and combos exist.
        bFormLoaded = True
    End Sub

    ' 02/07/11; repaint check list box
    Private bPainted As Boolean
    ''' <summary>
    ''' Runs its body once, on the first paint after Load. It checks and selects each item whose row
    ''' is marked used. SetSelected raises SelectedIndexChanged while bFormLoaded is True, so
    ''' sbFillScreen redraws for the selected item.
    ''' </summary>
    Private Sub frmSetIntAccMB_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If Not bPainted Then
            bPainted = True

            For i As Short = 0 To lstAccType.Items.Count - 1
                ' Indexes the table by list position and reads Is_Used as a Boolean, so the list
                ' and table must have the same length.
                If mdsDevice_MB.Tables(0).Rows(i)("Is_Used") Then
                    lstAccType.SetItemChecked(i, True)
                    lstAccType.SetSelected(i, True)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Copies the screen into the in-memory rows and saves every dataset. It retags the port
    ''' assignment, updates the device-19 serial row, and saves posting data only for the selected
    ''' format's family, then ends pending binding edits and calls Tables.Update for each table.
    ''' </summary>
    Private Sub sbSaveData()
        '2/7/12; TR 53678
        Dim dt As DataTable
        Dim i As Integer

        dt = mdsDevicePA.Tables(0)

        For i = 0 To dt.Rows.Count - 1

            ' Within each row the old tag is cleared before the new one is set, so keeping the
            ' same port leaves its tag in place. Moving from port 3 to port 5 blanks row 3's
            ' Description and writes "Mini Bar" on row 5.
            If dt.Rows(i)("Description") = csPortDesc Then dt.Rows(i)("Description") = ""
            ' Val("0") is 0, so choosing the added "0" entry tags a row only if one has PortNum 0.
            If dt.Rows(i)("PortNum") = Val(cboPort.Text) Then dt.Rows(i)("Description") = csPortDesc
        Next
        ' End 2/7/12; TR 53678

        dt = Nothing

        ' Only the first row whose DEVID matches is updated. The serial values are stored as the
        ' combo text.
        For i = 0 To mdsDevices.Tables(0).Rows.Count - 1             'find our device
            If mdsDevices.Tables(0).Rows(i)("DEVID") = csIntNum Then
                mdsDevices.Tables(0).Rows(i)("port") = cboPort.Text
                mdsDevices.Tables(0).Rows(i)("baud") = cboBaud.Text
                mdsDevices.Tables(0).Rows(i)("parity") = cboParity.Text
                mdsDevices.Tables(0).Rows(i)("data_bit") = cboData.Text
                mdsDevices.Tables(0).Rows(i)("stop_bit") = cboStop.Text
                mdsDevices.Tables(0).Rows(i)("DTREnable") = chkDTREnable.Checked
                mdsDevices.Tables(0).Rows(i)("RTSEnable") = chkRTSEnable.Checked
                mdsDevices.Tables(0).Rows(i)("HandShake") = cboHandShake.SelectedIndex
                Exit For
            End If
        Next i

        ' With no selection neither case matches, and no posting data is changed.
        Select Case LCase(lstAccType.SelectedItem)
            Case "custom", "image"
                ' Writes the three posting-code combos into the first posting-code row for
                ' interface 19.
                For i = 0 To mdsDeviceIPC.Tables(0).Rows.Count - 1             'find our device
                    If mdsDeviceIPC.Tables(0).Rows(i)("INTID") = csIntNum Then
                        mdsDeviceIPC.Tables(0).Rows(i)("movie_charges") = cboMbChrgs.SelectedValue
                        mdsDeviceIPC.Tables(0).Rows(i)("lost") = cboLstChrgs.SelectedValue
                        mdsDeviceIPC.Tables(0).Rows(i)("lost_house") = cboLstHouse.SelectedValue
                        Exit For
                    End If
                Next i
            ' LodgeNet data lives in row 0 only, so an empty table skips this block.
            Case "lodgenet", "lodgenet_f", "lodgenet_e"
                If mdsDevice_MB_LN.Tables(0).Rows.Count = 0 Then Exit Select
                ' A revenue number of 0, blank or non-numeric marks its slot unused: both number
                ' and code become -1, which sbFillScreen shows as empty. "12abc" gives Val 12 and
                ' is stored as 12, while "abc" gives 0 and stores -1. A number with no code chosen
                ' stores code -1.
                If Val(txtRev1.Text) = 0 Then
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum1") = -1
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode1") = -1
                Else
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum1") = CInt(Val(txtRev1.Text))
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode1") = IIf(IsNothing(cboRev1.SelectedValue), -1, cboRev1.SelectedValue)
                End If
                If Val(txtRev2.Text) = 0 Then
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum2") = -1
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode2") = -1
                Else
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum2") = CInt(Val(txtRev2.Text))
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode2") = IIf(IsNothing(cboRev2.SelectedValue), -1, cboRev2.SelectedValue)
                End If
                If Val(txtRev3.Text) = 0 Then
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum3") = -1
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode3") = -1
                Else
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum3") = CInt(Val(txtRev3.Text))
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode3") = IIf(IsNothing(cboRev3.SelectedValue), -1, cboRev3.SelectedValue)
                End If
                If Val(txtRev4.Text) = 0 Then
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum4") = -1
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode4") = -1
                Else
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum4") = CInt(Val(txtRev4.Text))
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode4") = IIf(IsNothing(cboRev4.SelectedValue), -1, cboRev4.SelectedValue)
                End If
                If Val(txtRev5.Text) = 0 Then
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum5") = -1
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode5") = -1
                Else
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum5") = CInt(Val(txtRev5.Text))
                    mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode5") = IIf(IsNothing(cboRev5.SelectedValue), -1, cboRev5.SelectedValue)
                End If
                mdsDevice_MB_LN.Tables(0).Rows(0)("Lost") = cboLstChrgsLN.SelectedValue
                mdsDevice_MB_LN.Tables(0).Rows(0)("Lost_House") = cboLstHouseLN.SelectedValue
        End Select

        ' Ends any edit still pending on bound rows of each table, so Tables.Update sees the final
        ' values.
        Me.BindingContext(mdsDevice_MB, "DeviceInterface_MB").EndCurrentEdit()
        Me.BindingContext(mdsDevice_MB_LN, "DeviceInterface_MB_LN").EndCurrentEdit()
        Me.BindingContext(mdsDevices, "DeviceInterfaces").EndCurrentEdit()
        Me.BindingContext(mdsDevicePA, "DevicePortAssignment").EndCurrentEdit()
        Me.BindingContext(mdsDeviceIPC, "DeviceInterfacePostingCodes").EndCurrentEdit()

        ' Each dataset is passed with its table name. The MB table is written first, which
        ' includes formats added, edited or re-checked since the last save.
        Tables.Update(mdsDevice_MB, "DeviceInterface_MB")

        Tables.Update(mdsDevice_MB_LN, "DeviceInterface_MB_LN")
        Tables.Update(mdsDevices, "DeviceInterfaces")
        Tables.Update(mdsDevicePA, "DevicePortAssignment")
        Tables.Update(mdsDeviceIPC, "DeviceInterfacePostingCodes")
    End Sub

    ''' <summary>
    ''' Points the monitor at the MB log file, shows it modally, and copies its last packet text
    ''' into this form once the dialog closes.
    ''' </summary>
    Private Sub pbMonitor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        frmMon.LogFileName = DeviceServer.LogFilePath(csDevType, False)         'devicetype
        frmMon.ShowDialog(Me)
        lblPacket.Text = frmMon.lblPacket.Text
    End Sub

    ''' <summary>
    ''' Adds one item per row in table order, checked when is_used is true. This fixes the
    ''' item-to-row alignment the handlers depend on.
    ''' </summary>
    Private Sub Setupclist()
        Dim i As Integer

        For i = 0 To mdsDevice_MB.Tables(0).Rows.Count - 1
            lstAccType.Items.Add(mdsDevice_MB.Tables(0).Rows(i)("acnt_type"), mdsDevice_MB.Tables(0).Rows(i)("is_used"))
        Next
    End Sub

    ''' <summary>
    ''' Fills every combo's DataSource with ComboArray lists showing Description and keyed by ID.
    ''' Each group has its own Try, so a failed lookup leaves only that group's combos empty.
    ''' </summary>
    Private Sub SetupBindings()
        Try 'VSDATA
            ' Only ports that are free (blank Description) or already tagged "Mini Bar" are
            ' offered, so ports given to other devices are left out. A "0" entry is then added as
            ' the first item.
            marrPrtCodes = BuildComboArray("DevicePortAssignment", "PortNum", , , , "Description = '' or Description = 'Mini Bar'")
            ' 10/06/11; TR-50947; Add zero to beginning of COM combo box
            marrPrtCodes.Insert(0, New ComboArray(Convert.ToString("0")))
            cboPort.DataSource = marrPrtCodes
            cboPort.DisplayMember = "Description"
            cboPort.ValueMember = "ID"
        Catch
        End Try

        Try 'is a post to room

            ' The same filter builds six separate lists: one for the posting combo and one for
            ' each revenue combo.
            marrDirCodes = BuildComboArray("AccountingCode", "Description", "AcctCodeID", , , "GuestLedger=1 and AcctPostingTypeID=8 and AcctTypeID=1")
            cboMbChrgs.DataSource = marrDirCodes
            cboMbChrgs.DisplayMember = "Description"
            cboMbChrgs.ValueMember = "ID"

            marrRev1 = BuildComboArray("AccountingCode", "Description", "AcctCodeID", , , "GuestLedger=1 and AcctPostingTypeID=8 and AcctTypeID=1")
            cboRev1.DataSource = marrRev1
            cboRev1.DisplayMember = "Description"
            cboRev1.ValueMember = "ID"

            marrRev2 = BuildComboArray("AccountingCode", "Description", "AcctCodeID", , , "GuestLedger=1 and AcctPostingTypeID=8 and AcctTypeID=1")
            cboRev2.DataSource = marrRev2
            cboRev2.DisplayMember = "Description"
            cboRev2.ValueMember = "ID"

            marrRev3 = BuildComboArray("AccountingCode", "Description", "AcctCodeID", , , "GuestLedger=1 and AcctPostingTypeID=8 and AcctTypeID=1")
            cboRev3.DataSource = marrRev3
            cboRev3.DisplayMember = "Description"
            cboRev3.ValueMember = "ID"

            marrRev4 = BuildComboArray("AccountingCode", "Description", "AcctCodeID", , , "GuestLedger=1 and AcctPostingTypeID=8 and AcctTypeID=1")
            cboRev4.DataSource = marrRev4
            cboRev4.DisplayMember = "Description"
            cboRev4.ValueMember = "ID"

            marrRev5 = BuildComboArray("AccountingCode", "Description", "AcctCodeID", , , "GuestLedger=1 and AcctPostingTypeID=8 and AcctTypeID=1")
            cboRev5.DataSource = marrRev5
            cboRev5.DisplayMember = "Description"
            cboRev5.ValueMember = "ID"
        Catch
        End Try

        Try 'loses codes
            marrIntCodes = BuildComboArray("AccountingCode", "Description", "AcctCodeID", , , "GuestLedger=0 and AcctTypeID=1")
            cboLstChrgs.DataSource = marrIntCodes
            cboLstChrgs.DisplayMember = "Description"
            cboLstChrgs.ValueMember = "ID"

            ' cboLstChrgs and cboLstChrgsLN share one list and so one BindingContext position.
            ' Only one of their group boxes is visible at a time.
            cboLstChrgsLN.DataSource = marrIntCodes
            cboLstChrgsLN.DisplayMember = "Description"
            cboLstChrgsLN.ValueMember = "ID"
        Catch
        End Try

        Try 'loses house account
            marrLosCodes = BuildComboArray("HouseAccount", "Description", "HouseAcctID", , , "GuestLedger=0")
            cboLstHouse.DataSource = marrLosCodes
            cboLstHouse.DisplayMember = "Description"
            cboLstHouse.ValueMember = "ID"

            ' Shares marrLosCodes with cboLstHouse in the same way as the lost-charge combos.
            cboLstHouseLN.DataSource = marrLosCodes
            cboLstHouseLN.DisplayMember = "Description"
            cboLstHouseLN.ValueMember = "ID"
        Catch
        End Try
    End Sub

    'iVal = index that determine which formats to show on the screen
    Private Sub sbFillScreen(ByVal iVal As Short)
        Dim i As Short
        Dim sAcntType As String

        ' With no formats the screen is left as designed.
        If mdsDevice_MB.Tables(0).Rows.Count = 0 Then Exit Sub              'No values, get out

        ' Example: is_used values [False, True, True] give index 1. [False, False] end the loop at
        ' i = 2, which equals the row count, so index 0 is used.
        If iVal = -1 Then                                                  'at startup find the 1st enabled verification code
            For i = 0 To mdsDevice_MB.Tables(0).Rows.Count - 1
                If mdsDevice_MB.Tables(0).Rows(i)("is_used") Then Exit For
            Next i
            iVal = IIf(i >= mdsDevice_MB.Tables(0).Rows.Count, 0, i)
        End If

        sAcntType = CStr(mdsDevice_MB.Tables(0).Rows(iVal)("acnt_type"))

        ' Because of Option Compare Text this matches "Custom" in any case. Only that format gets
        ' editable grids, so "Image" shows its layout read-only.
        Select Case sAcntType

            Case "Custom" '11/16/06 add condition for Custom
                g1.Enabled = True
                g2.Enabled = True

            Case Else
                g1.Enabled = False
                g2.Enabled = False
        End Select

        ' Formats added with pbAdd_Click match neither case. Their group-box visibility and grid
        ' contents stay as the previous format left them.
        Select Case LCase(sAcntType)
            Case "custom", "image" '5/4/10 Task 372
                GroupBox5.Visible = True
                GroupBox6.Visible = True
                GroupBox7.Visible = False

                ' Selects the stored posting codes from the first device-19 posting-code row. A
                ' missing row throws here and leaves the combos unchanged.
                Try
                    cboMbChrgs.SelectedValue = mDevicePCView(0)("movie_charges")
                    cboLstChrgs.SelectedValue = mDevicePCView(0)("lost")
                    cboLstHouse.SelectedValue = mDevicePCView(0)("lost_house")
                Catch ex As Exception
                End Try

                With mdsDevice_MB.Tables(0).Rows(iVal)
                    ' Cells are blanked first so a null field shows empty rather than the
                    ' previously shown format's value.
                    g1.TextMatrix(2, 0) = ""
                    g1.TextMatrix(2, 1) = ""
                    g1.TextMatrix(3, 0) = ""
                    g1.TextMatrix(3, 1) = ""
                    g1.TextMatrix(4, 0) = ""
                    g1.TextMatrix(4, 1) = ""
                    g1.TextMatrix(5, 0) = ""
                    g1.TextMatrix(5, 1) = ""

                    If Not IsDBNull(.Item("VER_c1")) Then
                        g1.TextMatrix(2, 0) = .Item("VER_c1")
                    End If
                    If Not IsDBNull(.Item("VER_p1")) Then
                        g1.TextMatrix(2, 1) = .Item("VER_p1").ToString
                    End If
                    If Not IsDBNull(.Item("VER_c2")) Then
                        g1.TextMatrix(3, 0) = .Item("VER_c2")
                    End If
                    If Not IsDBNull(.Item("VER_p2")) Then
                        g1.TextMatrix(3, 1) = .Item("VER_p2").ToString
                    End If
                    If Not IsDBNull(.Item("VER_c3")) Then
                        g1.TextMatrix(4, 0) = .Item("VER_c3")
                    End If
                    If Not IsDBNull(.Item("VER_p3")) Then
                        g1.TextMatrix(4, 1) = .Item("VER_p3").ToString
                    End If
                    If Not IsDBNull(.Item("VER_c4")) Then
                        g1.TextMatrix(5, 0) = .Item("VER_c4")
                    End If
                    If Not IsDBNull(.Item("VER_p4")) Then
                        g1.TextMatrix(5, 1) = .Item("VER_p4").ToString
                    End If
                    ' DBNull.ToString returns an empty string, so null segment fields show blank
                    ' without separate checks.
                    g2.TextMatrix(2, 1) = .Item("beg_seq").ToString
                    g2.TextMatrix(2, 2) = .Item("end_seq").ToString
                    g2.TextMatrix(3, 1) = .Item("beg_date").ToString
                    g2.TextMatrix(3, 2) = .Item("end_date").ToString
                    g2.TextMatrix(4, 1) = .Item("beg_time").ToString
                    g2.TextMatrix(4, 2) = .Item("end_time").ToString
                    g2.TextMatrix(5, 1) = .Item("beg_room").ToString
                    g2.TextMatrix(5, 2) = .Item("end_room").ToString
                    g2.TextMatrix(6, 1) = .Item("beg_money").ToString
                    g2.TextMatrix(6, 2) = .Item("end_money").ToString
                End With
            Case "lodgenet", "lodgenet_f", "lodgenet_e"
                GroupBox5.Visible = False
                GroupBox6.Visible = False
                GroupBox7.Visible = True

                ' Row 0 is read before any row-count check, and the Try absorbs the error when the
                ' table is empty.
                Try
                    cboLstChrgsLN.SelectedValue = mdsDevice_MB_LN.Tables(0).Rows(0)("lost")
                    cboLstHouseLN.SelectedValue = mdsDevice_MB_LN.Tables(0).Rows(0)("lost_house")
                Catch
                End Try

                If mdsDevice_MB_LN.Tables(0).Rows.Count > 0 Then
                    ' "-1" is the unused-slot marker written by sbSaveData. Such slots show a
                    ' blank number and blank code.
                    If mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum1").ToString = "-1" Then
                        txtRev1.Text = ""
                        cboRev1.Text = ""
                    Else
                        txtRev1.Text = mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum1").ToString
                        cboRev1.SelectedValue = mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode1")
                    End If
                    If mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum2").ToString = "-1" Then
                        txtRev2.Text = ""
                        cboRev2.Text = ""
                    Else
                        txtRev2.Text = mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum2").ToString
                        cboRev2.SelectedValue = mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode2")
                    End If
                    If mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum3").ToString = "-1" Then
                        txtRev3.Text = ""
                        cboRev3.Text = ""
                    Else
                        txtRev3.Text = mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum3").ToString
                        cboRev3.SelectedValue = mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode3")
                    End If
                    If mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum4").ToString = "-1" Then
                        txtRev4.Text = ""
                        cboRev4.Text = ""
                    Else
                        txtRev4.Text = mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum4").ToString
                        cboRev4.SelectedValue = mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode4")
                    End If
                    If mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum5").ToString = "-1" Then
                        txtRev5.Text = ""
                        cboRev5.Text = ""
                    Else
                        txtRev5.Text = mdsDevice_MB_LN.Tables(0).Rows(0)("RevNum5").ToString
                        cboRev5.SelectedValue = mdsDevice_MB_LN.Tables(0).Rows(0)("RevCode5")
                    End If
                End If

        End Select
    End Sub

    'lst_click event, is to show different formats
    Private Sub lstAccType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAccType.SelectedIndexChanged
        '04/20/07; Startup check added to eliminate record out of range error on form load, if there are no devices
        If bFormLoaded Then sbFillScreen(lstAccType.SelectedIndex)      'everytime you click on the list box it will change the formats
    End Sub

    'check box click, changes formats and enable buttons
    Private Sub lstAccType_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstAccType.ItemCheck
        Dim i As Short

        ' Makes the list behave like radio buttons: checking any item unchecks every other item
        ' and leaves only that row's Is_Used true. Clearing bFormLoaded makes the ItemCheck events
        ' raised by the SetItemChecked calls below return at once.
        If bFormLoaded Then
            bFormLoaded = False

            For i = 0 To lstAccType.Items.Count - 1
                lstAccType.SetItemChecked(i, False)
                mdsDevice_MB.Tables(0).Rows(i)("Is_Used") = False
            Next

            lstAccType.SetItemChecked(e.Index, True)
            mdsDevice_MB.Tables(0).Rows(e.Index)("Is_Used") = True
            ' Forcing the new state to Checked means clicking the checked item cannot uncheck it,
            ' so once a format is chosen exactly one stays in use.
            e.NewValue = System.Windows.Forms.CheckState.Checked

            bFormLoaded = True
        End If
    End Sub

    ''' <summary>
    ''' After any cell edit, copies all four verification pairs into the selected format's row as
    ''' raw grid text. pbAdd_Click instead stores empty positions as DBNull and others as Val
    ''' numbers.
    ''' </summary>
    Private Sub g1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g1.AfterEdit
        If lstAccType.SelectedIndex < 0 Then Exit Sub
        With mdsDevice_MB.Tables(0).Rows(lstAccType.SelectedIndex)
            .Item("VER_c1") = g1.TextMatrix(2, 0)
            .Item("VER_p1") = g1.TextMatrix(2, 1)
            .Item("VER_c2") = g1.TextMatrix(3, 0)
            .Item("VER_p2") = g1.TextMatrix(3, 1)
            .Item("VER_c3") = g1.TextMatrix(4, 0)
            .Item("VER_p3") = g1.TextMatrix(4, 1)
            .Item("VER_c4") = g1.TextMatrix(5, 0)
            .Item("VER_p4") = g1.TextMatrix(5, 1)
        End With
    End Sub

    ''' <summary>
    ''' Copies all five start/end pairs from the segment grid into the selected format's row as
    ''' text.
    ''' </summary>
    Private Sub g2_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g2.AfterEdit
        If lstAccType.SelectedIndex < 0 Then Exit Sub
        With mdsDevice_MB.Tables(0).Rows(lstAccType.SelectedIndex)
            .Item("beg_seq") = g2.TextMatrix(2, 1)
            .Item("end_seq") = g2.TextMatrix(2, 2)
            .Item("beg_date") = g2.TextMatrix(3, 1)
            .Item("end_date") = g2.TextMatrix(3, 2)
            .Item("beg_time") = g2.TextMatrix(4, 1)
            .Item("end_time") = g2.TextMatrix(4, 2)
            .Item("beg_room") = g2.TextMatrix(5, 1)
            .Item("end_room") = g2.TextMatrix(5, 2)
            .Item("beg_money") = g2.TextMatrix(6, 1)
            .Item("end_money") = g2.TextMatrix(6, 2)
        End With
    End Sub
    ''' <summary>
    ''' Saves first so the database holds the current settings before UpdateFormat is sent to
    ''' DeviceServer for device type MB.
    ''' </summary>
    Private Sub pbUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.Click
        sbSaveData()
        DeviceServer.sbSend(enFNCodesToSRV.UpdateFormat, csDevType)
    End Sub

    ''' <summary>
    ''' Adds a format named by the user, starting from the layouts currently in the grids. The new
    ''' row is not used and reaches the database only at the next sbSaveData.
    ''' </summary>
    Private Sub pbAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAdd.Click
        Dim i As Short
        Dim newcode As String

        newcode = InputBox(m_sMsg_33_Enter_the_name_of_the_new_format, m_sMsg_10_Add_Format, "")

        ' InputBox returns an empty string on Cancel as well as for an empty entry, so both end
        ' here.
        If newcode = "" Then Exit Sub

        ' With Option Compare Text, "custom" counts as a duplicate of "Custom".
        For i = 0 To lstAccType.Items.Count - 1
            If newcode = lstAccType.Items(i) Then
                MsgBox(m_sMsg_27_That_format_already_exists, MsgBoxStyle.Information, m_sMsg_13_Invalid_entry)
                Exit Sub
            End If
        Next

        lstAccType.Items.Add(newcode, False)
        Dim row As DataRow = mdsDevice_MB.Tables(0).NewRow()
        row("DEVID") = Val(csIntNum)
        row("acnt_type") = newcode
        row("is_used") = False
        row("VER_c1") = g1.TextMatrix(2, 0)
        ' An empty position is stored as DBNull. Otherwise Val takes the leading number, so "7x"
        ' is stored as 7.
        row("VER_p1") = IIf(g1.TextMatrix(2, 1) = "", DBNull.Value, Val(g1.TextMatrix(2, 1)))
        row("VER_c2") = g1.TextMatrix(3, 0)
        row("VER_p2") = IIf(g1.TextMatrix(3, 1) = "", DBNull.Value, Val(g1.TextMatrix(3, 1)))
        row("VER_c3") = g1.TextMatrix(4, 0)
        row("VER_p3") = IIf(g1.TextMatrix(4, 1) = "", DBNull.Value, Val(g1.TextMatrix(4, 1)))
        row("VER_c4") = g1.TextMatrix(5, 0)
        row("VER_p4") = IIf(g1.TextMatrix(5, 1) = "", DBNull.Value, Val(g1.TextMatrix(5, 1)))
        row("beg_seq") = g2.TextMatrix(2, 1)
        row("end_seq") = g2.TextMatrix(2, 2)
        row("beg_date") = g2.TextMatrix(3, 1)
        row("end_date") = g2.TextMatrix(3, 2)
        row("beg_time") = g2.TextMatrix(4, 1)
        row("end_time") = g2.TextMatrix(4, 2)
        row("beg_room") = g2.TextMatrix(5, 1)
        row("end_room") = g2.TextMatrix(5, 2)
        row("beg_money") = g2.TextMatrix(6, 1)
        row("end_money") = g2.TextMatrix(6, 2)
        mdsDevice_MB.Tables(0).Rows.Add(row)
        ' The new row and new item are both last, so the table's last index is also the new item's
        ' index. Selecting it runs sbFillScreen, which disables the grids for a non-built-in
        ' format.
        lstAccType.SetSelected(mdsDevice_MB.Tables(0).Rows.Count - 1, True)
        ' Enabling the grids after the selection overrides sbFillScreen so the new layout can be
        ' edited.
        g1.Enabled = True
        g2.Enabled = True
    End Sub

    ''' <summary>
    ''' The hover handlers swap each button between its "_C" image on enter and "_G" image on leave,
    ''' both from the frmPics set in Translate.
    ''' </summary>
    Private Sub pbAdd_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAdd.MouseEnter
        pbAdd.Image = Translate.GetTranslatedImage("frmPics", "pbAdd_C")
    End Sub

    Private Sub pbAdd_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAdd.MouseLeave
        pbAdd.Image = Translate.GetTranslatedImage("frmPics", "pbAdd_G")
    End Sub


    Private Sub pbDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDel.Click
        Dim i As Integer

        i = lstAccType.SelectedIndex
        If i < 0 Then Exit Sub
        ' 04/01/08; TR-44948
        Select Case LCase(mdsDevice_MB.Tables(0).Rows(i)("acnt_type"))
            ' Built-in formats cannot be deleted. The names are lower-cased here, and Option
            ' Compare Text makes the match ignore case anyway.
            Case "custom", "image", "lodgenet", "lodgenet_f", "lodgenet_e" '11/16/06 add condition for Custom
                MsgBox(m_sMsg_29_You_cannot_delete_his_format, MsgBoxStyle.Information, m_sMsg_16_Invalid_Function)
                Exit Sub
        End Select
        If MsgBox(m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo, MsgBoxStyle.YesNo, m_sMsg_13_Delete_Format) = MsgBoxResult.Yes Then
            ' Unlike an added format, a deletion is written to the database at once, and then the
            ' list item at the same index is removed.
            mdsDevice_MB.Tables(0).Rows(i).Delete()
            Tables.Update(mdsDevice_MB, "DeviceInterface_MB")
            lstAccType.Items.RemoveAt(i)
        End If
    End Sub

    Private Sub pbDel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDel.MouseEnter
        pbDel.Image = Translate.GetTranslatedImage("frmPics", "pbDel_C")
    End Sub

    Private Sub pbDel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDel.MouseLeave
        pbDel.Image = Translate.GetTranslatedImage("frmPics", "pbDel_G")
    End Sub

    ''' <summary>
    ''' Saves, then redraws the selected format. With no selection, SelectedIndex is -1, so
    ''' sbFillScreen falls back to the first used format.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click
        sbSaveData()
        sbFillScreen(lstAccType.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Hover images for the Save button, following the same "_C"/"_G" pattern as the other buttons.
    ''' </summary>
    Private Sub pbSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    ''' <summary>
    ''' The monitor button uses the pbMonCom images rather than a name matching the button.
    ''' </summary>
    Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub

    ''' <summary>
    ''' Hover images for the Update button. The form's Save and Update paths both run sbSaveData.
    ''' </summary>
    Private Sub pbUpdate_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub

    Private Sub pbUpdate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub

End Class
