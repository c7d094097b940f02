' Lets a user configure the in-room movie device interface: its serial port settings, its
' accounting formats and the posting codes for movie charges. Load reads five data sets, binds the
' combo lists, fills the two grids and the screen for the format in use, and enables editing only
' for employee 1. The list of formats is kept index for index with the rows of mdsDevice_IRM, so
' list positions are used directly as row indexes throughout. Grid edits go into those rows at
' once, while sbSaveData copies the port, posting and revenue fields and writes all five data sets
' on Save, Update and close.
Option Compare Text

Imports BelroVan.Business
Imports C1.Win.C1FlexGrid.Classic

Partial Public Class frmSetIntAccIRM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Monitor form created once and reused for every Monitor click, so its state persists between
    ''' openings.
    ''' </summary>
    Private frmMon As New frmSetIntAccMon

    Private mdsDeviceIPC As New DataSet
    ''' <summary>
    ''' Device interface rows; only the row whose DEVID matches csIntNum is read and written here.
    ''' </summary>
    Private mdsDevices As New DataSet
    Private mdsDevicePA As New DataSet
    ''' <summary>
    ''' Format rows, one per item of lstAccType in the same order; Setupclist builds the list from
    ''' this table, and every handler indexes it by list position.
    ''' </summary>
    Private mdsDevice_IRM As New DataSet
    ''' <summary>
    ''' Only row 0 of this table is read or written, and only for the lodgenet formats.
    ''' </summary>
    Private mdsDevice_IRM_LN As New DataSet
    Private marrTypes As ArrayList
    Private marrDirCodes As ArrayList
    Private marrIntCodes As ArrayList
    Private marrLocCodes As ArrayList
    Private marrLonCodes As ArrayList
    Private marrTolCodes As ArrayList
    Private marrAdmCodes As ArrayList
    Private marrLosCodes As ArrayList
    Private marrPrtCodes As ArrayList
    Private marrRev1 As ArrayList
    Private marrRev2 As ArrayList
    Private marrRev3 As ArrayList
    Private marrRev4 As ArrayList
    Private marrRev5 As ArrayList
    ''' <summary>
    ''' Views filtered to csIntNum in Load; the code only reads row 0 of each.
    ''' </summary>
    Private mDeviceIFView As New DataView
    Private mDevicePCView As New DataView

    ''' <summary>
    ''' Stays False until Load finishes so the list handlers ignore events raised while the form is
    ''' being built.
    ''' </summary>
    Private bFormLoaded As Boolean = False

    Private Const csPortDesc As String = "In-Room Movies"
    Private Const csDevType As String = "IRM"
    ''' <summary>
    ''' Used as text in the view filters and sbSaveData comparisons, and through Val as the DEVID of
    ''' new format rows.
    ''' </summary>
    Private Const csIntNum As String = "6"
    Public m_sMsg_12_Verification As String = "Verification"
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
    Public m_sMsg_27_That_format_already_exists As String = "That format already exists!"
    Public m_sMsg_13_Invalid_entry As String = "Invalid entry"
    Public m_sMsg_30_You_cannot_delete_this_format As String = "You cannot delete this format!"
    Public m_sMsg_16_Invalid_Function As String = "Invalid Function"
    Public m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo As String = "Are you sure you want to delete this format?"
    Public m_sMsg_13_Delete_Format As String = "Delete Format"
    ''' <summary>
    ''' Sets up the verification grid: a two-column header whose top row merges into a single
    ''' "Verification" caption over "Character" and "Position"; the data rows 2 to 5 are filled by
    ''' sbFillScreen.
    ''' </summary>
    Public Sub SetupValid(ByVal g1 As C1FlexGridClassic)

        Call PaintGrid(g1, 0, 0, 1, g1.Cols - 1, -1, -1, -1, -1)

        g1.FixedAlignment(0) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(0) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(1) = AlignmentSettings.flexAlignCenterCenter


        ' With row 0 merging, the two equal "Verification" captions written below are shown as one
        ' cell spanning both columns.
        g1.MergeCells = MergeSettings.flexMergeRestrictAll
        g1.MergeRow(0) = True


        g1.TextMatrix(0, 0) = m_sMsg_12_Verification
        g1.TextMatrix(0, 1) = m_sMsg_12_Verification
        g1.TextMatrix(1, 0) = m_sMsg_9_Character
        g1.TextMatrix(1, 1) = m_sMsg_8_Position

    End Sub

    ''' <summary>
    ''' Sets up the segment grid: "Position" spans the Start and End columns, and column 0 labels
    ''' rows 2 to 6 (sequence, date, time, room, money) that sbFillScreen and g2_AfterEdit use by
    ''' those fixed coordinates.
    ''' </summary>
    Public Sub SetupSegment(ByVal g1 As C1FlexGridClassic)

        Call PaintGrid(g1, 0, 0, 1, g1.Cols - 1, 2, 0, g1.Rows - 1, 0)

        g1.FixedAlignment(0) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        g1.FixedAlignment(2) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(1) = AlignmentSettings.flexAlignCenterCenter
        g1.ColAlignment(2) = AlignmentSettings.flexAlignCenterCenter


        g1.MergeCells = MergeSettings.flexMergeRestrictAll
        g1.MergeRow(0) = True

        g1.TextMatrix(0, 1) = m_sMsg_8_Position
        g1.TextMatrix(0, 2) = m_sMsg_8_Position
        g1.TextMatrix(1, 1) = m_sMsg_5_Start
        g1.TextMatrix(1, 2) = m_sMsg_3_End
        g1.TextMatrix(2, 0) = m_sMsg_3_Seq
        g1.TextMatrix(3, 0) = m_sMsg_4_Date
        g1.TextMatrix(4, 0) = m_sMsg_4_Time
        g1.TextMatrix(5, 0) = m_sMsg_6_Room_N
        g1.TextMatrix(6, 0) = m_sMsg_5_Money

    End Sub

    ' Save configurations on Form Close.
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Saving here means closing the form always writes pending edits, even without pressing
        ' Save.
        Call sbSaveData()
        MyBase.OnClosed(e)

    End Sub

    Private Sub frmSetIntAccIRM_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        lstAccType.Focus()
    End Sub

    ''' <summary>
    ''' Load order matters: data must be read before the views and bindings are built, the combos
    ''' must be bound before their text is set, and bFormLoaded is set last so list events raised
    ''' during setup do not refill or re-save the screen.
    ''' </summary>
    Private Sub frmSetIntAccIRM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)
        ' Stores this instance in the shared frmIRM reference.
        frmIRM = Me

        mdsDeviceIPC = Business.Management.GetDeviceInterfacePostingCodes
        mdsDevices = Business.Management.GetDeviceInterfaces
        mdsDevicePA = DeviceInterface.GetDevicePA
        mdsDevice_IRM = DeviceInterface.GetDeviceInterface_IRM
        mdsDevice_IRM_LN = DeviceInterface.GetDeviceInterface_IRM_LN

        mDeviceIFView = New DataView(mdsDevices.Tables(0), "DevID = '" & csIntNum & "'", "", DataViewRowState.CurrentRows)
        mDevicePCView = New DataView(mdsDeviceIPC.Tables(0), "INTID = '" & csIntNum & "'", "", DataViewRowState.CurrentRows)

        ' Bound before the port values are assigned so that cboPort can match the assigned text
        ' against its populated list.
        Call SetupBindings()

        ' If the interface row is missing or a value does not convert, this and the remaining port
        ' fields keep their defaults. A null field leaves only that setting at its default.
        Try
            If Not IsDBNull(mDeviceIFView(0).Item("port")) Then cboPort.Text = CStr(mDeviceIFView(0).Item("port"))
            If Not IsDBNull(mDeviceIFView(0).Item("baud")) Then cboBaud.Text = CStr(mDeviceIFView(0).Item("baud"))
            If Not IsDBNull(mDeviceIFView(0).Item("parity")) Then cboParity.Text = CStr(mDeviceIFView(0).Item("parity"))
            If Not IsDBNull(mDeviceIFView(0).Item("data_bit")) Then cboData.Text = CStr(mDeviceIFView(0).Item("data_bit"))
            If Not IsDBNull(mDeviceIFView(0).Item("stop_bit")) Then cboStop.Text = CStr(mDeviceIFView(0).Item("stop_bit"))
            If Not IsDBNull(mDeviceIFView(0).Item("DTREnable")) Then chkDTREnable.Checked = CBool(mDeviceIFView(0).Item("DTREnable"))
            If Not IsDBNull(mDeviceIFView(0).Item("RTSEnable")) Then chkRTSEnable.Checked = CBool(mDeviceIFView(0).Item("RTSEnable"))
            If Not IsDBNull(mDeviceIFView(0).Item("HandShake")) Then cboHandShake.SelectedIndex = CInt(mDeviceIFView(0).Item("HandShake"))
        Catch

        End Try

        ' The lodgenet group box is placed over the custom/image group box; sbFillScreen shows one
        ' and hides the other.
        Me.GroupBox7.Location = GroupBox5.Location


        Call Setupclist()

        Call SetupValid(Me.g1)
        Call SetupSegment(Me.g2)
        Call sbFillScreen(-1)

        ' Only employee 1 may change settings; everyone else sees the values with all editing
        ' controls and the Add, Delete and Save buttons disabled.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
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
        bFormLoaded = True
    End Sub

    ''' <summary>
    ''' Runs its body only on the first paint, tracked by the Static flag. It checks and selects the
    ''' first list item whose row is marked Is_Used. Because bFormLoaded is already True, the check
    ''' goes through lstAccType_ItemCheck, which leaves that item as the only one used, and the
    ''' selection fills the screen through SelectedIndexChanged.
    ''' </summary>
    Private Sub frmSetIntAccIRM_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Static ei As Boolean

        If Not ei Then
            ei = True
            Dim a As Short

            For a = 0 To lstAccType.Items.Count - 1
                ' Works because the list items were added in table row order by Setupclist.
                If CBool(mdsDevice_IRM.Tables(0).Rows(a).Item("Is_Used")) Then
                    lstAccType.SetItemChecked(a, True)
                    lstAccType.SetSelected(CInt(a), True)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Copies the form's values into the five data sets and writes them back. The port assignment
    ''' and device interface rows are always updated. Posting codes or lodgenet revenue fields are
    ''' updated only for the format currently selected in the list.
    ''' </summary>
    Private Sub sbSaveData()

        Dim r As Integer

        ' Moves this interface's port claim: every row carrying csPortDesc is cleared first, then
        ' the row for the chosen port gets it, so a port changed from 3 to 5 leaves row 3 blank
        ' and row 5 marked. Clearing before setting within each row keeps the chosen row marked
        ' when the port is unchanged.
        With mdsDevicePA.Tables(0)

            For r = 0 To .Rows.Count - 1
                If .Rows(r).Item("Description") = csPortDesc Then
                    .Rows(r).Item("Description") = ""
                End If
                ' Val turns the combo text into a number, so the "0" entry added in SetupBindings
                ' marks a row only if one has PortNum 0.
                If .Rows(r).Item("PortNum") = Val(cboPort.Text) Then
                    .Rows(r).Item("Description") = csPortDesc
                End If
            Next r

        End With

        With mdsDevices.Tables(0)

            For r = 0 To .Rows.Count - 1
                ' With Option Compare Text in effect, these string comparisons ignore case.
                If .Rows(r).Item("DEVID") = csIntNum Then
                    .Rows(r).Item("port") = cboPort.Text
                    .Rows(r).Item("baud") = cboBaud.Text
                    .Rows(r).Item("parity") = cboParity.Text
                    .Rows(r).Item("data_bit") = cboData.Text
                    .Rows(r).Item("stop_bit") = cboStop.Text
                    .Rows(r).Item("DTREnable") = chkDTREnable.Checked
                    .Rows(r).Item("RTSEnable") = chkRTSEnable.Checked
                    .Rows(r).Item("HandShake") = cboHandShake.SelectedIndex
                    Exit For
                End If
            Next r

        End With

        ' The selected list item decides which set of extra fields is saved; other format names
        ' save only the port and interface settings above.
        Select Case LCase(CStr(lstAccType.SelectedItem))

            Case "custom", "image"
                With mdsDeviceIPC.Tables(0)

                    For r = 0 To .Rows.Count - 1
                        If .Rows(r).Item("INTID") = csIntNum Then
                            .Rows(r).Item("movie_charges") = cboMovChrgs.SelectedValue
                            .Rows(r).Item("lost") = cboLstChrgs.SelectedValue
                            .Rows(r).Item("lost_house") = cboLstHouse.SelectedValue
                            Exit For
                        End If
                    Next r

                End With

            ' The whole lodgenet block is skipped when its table has no row.
            Case "lodgenet", "lodgenet_f", "lodgenet_e"
                If mdsDevice_IRM_LN.Tables(0).Rows.Count > 0 Then

                ' A revenue number of 0, blank or non-numeric (Val gives 0 for "" or "abc") is
                ' stored as -1 in both the number and the code, and sbFillScreen shows -1 as
                ' blank. For example, "12" with no code chosen stores RevNum1 12 and RevCode1 -1.
                If Val(txtRev1.Text) = 0 Then
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum1") = -1
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode1") = -1
                Else
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum1") = CInt(Val(txtRev1.Text))
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode1") = IIf(IsNothing(cboRev1.SelectedValue), -1, cboRev1.SelectedValue)
                End If

                If Val(txtRev2.Text) = 0 Then
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum2") = -1
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode2") = -1
                Else
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum2") = CInt(Val(txtRev2.Text))
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode2") = IIf(IsNothing(cboRev2.SelectedValue), -1, cboRev2.SelectedValue)
                End If

                If Val(txtRev3.Text) = 0 Then
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum3") = -1
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode3") = -1
                Else
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum3") = CInt(Val(txtRev3.Text))
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode3") = IIf(IsNothing(cboRev3.SelectedValue), -1, cboRev3.SelectedValue)
                End If

                If Val(txtRev4.Text) = 0 Then
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum4") = -1
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode4") = -1
                Else
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum4") = CInt(Val(txtRev4.Text))
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode4") = IIf(IsNothing(cboRev4.SelectedValue), -1, cboRev4.SelectedValue)
                End If

                If Val(txtRev5.Text) = 0 Then
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum5") = -1
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode5") = -1
                Else
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum5") = CInt(Val(txtRev5.Text))
                    mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode5") = IIf(IsNothing(cboRev5.SelectedValue), -1, cboRev5.SelectedValue)
                End If
                mdsDevice_IRM_LN.Tables(0).Rows(0).Item("Lost") = cboLstChrgsLN.SelectedValue
                mdsDevice_IRM_LN.Tables(0).Rows(0).Item("Lost_House") = cboLstHouseLN.SelectedValue
                End If


        End Select


        ' Ends any pending edit from bound controls so those values are in the rows before the
        ' writes below.
        BindingContext(mdsDevice_IRM, "DeviceInterface_IRM").EndCurrentEdit()
        BindingContext(mdsDevice_IRM_LN, "DeviceInterface_IRM_LN").EndCurrentEdit()
        BindingContext(mdsDevices, "DeviceInterfaces").EndCurrentEdit()
        BindingContext(mdsDevicePA, "DevicePortAssignment").EndCurrentEdit()
        BindingContext(mdsDeviceIPC, "DeviceInterfacePostingCodes").EndCurrentEdit()

        Call Globals.Tables.Update(mdsDevice_IRM, "DeviceInterface_IRM")
        Call Globals.Tables.Update(mdsDevice_IRM_LN, "DeviceInterface_IRM_LN")
        Call Globals.Tables.Update(mdsDevices, "DeviceInterfaces")
        Call Globals.Tables.Update(mdsDevicePA, "DevicePortAssignment")
        Call Globals.Tables.Update(mdsDeviceIPC, "DeviceInterfacePostingCodes")

    End Sub

    ''' <summary>
    ''' Shows the communications monitor modally with this device type's log file path, then copies
    ''' its last packet text onto this form after it closes.
    ''' </summary>
    Private Sub pbMonitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.Click
        frmMon.LogFileName = Globals.DeviceServer.LogFilePath(csDevType, False)
        Call frmMon.ShowDialog(Me)
        lblPacket.Text = frmMon.lblPacket.Text
    End Sub

    ''' <summary>
    ''' Adds one list item per format row in table order, checked when the row's is_used is true;
    ''' this order is what lets list indexes be used as row indexes elsewhere.
    ''' </summary>
    Private Sub Setupclist()

        Dim r As Integer
        With mdsDevice_IRM.Tables(0)
            For r = 0 To .Rows.Count - 1
                lstAccType.Items.Add(.Rows(r).Item("acnt_type"), .Rows(r).Item("is_used"))
            Next r
        End With

    End Sub

    ''' <summary>
    ''' Fills the port, posting code and revenue combos. Each group has its own Try, so a failure to
    ''' build one list leaves those combos empty without stopping the others.
    ''' </summary>
    Private Sub SetupBindings()

        Try
            ' The condition selects ports whose Description is empty or already this interface's,
            ' so only ports that are free or held by this interface are offered.
            marrPrtCodes = Utility.BuildComboArray("DevicePortAssignment", "PortNum", "", "", "", "Description = '' or Description = '" & csPortDesc & "'", "", True)
            ' An extra "0" entry is placed first so a port value of 0 can be shown and chosen.
            marrPrtCodes.Insert(0, New ComboArray(CStr("0")))
            cboPort.DataSource = marrPrtCodes
            cboPort.DisplayMember = "Description"
            cboPort.ValueMember = "ID"
        Catch

        End Try

        Try
            marrDirCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctPostingTypeID=5 and AcctTypeID=1", "", True)
            cboMovChrgs.DataSource = marrDirCodes
            cboMovChrgs.DisplayMember = "Description"
            cboMovChrgs.ValueMember = "ID"


            ' Each revenue combo gets its own copy of the same code list; controls bound to one
            ' shared list share a single current position, so separate lists keep the five
            ' selections independent.
            marrRev1 = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctPostingTypeID=5 and AcctTypeID=1", "", True)
            cboRev1.DataSource = marrRev1
            cboRev1.DisplayMember = "Description"
            cboRev1.ValueMember = "ID"

            marrRev2 = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctPostingTypeID=5 and AcctTypeID=1", "", True)
            cboRev2.DataSource = marrRev2
            cboRev2.DisplayMember = "Description"
            cboRev2.ValueMember = "ID"

            marrRev3 = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctPostingTypeID=5 and AcctTypeID=1", "", True)
            cboRev3.DataSource = marrRev3
            cboRev3.DisplayMember = "Description"
            cboRev3.ValueMember = "ID"

            marrRev4 = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctPostingTypeID=5 and AcctTypeID=1", "", True)
            cboRev4.DataSource = marrRev4
            cboRev4.DisplayMember = "Description"
            cboRev4.ValueMember = "ID"

            marrRev5 = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=1 and AcctPostingTypeID=5 and AcctTypeID=1", "", True)
            cboRev5.DataSource = marrRev5
            cboRev5.DisplayMember = "Description"
            cboRev5.ValueMember = "ID"

        Catch

        End Try


        Try
            marrIntCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "", "", "GuestLedger=0 and AcctTypeID=1", "", True)
            cboLstChrgs.DataSource = marrIntCodes
            cboLstChrgs.DisplayMember = "Description"
            cboLstChrgs.ValueMember = "ID"


            ' Both "lost" combos share one list, and only one of them is visible at a time.
            cboLstChrgsLN.DataSource = marrIntCodes
            cboLstChrgsLN.DisplayMember = "Description"
            cboLstChrgsLN.ValueMember = "ID"
        Catch

        End Try

        Try
            marrLosCodes = Utility.BuildComboArray("HouseAccount", "Description", "HouseAcctID", "", "", "GuestLedger=0", "", True)
            cboLstHouse.DataSource = marrLosCodes
            cboLstHouse.DisplayMember = "Description"
            cboLstHouse.ValueMember = "ID"


            cboLstHouseLN.DataSource = marrLosCodes
            cboLstHouseLN.DisplayMember = "Description"
            cboLstHouseLN.ValueMember = "ID"
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Shows the format at row iVal; -1 means pick the first row marked is_used, or row 0 when none
    ''' is. For flags False, True, False the loop stops at 1; with all False it ends at Count, so
    ''' row 0 is used. Nothing happens on an empty table.
    ''' </summary>
    Private Sub sbFillScreen(ByVal iVal As Short)
        Dim iIndex As Short

        If mdsDevice_IRM.Tables(0).Rows.Count = 0 Then Exit Sub

        Select Case iVal
            Case -1
                For iIndex = 0 To mdsDevice_IRM.Tables(0).Rows.Count - 1
                    If CBool(mdsDevice_IRM.Tables(0).Rows(iIndex).Item("is_used")) Then
                        Exit For
                    End If
                Next iIndex
                iVal = IIf(iIndex >= mdsDevice_IRM.Tables(0).Rows.Count, 0, iIndex)
        End Select

        With mdsDevice_IRM.Tables(0).Rows(iVal)

            Select Case CStr(.Item("acnt_type"))
                ' Under Option Compare Text this match ignores case, so the grids are editable
                ' only for the "Custom" format.
                Case "Custom"
                    g1.Enabled = True
                    g2.Enabled = True
                Case Else
                    g1.Enabled = False
                    g2.Enabled = False
            End Select

            ' Names outside both lists change only the grid enabling above.
            Select Case LCase(CStr(.Item("acnt_type")))
                Case "custom", "image"

                    Me.GroupBox5.Visible = True
                    Me.GroupBox6.Visible = True
                    Me.GroupBox7.Visible = False

                    ' Errors from the posting code view, such as a missing row, are ignored and
                    ' leave the combos unchanged.
                    Try
                        cboMovChrgs.SelectedValue = mDevicePCView(0).Item("movie_charges")
                        cboLstChrgs.SelectedValue = mDevicePCView(0).Item("lost")
                        cboLstHouse.SelectedValue = mDevicePCView(0).Item("lost_house")

                    Catch ex As Exception

                    End Try

                    With mdsDevice_IRM.Tables(0).Rows(iVal)

                        ' Cleared first so a null field shows as blank instead of the previously
                        ' shown format's value.
                        g1.TextMatrix(2, 0) = ""
                        g1.TextMatrix(2, 1) = ""
                        g1.TextMatrix(3, 0) = ""
                        g1.TextMatrix(3, 1) = ""
                        g1.TextMatrix(4, 0) = ""
                        g1.TextMatrix(4, 1) = ""
                        g1.TextMatrix(5, 0) = ""
                        g1.TextMatrix(5, 1) = ""

                        If Not IsDBNull(.Item("VER_c1")) Then g1.TextMatrix(2, 0) = CStr(.Item("VER_c1"))
                        If Not IsDBNull(.Item("VER_p1")) Then g1.TextMatrix(2, 1) = .Item("VER_p1").ToString

                        If Not IsDBNull(.Item("VER_c2")) Then g1.TextMatrix(3, 0) = CStr(.Item("VER_c2"))
                        If Not IsDBNull(.Item("VER_p2")) Then g1.TextMatrix(3, 1) = .Item("VER_p2").ToString

                        If Not IsDBNull(.Item("VER_c3")) Then g1.TextMatrix(4, 0) = CStr(.Item("VER_c3"))
                        If Not IsDBNull(.Item("VER_p3")) Then g1.TextMatrix(4, 1) = .Item("VER_p3").ToString

                        If Not IsDBNull(.Item("VER_c4")) Then g1.TextMatrix(5, 0) = CStr(.Item("VER_c4"))
                        If Not IsDBNull(.Item("VER_p4")) Then g1.TextMatrix(5, 1) = .Item("VER_p4").ToString

                        ' ToString turns a null field into an empty cell, so these need no null
                        ' check.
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

                    Me.GroupBox5.Visible = False
                    Me.GroupBox6.Visible = False
                    Me.GroupBox7.Visible = True

                    ' Row 0 is read before the count check below; if the table is empty the error
                    ' is ignored and the two combos keep their values.
                    Try

                        cboLstChrgsLN.SelectedValue = mdsDevice_IRM_LN.Tables(0).Rows(0).Item("lost")
                        cboLstHouseLN.SelectedValue = mdsDevice_IRM_LN.Tables(0).Rows(0).Item("lost_house")

                    Catch

                    End Try

                    If mdsDevice_IRM_LN.Tables(0).Rows.Count > 0 Then

                        ' -1 is the unset marker written by sbSaveData, shown as a blank number
                        ' and code.
                        If mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum1").ToString = "-1" Then
                            txtRev1.Text = ""
                            cboRev1.Text = ""
                        Else
                            txtRev1.Text = mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum1").ToString
                            cboRev1.SelectedValue = mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode1")
                        End If

                        If mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum2").ToString = "-1" Then
                            txtRev2.Text = ""
                            cboRev2.Text = ""
                        Else
                            txtRev2.Text = mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum2").ToString
                            cboRev2.SelectedValue = mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode2")
                        End If


                        If mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum3").ToString = "-1" Then
                            txtRev3.Text = ""
                            cboRev3.Text = ""
                        Else
                            txtRev3.Text = mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum3").ToString
                            cboRev3.SelectedValue = mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode3")
                        End If

                        If mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum4").ToString = "-1" Then
                            txtRev4.Text = ""
                            cboRev4.Text = ""
                        Else
                            txtRev4.Text = mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum4").ToString
                            cboRev4.SelectedValue = mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode4")
                        End If

                        If mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum5").ToString = "-1" Then
                            txtRev5.Text = ""
                            cboRev5.Text = ""
                        Else
                            txtRev5.Text = mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevNum5").ToString
                            cboRev5.SelectedValue = mdsDevice_IRM_LN.Tables(0).Rows(0).Item("RevCode5")
                        End If
                    End If


            End Select

        End With

    End Sub

    ''' <summary>
    ''' Only after loading, so selections made while building the list do not fill the screen early.
    ''' </summary>
    Private Sub lstAccType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAccType.SelectedIndexChanged

        If bFormLoaded Then Call sbFillScreen(lstAccType.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Keeps exactly one format checked: all items and rows are cleared, then the clicked item and
    ''' its row are marked used. bFormLoaded is turned off during this so the nested ItemCheck
    ''' events from SetItemChecked do nothing.
    ''' </summary>
    Private Sub lstAccType_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstAccType.ItemCheck

        Dim iCounter As Short

        If bFormLoaded Then
            bFormLoaded = False
            For iCounter = 0 To lstAccType.Items.Count - 1
                lstAccType.SetItemChecked(iCounter, False)
                mdsDevice_IRM.Tables(0).Rows(iCounter).Item("Is_Used") = False
            Next iCounter
            lstAccType.SetItemChecked(e.Index, True)
            ' Forcing Checked means clicking the checked item leaves it checked, so a format can
            ' be changed but not left unselected.
            e.NewValue = CheckState.Checked
            mdsDevice_IRM.Tables(0).Rows(e.Index).Item("Is_Used") = True
            bFormLoaded = True
        End If

    End Sub

    ''' <summary>
    ''' Copies every verification cell into the row of the selected format after any edit; this
    ''' depends on list indexes matching row indexes. Empty cells are written as empty text.
    ''' </summary>
    Private Sub g1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g1.AfterEdit
        If lstAccType.SelectedIndex < 0 Then Exit Sub
        With mdsDevice_IRM.Tables(0).Rows(lstAccType.SelectedIndex)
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
    ''' Copies every segment position cell into the selected format's row after any edit, the same
    ''' way as g1_AfterEdit.
    ''' </summary>
    Private Sub g2_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles g2.AfterEdit
        If lstAccType.SelectedIndex < 0 Then Exit Sub
        With mdsDevice_IRM.Tables(0).Rows(lstAccType.SelectedIndex)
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
    ''' Saves, then sends the device interface update code for the IRM type to the device server.
    ''' </summary>
    Private Sub pbUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.Click
        Call sbSaveData()
        Call Globals.DeviceServer.sbSend(enFNCodesToSRV.VM_TRANS_DEVICE_IF_UPDATE, csDevType)
    End Sub

    ''' <summary>
    ''' Adds a new format named by the user, starting from whatever the grids show. A cancelled or
    ''' empty input does nothing. Because of Option Compare Text, a name differing only in case from
    ''' an existing one, such as "IMAGE" for "Image", is rejected.
    ''' </summary>
    Private Sub pbAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAdd.Click

        Dim sName As String
        Dim dbRow As DataRow
        Dim iCounter As Short

        sName = InputBox(m_sMsg_33_Enter_the_name_of_the_new_format, m_sMsg_10_Add_Format)

        If sName <> "" Then
            For iCounter = 0 To lstAccType.Items.Count - 1
                If sName = lstAccType.Items.Item(iCounter) Then
                    MsgBox(m_sMsg_27_That_format_already_exists, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, m_sMsg_13_Invalid_entry)
                    Exit Sub
                End If
            Next iCounter

            ' The list item is added together with the table row so the two stay index for index.
            lstAccType.Items.Add(sName, False)
            dbRow = mdsDevice_IRM.Tables(0).NewRow
            dbRow.Item("DEVID") = Val(csIntNum)
            dbRow.Item("acnt_type") = sName
            dbRow.Item("is_used") = False
            dbRow.Item("VER_c1") = g1.TextMatrix(2, 0)
            ' An empty position cell is stored as null, and anything else as its Val number, so
            ' "3" becomes 3 and "3a" also 3.
            dbRow.Item("VER_p1") = IIf(g1.TextMatrix(2, 1) = "", DBNull.Value, Val(g1.TextMatrix(2, 1)))
            dbRow.Item("VER_c2") = g1.TextMatrix(3, 0)
            dbRow.Item("VER_p2") = IIf(g1.TextMatrix(3, 1) = "", DBNull.Value, Val(g1.TextMatrix(3, 1)))
            dbRow.Item("VER_c3") = g1.TextMatrix(4, 0)
            dbRow.Item("VER_p3") = IIf(g1.TextMatrix(4, 1) = "", DBNull.Value, Val(g1.TextMatrix(4, 1)))
            dbRow.Item("VER_c4") = g1.TextMatrix(5, 0)
            dbRow.Item("VER_p4") = IIf(g1.TextMatrix(5, 1) = "", DBNull.Value, Val(g1.TextMatrix(5, 1)))
            dbRow.Item("beg_seq") = g2.TextMatrix(2, 1)
            dbRow.Item("end_seq") = g2.TextMatrix(2, 2)
            dbRow.Item("beg_date") = g2.TextMatrix(3, 1)
            dbRow.Item("end_date") = g2.TextMatrix(3, 2)
            dbRow.Item("beg_time") = g2.TextMatrix(4, 1)
            dbRow.Item("end_time") = g2.TextMatrix(4, 2)
            dbRow.Item("beg_room") = g2.TextMatrix(5, 1)
            dbRow.Item("end_room") = g2.TextMatrix(5, 2)
            dbRow.Item("beg_money") = g2.TextMatrix(6, 1)
            dbRow.Item("end_money") = g2.TextMatrix(6, 2)
            mdsDevice_IRM.Tables(0).Rows.Add(dbRow)

            ' Selecting the new last item runs sbFillScreen for it. Enabling the grids afterwards
            ' overrides its disabling for names other than "Custom", so the new format can be
            ' edited.
            lstAccType.SetSelected(mdsDevice_IRM.Tables(0).Rows.Count - 1, True)
            g1.Enabled = True
            g2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter and leave handlers for each button swap between its "_C" and "_G" images from the
    ''' translation store.
    ''' </summary>
    Private Sub pbAdd_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAdd.MouseEnter
        Me.pbAdd.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_C")
    End Sub

    Private Sub pbAdd_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbAdd.MouseLeave
        Me.pbAdd.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_G")
    End Sub

    ''' <summary>
    ''' Deletes the selected format after confirmation; the five built-in formats are refused,
    ''' matched without regard to case.
    ''' </summary>
    Private Sub pbDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDel.Click

        Dim iIndex As Integer = lstAccType.SelectedIndex
        If iIndex < 0 Then Exit Sub

        Select Case LCase(CStr(mdsDevice_IRM.Tables(0).Rows(iIndex).Item("acnt_type")))
            Case "custom", "image", "lodgenet", "lodgenet_f", "lodgenet_e"
                MsgBox(m_sMsg_30_You_cannot_delete_this_format, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, _
                       m_sMsg_16_Invalid_Function)
                Exit Sub
        End Select

        If MsgBox(m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo, MsgBoxStyle.YesNo, m_sMsg_13_Delete_Format) _
        = vbYes Then
            ' The delete is written at once, so the table rows keep matching the list items.
            mdsDevice_IRM.Tables(0).Rows(iIndex).Delete()
            Call Globals.Tables.Update(mdsDevice_IRM, "DeviceInterface_IRM")
            lstAccType.Items.RemoveAt(iIndex)
        End If
    End Sub

    Private Sub pbDel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDel.MouseEnter
        Me.pbDel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbDel_C")
    End Sub

    Private Sub pbDel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDel.MouseLeave
        Me.pbDel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbDel_G")
    End Sub

    ''' <summary>
    ''' Saves, then redraws the screen from the saved data for the selected format.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click
        Call sbSaveData()
        Call sbFillScreen(lstAccType.SelectedIndex)
    End Sub

    Private Sub pbSave_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        Me.pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        Me.pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        Me.pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        Me.pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub

    Private Sub pbUpdate_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseEnter
        Me.pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub

    Private Sub pbUpdate_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseLeave
        Me.pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub

End Class
