' Dialog that either applies a plan code to room types across every active season or removes the
' plan code from chosen room types, depending on Mode. Callers set PlanCodeID and Mode before the
' form loads, because Load preselects the plan code and SetupGrid reads both to build the grid. On
' OK, ValidGrid checks the combos and grid. pbOK_Click then walks every grid row and writes it
' through EZ_Yield for each season. When the license allows, it also sends CRS messages to the
' device server for a date window starting at the accounting date. Picking another plan code
' resets the code overrides and rebuilds the grid.
Option Compare Text
Imports BelroVan.Business
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Collections.Specialized
Imports C1.Win.C1FlexGrid

Public Class frm_EYSetPCPop
    Inherits Form

    ''' <summary>
    ''' Source table for the grid, reloaded by SetupGrid each time the plan code changes; grid rows
    ''' are filled from it by position.
    ''' </summary>
    Private m_dtRT As DataTable
    Private m_dv As DataView

    ''' <summary>
    ''' Room-type list used only as the display map for grid column 2, so that column shows names
    ''' instead of IDs.
    ''' </summary>
    Private marrRoomType As ArrayList
    Private marrPlanCode As ArrayList
    Private marrGTWD As ArrayList
    Private marrGTWE As ArrayList
    ''' <summary>
    ''' The weekday and weekend lists are built as separate instances even though they come from the
    ''' same query, so each combo binds to its own list and keeps its own selection.
    ''' </summary>
    Private marrCPWD As ArrayList
    Private marrCPWE As ArrayList

    Private mintPlanCodeID As Integer

    ''' <summary>
    ''' Defaults to Populate, so a caller that never sets Mode gets the full editing layout.
    ''' </summary>
    Private mintMode As PopulateMode = PopulateMode.Populate

    ''' <summary>
    ''' Populate writes plan-code data for room types; UnAssign only removes the plan code from the
    ''' checked room types.
    ''' </summary>
    Public Enum PopulateMode
        Populate = 0
        UnAssign = 1
    End Enum

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Read by Load and SetupGrid, so it must be set before the form is shown to preselect the plan
    ''' code and fill the grid.
    ''' </summary>
    Public Property PlanCodeID() As Integer
        Get
            Return mintPlanCodeID
        End Get
        Set(ByVal Value As Integer)
            mintPlanCodeID = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter touches controls, so it only works after InitializeComponent has run in the
    ''' constructor.
    ''' </summary>
    Public Property Mode() As PopulateMode
        Get
            Return mintMode
        End Get
        Set(ByVal Value As PopulateMode)
            mintMode = Value
            ' UnAssign hides the default checkbox, the four code combos and their labels, since
            ' removing a plan code uses none of them.
            Select Case mintMode
                Case PopulateMode.Populate
                    GroupBox1.Text = "Populate"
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
                    GroupBox1.Text = "UnAssign"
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
            ' The mode word is set first and the suffix appended, e.g. "UnAssign EZ_Yield Plan
            ' Codes / RoomTypes".
            GroupBox1.Text &= " EZ_Yield Plan Codes / RoomTypes"
        End Set
    End Property

    ''' <summary>
    ''' Fills every list before SetupGrid runs, because SetupGrid needs marrRoomType to build the
    ''' column 2 display map.
    ''' </summary>
    Private Sub frm_EYSetPCPop_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' A blank entry with ID 0 is added so room-type IDs with no name still map to an empty
        ' string in the grid.
        marrRoomType.Insert(0, New ComboArray("", 0))

        marrPlanCode = Utility.BuildComboArray("EY_PlanCode", "PlanCode", "EY_PlanCodeID", "", "", "", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        ' Preselects the plan code passed in through PlanCodeID; the combo's
        ' SelectionChangeCommitted does not fire for this programmatic set.
        cboPlanCode.SelectedValue = mintPlanCodeID

        Try
            marrGTWD = Utility.BuildComboArray("EY_ConfirmationCode", "ConfCode", "EY_ConfirmationCodeID", "", "", "", "ConfCode", True)
            ' Blank entries use ID -1, so ValidGrid's "<= 0" test treats an untouched combo as no
            ' selection.
            marrGTWD.Insert(0, New ComboArray("", -1))

            marrGTWE = Utility.BuildComboArray("EY_ConfirmationCode", "ConfCode", "EY_ConfirmationCodeID", "", "", "", "ConfCode", True)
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
            ' Cancel codes are loaded in their own Try, so a failure here still leaves the
            ' confirmation-code combos usable, and the reverse.
            marrCPWD = Utility.BuildComboArray("EY_CXLCode", "CodeDesc", "EY_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWD.Insert(0, New ComboArray("", -1))

            marrCPWE = Utility.BuildComboArray("EY_CXLCode", "CodeDesc", "EY_CXLCodeID", "", "", "", "ListOrderID", True)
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

        ' Defaults start on, so season-level codes are used unless the user opts out and picks all
        ' four overrides.
        chkDefault.Checked = True
        SetupGrid()
    End Sub

    ''' <summary>
    ''' Does nothing beyond showing the errors when validation fails. Otherwise it closes with OK
    ''' even after the season or discount-code lookup fails, once the message is shown.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim i As Integer
        Dim strError As String
        Dim intRTID As Integer = 0
        Dim dtSeasons As DataTable
        Dim dr As DataRow
        Dim intDisCodeID As Object
        Dim dtmMinDate As Date
        Dim dtmMaxDate As Date

        strError = ValidGrid()

        If strError <> "" Then
            MsgBox(strError)
        Else

            ' The CRS window runs from the accounting date for MaxGDSDays days inclusive: with a
            ' date of day D and 365 days, the max date is D plus 364.
            dtmMinDate = Utility.AccountingTimeStamp().Date
            dtmMaxDate = dtmMinDate.AddDays(EZ_Yield.MaxGDSDays() - 1)

            dtSeasons = EZ_Yield.GetEYSeasonView(0)
            If Not dtSeasons Is Nothing AndAlso dtSeasons.Rows.Count > 0 Then
                ' A plan code must resolve to a discount code above zero before anything is
                ' written, since every PCPopulateUpdate call passes that ID.
                intDisCodeID = EZ_Yield.GetDiscountCodeIDByPlanCodeID(CInt(cboPlanCode.SelectedValue))
                If intDisCodeID > 0 Then
                    Dim strPlanCode As String
                    Dim strValue As String
                    Dim dtPlanCodes As DataTable

                    strPlanCode = EZ_Yield.GetPlanCodeByPlanCodeID(CType(cboPlanCode.SelectedValue, Integer))

                    ' The plan-code row supplies the UpdateCRSStatus and UpdateCRSRates flags that
                    ' decide which CRS messages are sent.
                    dtPlanCodes = EZ_Yield.GetPlanCodes("Where EY_PlanCodeID = " & CInt(cboPlanCode.SelectedValue))
                    If Not dtPlanCodes Is Nothing AndAlso dtPlanCodes.Rows.Count > 0 Then
                        ' Row 0 is the header, so data rows start at 1; sorting the grid does not
                        ' matter because each row carries its own IDs.
                        For i = 1 To grdILRT.Rows.Count - 1
                            ' Column 2 holds the VM room-type ID, and this is the ID passed to
                            ' PCPopulateUpdate and to the CRS messages.
                            intRTID = CType(grdILRT.GetData(i, 2), Integer)
                            ' Column 1 is the APPLY checkbox; checked and unchecked rows take
                            ' different paths below.
                            If grdILRT.GetData(i, 1) Then
                                Select Case Mode
                                    Case PopulateMode.Populate
                                        For Each dr In dtSeasons.Rows
                                            ' Each season has its own Try, so one failed update
                                            ' shows a message and the remaining seasons are still
                                            ' written.
                                            Try
                                                If CType(dr("EY_SeasonID"), Integer) > 0 Then
                                                    ' With defaults on, each season's own weekday and
                                                    ' weekend codes are used; otherwise the four combo
                                                    ' values apply to every season. Blank rate, guest or
                                                    ' extra-guest cells are sent as 0. The final
                                                    ' argument False marks an applied row.
                                                    EZ_Yield.PCPopulateUpdate(CType(cboPlanCode.SelectedValue, Integer), CType(intDisCodeID, Integer), CType(dr("EY_SeasonID"), Integer), CType(dr("VMSeasonID"), Integer), intRTID, CType(grdILRT.GetData(i, 6), Integer), If(chkDefault.Checked, CType(dr("WD_ConfirmCodeID"), Integer), CType(cboGTWD.SelectedValue, Integer)), If(chkDefault.Checked, CType(dr("WE_ConfirmCodeID"), Integer), CType(cboGTWE.SelectedValue, Integer)), If(chkDefault.Checked, CType(dr("WD_CXLCodeID"), Integer), CType(cboCPWD.SelectedValue, Integer)), If(chkDefault.Checked, CType(dr("WE_CXLCodeID"), Integer), CType(cboCPWE.SelectedValue, Integer)), CDec(IIf(grdILRT.GetDataDisplay(i, 7) <> "", CType(grdILRT.GetData(i, 7), Decimal), 0)), CInt(IIf(grdILRT.GetDataDisplay(i, 8) <> "", CType(grdILRT.GetData(i, 8), Integer), 0)), CDec(IIf(grdILRT.GetDataDisplay(i, 9) <> "", CType(grdILRT.GetData(i, 9), Decimal), 0)), False)
                                                End If
                                            Catch ex As Exception
                                                MsgBox("Update Error:" & vbCrLf & ex.Message)
                                            End Try
                                        Next dr

                                        ' CRS messages are sent once per applied room type, only
                                        ' with the CREZ_Yield license, and only as the plan code's
                                        ' own flags allow.
                                        If Globals.LicenseKey.CREZ_Yield Then
                                            If Not IsDBNull(dtPlanCodes.Rows(0)("UpdateCRSStatus")) AndAlso dtPlanCodes.Rows(0)("UpdateCRSStatus") Then
                                                '--- Trigger CRS Update
                                                '--- FCode 6004
                                                strValue = Format(dtmMinDate.Date, "MM\/dd\/yy") & "~"
                                                ' Fields are joined with "~"; the backslash in the
                                                ' format keeps a literal slash whatever the
                                                ' culture's date separator, giving e.g.
                                                ' "MM/dd/yy~MM/dd/yy~RTID~~" with an empty plan-code
                                                ' field for the rooms message.
                                                strValue &= Format(dtmMaxDate.Date, "MM\/dd\/yy") & "~"
                                                strValue &= CStr(intRTID) & "~" & "~"
                                                Globals.DeviceServer.sbSendEY(enFNCodesToEY.CRS_UpdateRooms, strValue)

                                                '--- Send 6007 FCode to trigger RO Creation / Update
                                                strValue = Format(dtmMinDate.Date, "MM\/dd\/yy") & "~"
                                                ' The RO message has the same layout as the rooms
                                                ' message but carries the plan code text in the
                                                ' fourth field.
                                                strValue &= Format(dtmMaxDate.Date, "MM\/dd\/yy") & "~"
                                                strValue &= CStr(intRTID) & "~" & strPlanCode & "~"
                                                Globals.DeviceServer.sbSendEY(enFNCodesToEY.CRS_POP_UpdateRO, strValue)
                                            End If

                                            If Not IsDBNull(dtPlanCodes.Rows(0)("UpdateCRSRates")) AndAlso dtPlanCodes.Rows(0)("UpdateCRSRates") Then
                                                '--- Trigger CRS Update
                                                '--- FCode 6005
                                                strValue = Format(dtmMinDate.Date, "MM\/dd\/yy") & "~"
                                                ' The rates message adds a trailing "0~" field after
                                                ' the plan code.
                                                strValue &= Format(dtmMaxDate.Date, "MM\/dd\/yy") & "~"
                                                strValue &= CStr(intRTID) & "~" & strPlanCode & "~"
                                                strValue &= "0~"
                                                Globals.DeviceServer.sbSendEY(enFNCodesToEY.CRS_UpdateRates, strValue)
                                            End If
                                        End If

                                    Case PopulateMode.UnAssign
                                        ' UnAssign uses column 0, the EY room-type ID, not the VM
                                        ' ID from column 2 used elsewhere.
                                        EZ_Yield.RemoveEYRoomTypeDependencies(CType(grdILRT.GetData(i, 0), Integer), CType(cboPlanCode.SelectedValue, Integer))
                                End Select
                            Else
                                ' Unchecked rows are still written in Populate mode through the
                                ' same call, with the final argument True instead of False;
                                ' UnAssign leaves them untouched.
                                For Each dr In dtSeasons.Rows
                                    Try
                                        Select Case Mode
                                            Case PopulateMode.Populate
                                                If CType(dr("EY_SeasonID"), Integer) > 0 Then
                                                    EZ_Yield.PCPopulateUpdate(CType(cboPlanCode.SelectedValue, Integer), CType(intDisCodeID, Integer), CType(dr("EY_SeasonID"), Integer), CType(dr("VMSeasonID"), Integer), intRTID, CType(grdILRT.GetData(i, 6), Integer), If(chkDefault.Checked, CType(dr("WD_ConfirmCodeID"), Integer), CType(cboGTWD.SelectedValue, Integer)), If(chkDefault.Checked, CType(dr("WE_ConfirmCodeID"), Integer), CType(cboGTWE.SelectedValue, Integer)), If(chkDefault.Checked, CType(dr("WD_CXLCodeID"), Integer), CType(cboCPWD.SelectedValue, Integer)), If(chkDefault.Checked, CType(dr("WE_CXLCodeID"), Integer), CType(cboCPWE.SelectedValue, Integer)), CDec(IIf(grdILRT.GetDataDisplay(i, 7) <> "", CType(grdILRT.GetData(i, 7), Decimal), 0)), CInt(IIf(grdILRT.GetDataDisplay(i, 8) <> "", CType(grdILRT.GetData(i, 8), Integer), 0)), CDec(IIf(grdILRT.GetDataDisplay(i, 9) <> "", CType(grdILRT.GetData(i, 9), Decimal), 0)), True)
                                                End If
                                            Case PopulateMode.UnAssign

                                        End Select
                                    Catch ex As Exception
                                        MsgBox("Update Error:" & vbCrLf & ex.Message)
                                    End Try
                                Next dr
                            End If
                        Next i
                        ' A single availability message for the whole plan code follows the loop,
                        ' with "0" in the room-type field instead of a specific ID.
                        If Mode = PopulateMode.Populate AndAlso Globals.LicenseKey.CREZ_Yield Then
                            '--- Trigger CRS Update
                            '--- FCode 6006
                            strValue = Format(dtmMinDate.Date, "MM\/dd\/yy") & "~"
                            strValue &= Format(dtmMaxDate.Date, "MM\/dd\/yy") & "~"
                            strValue &= "0~" & strPlanCode & "~"
                            Globals.DeviceServer.sbSendEY(enFNCodesToEY.CRS_POP_UpdateRateAvailability, strValue)
                        End If
                    End If
                Else
                    MsgBox("Error: Valid Travel Click Plancode to VM DiscountCode lookup not found")
                End If
            Else
                MsgBox("Error: Active Seasons not found!")
            End If

            ' Reached whenever validation passed, so the caller sees OK even when a lookup message
            ' was shown above.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns every problem found, one per line; an empty string means the input is acceptable and
    ''' pbOK_Click may proceed.
    ''' </summary>
    Private Function ValidGrid() As String
        Dim i As Integer
        Dim strErrors As String = ""

        ' Overrides are only checked when defaults are off. Load turns defaults on and UnAssign
        ' hides the checkbox, so in UnAssign this check is normally skipped.
        If chkDefault.Checked = False Then
            '--- Check Confirmation / Cxl Code Def
            If cboGTWD.SelectedValue <= 0 OrElse cboGTWE.SelectedValue <= 0 OrElse _
                    cboCPWD.SelectedValue <= 0 OrElse cboCPWE.SelectedValue <= 0 Then
                ' A blank combo holds -1, so any untouched override fails here.
                strErrors &= "All Default Guarantee Types and Cancel Codes not selected" & vbCrLf
            End If
        End If

        ' Only checked rows are validated, and each failure names the room type by the display
        ' text of column 2.
        For i = 1 To grdILRT.Rows.Count - 1
            If grdILRT.GetData(i, 1) Then
                '--- Check Allocation Rule
                If grdILRT.GetDataDisplay(i, 6) = "" OrElse Not IsNumeric(grdILRT.GetData(i, 6)) OrElse CType(grdILRT.GetData(i, 6), Integer) <= 0 OrElse CType(grdILRT.GetData(i, 6), Integer) > CType(grdILRT.GetData(i, 5), Integer) Then
                    ' Allocation must be a whole number from 1 up to the room count in column 5.
                    ' With 10 rooms, an allocation of 12 or 0 is rejected.
                    strErrors &= "RoomType: " & grdILRT.GetDataDisplay(i, 2) & " - Invalid Allocation Quantity specified" & vbCrLf
                End If

                '--- Rate Values Check
                If (grdILRT.GetDataDisplay(i, 7) <> "" AndAlso CType(grdILRT.GetDataDisplay(i, 7), Decimal) < 0) OrElse _
                        (grdILRT.GetDataDisplay(i, 8) <> "" AndAlso CType(grdILRT.GetDataDisplay(i, 8), Double) < 0) OrElse _
                        (grdILRT.GetDataDisplay(i, 9) <> "" AndAlso CType(grdILRT.GetDataDisplay(i, 9), Double) < 0) Then
                    ' Rate, guest and extra-guest cells may be blank, but any value given must not
                    ' be negative.
                    strErrors &= "RoomType: " & grdILRT.GetDataDisplay(i, 2) & " - Invalid Rate information" & vbCrLf
                End If
            End If
        Next i

        Return strErrors
    End Function

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The OK and Cancel buttons swap between two images held on frmSAM_pic for a hover effect.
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
    ''' Rebuilds the grid from scratch for mintPlanCodeID, so any unsaved checkbox or allocation
    ''' edits are lost when the plan code changes.
    ''' </summary>
    Private Sub SetupGrid()
        Dim i As Integer
        Dim dict As New ListDictionary()
        grdILRT.Clear()
        ' Leaves only the header row so that no rows from the previous plan code survive.
        grdILRT.Rows.Count = 1

        m_dtRT = EZ_Yield.PCPopulateSelectGrid(mintPlanCodeID)
        m_dv = New DataView(m_dtRT)
        grdILRT.Cols.Count = 11
        ' Columns 6 to 9 are not locked, so allocation, rate and guest counts stay editable.
        ' Columns 0 and 2 to 5 are read-only.
        grdILRT.Rows.Count = m_dtRT.Rows.Count + 1

        grdILRT.Cols(0).AllowEditing = False
        grdILRT.Cols(0).Visible = False
        grdILRT.Cols(1).AllowEditing = True
        grdILRT.Cols(1).Visible = True

        grdILRT.Cols(2).AllowEditing = False

        grdILRT.Cols(3).AllowEditing = False
        grdILRT.Cols(4).AllowEditing = False
        grdILRT.Cols(5).AllowEditing = False

        grdILRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdILRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdILRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter

        grdILRT.Cols(1).Width = 50
        grdILRT.Cols(2).Width = 65
        grdILRT.Cols(3).Width = 75
        grdILRT.Cols(4).Width = 85
        grdILRT.Cols(5).Width = 70
        grdILRT.Cols(6).Width = 80
        grdILRT.Cols(7).Width = 80
        grdILRT.Cols(8).Width = 100
        grdILRT.Cols(9).Width = 100

        grdILRT.SetData(0, 1, "APPLY")
        grdILRT.SetData(0, 2, "VM RT")
        grdILRT.SetData(0, 3, "EY RT")
        grdILRT.SetData(0, 4, "AMENITY")
        grdILRT.SetData(0, 5, "# ROOMS")
        grdILRT.SetData(0, 6, "# ALLOC")
        grdILRT.SetData(0, 7, "RATE")
        grdILRT.SetData(0, 8, "# OF GUESTS")
        grdILRT.SetData(0, 9, "ADDL GUESTS")

        ' Rate and guest columns only show in Populate mode, so Mode must already be set when this
        ' runs.
        grdILRT.Cols(7).Visible = (Mode = PopulateMode.Populate)
        grdILRT.Cols(8).Visible = (Mode = PopulateMode.Populate)
        grdILRT.Cols(9).Visible = (Mode = PopulateMode.Populate)

        grdILRT.Cols(10).AllowEditing = False
        grdILRT.Cols(10).Width = 50
        grdILRT.SetData(0, 10, "ASGND")

        PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)

        ' Sorting is allowed because pbOK_Click and ValidGrid read each row's IDs from its own
        ' cells, not from the table by position.
        grdILRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdILRT.ShowSortPosition = ShowSortPositionEnum.Both

        i = 0
        ' Column types make column 1 and column 10 checkboxes and let numeric cells be read back
        ' with CType in pbOK_Click.
        grdILRT.Cols(0).DataType = GetType(System.Int32)
        grdILRT.Cols(1).DataType = GetType(System.Boolean)
        grdILRT.Cols(2).DataType = GetType(System.Int32)
        grdILRT.Cols(3).DataType = GetType(System.String)
        grdILRT.Cols(4).DataType = GetType(System.String)
        grdILRT.Cols(5).DataType = GetType(System.Int32)
        grdILRT.Cols(6).DataType = GetType(System.Int32)
        grdILRT.Cols(7).DataType = GetType(System.Decimal)
        grdILRT.Cols(8).DataType = GetType(System.Int32)
        grdILRT.Cols(9).DataType = GetType(System.Decimal)
        grdILRT.Cols(10).DataType = GetType(System.Boolean)

        ' Each table row i lands in grid row i + 1 below the header.
        Do While (i < m_dtRT.Rows.Count)

            grdILRT.Rows.Add()
            grdILRT.SetData(i + 1, 0, CInt(m_dtRT.Rows(i).Item("EY_RoomTypeID")))
            grdILRT.SetData(i + 1, 1, CBool(m_dtRT.Rows(i).Item("Selected")))
            grdILRT.SetData(i + 1, 2, CInt(m_dtRT.Rows(i).Item("VM_RoomTypeID")))
            grdILRT.SetData(i + 1, 3, CStr(m_dtRT.Rows(i).Item("EY_RoomType")))
            grdILRT.SetData(i + 1, 4, CStr(m_dtRT.Rows(i).Item("RoomQualifier")))
            grdILRT.SetData(i + 1, 5, CStr(m_dtRT.Rows(i).Item("NumRooms")))
            ' Allocation starts equal to the room count, which is the largest value ValidGrid
            ' accepts.
            grdILRT.SetData(i + 1, 6, CStr(m_dtRT.Rows(i).Item("NumRooms")))
            grdILRT.SetData(i + 1, 10, CBool(m_dtRT.Rows(i).Item("Assigned")))

            i = i + 1
        Loop

        ' Trims the grid to the header plus one row per table row, dropping the empty rows
        ' appended by Rows.Add.
        grdILRT.Rows.Count = i + 1

        Dim marr As ComboArray
        For Each marr In marrRoomType
            ' Keys must be unique, because ListDictionary.Add rejects a duplicate ID.
            dict.Add(marr.ID, Trim(marr.Description))
        Next

        ' Column 2 keeps the integer ID for reading while showing the trimmed room-type name.
        grdILRT.Cols(2).DataMap = dict

        grdILRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
    End Sub

    ''' <summary>
    ''' The four override combos are only enabled while defaults are off, matching the rule
    ''' ValidGrid enforces.
    ''' </summary>
    Private Sub chkDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefault.CheckedChanged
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
    ''' Toggles the whole APPLY column: with 3 rows and 2 checked, all become checked; pressing
    ''' again clears all three. An empty grid changes nothing.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim i As Integer
        Dim blnAllChecked As Boolean = True

        For i = 1 To grdILRT.Rows.Count - 1
            If Not CBool(grdILRT.GetData(i, 1)) Then
                blnAllChecked = False
                Exit For
            End If
        Next

        For i = 1 To grdILRT.Rows.Count - 1
            ' Only cells whose value differs from the target are written.
            If Not CBool(grdILRT.GetData(i, 1)) = Not blnAllChecked Then
                grdILRT.SetData(i, 1, Not blnAllChecked)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fires only on user selection, not on the programmatic set in Load. It puts the overrides
    ''' back to defaults and blanks, then reloads the grid for the new plan code.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        chkDefault.Checked = True
        cboCPWD.SelectedValue = -1
        cboCPWE.SelectedValue = -1
        cboGTWD.SelectedValue = -1
        cboGTWE.SelectedValue = -1

        ' Stored before SetupGrid, which reads mintPlanCodeID to fetch the rows.
        mintPlanCodeID = CInt(cboPlanCode.SelectedValue)
        SetupGrid()
    End Sub

End Class
