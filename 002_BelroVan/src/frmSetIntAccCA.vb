' Edits the call accounting interface: serial port settings, the accounting or house code posted
' for each call category, and a list of record formats, each with verification characters and the
' start and end positions of each call field. Load fetches four datasets, narrows the device and
' posting-code tables to interface '1', fills the combos and shows the active format. Grid,
' checklist, checkbox and text-box handlers write straight into the format row at the list's
' selected index, so list items and table rows must stay in the same order. sbSaveData copies the
' combos back and pushes all four datasets through Globals.Tables.Update; it runs from Save, from
' Update (which then resets the device server) and when the form closes. Option Compare Text makes
' every string = and <> here case-insensitive, so "custom" matches "Custom" and a new format name
' differing only in case counts as a duplicate.
Option Compare Text

Imports BelroVan.Business

Public Class frmSetIntAccCA
    ''' <summary>
    ''' Header and message texts read by SetupValid, SetupSegment and the add and delete handlers;
    ''' as public fields they can be reassigned from outside the form before those run.
    ''' </summary>
    Public m_sMsg_9_Durration As String = "Durration"
    Public m_sMsg_5_Phone As String = "Phone"
    Public m_sMsg_6_Charge As String = "Charge"
    Public m_sMsg_6_Room_N As String = "Room #"
    Public m_sMsg_4_Time As String = "Time"
    Public m_sMsg_4_Date As String = "Date"
    Public m_sMsg_3_Seq As String = "Seq"
    Public m_sMsg_3_End As String = "End"
    Public m_sMsg_5_Start As String = "Start"
    Public m_sMsg_8_Position As String = "Position"
    Public m_sMsg_9_Character As String = "Character"
    Public m_sMsg_12_Verification As String = "Verification"
    Public m_sMsg_33_Enter_the_name_of_the_new_format As String = "Enter the name of the new format."
    Public m_sMsg_10_Add_Format As String = "Add Format"
    Public m_sMsg_27_That_format_already_exists As String = "That format already exists!"
    Public m_sMsg_13_Invalid_entry As String = "Invalid entry"
    Public m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo As String = "Are you sure you want to delete this format?"
    Public m_sMsg_13_Delete_Format As String = "Delete Format"
    Public m_sMsg_35_You_Cannot_delete_the_Custom_format As String = "You Cannot delete the Custom format"
    Public m_sMsg_16_Invalid_Function As String = "Invalid Function"

    ''' <summary>
    ''' One monitor form instance is kept and shown again on every Monitor click.
    ''' </summary>
    Dim frmMon As New frmSetIntAccMon

    ''' <summary>
    ''' These four empty datasets are replaced by the ones fetched in Load before any other method
    ''' reads them.
    ''' </summary>
    Dim mdsDeviceIPC As New DataSet
    Dim mdsDevices As New DataSet
    Dim mdsDevicePA As New DataSet
    Dim mdsDevice_CA As New DataSet
    ''' <summary>
    ''' Lists of combo entries built in SetupBindings and bound as the combos' DataSource.
    ''' </summary>
    Dim marrDirCodes, marrCCCodes, marrLocCodes, marrLngCodes, marrTolCodes, marrIntCodes, marr900Codes, marrAdmCodes, marrLosCodes, marrAdHCodes, marrLoHCodes As ArrayList
    Dim marrPrtCodes As ArrayList
    ''' <summary>
    ''' Views over the device and posting-code tables filtered to interface '1'; Load reads their
    ''' first row.
    ''' </summary>
    Dim mDeviceIFView, mDevicePCView As New DataView
    ''' <summary>
    ''' Stays False until Load finishes, so list events fired while the form fills do not write into
    ''' the data; ItemCheck also clears it briefly to stop its own recursion.
    ''' </summary>
    Dim bFormLoaded As Boolean = False

    ''' <summary>
    ''' Marks the port assignment row used by this interface; it must match the text in the port
    ''' combo's filter in SetupBindings.
    ''' </summary>
    Const csPortDesc As String = "Call Accounting"
    ''' <summary>
    ''' Device type passed to the device server for the log path and the reset message.
    ''' </summary>
    Const csDevType As String = "CA"
    ''' <summary>
    ''' Becomes the DEVID of every format row added by pbAdd_Click.
    ''' </summary>
    Const csIntNum As String = "1"

    ''' <summary>
    ''' Builds the verification grid: two fixed header rows over two columns, with the same text in
    ''' both row 0 cells so MergeRow(0) joins them into one spanning header. Rows 2 to 5 hold four
    ''' character and position pairs, read and written by sbFillScreen, g1_AfterEdit and
    ''' pbAdd_Click.
    ''' </summary>
    Sub SetupValid(ByVal g1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        PaintGrid(g1, 0, 0, 0, g1.Cols - 1, -1, -1, -1, -1)
        g1.FixedAlignment(0) = 4            'CENTER
        g1.FixedAlignment(1) = 4            'CENTER
        g1.ColAlignment(0) = 4
        g1.ColAlignment(1) = 4
        g1.MergeCells = 4                   'flexMergeRestrictAll
        g1.MergeRow(0) = True
        g1.TextMatrix(0, 0) = m_sMsg_12_Verification
        g1.TextMatrix(0, 1) = m_sMsg_12_Verification
        g1.TextMatrix(1, 0) = m_sMsg_9_Character
        g1.TextMatrix(1, 1) = m_sMsg_8_Position
    End Sub

    ''' <summary>
    ''' Builds the segment grid: rows 0 and 1 head columns 1 and 2 (start and end), and column 0
    ''' labels rows 2 to 8 with the seven call fields. Each data row maps to a beg_ and end_ column
    ''' pair in the format table, for example row 5 to beg_room and end_room.
    ''' </summary>
    Sub SetupSegment(ByVal g1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        PaintGrid(g1, 0, 0, 1, g1.Cols - 1, 2, 0, g1.Rows - 1, 0)
        g1.FixedAlignment(0) = 4            'CENTER
        g1.FixedAlignment(1) = 4            'CENTER
        g1.FixedAlignment(2) = 4            'CENTER
        g1.ColAlignment(1) = 4
        g1.ColAlignment(2) = 4
        g1.MergeCells = 4                   'flexMergeRestrictAll
        g1.MergeRow(0) = True
        g1.TextMatrix(0, 1) = m_sMsg_8_Position
        g1.TextMatrix(0, 2) = m_sMsg_8_Position
        g1.TextMatrix(1, 1) = m_sMsg_5_Start
        g1.TextMatrix(1, 2) = m_sMsg_3_End
        g1.TextMatrix(2, 0) = m_sMsg_3_Seq
        g1.TextMatrix(3, 0) = m_sMsg_4_Date
        g1.TextMatrix(4, 0) = m_sMsg_4_Time
        g1.TextMatrix(5, 0) = m_sMsg_6_Room_N
        g1.TextMatrix(6, 0) = m_sMsg_6_Charge
        g1.TextMatrix(7, 0) = m_sMsg_5_Phone
        g1.TextMatrix(8, 0) = m_sMsg_9_Durration
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        ' Changes are saved when the form closes, and any error during that save is shown.
        Try
            Call sbSaveData()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
        ' The base close runs even when the save failed, because the error has already been caught
        ' and shown.
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' Copies the controls into the in-memory rows, commits any pending bound edits, then writes
    ''' all four datasets. Errors from the updates are not caught here; callers handle them.
    ''' </summary>
    Private Sub sbSaveData()
        Dim intIndex As Integer
        Dim dt As DataTable

        ' Clears the description of every row that has it, then labels the row whose PortNum
        ' equals Val(cboPort.Text). Because the clear comes first within each row, a port that was
        ' and still is selected keeps its label. Example: old port 2, new port 3 gives row 2 ""
        ' and row 3 "Call Accounting". With the "0" entry chosen, Val gives 0, and only a row with
        ' PortNum 0 is labelled.
        dt = mdsDevicePA.Tables(0)
        For intIndex = 0 To dt.Rows.Count - 1
            If dt.Rows(intIndex).Item("Description") = csPortDesc Then
                dt.Rows(intIndex).Item("Description") = ""
            End If
            If dt.Rows(intIndex).Item("PortNum") = Val(cboPort.Text) Then
                dt.Rows(intIndex).Item("Description") = csPortDesc
            End If
        Next
        dt = Nothing

        ' Only the first DEVID "1" row gets the serial settings. HandShake is stored as the
        ' combo's index, so the order of cboHandShake's items is what the stored number means.
        For intIndex = 0 To mdsDevices.Tables(0).Rows.Count - 1
            If mdsDevices.Tables(0).Rows(intIndex).Item("DEVID") = "1" Then

                mdsDevices.Tables(0).Rows(intIndex).Item("port") = cboPort.Text
                mdsDevices.Tables(0).Rows(intIndex).Item("baud") = cboBaud.Text
                mdsDevices.Tables(0).Rows(intIndex).Item("parity") = cboParity.Text
                mdsDevices.Tables(0).Rows(intIndex).Item("data_bit") = cboData.Text
                mdsDevices.Tables(0).Rows(intIndex).Item("stop_bit") = cboStop.Text
                mdsDevices.Tables(0).Rows(intIndex).Item("DTREnable") = chkDTREnable.Checked
                mdsDevices.Tables(0).Rows(intIndex).Item("RTSEnable") = chkRTSEnable.Checked
                mdsDevices.Tables(0).Rows(intIndex).Item("HandShake") = cboHandShake.SelectedIndex

                Exit For
            End If
        Next

        ' Posting codes go to the first INTID "1" row as the combos' SelectedValue (the entry's
        ' ID). If one assignment throws, the columns after it keep their old values.
        For intIndex = 0 To mdsDeviceIPC.Tables(0).Rows.Count - 1
            If mdsDeviceIPC.Tables(0).Rows(intIndex).Item("INTID") = "1" Then
                Try
                    mdsDeviceIPC.Tables(0).Rows(intIndex).Item("directory_assistance") = cboDirAss.SelectedValue
                    mdsDeviceIPC.Tables(0).Rows(intIndex).Item("credit_card") = cboCC.SelectedValue
                    mdsDeviceIPC.Tables(0).Rows(intIndex).Item("local") = cboLoc.SelectedValue
                    mdsDeviceIPC.Tables(0).Rows(intIndex).Item("long_distance") = cboLngDis.SelectedValue
                    mdsDeviceIPC.Tables(0).Rows(intIndex).Item("toll_free") = cboTolFre.SelectedValue
                    mdsDeviceIPC.Tables(0).Rows(intIndex).Item("international") = cboInt.SelectedValue
                    mdsDeviceIPC.Tables(0).Rows(intIndex).Item("calls_900") = cbo900.SelectedValue
                    mdsDeviceIPC.Tables(0).Rows(intIndex).Item("admin") = cboAdmCal.SelectedValue
                    mdsDeviceIPC.Tables(0).Rows(intIndex).Item("lost") = cboLosCal.SelectedValue
                    mdsDeviceIPC.Tables(0).Rows(intIndex).Item("admin_house") = cboAdmHouse.SelectedValue
                    mdsDeviceIPC.Tables(0).Rows(intIndex).Item("lost_house") = cboLostHouse.SelectedValue

                Catch ex As Exception
                End Try
                Exit For
            End If
        Next

        ' Ends any pending edit in each binding manager so that edits made through bound controls
        ' are in the rows before Update runs.
        Me.BindingContext(mdsDevice_CA, "DeviceInterface_CA").EndCurrentEdit()
        Me.BindingContext(mdsDevices, "DeviceInterfaces").EndCurrentEdit()
        Me.BindingContext(mdsDevicePA, "DevicePortAssignment").EndCurrentEdit()
        Me.BindingContext(mdsDeviceIPC, "DeviceInterfacePostingCodes").EndCurrentEdit()


        Call Globals.Tables.Update(mdsDevices, "DeviceInterfaces")
        Call Globals.Tables.Update(mdsDevice_CA, "DeviceInterface_CA")
        Call Globals.Tables.Update(mdsDevicePA, "DevicePortAssignment")
        Call Globals.Tables.Update(mdsDeviceIPC, "DeviceInterfacePostingCodes")

    End Sub

    ''' <summary>
    ''' Runs on every paint and pins the form to Top = 0, undoing the 2000 set in Load. The static
    ''' flag makes the check restore run on the first paint only. Each SetItemChecked fires
    ''' lstAccType_ItemCheck with bFormLoaded True, which clears Is_Used on every row. So once the
    ''' first used row is checked, the later rows read False and are skipped: only the first used
    ''' format stays checked. SetSelected also refills the screen through SelectedIndexChanged.
    ''' </summary>
    Private Sub frmSetIntAccCA_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Static ee As Boolean
        Dim ndx As Short

        Me.Top = 0
        If Not ee Then
            ee = True
            For ndx = 0 To lstAccType.Items.Count - 1
                ' ndx indexes both the list and the table, which relies on Setupclist having added
                ' the items in row order.
                If mdsDevice_CA.Tables(0).Rows(ndx)("Is_Used") Then
                    lstAccType.SetItemChecked(ndx, True)
                    lstAccType.SetSelected(ndx, True)
                End If
            Next
        End If
    End Sub

    Private Sub frmSetIntAccCA_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        lstAccType.Focus()
    End Sub

    ''' <summary>
    ''' The order matters. The combos must be bound by SetupBindings before SelectedValue is set.
    ''' The views must each have a row at index 0, or the port settings line throws. bFormLoaded is
    ''' set only after the grids and list are filled.
    ''' </summary>
    Private Sub frmSetIntAccCA_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        modMain.frmCA = Me
        Me.Top = 2000

        ' Replaces the empty datasets created with the fields.
        mdsDeviceIPC = Business.Management.GetDeviceInterfacePostingCodes()
        mdsDevices = Business.Management.GetDeviceInterfaces()
        mdsDevicePA = DeviceInterface.GetDevicePA()
        mdsDevice_CA = DeviceInterface.GetDeviceInterface_CA()

        mDeviceIFView = New DataView(mdsDevices.Tables(0), "DevID = '1'", "", DataViewRowState.CurrentRows)
        mDevicePCView = New DataView(mdsDeviceIPC.Tables(0), "INTID = '1'", "", DataViewRowState.CurrentRows)

        Call SetupBindings()

        cboPort.Text = mDeviceIFView(0).Item("port")
        cboBaud.Text = mDeviceIFView(0).Item("baud")
        cboParity.Text = mDeviceIFView(0).Item("parity")
        cboData.Text = mDeviceIFView(0).Item("data_bit")
        cboStop.Text = mDeviceIFView(0).Item("stop_bit")
        chkDTREnable.Checked = mDeviceIFView(0).Item("DTREnable")
        chkRTSEnable.Checked = mDeviceIFView(0).Item("RTSEnable")
        cboHandShake.SelectedIndex = mDeviceIFView(0).Item("HandShake")

        ' Setting the posting-code combos may throw, for example when no posting-code row matches.
        ' The Try skips the remaining combos and lets the load continue.
        Try
            cboDirAss.SelectedValue = mDevicePCView(0).Item("directory_assistance")
            cboCC.SelectedValue = mDevicePCView(0).Item("credit_card")
            cboLoc.SelectedValue = mDevicePCView(0).Item("local")
            cboLngDis.SelectedValue = mDevicePCView(0).Item("long_distance")
            cboTolFre.SelectedValue = mDevicePCView(0).Item("toll_free")
            cboInt.SelectedValue = mDevicePCView(0).Item("international")
            cbo900.SelectedValue = mDevicePCView(0).Item("calls_900")
            cboAdmCal.SelectedValue = mDevicePCView(0).Item("admin")
            cboLosCal.SelectedValue = mDevicePCView(0).Item("lost")
            cboAdmHouse.SelectedValue = mDevicePCView(0).Item("admin_house")
            cboLostHouse.SelectedValue = mDevicePCView(0).Item("lost_house")
        Catch ex As Exception
        End Try

        Call Setupclist()
        Call SetupValid(g1)
        Call SetupSegment(g2)

        ' -1 makes sbFillScreen show the first format marked as used.
        Call sbFillScreen(-1)
        bFormLoaded = True

        ' Only employee 1 can edit. For that employee this block re-enables GroupBox3 and both
        ' grids even when sbFillScreen just disabled them for a non-Custom format.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            cboPort.Enabled = True
            cboBaud.Enabled = True
            cboParity.Enabled = True
            cboData.Enabled = True
            cboStop.Enabled = True
            txtResCode.Enabled = True
            lstAccType.Enabled = True
            GroupBox3.Enabled = True
            g1.Enabled = True
            g2.Enabled = True
        Else
            cboPort.Enabled = False
            cboBaud.Enabled = False
            cboParity.Enabled = False
            cboData.Enabled = False
            cboStop.Enabled = False
            txtResCode.Enabled = False
            lstAccType.Enabled = False
            GroupBox3.Enabled = False
            g1.Enabled = False
            g2.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Adds one checklist item per format row, in row order, checked when is_used is True. This
    ''' index match is what every handler using lstAccType.SelectedIndex as a row index relies on.
    ''' </summary>
    Private Sub Setupclist()
        Dim ndx As Integer

        For ndx = 0 To mdsDevice_CA.Tables(0).Rows.Count - 1
            lstAccType.Items.Add(mdsDevice_CA.Tables(0).Rows(ndx).Item("acnt_type"), mdsDevice_CA.Tables(0).Rows(ndx).Item("is_used"))
        Next
    End Sub

    ''' <summary>
    ''' Each combo is bound in its own Try, so a failure leaves only that combo unbound. Every combo
    ''' shows Description and returns ID.
    ''' </summary>
    Private Sub SetupBindings()


        Try
            ' The port list is limited to rows whose description is empty or "Call Accounting",
            ' that is, ports free or already used here. An entry built from "0" is put first.
            marrPrtCodes = Utility.BuildComboArray("DevicePortAssignment", "PortNum", "", "", "", "Description = '' or Description = 'Call Accounting'", "", True)
            marrPrtCodes.Insert(0, New ComboArray(Convert.ToString("0")))
            cboPort.DataSource = marrPrtCodes
            cboPort.DisplayMember = "Description"
            cboPort.ValueMember = "ID"
        Catch
        End Try

        Try
            ' The seven billable call categories all draw from the same guest-ledger accounting
            ' codes of type 1.
            marrDirCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cboDirAss.DataSource = marrDirCodes
            cboDirAss.DisplayMember = "Description"
            cboDirAss.ValueMember = "ID"
        Catch
        End Try

        Try
            marrCCCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cboCC.DataSource = marrCCCodes
            cboCC.DisplayMember = "Description"
            cboCC.ValueMember = "ID"
        Catch
        End Try

        Try
            marrLocCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cboLoc.DataSource = marrLocCodes
            cboLoc.DisplayMember = "Description"
            cboLoc.ValueMember = "ID"
        Catch
        End Try

        Try
            marrLngCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cboLngDis.DataSource = marrLngCodes
            cboLngDis.DisplayMember = "Description"
            cboLngDis.ValueMember = "ID"
        Catch
        End Try

        Try
            marrTolCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cboTolFre.DataSource = marrTolCodes
            cboTolFre.DisplayMember = "Description"
            cboTolFre.ValueMember = "ID"
        Catch
        End Try

        Try
            marrIntCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cboInt.DataSource = marrIntCodes
            cboInt.DisplayMember = "Description"
            cboInt.ValueMember = "ID"
        Catch
        End Try

        Try
            marr900Codes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctTypeID=1", "", True)
            cbo900.DataSource = marr900Codes
            cbo900.DisplayMember = "Description"
            cbo900.ValueMember = "ID"
        Catch
        End Try

        Try
            ' Admin and lost calls use type 1 accounting codes with GuestLedger=0.
            marrAdmCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=0 and AcctTypeID=1", "", True)
            cboAdmCal.DataSource = marrAdmCodes
            cboAdmCal.DisplayMember = "Description"
            cboAdmCal.ValueMember = "ID"
        Catch
        End Try

        Try
            marrLosCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=0 and AcctTypeID=1", "", True)
            cboLosCal.DataSource = marrLosCodes
            cboLosCal.DisplayMember = "Description"
            cboLosCal.ValueMember = "ID"
        Catch
        End Try

        Try
            ' Admin and lost house postings choose from house accounts with GuestLedger=0.
            marrAdHCodes = Utility.BuildComboArray("HouseAccount", "Description", "HouseAcctID", "", "", "GuestLedger=0", "", True)
            cboAdmHouse.DataSource = marrAdHCodes
            cboAdmHouse.DisplayMember = "Description"
            cboAdmHouse.ValueMember = "ID"
        Catch
        End Try

        Try
            marrLoHCodes = Utility.BuildComboArray("HouseAccount", "Description", "HouseAcctID", "", "", "GuestLedger=0", "", True)
            cboLostHouse.DataSource = marrLoHCodes
            cboLostHouse.DisplayMember = "Description"
            cboLostHouse.ValueMember = "ID"
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Shows one format row in the controls; iVal is the row index, or -1 to choose the first row
    ''' marked as used. Nothing happens when the table is empty.
    ''' </summary>
    Private Sub sbFillScreen(ByVal iVal As Short)
        Dim ndx As Short

        If mdsDevice_CA.Tables(0).Rows.Count > 0 Then
            Select Case iVal
                ' Example: is_used False, True, False stops the loop at 1, so row 1 is shown. If
                ' none is used, ndx ends at Count and row 0 is shown.
                Case -1 'iVal = Active data posn
                    For ndx = 0 To mdsDevice_CA.Tables(0).Rows.Count - 1
                        If mdsDevice_CA.Tables(0).Rows(ndx)("is_used") Then Exit For
                    Next
                    iVal = IIf(ndx >= mdsDevice_CA.Tables(0).Rows.Count, 0, ndx)
            End Select

            ' The layout grids are editable only for the Custom format and only for employee 1.
            If mdsDevice_CA.Tables(0).Rows(iVal).Item("acnt_type") = "Custom" AndAlso Globals.VM_EmpLogIn.EmployeeID = 1 Then
                GroupBox3.Enabled = True
                g1.Enabled = True
                g2.Enabled = True
            Else
                GroupBox3.Enabled = False
                g1.Enabled = False
                g2.Enabled = False
            End If

            With mdsDevice_CA.Tables(0).Rows(iVal)

                'Reset screen values to blanks
                txtResCode.Text = ""
                ' Blanks the verification cells first, so a DBNull column in this row does not
                ' leave the previous format's value on screen.
                g1.TextMatrix(2, 0) = ""
                g1.TextMatrix(2, 1) = ""
                g1.TextMatrix(3, 0) = ""
                g1.TextMatrix(3, 1) = ""
                g1.TextMatrix(4, 0) = ""
                g1.TextMatrix(4, 1) = ""
                g1.TextMatrix(5, 0) = ""
                g1.TextMatrix(5, 1) = ""

                cbNoCharge.Checked = .Item("postNC")
                If Not IsDBNull(.Item("ResponseCode")) Then txtResCode.Text = .Item("ResponseCode")

                If Not IsDBNull(.Item("VER_c1")) Then g1.TextMatrix(2, 0) = .Item("VER_c1")
                If Not IsDBNull(.Item("VER_p1")) Then g1.TextMatrix(2, 1) = .Item("VER_p1").ToString
                If Not IsDBNull(.Item("VER_c2")) Then g1.TextMatrix(3, 0) = .Item("VER_c2")
                If Not IsDBNull(.Item("VER_p2")) Then g1.TextMatrix(3, 1) = .Item("VER_p2").ToString
                If Not IsDBNull(.Item("VER_c3")) Then g1.TextMatrix(4, 0) = .Item("VER_c3")
                If Not IsDBNull(.Item("VER_p3")) Then g1.TextMatrix(4, 1) = .Item("VER_p3").ToString
                If Not IsDBNull(.Item("VER_c4")) Then g1.TextMatrix(5, 0) = .Item("VER_c4")
                If Not IsDBNull(.Item("VER_p4")) Then g1.TextMatrix(5, 1) = .Item("VER_p4").ToString


                ' ToString turns DBNull into an empty cell, so the segment cells need no null
                ' checks.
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
                g2.TextMatrix(7, 1) = .Item("beg_phone").ToString
                g2.TextMatrix(7, 2) = .Item("end_phone").ToString
                g2.TextMatrix(8, 1) = .Item("beg_dur").ToString
                g2.TextMatrix(8, 2) = .Item("end_dur").ToString

            End With
        End If

    End Sub

    ''' <summary>
    ''' Passes the list index straight through as a row index. A SelectedIndex of -1 takes the
    ''' "first used format" path in sbFillScreen.
    ''' </summary>
    Private Sub lstAccType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAccType.SelectedIndexChanged
        If bFormLoaded Then
            Call sbFillScreen(lstAccType.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Makes the checklist behave like radio buttons: exactly one format is checked and marked
    ''' Is_Used. Clearing bFormLoaded stops the SetItemChecked calls below from re-entering this
    ''' handler.
    ''' </summary>
    Private Sub lstAccType_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstAccType.ItemCheck

        If bFormLoaded Then
            bFormLoaded = False
            Dim ndx As Short

            For ndx = 0 To lstAccType.Items.Count - 1
                lstAccType.SetItemChecked(ndx, False)
                mdsDevice_CA.Tables(0).Rows(ndx).Item("Is_Used") = False
            Next

            lstAccType.SetItemChecked(e.Index, True)
            ' Forcing NewValue to Checked means clicking the already checked item cannot uncheck
            ' it.
            e.NewValue = CheckState.Checked
            mdsDevice_CA.Tables(0).Rows(e.Index).Item("Is_Used") = True

            bFormLoaded = True
        End If

    End Sub

    ''' <summary>
    ''' Writes the verification cells into the selected format row. Empty cells are skipped, so
    ''' blanking a cell leaves the stored value unchanged. Positions go through Val, so "12a" is
    ''' stored as 12.
    ''' </summary>
    Private Sub g1_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g1.AfterEdit
        If lstAccType.SelectedIndex < 0 Then Exit Sub
        With mdsDevice_CA.Tables(0).Rows(lstAccType.SelectedIndex)

            If g1.TextMatrix(2, 0) <> "" Then .Item("VER_c1") = g1.TextMatrix(2, 0)
            If g1.TextMatrix(2, 1) <> "" Then .Item("VER_p1") = Val(g1.TextMatrix(2, 1))
            If g1.TextMatrix(3, 0) <> "" Then .Item("VER_c2") = g1.TextMatrix(3, 0)
            If g1.TextMatrix(3, 1) <> "" Then .Item("VER_p2") = Val(g1.TextMatrix(3, 1))
            If g1.TextMatrix(4, 0) <> "" Then .Item("VER_c3") = g1.TextMatrix(4, 0)
            If g1.TextMatrix(4, 1) <> "" Then .Item("VER_p3") = Val(g1.TextMatrix(4, 1))
            If g1.TextMatrix(5, 0) <> "" Then .Item("VER_c4") = g1.TextMatrix(5, 0)
            If g1.TextMatrix(5, 1) <> "" Then .Item("VER_p4") = Val(g1.TextMatrix(5, 1))

        End With
    End Sub

    ''' <summary>
    ''' Writes all fourteen segment positions through Val, so an empty or non-numeric cell is stored
    ''' as 0.
    ''' </summary>
    Private Sub g2_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g2.AfterEdit
        If lstAccType.SelectedIndex < 0 Then Exit Sub
        With mdsDevice_CA.Tables(0).Rows(lstAccType.SelectedIndex)
            .Item("beg_seq") = Val(g2.TextMatrix(2, 1))
            .Item("end_seq") = Val(g2.TextMatrix(2, 2))
            .Item("beg_date") = Val(g2.TextMatrix(3, 1))
            .Item("end_date") = Val(g2.TextMatrix(3, 2))
            .Item("beg_time") = Val(g2.TextMatrix(4, 1))
            .Item("end_time") = Val(g2.TextMatrix(4, 2))
            .Item("beg_room") = Val(g2.TextMatrix(5, 1))
            .Item("end_room") = Val(g2.TextMatrix(5, 2))
            .Item("beg_money") = Val(g2.TextMatrix(6, 1))
            .Item("end_money") = Val(g2.TextMatrix(6, 2))
            .Item("beg_phone") = Val(g2.TextMatrix(7, 1))
            .Item("end_phone") = Val(g2.TextMatrix(7, 2))
            .Item("beg_dur") = Val(g2.TextMatrix(8, 1))
            .Item("end_dur") = Val(g2.TextMatrix(8, 2))
        End With
    End Sub

    ''' <summary>
    ''' Points the monitor at this device type's log file. After the dialog closes, its last packet
    ''' text is copied to this form.
    ''' </summary>
    Private Sub pbMonitor_Click(sender As Object, e As EventArgs) Handles pbMonitor.Click
        frmMon.LogFileName = Globals.DeviceServer.LogFilePath(csDevType, False)
        frmMon.ShowDialog(Me)
        lblPacket.Text = frmMon.lblPacket.Text
    End Sub

    ''' <summary>
    ''' The reset is sent only if sbSaveData returns without throwing, since it is not wrapped in a
    ''' Try here.
    ''' </summary>
    Private Sub pbUpdate_Click(sender As Object, e As EventArgs) Handles pbUpdate.Click
        Call sbSaveData()
        Globals.DeviceServer.sbSend(enFNCodesToSRV.prSDRst, csDevType)
    End Sub

    ''' <summary>
    ''' The hover handlers swap each button between its _C image on enter and its _G image on leave.
    ''' </summary>
    Private Sub pbMonitor_MouseEnter(sender As Object, e As EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(sender As Object, e As EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub

    Private Sub pbUpdate_MouseEnter(sender As Object, e As EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub

    Private Sub pbUpdate_MouseLeave(sender As Object, e As EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub

    ''' <summary>
    ''' Cancelling or confirming an empty InputBox returns "", so nothing is added. The duplicate
    ''' check ignores case because of Option Compare Text.
    ''' </summary>
    Private Sub pbAdd_Click(sender As Object, e As EventArgs) Handles pbAdd.Click
        Dim NewItem As String
        Dim ndx As Short
        Dim dr As DataRow

        NewItem = InputBox(m_sMsg_33_Enter_the_name_of_the_new_format, m_sMsg_10_Add_Format, "", -1, -1)
        If NewItem <> "" Then
            For ndx = 0 To lstAccType.Items.Count - 1
                If NewItem = lstAccType.Items(ndx) Then
                    MsgBox(m_sMsg_27_That_format_already_exists, MsgBoxStyle.Information, m_sMsg_13_Invalid_entry)
                    Exit Sub
                End If
            Next


            ' The new format starts unused and copies what the screen shows now, so the displayed
            ' format serves as its template. Empty position cells become DBNull, while empty
            ' segment cells become 0 through Val.
            lstAccType.Items.Add(NewItem, False)
            dr = mdsDevice_CA.Tables(0).NewRow

            dr("DEVID") = Val(csIntNum)
            dr("acnt_type") = NewItem
            dr("is_used") = False
            dr("ResponseCode") = txtResCode.Text
            dr("postNC") = cbNoCharge.Checked
            dr("VER_c1") = g1.TextMatrix(2, 0)
            dr("VER_p1") = IIf(g1.TextMatrix(2, 1) = "", DBNull.Value, Val(g1.TextMatrix(2, 1)))
            dr("VER_c2") = g1.TextMatrix(3, 0)
            dr("VER_p2") = IIf(g1.TextMatrix(3, 1) = "", DBNull.Value, Val(g1.TextMatrix(3, 1)))
            dr("VER_c3") = g1.TextMatrix(4, 0)
            dr("VER_p3") = IIf(g1.TextMatrix(4, 1) = "", DBNull.Value, Val(g1.TextMatrix(4, 1)))
            dr("VER_c4") = g1.TextMatrix(5, 0)
            dr("VER_p4") = IIf(g1.TextMatrix(5, 1) = "", DBNull.Value, Val(g1.TextMatrix(5, 1)))

            dr("beg_seq") = Val(g2.TextMatrix(2, 1))
            dr("end_seq") = Val(g2.TextMatrix(2, 2))
            dr("beg_date") = Val(g2.TextMatrix(3, 1))
            dr("end_date") = Val(g2.TextMatrix(3, 2))
            dr("beg_time") = Val(g2.TextMatrix(4, 1))
            dr("end_time") = Val(g2.TextMatrix(4, 2))
            dr("beg_room") = Val(g2.TextMatrix(5, 1))
            dr("end_room") = Val(g2.TextMatrix(5, 2))
            dr("beg_money") = Val(g2.TextMatrix(6, 1))
            dr("end_money") = Val(g2.TextMatrix(6, 2))
            dr("beg_phone") = Val(g2.TextMatrix(7, 1))
            dr("end_phone") = Val(g2.TextMatrix(7, 2))
            dr("beg_dur") = Val(g2.TextMatrix(8, 1))
            dr("end_dur") = Val(g2.TextMatrix(8, 2))

            mdsDevice_CA.Tables(0).Rows.Add(dr)

            ' Selecting the last index assumes the list and the table now have the same count. The
            ' selection refills the screen from the new row through SelectedIndexChanged.
            lstAccType.SetSelected(mdsDevice_CA.Tables(0).Rows.Count - 1, True)


            If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                GroupBox3.Enabled = True
                g1.Enabled = True
                g2.Enabled = True
            End If

        End If
    End Sub


    Private Sub pbAdd_MouseEnter(sender As Object, e As EventArgs) Handles pbAdd.MouseEnter
        pbAdd.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_C")
    End Sub
    Private Sub pbAdd_MouseLeave(sender As Object, e As EventArgs) Handles pbAdd.MouseLeave
        pbAdd.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_G")
    End Sub

    ''' <summary>
    ''' The Custom format cannot be deleted. A confirmed delete is written to the database at once
    ''' rather than at the next save. The list item is then removed at the same index so list and
    ''' rows stay aligned.
    ''' </summary>
    Private Sub pbDel_Click(sender As Object, e As EventArgs) Handles pbDel.Click
        Dim index As Integer
        index = lstAccType.SelectedIndex
        If index < 0 Then Exit Sub
        If mdsDevice_CA.Tables(0).Rows(index).Item("acnt_type") = "Custom" Then
            MsgBox(m_sMsg_35_You_Cannot_delete_the_Custom_format, MsgBoxStyle.Information, m_sMsg_16_Invalid_Function)
        Else
            If MsgBox(m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo, MsgBoxStyle.YesNo, m_sMsg_13_Delete_Format) = vbYes Then
                mdsDevice_CA.Tables(0).Rows(index).Delete()
                Call Globals.Tables.Update(mdsDevice_CA, "DeviceInterface_CA")
                lstAccType.Items.RemoveAt(index)
            End If
        End If
    End Sub

    Private Sub pbDel_MouseEnter(sender As Object, e As EventArgs) Handles pbDel.MouseEnter
        pbDel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbDel_C")
    End Sub
    Private Sub pbDel_MouseLeave(sender As Object, e As EventArgs) Handles pbDel.MouseLeave
        pbDel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbDel_G")
    End Sub

    Private Sub pbSave_MouseEnter(sender As Object, e As EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub
    Private Sub pbSave_MouseLeave(sender As Object, e As EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    ''' <summary>
    ''' Stores the response code in the selected format row when the text box loses focus after
    ''' validation.
    ''' </summary>
    Private Sub txtResCode_Validated(sender As Object, e As EventArgs) Handles txtResCode.Validated
        mdsDevice_CA.Tables(0).Rows(lstAccType.SelectedIndex).Item("ResponseCode") = txtResCode.Text
    End Sub

    ''' <summary>
    ''' The same save as the close handler, with any error shown in a message box.
    ''' </summary>
    Private Sub pbSave_Click(sender As Object, e As EventArgs) Handles pbSave.Click
        Try
            Call sbSaveData()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Only writes when a format is selected, so a click with no selection changes just the
    ''' checkbox.
    ''' </summary>
    Private Sub cbNoCharge_Click(sender As Object, e As EventArgs) Handles cbNoCharge.Click
        If lstAccType.SelectedIndex >= 0 Then
            mdsDevice_CA.Tables(0).Rows(lstAccType.SelectedIndex).Item("postNC") = cbNoCharge.Checked
        End If
    End Sub

End Class
