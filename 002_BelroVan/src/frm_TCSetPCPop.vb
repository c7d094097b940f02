' Dialog that lists the room types returned by TravelClick.PCPopulateSelectGrid for one
' TravelClick plan code. In Populate mode it writes per-season allocation, rate and
' guarantee/cancel settings; in UnAssign mode it removes the plan code's room type dependencies.
' Callers should set PlanCodeID and Mode before the form loads. Load selects PlanCodeID in the
' plan code combo and builds the grid for it, and SetupGrid reads Mode to show or hide the rate
' columns. On OK the grid is validated, then every grid row is applied against every season row,
' and when the CRTravelClick license flag is on, task messages go out through
' Globals.DeviceServer.
Option Compare Text

Imports System.Collections.Specialized
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business.TravelClick


Public Class frm_TCSetPCPop
    Inherits System.Windows.Forms.Form
    Private m_dtRT As DataTable
    Private m_dv As DataView
    ''' <summary>
    ''' Room type lookup list with a blank entry of ID 0 at the front. SetupGrid turns it into the
    ''' DataMap for grid column 2, so Load must fill it before SetupGrid runs.
    ''' </summary>
    Private marrRoomType As ArrayList
    Private marrPlanCode As ArrayList
    Private marrGTWD As ArrayList
    Private marrGTWE As ArrayList
    Private marrCPWD As ArrayList
    Private marrCPWE As ArrayList
    Private mintPlanCodeID As Integer
    Private mintMode As PopulateMode = PopulateMode.Populate
    ''' <summary>
    ''' Populate writes season records for the plan code, and UnAssign removes room type
    ''' dependencies. The pbOK_Click branches and the controls shown in the Mode setter all key off
    ''' this value.
    ''' </summary>
    Public Enum PopulateMode
        Populate = 0
        UnAssign = 1
    End Enum

#Region "Properties"

    Public Property PlanCodeID() As Integer
        Get
            Return mintPlanCodeID
        End Get
        Set(ByVal Value As Integer)
            mintPlanCodeID = Value
        End Set
    End Property
    Public Property Mode() As PopulateMode
        Get
            Return mintMode
        End Get
        Set(ByVal Value As PopulateMode)
            mintMode = Value
            ' Each case assigns the group box text from scratch before the suffix below is
            ' appended, so setting Mode more than once never stacks the suffix. UnAssign hides the
            ' default checkbox and the four code combos because that path never reads them.
            Select Case mintMode
                Case PopulateMode.Populate
                    Me.GroupBox1.Text = "Populate"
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
                    Me.GroupBox1.Text = "UnAssign"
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
            GroupBox1.Text &= " Travel Click Plan Codes / RoomTypes"
        End Set
    End Property

#End Region


    Private Sub frm_TCSetPCPop_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The blank ID 0 entry lets a grid cell whose room type ID is 0 map to an empty
        ' description instead of a raw number.
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        marrRoomType.Insert(0, New ComboArray("", 0))
        marrPlanCode = Utility.BuildComboArray("TC_PlanCode", "PlanCode", "TC_PlanCodeID", "", "", "", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        ' This only shows the right plan code if PlanCodeID was set before the form loaded;
        ' otherwise it holds 0.
        cboPlanCode.SelectedValue = mintPlanCodeID
        Try
            ' Weekday and weekend guarantee combos get separate lists. Binding one list to both
            ' would share a binding position and make the two combos change selection together.
            ' The -1 blank entry means nothing chosen, which ValidGrid rejects when defaults are
            ' off.
            marrGTWD = Utility.BuildComboArray("TC_ConfirmationCode", "ConfCode", "TC_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrGTWD.Insert(0, New ComboArray("", -1))
            marrGTWE = Utility.BuildComboArray("TC_ConfirmationCode", "ConfCode", "TC_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrGTWE.Insert(0, New ComboArray("", -1))
            cboGTWD.DataSource = marrGTWD
            cboGTWD.DisplayMember = "Description"
            cboGTWD.ValueMember = "ID"
            cboGTWE.DataSource = marrGTWE
            cboGTWE.DisplayMember = "Description"
            cboGTWE.ValueMember = "ID"
        Catch ex As Exception
            MsgBox("Error loading Confirmation Codes:" & vbCrLf & ex.Message)
        End Try
        Try
            ' Cancel code lists follow the same pattern as the guarantee lists, ordered by
            ' ListOrderID, with -1 meaning nothing chosen.
            marrCPWD = Utility.BuildComboArray("TC_CXLCode", "CodeDesc", "TC_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWD.Insert(0, New ComboArray("", -1))
            marrCPWE = Utility.BuildComboArray("TC_CXLCode", "CodeDesc", "TC_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWE.Insert(0, New ComboArray("", -1))
            cboCPWD.DataSource = marrCPWD
            cboCPWD.DisplayMember = "Description"
            cboCPWD.ValueMember = "ID"
            cboCPWE.DataSource = marrCPWE
            cboCPWE.DisplayMember = "Description"
            cboCPWE.ValueMember = "ID"
        Catch ex As Exception
            MsgBox("Error loading Cancel Codes:" & vbCrLf & ex.Message)
        End Try
        ' Starting with defaults checked means each season's own guarantee and cancel codes are
        ' used until the user unchecks this box and picks overrides.
        chkDefault.Checked = True
        SetupGrid()
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim dr As DataRow
        Dim i As Integer
        Dim m_dt As DataTable
        Dim obj As Object
        Dim m_ResortCode As String
        Dim m_strErr As String
        Dim m_PlanCode As String
        Dim dtStart As Date
        Dim dtEnd As Date
        Dim lngTCRT As Integer = 0
        ' ValidGrid returns an empty string when everything passes; otherwise it returns all
        ' problems joined by line breaks, shown in one message before aborting.
        m_strErr = ValidGrid()
        If m_strErr <> "" Then
            MsgBox(m_strErr)
            Exit Sub
        End If
        dtStart = Utility.AccountingTimeStamp.Date
        ' The window is inclusive of the accounting date. For example, if MaxGDSDays returns 365,
        ' dtEnd is 364 days after dtStart, covering 365 days.
        dtEnd = dtStart.AddDays(MaxGDSDays() - 1)
        m_dt = TravelClick.GetTCSeasonView(0)
        ' No season rows means nothing can be written, so the dialog stays open with an error.
        If Not (m_dt Is Nothing) AndAlso m_dt.Rows.Count > 0 Then
            ' obj holds the discount code ID mapped to the plan code. Any value of 0 or below is
            ' treated as a missing mapping and stops the update.
            obj = TravelClick.GetDiscountCodeIDByPlanCodeID(CInt(cboPlanCode.SelectedValue))
            If obj > 0 Then
                m_PlanCode = TravelClick.GetPlancodebyPlancodeId(CInt(cboPlanCode.SelectedValue))
                Dim dttcp As DataTable = TravelClick.GetPlanCodes("Where TC_PlanCodeID = " & CInt(cboPlanCode.SelectedValue))
                If Not (dttcp Is Nothing) AndAlso dttcp.Rows.Count > 0 Then
                    ' Row 0 is the header, so data rows run from 1 to Rows.Count - 1. lngTCRT is
                    ' read from column 2, the room type ID column that carries the DataMap.
                    For i = 1 To grdTCRT.Rows.Count - 1
                        lngTCRT = grdTCRT.GetData(i, 2)
                        ' Column 1 is the APPLY checkbox, and checked rows follow the chosen mode.
                        If CBool(grdTCRT.GetData(i, 1)) Then
                            Select Case Mode
                                Case PopulateMode.Populate
                                    For Each dr In m_dt.Rows
                                        Try
                                            ' Season rows with TC_SeasonID of 0 or less are
                                            ' skipped.
                                            If CInt(dr.Item("TC_SeasonID")) > 0 Then
                                                ' Guarantee and cancel codes come from the season
                                                ' row when defaults are checked, otherwise from the
                                                ' four combos. Empty rate, guest count and
                                                ' additional guest cells are sent as 0. The final
                                                ' False marks this as an applied row, unlike the
                                                ' True used for unchecked rows below.
                                                TravelClick.PCPopulateUpdate(CInt(cboPlanCode.SelectedValue), obj, dr.Item("TC_SeasonID"), dr.Item("VMSeasonID"), lngTCRT, grdTCRT.GetData(i, 6), If(chkDefault.Checked, CInt(dr.Item("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), If(chkDefault.Checked, CInt(dr.Item("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), If(chkDefault.Checked, CInt(dr.Item("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), If(chkDefault.Checked, CInt(dr.Item("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), CDec(IIf(grdTCRT.GetDataDisplay(i, 7) <> "", CDec(grdTCRT.GetData(i, 7)), 0)), CInt(IIf(grdTCRT.GetDataDisplay(i, 8) <> "", CInt(grdTCRT.GetData(i, 8)), 0)), CDec(IIf(grdTCRT.GetDataDisplay(i, 9) <> "", CDec(grdTCRT.GetData(i, 9)), 0)), False)
                                            End If
                                        Catch ex As Exception
                                            ' The Try is per season row, so one failed update
                                            ' shows a message and the loop continues with the next
                                            ' season.
                                            MsgBox("Update Error:" & vbCrLf & ex.Message)
                                        End Try
                                    Next

                                    If Globals.LicenseKey.CRTravelClick Then
                                        'A CR is an additional room request originating from the CRS. A new CR is a request for one additional room
                                        'if we receive two CRs then this should translate into two ARs being sent and two rooms taken from the BelroVan  inventory.
                                        'In order to convert the new CR into a new AR we send two tasks: 6004 and 6007.
                                        'Task 6004 adds one room at the RACK rate to the overall inventory.

                                        If Not IsDBNull(dttcp.Rows(0).Item("UpdateCRSStatus")) Then
                                            If CBool(dttcp.Rows(0).Item("UpdateCRSStatus")) Then
                                                ' The MM\/dd\/yy pattern escapes the slash so it
                                                ' stays a literal slash whatever the culture's date
                                                ' separator. For room type 12 the 6004 payload reads
                                                ' start~end~12~RACK~, and the 6007 payload puts the
                                                ' plan code in place of RACK.
                                                m_ResortCode = Format(dtStart.Date, "MM\/dd\/yy") & "~"
                                                m_ResortCode &= Format(dtEnd.Date, "MM\/dd\/yy") & "~"
                                                m_ResortCode &= CStr(lngTCRT) & "~" & "RACK" & "~"
                                                Globals.DeviceServer.sbSendTC(enFNCodesToTC._6004_Change_in_inventory_for_roomtype_and_dates, m_ResortCode)
                                                m_ResortCode = Format(dtStart.Date, "MM\/dd\/yy") & "~"
                                                m_ResortCode &= Format(dtEnd.Date, "MM\/dd\/yy") & "~"
                                                m_ResortCode &= CStr(lngTCRT) & "~" & m_PlanCode & "~"
                                                Globals.DeviceServer.sbSendTC(enFNCodesToTC._6007_Change_in_additional_room_inventory, m_ResortCode)
                                            End If
                                        End If

                                        ' The rate task sends the plan code with a trailing 0
                                        ' field. These status and rate tasks go out once per
                                        ' applied grid row, after all seasons for that row are
                                        ' written.
                                        If Not IsDBNull(dttcp.Rows(0).Item("UpdateCRSRates")) Then
                                            If CBool(dttcp.Rows(0).Item("UpdateCRSRates")) Then
                                                m_ResortCode = Format(dtStart.Date, "MM\/dd\/yy") & "~"
                                                m_ResortCode &= Format(dtEnd.Date, "MM\/dd\/yy") & "~"
                                                m_ResortCode &= CStr(lngTCRT) & "~" & m_PlanCode & "~"
                                                m_ResortCode &= "0" & "~"
                                                Globals.DeviceServer.sbSendTC(enFNCodesToTC._6005_Change_in_rates_for_roomtype_and_dates, m_ResortCode)
                                            End If
                                        End If
                                    End If

                                Case PopulateMode.UnAssign
                                    ' Column 0 holds the hidden TC_RoomTypeID, not the room type
                                    ' ID in column 2 that the populate path uses.
                                    RemoveTCRoomTypeDependencies(grdTCRT.GetData(i, 0), CInt(cboPlanCode.SelectedValue))
                            End Select
                        Else
                            ' Unchecked rows are still written in Populate mode, flagged with True
                            ' as the last argument. UnAssign leaves unchecked rows untouched.
                            For Each dr In m_dt.Rows
                                Try
                                    Select Case Mode
                                        Case PopulateMode.Populate
                                            If CInt(dr.Item("TC_SeasonID")) > 0 Then
                                                TravelClick.PCPopulateUpdate(CInt(cboPlanCode.SelectedValue), obj, dr.Item("TC_SeasonID"), dr.Item("VMSeasonID"), lngTCRT, grdTCRT.GetData(i, 6), If(chkDefault.Checked, CInt(dr.Item("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), If(chkDefault.Checked, CInt(dr.Item("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), If(chkDefault.Checked, CInt(dr.Item("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), If(chkDefault.Checked, CInt(dr.Item("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), CDec(IIf(grdTCRT.GetDataDisplay(i, 7) <> "", CDec(grdTCRT.GetData(i, 7)), 0)), CInt(IIf(grdTCRT.GetDataDisplay(i, 8) <> "", CInt(grdTCRT.GetData(i, 8)), 0)), CDec(IIf(grdTCRT.GetDataDisplay(i, 9) <> "", CDec(grdTCRT.GetData(i, 9)), 0)), True)
                                            End If
                                        Case PopulateMode.UnAssign
                                    End Select

                                Catch ex As Exception
                                    MsgBox("Update Error:" & vbCrLf & ex.Message)
                                End Try
                            Next
                        End If
                    Next

                    ' The 6006 task is sent once after all rows, with room type 0 in place of a
                    ' specific room type ID.
                    If Mode = PopulateMode.Populate Then
                        If Globals.LicenseKey.CRTravelClick Then
                            m_ResortCode = Format(dtStart.Date, "MM\/dd\/yy") & "~"
                            m_ResortCode &= Format(dtEnd.Date, "MM\/dd\/yy") & "~"
                            m_ResortCode &= "0" & "~" & m_PlanCode & "~"
                            Globals.DeviceServer.sbSendTC(enFNCodesToTC._6006_Change_in_additional_room_inventory, m_ResortCode)
                        End If
                    End If
                End If

            Else
                MsgBox("Error: Valid Travel Click Plancode to VM DiscountCode lookup not found")
                Exit Sub
            End If
        Else
            MsgBox("Error: Active Seasons not found!")
            Exit Sub
        End If
        ' The dialog returns OK once validation passes and the season and discount code lookups
        ' succeed.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Allocation and rate checks apply only to rows with APPLY checked, and they run in both
    ''' modes.
    ''' </summary>
    Private Function ValidGrid() As String
        Dim i As Integer
        Dim m_strErr As String = ""
        If Not chkDefault.Checked Then
            ' The -1 blank entries fail the greater-than-zero test, so all four combos must hold a
            ' real code when defaults are off.
            If cboGTWD.SelectedValue <= 0 OrElse cboGTWE.SelectedValue <= 0 OrElse cboCPWD.SelectedValue <= 0 OrElse cboCPWE.SelectedValue <= 0 Then
                m_strErr &= "All Default Guarantee Types and Cancel Codes not selected" & vbCrLf
            End If
        End If
        For i = 1 To grdTCRT.Rows.Count - 1
            If CBool(grdTCRT.GetData(i, 1)) Then
                ' The allocation must be a positive number no larger than the room count in column
                ' 5. For example, with 10 rooms, an allocation of 12 or 0 is rejected and 10
                ' passes.
                If grdTCRT.GetDataDisplay(i, 6) = "" OrElse Not IsNumeric(grdTCRT.GetData(i, 6)) OrElse CInt(grdTCRT.GetData(i, 6)) <= 0 OrElse CInt(grdTCRT.GetData(i, 6)) > CInt(grdTCRT.GetData(i, 5)) Then
                    m_strErr &= "RoomType: " & grdTCRT.GetDataDisplay(i, 2) & " - Invalid Allocation Quantity specified" & vbCrLf
                End If

                ' Rate, guest and additional guest cells may be empty, which pbOK_Click turns into
                ' 0, but any value entered must not be negative.
                If (grdTCRT.GetDataDisplay(i, 7) <> "" AndAlso CDec(grdTCRT.GetDataDisplay(i, 7)) < 0) OrElse (grdTCRT.GetDataDisplay(i, 8) <> "" AndAlso (CDbl(grdTCRT.GetDataDisplay(i, 8)) < 0)) OrElse (grdTCRT.GetDataDisplay(i, 9) <> "" AndAlso (CDbl(grdTCRT.GetDataDisplay(i, 9)) < 0)) Then
                    m_strErr &= "RoomType: " & grdTCRT.GetDataDisplay(i, 2) & " - Invalid Rate information" & vbCrLf
                End If
            End If

        Next
        ValidGrid = m_strErr
    End Function

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        ' Hover images come from the shared frmSAM_pic form; the G image is restored on leave and
        ' the B image is shown on enter.
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch for mintPlanCodeID, which Load and a plan code change both
    ''' call. Every grid column is in a fixed order that pbOK_Click and ValidGrid read by index.
    ''' </summary>
    Private Sub SetupGrid()
        Dim RTarr As New ListDictionary
        Dim rt_Arr As ComboArray
        Dim i As Integer
        grdTCRT.Clear()
        grdTCRT.Rows.Count = 1
        m_dtRT = TravelClick.PCPopulateSelectGrid(mintPlanCodeID)
        m_dv = New DataView(m_dtRT)
        grdTCRT.Cols.Count = 11
        ' The grid is pre-sized to one header row plus one row per data row.
        grdTCRT.Rows.Count = m_dtRT.Rows.Count + 1
        grdTCRT.Cols(0).AllowEditing = False
        grdTCRT.Cols(0).Visible = False
        grdTCRT.Cols(1).AllowEditing = True
        grdTCRT.Cols(1).Visible = True
        grdTCRT.Cols(2).AllowEditing = False
        grdTCRT.Cols(3).AllowEditing = False
        grdTCRT.Cols(4).AllowEditing = False
        grdTCRT.Cols(5).AllowEditing = False
        grdTCRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTCRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdTCRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdTCRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdTCRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter
        grdTCRT.Cols(1).Width = 50
        grdTCRT.Cols(2).Width = 65
        grdTCRT.Cols(3).Width = 75
        grdTCRT.Cols(4).Width = 85
        grdTCRT.Cols(5).Width = 70
        grdTCRT.Cols(6).Width = 80
        grdTCRT.Cols(7).Width = 80
        grdTCRT.Cols(8).Width = 100
        grdTCRT.Cols(9).Width = 100
        grdTCRT(0, 1) = "APPLY"
        grdTCRT(0, 2) = "VM RT"
        grdTCRT(0, 3) = "TC RT"
        grdTCRT(0, 4) = "AMENITY"
        grdTCRT(0, 5) = "# ROOMS"
        grdTCRT(0, 6) = "# ALLOC"
        grdTCRT(0, 7) = "RATE"
        grdTCRT(0, 8) = "# OF GUESTS"
        grdTCRT(0, 9) = "ADDL GUESTS"
        ' Rate and guest columns are only meaningful when populating, so they are hidden in
        ' UnAssign mode. This is why Mode must be set before SetupGrid runs.
        grdTCRT.Cols(7).Visible = (Mode = PopulateMode.Populate)
        grdTCRT.Cols(8).Visible = (Mode = PopulateMode.Populate)
        grdTCRT.Cols(9).Visible = (Mode = PopulateMode.Populate)
        grdTCRT.Cols(10).AllowEditing = False
        grdTCRT.Cols(10).Width = 50
        grdTCRT(0, 10) = "ASGND"
        PaintGrid(grdTCRT, 0, 1, 0, grdTCRT.Cols.Count - 1, -1, -1, -1, -1)
        grdTCRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdTCRT.ShowSortPosition = ShowSortPositionEnum.Both
        i = 0
        grdTCRT.Cols(0).DataType = GetType(Integer)
        grdTCRT.Cols(1).DataType = GetType(Boolean)
        grdTCRT.Cols(2).DataType = GetType(Integer)
        grdTCRT.Cols(3).DataType = GetType(String)
        grdTCRT.Cols(4).DataType = GetType(String)
        grdTCRT.Cols(5).DataType = GetType(Integer)
        grdTCRT.Cols(6).DataType = GetType(Integer)
        grdTCRT.Cols(7).DataType = GetType(Decimal)
        grdTCRT.Cols(8).DataType = GetType(Integer)
        grdTCRT.Cols(9).DataType = GetType(Decimal)
        grdTCRT.Cols(10).DataType = GetType(Boolean)
        Do While i < m_dtRT.Rows.Count
            ' Rows.Add appends rows beyond the pre-sized count, while the writes below go to rows
            ' 1 to n that already exist. Column 6 starts equal to column 5, so an untouched row
            ' allocates every room.
            grdTCRT.Rows.Add()
            grdTCRT(i + 1, 0) = CInt(m_dtRT.Rows(i).Item("TC_RoomTypeID"))
            grdTCRT(i + 1, 1) = CBool(m_dtRT.Rows(i).Item("Selected"))
            grdTCRT(i + 1, 2) = CInt(m_dtRT.Rows(i).Item("VM_RoomTypeID"))
            grdTCRT(i + 1, 3) = CStr(m_dtRT.Rows(i).Item("TC_RoomType"))
            grdTCRT(i + 1, 4) = CStr(m_dtRT.Rows(i).Item("RoomQualifier"))
            grdTCRT(i + 1, 5) = CStr(m_dtRT.Rows(i).Item("NumRooms"))
            grdTCRT(i + 1, 6) = CStr(m_dtRT.Rows(i).Item("NumRooms"))
            grdTCRT(i + 1, 10) = CBool(m_dtRT.Rows(i).Item("Assigned"))
            i += 1
        Loop
        ' Trims the extra rows added in the loop, leaving exactly one header row plus one row per
        ' data row.
        grdTCRT.Rows.Count = i + 1
        For Each rt_Arr In marrRoomType
            ' ListDictionary.Add throws on a duplicate key, so the room type list must not repeat
            ' an ID.
            RTarr.Add(rt_Arr.ID, Trim(rt_Arr.Description))
        Next
        ' The map makes column 2 display the trimmed room type description while the cell keeps
        ' the integer ID that pbOK_Click reads.
        grdTCRT.Cols(2).DataMap = RTarr
        grdTCRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdTCRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
    End Sub


    Private Sub chkDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefault.CheckedChanged
        ' The override combos are editable only when defaults are off, matching the values
        ' pbOK_Click and ValidGrid use.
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

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim i As Integer
        Dim status As Boolean = True
        ' If every row is already checked, status stays True and all rows are cleared; if any row
        ' is unchecked, all rows are checked. For example, with three rows and one unchecked, all
        ' three end up checked.
        For i = 1 To grdTCRT.Rows.Count - 1
            If CBool(grdTCRT.GetData(i, 1)) = False Then
                status = False
                Exit For
            End If
        Next
        For i = 1 To grdTCRT.Rows.Count - 1
            ' Only cells that differ are written, leaving already-matching rows unchanged.
            If CBool(grdTCRT.GetData(i, 1)) <> Not status Then
                grdTCRT.SetData(i, 1, Not status)
            End If
        Next
    End Sub

    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        ' Reverting to defaults also disables the override combos through
        ' chkDefault_CheckedChanged. The combos are reset to their -1 blank entries so the
        ' previous plan code's choices do not carry over.
        chkDefault.Checked = True
        cboCPWD.SelectedValue = -1
        cboCPWE.SelectedValue = -1
        cboGTWD.SelectedValue = -1
        cboGTWE.SelectedValue = -1
        ' The new plan code must be stored before SetupGrid, which loads the grid for
        ' mintPlanCodeID.
        mintPlanCodeID = cboPlanCode.SelectedValue
        SetupGrid()
    End Sub
End Class
