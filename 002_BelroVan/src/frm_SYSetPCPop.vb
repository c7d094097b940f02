' A dialog that applies one SynXis plan code to the room types listed in a grid, or removes the
' room types' dependencies on it, depending on Mode. On load it fills the plan code, confirmation
' code and cancel code combos from lookup tables, then SetupGrid builds one grid row per record
' from SynXis.PCPopulateSelectGrid for mintPlanCodeID. On OK, ValidGrid checks the grid first,
' then the active seasons, discount code and plan code details are loaded. Each grid row then goes
' to PCPopulateUpdate once per season, or to RemoveSYRoomTypeDependencies, and tilde-delimited
' messages are sent through DeviceServer.sbSendSY. Mode and PlanCodeID need to be set before the
' form loads, because Load and SetupGrid read both. Option Compare Text makes string comparisons
' such as the <> "" tests case-insensitive.
Option Compare Text
Imports BelroVan.Business
Imports BelroVan.Business.SynXis
Imports BelroVan.Business.LanguageDictionary

Public Class frm_SYSetPCPop

    ' Language Resource Start:

    Public m_sMsg_8_Populate As String = "Populate"
    Public m_sMsg_8_UnAssign As String = "UnAssign"
    Public m_sMsg_22_Plan_Codes_RoomTypes As String = "Plan Codes / RoomTypes"

    Public m_sMsg_12_Update_Error As String = "Update Error"
    Public m_sMsg_64_Error_Valid_Synxis_Plancode_to_VM_Disc As String = "Error: Valid Synxis Plancode to VM DiscountCode lookup not found"

    Public m_sMsg_32_Error_Active_Seasons_not_found As String = "Error: Active Seasons not found!"
    Public m_sMsg_8_RoomType As String = "RoomType"
    Public m_sMsg_57_All_Default_Guarantee_Types_and_Cancel_ As String = "All Default Guarantee Types and Cancel Codes not selected"
    Public m_sMsg_37_Invalid_Allocation_Quantity_specified As String = "Invalid Allocation Quantity specified"
    Public m_sMsg_24_Invalid_Rate_information As String = "Invalid Rate information"

    Public m_sMsg_5_UC_APPLY As String = "APPLY"
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_5_UC_EX_RT As String = "EX RT"
    Public m_sMsg_7_UC_AMENITY As String = "AMENITY"
    Public m_sMsg_7_UC_N_ROOMS As String = "# ROOMS"
    Public m_sMsg_7_UC_N_ALLOC As String = "# ALLOC"
    Public m_sMsg_4_UC_RATE As String = "RATE"
    Public m_sMsg_11_UC_N_OF_GUESTS As String = "# OF GUESTS"
    Public m_sMsg_11_UC_ADDL_GUESTS As String = "ADDL GUESTS"
    Public m_sMsg_5_UC_ASGND As String = "ASGND"

    ' Language Resource End:

    Enum PopulateMode As Integer
        Populate = 0
        UnAssign = 1
    End Enum

    Private m_dtRT As DataTable
    Private m_dv As DataView
    ''' <summary>
    ''' Room type lookup with a blank ID 0 entry in front; SetupGrid turns it into the DataMap that
    ''' shows VM room type IDs in column 2 as names.
    ''' </summary>
    Private marrRoomType As ArrayList
    Private marrPlanCode As ArrayList
    ''' <summary>
    ''' Each combo gets its own list, because WinForms combos bound to the same list share one
    ''' selection position.
    ''' </summary>
    Private marrGTWD As ArrayList
    Private marrGTWE As ArrayList
    Private marrCPWD As ArrayList
    Private marrCPWE As ArrayList
    ''' <summary>
    ''' Read by Load to preselect the plan code and by SetupGrid to fetch rows;
    ''' cboPlanCode_SelectionChangeCommitted overwrites it.
    ''' </summary>
    Private mintPlanCodeID As Integer
    Private mintMode As PopulateMode = PopulateMode.Populate
    Public Property PlanCodeID() As Integer
        Get


            Return mintPlanCodeID


        End Get
        Set(ByVal Value As Integer)


            mintPlanCodeID = Value


        End Set
    End Property
    ''' <summary>
    ''' The setter rewrites the group caption from scratch and then appends the suffix, so setting
    ''' it repeatedly does not stack text; for UnAssign the caption becomes "UnAssign Synxis Plan
    ''' Codes / RoomTypes". Grid column visibility is decided only in SetupGrid, so a change made
    ''' after load leaves the rate columns as they were.
    ''' </summary>
    Public Property Mode() As PopulateMode
        Get


            Return mintMode


        End Get
        Set(ByVal Value As PopulateMode)


            mintMode = Value

            Select Case mintMode
                Case PopulateMode.Populate
                    GroupBox1.Text = m_sMsg_8_Populate
                    chkDefault.Visible = True
                    Label2.Visible = True
                    Label3.Visible = True
                    Label4.Visible = True
                    Label24.Visible = True
                    cboCPWD.Visible = True
                    cboCPWE.Visible = True
                    cboGTWD.Visible = True
                    cboGTWE.Visible = True

                Case PopulateMode.UnAssign
                    GroupBox1.Text = m_sMsg_8_UnAssign
                    chkDefault.Visible = False
                    Label2.Visible = False
                    Label3.Visible = False
                    Label4.Visible = False
                    Label24.Visible = False
                    cboCPWD.Visible = False
                    cboCPWE.Visible = False
                    cboGTWD.Visible = False
                    cboGTWE.Visible = False
            End Select
            GroupBox1.Text &= " Synxis " & m_sMsg_22_Plan_Codes_RoomTypes

        End Set
    End Property
    ''' <summary>
    ''' Each lookup group sits in its own Try, so if confirmation codes fail to load, the error is
    ''' shown and cancel codes still load. SetupGrid runs last so it sees the final Mode and plan
    ''' code.
    ''' </summary>
    Private Sub frm_SYSetPCPop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' The blank entry carries ID 0, so an unmatched or zero room type ID maps to empty text in
        ' the grid.
        marrRoomType.Insert(0, New Business.ComboArray("", 0))

        ' Plan codes get no blank entry, so the combo can only hold a real plan code ID.
        marrPlanCode = Business.Utility.BuildComboArray("SY_PlanCode", "PlanCode", "SY_PlanCodeID", "", "", "", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        cboPlanCode.SelectedValue = mintPlanCodeID
        ' get confirmation codes

        Try
            marrGTWD = Business.Utility.BuildComboArray("SY_ConfirmationCode", "ConfCode", "SY_ConfirmationCodeID", "", "", "", "ConfCode", True)
            ' The blank entry's ID of -1 means "not chosen"; ValidGrid rejects any value <= 0 when
            ' defaults are off, and a plan code change resets all four combos to it.
            marrGTWD.Insert(0, New Business.ComboArray("", -1))
            marrGTWE = Business.Utility.BuildComboArray("SY_ConfirmationCode", "ConfCode", "SY_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrGTWE.Insert(0, New Business.ComboArray("", -1))
            cboGTWD.DataSource = marrGTWD
            cboGTWD.DisplayMember = "Description"
            cboGTWD.ValueMember = "ID"
            cboGTWE.DataSource = marrGTWE
            cboGTWE.DisplayMember = "Description"
            cboGTWE.ValueMember = "ID"
        Catch ex As Exception
            MsgBox("Error loading Confirmation Codes:" & vbCrLf & ex.Message)
        End Try
        ' get cancel codes
        Try
            marrCPWD = Business.Utility.BuildComboArray("SY_CXLCode", "CodeDesc", "SY_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWD.Insert(0, New Business.ComboArray("", -1))
            marrCPWE = Business.Utility.BuildComboArray("SY_CXLCode", "CodeDesc", "SY_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWE.Insert(0, New Business.ComboArray("", -1))
            cboCPWD.DataSource = marrCPWD
            cboCPWD.DisplayMember = "Description"
            cboCPWD.ValueMember = "ID"
            cboCPWE.DataSource = marrCPWE
            cboCPWE.DisplayMember = "Description"
            cboCPWE.ValueMember = "ID"
        Catch ex As Exception
            MsgBox("Error loading Cancel Codes:" & vbCrLf & ex.Message)
        End Try
        ' Setting Checked to True raises chkDefault_CheckedChanged only if the value actually
        ' changes, and that handler disables the four override combos.
        chkDefault.Checked = True
        SetupGrid()

    End Sub

    ''' <summary>
    ''' Nothing is written unless ValidGrid returns an empty string, an active season exists and the
    ''' plan code maps to a discount code above 0. Each lookup failure shows a message and keeps the
    ''' dialog open.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim intRowCtr As Integer
        Dim rowSeason As DataRow
        Dim intVMRTID As Integer = 0
        Dim strError As String = ""
        Dim objDiscCodeID As Object
        Dim strSYPlanCode As String
        Dim strData As String
        Dim dtBDate As Date
        Dim dtEDate As Date

        strError = ValidGrid()
        If strError <> "" Then
            MsgBox(strError)
            Exit Sub
        End If

        ' The date range sent to SynXis runs from the accounting date to that date plus
        ' MaxGDSDays() days.
        dtBDate = Business.Utility.AccountingTimeStamp().Date
        dtEDate = Business.Utility.AccountingTimeStamp().Date.AddDays(MaxGDSDays())

        'AO Enhancement - Send RateInfo Update to Shell
        'Nothing is saved if no active Seasons Record is found on Shell
        Dim dtActiveSeasons As DataTable
        ' Season 0 is passed to fetch the active season view. Its rows supply SY_SeasonID,
        ' VMSeasonID and the weekday and weekend default code IDs used below.
        dtActiveSeasons = SynXis.GetSySeasonView(0)
        If dtActiveSeasons IsNot Nothing AndAlso dtActiveSeasons.Rows.Count > 0 Then
            objDiscCodeID = SynXis.GetDiscountCodeIDByPlanCodeID(cboPlanCode.SelectedValue)

            If objDiscCodeID > 0 Then
                strSYPlanCode = SynXis.GetPlanCodeByPlanCodeID(cboPlanCode.SelectedValue)
                ' Supplies the UpdateCRSStatus and UpdateCRSRates switches. If it returns no rows,
                ' no row is processed and no message is sent, yet the dialog still closes with OK.
                Dim dtPlanCodeInfo As DataTable = SynXis.GetPlanCodes("Where SY_PlanCodeID = " & CInt(cboPlanCode.SelectedValue))
                If dtPlanCodeInfo IsNot Nothing AndAlso dtPlanCodeInfo.Rows.Count > 0 Then


                    ' Row 0 is the header. The grid is read by row index, so a user sort does not
                    ' misalign rows. Columns: 0 SynXis room type ID, 1 apply flag, 2 VM room type
                    ' ID, 6 allocation, 7 rate, 8 guests, 9 additional guests.
                    For intRowCtr = 1 To grdSYRT.Rows.Count - 1
                        intVMRTID = grdSYRT.GetData(intRowCtr, 2)

                        ' Checked rows are populated with a final argument of False or unassigned.
                        ' In Populate mode unchecked rows still go through PCPopulateUpdate, but
                        ' with True.
                        If grdSYRT.GetData(intRowCtr, 1) Then
                            Select Case Mode
                                Case PopulateMode.Populate
                                    For Each rowSeason In dtActiveSeasons.Rows
                                        Try


                                            ' With chkDefault checked, guarantee and cancel codes
                                            ' come from the season row's weekday and weekend
                                            ' defaults; otherwise all four come from the combos
                                            ' for every season. A blank rate or guest cell is
                                            ' passed as 0. A failure is reported per season and
                                            ' the loop moves on to the next season.
                                            PCPopulateUpdate(cboPlanCode.SelectedValue, objDiscCodeID, rowSeason("SY_SeasonID"), rowSeason("VMSeasonID"), intVMRTID, grdSYRT.GetData(intRowCtr, 6), If(chkDefault.Checked, CInt(rowSeason("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), If(chkDefault.Checked, CInt(rowSeason("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), If(chkDefault.Checked, CInt(rowSeason("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), If(chkDefault.Checked, CInt(rowSeason("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), IIf(grdSYRT.GetDataDisplay(intRowCtr, 7) <> "", CDec(grdSYRT.GetData(intRowCtr, 7)), 0), IIf(grdSYRT.GetDataDisplay(intRowCtr, 8) <> "", CInt(grdSYRT.GetData(intRowCtr, 8)), 0), IIf(grdSYRT.GetDataDisplay(intRowCtr, 9) <> "", CDec(grdSYRT.GetData(intRowCtr, 9)), 0), False)


                                        Catch ex As Exception
                                            MsgBox(m_sMsg_12_Update_Error & ":" & ControlChars.CrLf & ex.Message)
                                        End Try
                                    Next

                                    'Hotel publication if Hotel Publication switch is enabled
                                    If Not IsDBNull(dtPlanCodeInfo.Rows(0).Item("UpdateCRSStatus")) _
                                    AndAlso CBool(dtPlanCodeInfo.Rows(0).Item("UpdateCRSStatus")) = True Then
                                        ' for the time being VM allows only a single day to send, for GDS hotel it's all record
                                        ' for CRS (Synxis), it's a range of bookings
                                        strData = Format(dtBDate.Date, "MM\/dd\/yy") & "~" 'Departure start date
                                        ' The escaped "\/" writes a literal slash whatever the
                                        ' culture's date separator is, so each date is sent as
                                        ' two-digit month/day/year.
                                        strData = strData & Format(dtEDate.Date, "MM\/dd\/yy") & "~" 'Departure end date
                                        strData = strData & intVMRTID & "~" 'Room type by vm rt
                                        strData = strData & "~" 'rate plan
                                        Business.Globals.DeviceServer.sbSendSY(Business.enFNCodesToSY.FnSY6004UpdateHotelPub, strData)
                                        strData = Format(dtBDate.Date, "MM\/dd\/yy") & "~" 'Departure start date
                                        strData = strData & Format(dtEDate.Date, "MM\/dd\/yy") & "~" 'Departure end date
                                        strData = strData & intVMRTID & "~" 'Room type by vm rt
                                        strData = strData & strSYPlanCode & "~" 'rate plan
                                        Business.Globals.DeviceServer.sbSendSY(Business.enFNCodesToSY.FnSY6007UpdateHotelPackRatePub, strData)
                                    End If

                                    'Hotel Rates Update for Synxis
                                    If Not IsDBNull(dtPlanCodeInfo.Rows(0).Item("UpdateCRSRates")) _
                                    AndAlso CBool(dtPlanCodeInfo.Rows(0).Item("UpdateCRSRates")) = True Then
                                        ' Also sent once per checked row, after the publication
                                        ' messages, and only when the plan code's rates switch is
                                        ' set.
                                        strData = Format(dtBDate.Date, "MM\/dd\/yy") & "~" 'Departure start date
                                        strData = strData & Format(dtEDate.Date, "MM\/dd\/yy") & "~" 'Departure end date
                                        strData = strData & intVMRTID & "~" 'Room type by vm rt
                                        strData = strData & strSYPlanCode & "~" 'rate plan
                                        strData = strData & "0~" 'SourceCodeid; 0 will update for all source
                                        Business.Globals.DeviceServer.sbSendSY(Business.enFNCodesToSY.FnSY6005UpdateHotelRates, strData)
                                    End If

                                Case PopulateMode.UnAssign
                                    ' Unassigning passes column 0, the SynXis room type ID, not
                                    ' the VM room type ID that Populate uses.
                                    RemoveSYRoomTypeDependencies(grdSYRT.GetData(intRowCtr, 0), cboPlanCode.SelectedValue)

                            End Select
                        Else
                            Dim rowData As DataRow
                            For Each rowData In dtActiveSeasons.Rows
                                Try

                                    Select Case Mode

                                        Case PopulateMode.Populate
                                            PCPopulateUpdate(cboPlanCode.SelectedValue, objDiscCodeID, rowData("SY_SeasonID"), rowData("VMSeasonID"), intVMRTID, grdSYRT.GetData(intRowCtr, 6), If(chkDefault.Checked, CInt(rowData("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), If(chkDefault.Checked, CInt(rowData("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), If(chkDefault.Checked, CInt(rowData("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), If(chkDefault.Checked, CInt(rowData("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), IIf(grdSYRT.GetDataDisplay(intRowCtr, 7) <> "", CDec(grdSYRT.GetData(intRowCtr, 7)), 0), IIf(grdSYRT.GetDataDisplay(intRowCtr, 8) <> "", CInt(grdSYRT.GetData(intRowCtr, 8)), 0), IIf(grdSYRT.GetDataDisplay(intRowCtr, 9) <> "", CDec(grdSYRT.GetData(intRowCtr, 9)), 0), True)

                                        ' Unchecked rows are left untouched in UnAssign mode.
                                        Case PopulateMode.UnAssign

                                    End Select
                                Catch ex As Exception
                                    MsgBox(m_sMsg_12_Update_Error & ":" & ControlChars.CrLf & ex.Message)
                                End Try
                            Next
                        End If
                    Next
                    ' InterfaceSDK: sent once, outside of the room type loop
                    Select Case Mode
                        ' AO Enhancement - Send RateInfo Update to Shell
                        Case PopulateMode.Populate
                            ' do following to ensure the ratePlan option is enabled for property
                            strData = Format(dtBDate.Date, "MM\/dd\/yy") & "~" 'Departure start date
                            strData = strData & Format(dtEDate.Date, "MM\/dd\/yy") & "~" 'Departure end date
                            strData = strData & "0~" 'all or specificied room type by vm rt; 0 will update for ALL roomtypes
                            strData = strData & strSYPlanCode & "~" 'rate plan
                            ' Sent once per OK after all rows, in Populate mode only, even when no
                            ' row was checked; room type 0 covers every room type.
                            Business.Globals.DeviceServer.sbSendSY(Business.enFNCodesToSY.FnSY6006UpdateHotelRInfLastUpDate, strData)

                    End Select
                End If

            Else
                ' Exiting here leaves the dialog open with nothing written.
                MsgBox(m_sMsg_64_Error_Valid_Synxis_Plancode_to_VM_Disc)
                Exit Sub
            End If
        Else
            MsgBox(m_sMsg_32_Error_Active_Seasons_not_found)
            Exit Sub
        End If


        ' The dialog returns OK once ValidGrid passed and the season and discount code lookups
        ' succeeded.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub
    ''' <summary>
    ''' Builds one message line per problem found; an empty result means the grid is valid. Only
    ''' checked rows are examined, and the combo check applies only when defaults are off.
    ''' </summary>
    Private Function ValidGrid() As String
        Dim strMsg As String = ""
        Dim intRowCtr As Integer
        If chkDefault.Checked Then

        Else
            ' Catches the -1 blank entry in any of the four combos.
            If cboGTWD.SelectedValue <= 0 OrElse cboGTWE.SelectedValue <= 0 OrElse cboCPWD.SelectedValue <= 0 OrElse cboCPWE.SelectedValue <= 0 Then
                strMsg &= m_sMsg_57_All_Default_Guarantee_Types_and_Cancel_ & ControlChars.CrLf
            End If
        End If

        For intRowCtr = 1 To grdSYRT.Rows.Count - 1
            If grdSYRT.GetData(intRowCtr, 1) Then
                ' OrElse short-circuits, so CInt runs only on a non-blank numeric cell. Allocation
                ' must be between 1 and the room count in column 5; with 10 rooms, 0 or 11 fails
                ' and 10 passes.
                If grdSYRT.GetDataDisplay(intRowCtr, 6) = "" OrElse Not IsNumeric(grdSYRT.GetData(intRowCtr, 6)) OrElse CInt(grdSYRT.GetData(intRowCtr, 6)) <= 0 OrElse CInt(grdSYRT.GetData(intRowCtr, 6)) > CInt(grdSYRT.GetData(intRowCtr, 5)) Then
                    ' Column 2's display text is the room type name from its DataMap, so the
                    ' message names the room type instead of its ID.
                    strMsg &= m_sMsg_8_RoomType & ": " & grdSYRT.GetDataDisplay(intRowCtr, 2) & " - " & m_sMsg_37_Invalid_Allocation_Quantity_specified & ControlChars.CrLf
                End If
                ' AndAlso binds tighter than OrElse, so each blank cell is skipped before its
                ' value is compared. Any negative rate, guest count or additional guest value
                ' flags the row, and zero is allowed.
                If (grdSYRT.GetDataDisplay(intRowCtr, 7) <> "" AndAlso CDec(grdSYRT.GetDataDisplay(intRowCtr, 7)) < 0) OrElse _
                (grdSYRT.GetDataDisplay(intRowCtr, 8) <> "" AndAlso grdSYRT.GetDataDisplay(intRowCtr, 8) < 0 OrElse grdSYRT.GetDataDisplay(intRowCtr, 9) <> "" AndAlso grdSYRT.GetDataDisplay(intRowCtr, 9) < 0) Then
                    strMsg &= m_sMsg_8_RoomType & ": " & grdSYRT.GetDataDisplay(intRowCtr, 2) & " - " & m_sMsg_24_Invalid_Rate_information & ControlChars.CrLf
                End If
            End If
        Next
        Return strMsg
    End Function

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' The four mouse handlers swap the button images for pictures held on frmSAM_pic: _B on enter,
    ''' _G on leave.
    ''' </summary>
    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave

        pbOK.Image = frmSAM_pic.pbOK_G.Image


    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter

        pbOK.Image = frmSAM_pic.pbOK_B.Image


    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave

        pbCancel.Image = frmSAM_pic.pbCancel_G.Image


    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter

        pbCancel.Image = frmSAM_pic.pbCancel_B.Image


    End Sub
    ''' <summary>
    ''' Rebuilds the grid for mintPlanCodeID and discards any checkbox or allocation edits. Row 0
    ''' holds the headers, and each data row corresponds to one record of m_dtRT.
    ''' </summary>
    Private Sub SetupGrid()

        Dim intRowCtr As Integer
        Dim arr As Business.ComboArray
        Dim ListDict As New Collections.Specialized.ListDictionary

        grdSYRT.Clear()
        ' Cutting to the header row first drops rows from a previous plan code before the new data
        ' is loaded.
        grdSYRT.Rows.Count = 1

        m_dtRT = SynXis.PCPopulateSelectGrid(mintPlanCodeID)

        m_dv = New DataView(m_dtRT)
        grdSYRT.Cols.Count = 11
        ' Rows.Add below appends beyond this preset count, and the count is trimmed afterwards:
        ' with 5 records the count goes 6, then 11 after the adds, then back to 6. Values are
        ' written to rows 1 through 5.
        grdSYRT.Rows.Count = m_dtRT.Rows.Count + 1
        'SY_RoomTypeID is kept in column 0, not displayed on grid
        grdSYRT.Cols(0).AllowEditing = False
        grdSYRT.Cols(0).Visible = False

        grdSYRT.Cols(1).AllowEditing = True
        grdSYRT.Cols(1).Visible = True

        grdSYRT.Cols(2).AllowEditing = False
        grdSYRT.Cols(3).AllowEditing = False
        grdSYRT.Cols(4).AllowEditing = False
        grdSYRT.Cols(5).AllowEditing = False
        grdSYRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSYRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSYRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSYRT.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSYRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdSYRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSYRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSYRT.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        grdSYRT.Cols(1).Width = 50
        grdSYRT.Cols(2).Width = 65
        grdSYRT.Cols(3).Width = 75
        grdSYRT.Cols(4).Width = 85
        grdSYRT.Cols(5).Width = 70
        grdSYRT.Cols(6).Width = 80
        grdSYRT.Cols(7).Width = 80
        grdSYRT.Cols(8).Width = 100
        grdSYRT.Cols(9).Width = 100

        grdSYRT(0, 1) = m_sMsg_5_UC_APPLY
        grdSYRT(0, 2) = m_sMsg_5_UC_VM_RT
        grdSYRT(0, 3) = m_sMsg_5_UC_EX_RT
        grdSYRT(0, 4) = m_sMsg_7_UC_AMENITY
        grdSYRT(0, 5) = m_sMsg_7_UC_N_ROOMS
        grdSYRT(0, 6) = m_sMsg_7_UC_N_ALLOC
        grdSYRT(0, 7) = m_sMsg_4_UC_RATE
        grdSYRT(0, 8) = m_sMsg_11_UC_N_OF_GUESTS
        grdSYRT(0, 9) = m_sMsg_11_UC_ADDL_GUESTS

        ' Rate and guest columns are only shown in Populate mode, decided at build time from the
        ' current Mode.
        grdSYRT.Cols(7).Visible = (Mode = PopulateMode.Populate)
        grdSYRT.Cols(8).Visible = (Mode = PopulateMode.Populate)
        grdSYRT.Cols(9).Visible = (Mode = PopulateMode.Populate)

        grdSYRT.Cols(10).AllowEditing = False
        grdSYRT.Cols(10).Width = 50
        grdSYRT(0, 10) = m_sMsg_5_UC_ASGND


        PaintGrid(grdSYRT, 0, 1, 0, grdSYRT.Cols.Count - 1, -1, -1, -1, -1)
        ' Users can sort on one column; pbOK_Click and ValidGrid read cells by current row
        ' position, so sorted rows stay consistent.
        grdSYRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdSYRT.ShowSortPosition = CType(3, C1.Win.C1FlexGrid.ShowSortPositionEnum)
        intRowCtr = 0
        grdSYRT.Cols(0).DataType = GetType(System.Int32)
        ' Columns 1 and 10 hold the apply and assigned flags as Booleans, which CBool reads in
        ' btnSelectAll_Click and pbOK_Click.
        grdSYRT.Cols(1).DataType = GetType(System.Boolean)
        grdSYRT.Cols(2).DataType = GetType(System.Int32)
        grdSYRT.Cols(3).DataType = GetType(System.String)
        grdSYRT.Cols(4).DataType = GetType(System.String)
        grdSYRT.Cols(5).DataType = GetType(System.Int32)
        grdSYRT.Cols(6).DataType = GetType(System.Int32)
        grdSYRT.Cols(7).DataType = GetType(System.Decimal)
        grdSYRT.Cols(8).DataType = GetType(System.Int32)
        grdSYRT.Cols(9).DataType = GetType(System.Decimal)
        grdSYRT.Cols(10).DataType = GetType(System.Boolean)


        Do While intRowCtr < m_dtRT.Rows.Count
            grdSYRT.Rows.Add()
            grdSYRT(intRowCtr + 1, 0) = CInt(m_dtRT.Rows(intRowCtr).Item("SY_RoomTypeID"))
            grdSYRT(intRowCtr + 1, 1) = CBool(m_dtRT.Rows(intRowCtr).Item("Selected"))
            grdSYRT(intRowCtr + 1, 2) = CInt(m_dtRT.Rows(intRowCtr).Item("VM_RoomTypeID"))
            grdSYRT(intRowCtr + 1, 3) = CStr(m_dtRT.Rows(intRowCtr).Item("SY_RoomType"))
            grdSYRT(intRowCtr + 1, 4) = CStr(m_dtRT.Rows(intRowCtr).Item("RoomQualifier"))
            ' Room count and allocation both start at NumRooms, so a row defaults to the full
            ' count, the highest allocation ValidGrid accepts.
            grdSYRT(intRowCtr + 1, 5) = CStr(m_dtRT.Rows(intRowCtr).Item("NumRooms"))
            grdSYRT(intRowCtr + 1, 6) = CStr(m_dtRT.Rows(intRowCtr).Item("NumRooms"))
            grdSYRT(intRowCtr + 1, 10) = CBool(m_dtRT.Rows(intRowCtr).Item("Assigned"))

            intRowCtr += 1
        Loop
        ' Trims the extra rows from the Rows.Add calls, leaving the header plus one row per
        ' record.
        grdSYRT.Rows.Count = intRowCtr + 1

        ' Maps each VM room type ID to its trimmed name. Column 2 then displays names while
        ' GetData still returns the ID passed to PCPopulateUpdate.
        For Each arr In marrRoomType
            ListDict.Add(arr.ID, Trim(arr.Description))
        Next
        grdSYRT.Cols(2).DataMap = ListDict
        grdSYRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdSYRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

    End Sub

    ''' <summary>
    ''' The override combos can only be edited when season defaults are not used.
    ''' </summary>
    Private Sub chkDefault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDefault.CheckedChanged
        If chkDefault.Checked Then
            cboCPWD.Enabled = False
            cboCPWE.Enabled = False
            cboGTWD.Enabled = False
            cboGTWE.Enabled = False
        Else
            cboCPWD.Enabled = True
            cboCPWE.Enabled = True
            cboGTWD.Enabled = True
            cboGTWE.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Works as a toggle: if every row is already checked, all rows are cleared, otherwise all are
    ''' checked. With 3 rows and 2 checked, all 3 become checked; clicking again clears them. On an
    ''' empty grid both loops do nothing.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim intRowCtr As Integer
        Dim blnAllSelected As Boolean = True

        For intRowCtr = 1 To grdSYRT.Rows.Count - 1
            If Not CBool(grdSYRT.GetData(intRowCtr, 1)) Then
                blnAllSelected = False
                Exit For
            End If
        Next

        For intRowCtr = 1 To grdSYRT.Rows.Count - 1
            ' Only rows whose flag differs are written, so rows already in the target state are
            ' left alone.
            If CBool(grdSYRT.GetData(intRowCtr, 1)) <> Not blnAllSelected Then
                grdSYRT.SetData(intRowCtr, 1, Not blnAllSelected)
            End If
        Next

    End Sub

    ''' <summary>
    ''' A committed plan change restores season defaults, blanks the four combos to -1 and rebuilds
    ''' the grid for the new plan code. Any edits made to the previous grid are lost.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted

        chkDefault.Checked = True ' default to true for every change of plan
        cboCPWD.SelectedValue = -1
        cboCPWE.SelectedValue = -1
        cboGTWD.SelectedValue = -1
        cboGTWE.SelectedValue = -1
        mintPlanCodeID = cboPlanCode.SelectedValue
        SetupGrid()
    End Sub
End Class
