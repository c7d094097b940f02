' A dialog that applies one plan code to a set of room types, either writing rate, allocation and
' code records for each season or removing room type assignments. Load fills the plan code,
' confirmation code and cancel code lookups, then SetupGrid builds the room type grid for
' mintPlanCodeID. OK runs ValidGrid, then walks every grid row against every season row and calls
' the update or removal methods; in Populate mode it also sends tilde-delimited messages through
' Globals.DeviceServer when either license flag is on. PlanCodeID and Mode should be set before
' the form loads, because Load and SetupGrid both read them.
Option Compare Text

Imports System.Collections.Specialized
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid

Public Class frm_SM_SetPCPop
    Inherits System.Windows.Forms.Form
#Region "Form Variables"

    ''' <summary>
    ''' Room type rows for the current plan code, reloaded by SetupGrid on load and whenever the
    ''' plan code selection changes; m_dv is rebuilt over it each time.
    ''' </summary>
    Private m_dtRT As DataTable
    Private m_dv As DataView

    ''' <summary>
    ''' Room type lookup whose IDs and descriptions become the data map for grid column 2, with a
    ''' blank entry of ID 0 at the front.
    ''' </summary>
    Private marrRoomType As ArrayList
    Private marrPlanCode As ArrayList
    ''' <summary>
    ''' cboGTWD, cboGTWE, cboCPWD and cboCPWE each get their own list, even when two lists hold the
    ''' same codes, because combos bound to one shared list within a form's binding context share a
    ''' currency manager and would move their selections together.
    ''' </summary>
    Private marrGTWD As ArrayList
    Private marrGTWE As ArrayList
    Private marrCPWD As ArrayList
    Private marrCPWE As ArrayList

    ''' <summary>
    ''' Plan code whose room types the grid shows; set through PlanCodeID before loading and
    ''' replaced when the user commits a new plan code.
    ''' </summary>
    Private mintPlanCodeID As Integer

    ''' <summary>
    ''' The initializer sets the field directly without running the Mode setter, so the group box
    ''' caption and control visibility keep their designer state unless Mode is assigned.
    ''' </summary>
    Dim mintMode As PopulateMode = PopulateMode.Populate

    Enum PopulateMode
        Populate
        UnAssign
    End Enum
#End Region
#Region "Form Properties"
    Public Property PlanCodeID() As Integer
        Get
            Return mintPlanCodeID
        End Get
        Set(ByVal Value As Integer)
            mintPlanCodeID = Value
        End Set
    End Property

    ''' <summary>
    ''' Besides storing the mode, the setter shows the default checkbox and the four override combos
    ''' with their labels for Populate and hides them for UnAssign, because removal uses none of
    ''' those values.
    ''' </summary>
    Public Property Mode() As PopulateMode
        Get
            Return mintMode
        End Get
        Set(ByVal Value As PopulateMode)
            mintMode = Value

            Select Case (mintMode)
                Case PopulateMode.Populate
                    GroupBox1.Text = "Populate"
                    Me.chkDefault.Visible = True
                    Me.Label2.Visible = True
                    Me.Label3.Visible = True
                    Me.Label4.Visible = True
                    Me.Label24.Visible = True
                    cboCPWD.Visible = True
                    cboCPWE.Visible = True
                    cboGTWD.Visible = True
                    cboGTWE.Visible = True
                Case PopulateMode.UnAssign
                    GroupBox1.Text = "UnAssign"
                    Me.chkDefault.Visible = False
                    Me.Label2.Visible = False
                    Me.Label3.Visible = False
                    Me.Label4.Visible = False
                    Me.Label24.Visible = False
                    cboCPWD.Visible = False
                    cboCPWE.Visible = False
                    cboGTWD.Visible = False
                    cboGTWE.Visible = False
            End Select

            ' Appended after the Select, so every assignment rebuilds the caption from the mode
            ' word instead of adding the suffix again.
            GroupBox1.Text += " SiteMinder Plan Codes / RoomTypes"

        End Set
    End Property
#End Region
#Region "Form Events"
    Private Sub frm_SM_SetPCPop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Loaded first because SetupGrid, called at the end of Load, builds the column 2 data map
        ' from this list.
        marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)

        ' ID 0 maps to an empty description, so a room type ID of 0 shows as a blank cell.
        marrRoomType.Insert(0, New ComboArray("", 0))

        marrPlanCode = Business.Utility.BuildComboArray("SM_PlanCode", "PlanCode", "SM_PlanCodeID", "", "", "", "PlanCode", True)

        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"

        ' Preselects the plan code passed in through PlanCodeID; SetupGrid later queries with the
        ' same ID, so the combo and grid start in step.
        cboPlanCode.SelectedValue = mintPlanCodeID

        Try
            marrGTWD = Business.Utility.BuildComboArray("SM_ConfirmationCode", "ConfCode", "SM_ConfirmationCodeID", "", "", "", "ConfCode", True)
            ' The blank entry uses -1 rather than 0, so ValidGrid's check for values of 0 or less
            ' treats an empty override as not chosen.
            marrGTWD.Insert(0, New ComboArray("", -1))
            marrGTWE = Business.Utility.BuildComboArray("SM_ConfirmationCode", "ConfCode", "SM_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrGTWE.Insert(0, New ComboArray("", -1))

            cboGTWD.DataSource = marrGTWD
            cboGTWD.DisplayMember = "Description"
            cboGTWD.ValueMember = "ID"

            cboGTWE.DataSource = marrGTWE
            cboGTWE.DisplayMember = "Description"
            cboGTWE.ValueMember = "ID"
        Catch ex As Exception
            ' A load failure is only reported; the form still opens, and the combos stay unbound.
            MsgBox("Error loading Confirmation Codes:" & vbCrLf & ex.Message)
        End Try

        Try
            marrCPWD = Business.Utility.BuildComboArray("SM_CXLCode", "CodeDesc", "SM_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWD.Insert(0, New ComboArray("", -1))
            marrCPWE = Business.Utility.BuildComboArray("SM_CXLCode", "CodeDesc", "SM_CXLCodeID", "", "", "", "ListOrderID", True)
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

        ' When this changes the checked state, chkDefault_CheckedChanged disables the override
        ' combos, so season defaults are used until the user unchecks it.
        Me.chkDefault.Checked = True

        Call SetupGrid()
    End Sub

    ''' <summary>
    ''' Only checked rows are validated. The method then needs at least one season row and a
    ''' discount code mapped to the plan code, or it shows a message and leaves the dialog open. For
    ''' each grid row it either writes per-season records (Populate) or removes the assignment
    ''' (UnAssign).
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim intRow As Integer
        Dim dtSeason As DataTable
        Dim drSeason As DataRow

        Dim strValid As String

        Dim intRoomTypeID As Integer = 0
        Dim objDiscountCodeID As Object

        strValid = ValidGrid()

        If strValid <> "" Then
            MsgBox(strValid)
            Exit Sub
        End If
        ' The date window runs from the accounting date for MaxGDSDays days inclusive; if
        ' MaxGDSDays returns 365, the end date is the start date plus 364 days.
        Dim dtSMStartDate As Date = (Business.Utility.AccountingTimeStamp()).Date
        Dim dtSMEndDate As Date = dtSMStartDate.AddDays(SiteMinder.MaxGDSDays() - 1)

        dtSeason = SiteMinder.GetSMSeasonView(0)
        If Not dtSeason Is Nothing AndAlso dtSeason.Rows.Count > 0 Then
            ' The value is held as Object and compared with 0; a result of 0 or less skips all
            ' work and reports the missing lookup.
            objDiscountCodeID = SiteMinder.GetDiscountCodeIDByPlanCodeID(cboPlanCode.SelectedValue)
            If objDiscountCodeID > 0 Then
                'Handle SM_Plancode to VM_Discountcodes
                Dim strPlancode As String = SiteMinder.GetPlancodebyPlancodeId(cboPlanCode.SelectedValue)
                ' The first row of this result supplies the UpdateCRSStatus and UpdateCRSRates
                ' flags read for each checked room type. If no row comes back, no rows are
                ' processed and the dialog still closes with OK.
                Dim dtSMPlanCodeCRS As DataTable = SiteMinder.GetPlanCodes("Where SM_PlanCodeID = " & CInt(cboPlanCode.SelectedValue))

                If Not dtSMPlanCodeCRS Is Nothing AndAlso dtSMPlanCodeCRS.Rows.Count > 0 Then
                    ' Row 0 is the header. Column 0 holds the SM room type ID, 1 the apply flag, 2
                    ' the VM room type ID, 6 the allocation, and 7 to 9 the rate, guest count and
                    ' additional guest amount.
                    For intRow = 1 To grdGRRT.Rows.Count - 1
                        intRoomTypeID = grdGRRT.GetData(intRow, 2)

                        ' In Populate mode, checked and unchecked rows go through the same update
                        ' call and differ only in the final flag, False for checked rows and True
                        ' for unchecked ones. In UnAssign mode only checked rows are touched.
                        If CBool(grdGRRT.GetData(intRow, 1)) Then
                            Select Case Mode
                                Case PopulateMode.Populate
                                    For Each drSeason In dtSeason.Rows()
                                        Try
                                            ' Season rows with an SM_SeasonID of 0 or less are
                                            ' skipped and get no records.
                                            If CInt(drSeason("SM_SeasonID")) > 0 Then
                                                ' With chkDefault checked, the four codes come from
                                                ' the season row; otherwise the four combo values
                                                ' apply to every season. Blank rate, guest and
                                                ' additional guest cells are sent as 0.
                                                SiteMinder.PCPopulateUpdate(cboPlanCode.SelectedValue, objDiscountCodeID, drSeason("SM_SeasonID"), drSeason("VMSeasonID"), intRoomTypeID, grdGRRT.GetData(intRow, 6), _
                                                        If((chkDefault.Checked), CInt(drSeason("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), _
                                                        If((chkDefault.Checked), CInt(drSeason("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), _
                                                        If((chkDefault.Checked), CInt(drSeason("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), _
                                                        If((chkDefault.Checked), CInt(drSeason("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), _
                                                        IIf((grdGRRT.GetDataDisplay(intRow, 7) <> ""), CDec(grdGRRT.GetData(intRow, 7)), 0), _
                                                        IIf((grdGRRT.GetDataDisplay(intRow, 8) <> ""), CInt(grdGRRT.GetData(intRow, 8)), 0), _
                                                        IIf((grdGRRT.GetDataDisplay(intRow, 9) <> ""), CDec(grdGRRT.GetData(intRow, 9)), 0), _
                                                        False)
                                            End If
                                        Catch Exc As Exception
                                            ' Each season has its own Try, so one failed update
                                            ' shows a message and the loop goes on to the
                                            ' remaining seasons and rows.
                                            MsgBox("Update Error:" & vbNewLine & Exc.Message)
                                        End Try
                                    Next
                                    'Handle SM_Plancode to VM_Discountcodes
                                    If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then
                                        ' Sent once per checked room type after its seasons are
                                        ' written. The dates are formatted with an escaped slash
                                        ' so the separator is always a literal slash, whatever the
                                        ' culture, giving for example start~end~12~~ for room type
                                        ' 12.
                                        If Not IsDBNull(dtSMPlanCodeCRS.Rows(0).Item("UpdateCRSStatus")) Then
                                            If CBool(dtSMPlanCodeCRS.Rows(0).Item("UpdateCRSStatus")) Then
                                                Dim StrMsg As String = Format((dtSMStartDate).Date, "MM\/dd\/yy") & "~"
                                                StrMsg &= Format((dtSMEndDate).Date, "MM\/dd\/yy") & "~" & intRoomTypeID & "~"
                                                StrMsg = StrMsg & "" & "~"
                                                Globals.DeviceServer.sbSendSM(Business.enFNCodesToSM.SendCRS_Rates_Avalibility_Request, StrMsg)

                                                ' The coverage decision message carries the plan
                                                ' code after the room type, such as
                                                ' start~end~12~CODE~.
                                                StrMsg = Format((dtSMStartDate).Date, "MM\/dd\/yy") & "~"
                                                StrMsg &= Format((dtSMEndDate).Date, "MM\/dd\/yy") & "~"
                                                StrMsg &= "" & intRoomTypeID & "~" & strPlancode & "~"
                                                Globals.DeviceServer.sbSendSM(Business.enFNCodesToSM.Process_CRS_Receive_Coverage_Decision, StrMsg)
                                            End If
                                        End If
                                        ' The rate message has the same shape as the coverage
                                        ' message plus a trailing 0~ field.
                                        If Not IsDBNull(dtSMPlanCodeCRS.Rows(0).Item("UpdateCRSRates")) Then
                                            If CBool(dtSMPlanCodeCRS.Rows(0).Item("UpdateCRSRates")) Then
                                                Dim StrMsg As String = Format((dtSMStartDate).Date, "MM\/dd\/yy") & "~"
                                                StrMsg &= Format((dtSMEndDate).Date, "MM\/dd\/yy") & "~"
                                                StrMsg = StrMsg & "" & intRoomTypeID & "~" & strPlancode & "~"
                                                StrMsg = StrMsg & "0" & "~"
                                                Globals.DeviceServer.sbSendSM(Business.enFNCodesToSM.Process_CRS_Receive_Rate, StrMsg)
                                            End If
                                        End If
                                    End If

                                Case PopulateMode.UnAssign
                                    ' Removal is keyed by column 0, the SM room type ID, while the
                                    ' update path uses the VM room type ID from column 2.
                                    SiteMinder.RemoveSMRoomTypeDependencies(grdGRRT.GetData(intRow, 0), cboPlanCode.SelectedValue)
                            End Select
                        Else
                            'Handle SM_Plancode to VM_Discountcodes
                            For Each drSeason In dtSeason.Rows()
                                Try
                                    ' Unchecked rows are also written in Populate mode, flagged
                                    ' True, using the allocation and rate cells exactly as they
                                    ' stand, because ValidGrid never inspects unchecked rows.
                                    Select Case (Mode)
                                        Case PopulateMode.Populate
                                            If CInt(drSeason("SM_SeasonID")) > 0 Then
                                                SiteMinder.PCPopulateUpdate(cboPlanCode.SelectedValue, objDiscountCodeID, drSeason("SM_SeasonID"), drSeason("VMSeasonID"), intRoomTypeID, grdGRRT.GetData(intRow, 6), _
                                                       If((chkDefault.Checked), CInt(drSeason("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), _
                                                       If((chkDefault.Checked), CInt(drSeason("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), _
                                                       If((chkDefault.Checked), CInt(drSeason("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), _
                                                       If((chkDefault.Checked), CInt(drSeason("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), _
                                                       IIf((grdGRRT.GetDataDisplay(intRow, 7) <> ""), CDec(grdGRRT.GetData(intRow, 7)), 0), _
                                                       IIf((grdGRRT.GetDataDisplay(intRow, 8) <> ""), CInt(grdGRRT.GetData(intRow, 8)), 0), _
                                                       IIf((grdGRRT.GetDataDisplay(intRow, 9) <> ""), CDec(grdGRRT.GetData(intRow, 9)), 0), _
                                                       True)
                                            End If
                                        ' Unchecked rows are left untouched when unassigning.
                                        Case PopulateMode.UnAssign

                                    End Select

                                Catch Exc As Exception
                                    MsgBox("Update Error:" & vbNewLine & Exc.Message)
                                End Try
                            Next

                        End If
                    Next

                    ' After all rows are processed, a single coverage message goes out for the
                    ' whole plan code, with 0 in the room type field.
                    If Mode = PopulateMode.Populate Then
                        If Globals.LicenseKey.CRSiteMinder OrElse Globals.LicenseKey.CRSiteMinder2 Then

                            Dim StrMsg As String = Format((dtSMStartDate).Date, "MM\/dd\/yy") & "~"
                            StrMsg &= Format((dtSMEndDate).Date, "MM\/dd\/yy") & "~"
                            StrMsg = StrMsg & "0" & "~" & strPlancode & "~"
                            Globals.DeviceServer.sbSendSM(Business.enFNCodesToSM.Process_CRS_Receive_Coverage_Decision_All, StrMsg)

                        End If
                    End If
                End If


            Else
                ' Exit Sub here and below keeps the dialog open with DialogResult unset, so the
                ' caller does not see OK.
                MsgBox("Error: Valid Travel Click Plancode to VM DiscountCode lookup not found")
                Exit Sub
            End If
        Else
            MsgBox("Error: Active Seasons not found!")
            Exit Sub
        End If
        ' Reached after any processed run, even if individual season updates showed errors.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Collects every problem into one string with a line break after each message; an empty result
    ''' means the input is valid.
    ''' </summary>
    Private Function ValidGrid() As String
        Dim strValid As String
        Dim intRow As Integer

        strValid = ""

        ' The overrides matter only when season defaults are not used, and then all four must be
        ' chosen, since a blank selection is -1.
        If chkDefault.Checked = False Then
            If cboGTWD.SelectedValue <= 0 OrElse cboGTWE.SelectedValue <= 0 OrElse _
                cboCPWD.SelectedValue <= 0 OrElse cboCPWE.SelectedValue <= 0 Then

                strValid &= "All Default Guarantee Types and Cancel Codes not selected" & vbNewLine
            End If
        End If

        For intRow = 1 To grdGRRT.Rows.Count - 1
            If CBool(grdGRRT.GetData(intRow, 1)) Then
                ' The allocation must be numeric, above zero and no more than the room count in
                ' column 5; with 10 rooms, 12 or 0 is rejected and 10 is accepted.
                If grdGRRT.GetDataDisplay(intRow, 6) = "" OrElse Not (IsNumeric(grdGRRT.GetData(intRow, 6))) OrElse (CInt(grdGRRT.GetData(intRow, 6)) <= 0) OrElse CInt(grdGRRT.GetData(intRow, 6)) > CInt(grdGRRT.GetData(intRow, 5)) Then

                    strValid &= "RoomType: " & grdGRRT.GetDataDisplay(intRow, 2) & " - Invalid Allocation Quantity specified" & vbNewLine
                End If

                ' AndAlso binds tighter than OrElse, so each cell is tested only when it is
                ' non-blank. Negative values fail, while zero and blank pass.
                If grdGRRT.GetDataDisplay(intRow, 7) <> "" AndAlso CDec(grdGRRT.GetDataDisplay(intRow, 7)) < 0 OrElse _
                    grdGRRT.GetDataDisplay(intRow, 8) <> "" AndAlso grdGRRT.GetDataDisplay(intRow, 8) < 0 OrElse _
                    grdGRRT.GetDataDisplay(intRow, 9) <> "" AndAlso grdGRRT.GetDataDisplay(intRow, 9) < 0 Then

                    strValid &= "RoomType: " & grdGRRT.GetDataDisplay(intRow, 2) & " - Invalid Rate information" & vbNewLine
                End If

            End If
        Next

        Return (strValid)
    End Function
    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' The two OK and two Cancel hover handlers swap button images taken from picture boxes on
    ''' frmSAM_pic.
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

#End Region
#Region "Form Methods"
    ''' <summary>
    ''' Rebuilds the grid from scratch for mintPlanCodeID, reading Mode to decide whether the rate
    ''' columns show. Both Load and a plan code change call it.
    ''' </summary>
    Private Sub SetupGrid()
        Dim intPos As Integer
        Dim objRoomType As ComboArray
        Dim lstRoomType As New ListDictionary

        ' Clearing and dropping to the header row first ensures no rows from an earlier plan code
        ' remain.
        grdGRRT.Clear()
        grdGRRT.Rows.Count = 1

        m_dtRT = SiteMinder.PCPopulateSelectGrid(mintPlanCodeID)
        m_dv = New DataView(m_dtRT)

        ' Eleven columns: the hidden column 0 keeps the SM room type ID for removal, and column 10
        ' shows the read-only assigned flag.
        grdGRRT.Cols.Count = 11
        ' Rows.Add in the loop appends past this count, and the reset after the loop trims the
        ' extra rows. With 3 data rows the count goes 4, then 7 after the adds, then back to 4.
        grdGRRT.Rows.Count = m_dtRT.Rows.Count + 1

        grdGRRT.Cols(0).AllowEditing = False
        grdGRRT.Cols(0).Visible = False
        grdGRRT.Cols(1).AllowEditing = True
        grdGRRT.Cols(1).Visible = True
        grdGRRT.Cols(2).AllowEditing = False
        grdGRRT.Cols(3).AllowEditing = False
        grdGRRT.Cols(4).AllowEditing = False
        grdGRRT.Cols(5).AllowEditing = False

        grdGRRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter

        grdGRRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdGRRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter

        grdGRRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdGRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdGRRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter

        grdGRRT.Cols(1).Width = 50
        grdGRRT.Cols(2).Width = 65
        grdGRRT.Cols(3).Width = 75
        grdGRRT.Cols(4).Width = 85
        grdGRRT.Cols(5).Width = 70
        grdGRRT.Cols(6).Width = 80
        grdGRRT.Cols(7).Width = 80
        grdGRRT.Cols(8).Width = 100
        grdGRRT.Cols(9).Width = 100

        grdGRRT(0, 1) = "APPLY"
        grdGRRT(0, 2) = "VM RT"
        grdGRRT(0, 3) = "SM RT"
        grdGRRT(0, 4) = "AMENITY"
        grdGRRT(0, 5) = "# ROOMS"
        grdGRRT(0, 6) = "# ALLOC"
        grdGRRT(0, 7) = "RATE"
        grdGRRT(0, 8) = "# OF GUESTS"
        grdGRRT(0, 9) = "ADDL GUESTS"


        ' Rate, guest count and additional guest columns are shown only in Populate mode, matching
        ' the hidden override controls in UnAssign mode.
        grdGRRT.Cols(7).Visible = (Mode = PopulateMode.Populate)
        grdGRRT.Cols(8).Visible = (Mode = PopulateMode.Populate)
        grdGRRT.Cols(9).Visible = (Mode = PopulateMode.Populate)

        grdGRRT.Cols(10).AllowEditing = False
        grdGRRT.Cols(10).Width = 50

        grdGRRT(0, 10) = "ASGND"

        PaintGrid(grdGRRT, 0, 1, 0, grdGRRT.Cols.Count - 1, -1, -1, -1, -1)
        grdGRRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdGRRT.ShowSortPosition = CType(3, ShowSortPositionEnum)

        intPos = 0

        grdGRRT.Cols(0).DataType = GetType(System.Int32)
        ' Boolean types make columns 1 and 10 show as checkboxes, and numeric types make edited
        ' cells convert to numbers for validation and update.
        grdGRRT.Cols(1).DataType = GetType(System.Boolean)
        grdGRRT.Cols(2).DataType = GetType(System.Int32)
        grdGRRT.Cols(3).DataType = GetType(System.String)
        grdGRRT.Cols(4).DataType = GetType(System.String)
        grdGRRT.Cols(5).DataType = GetType(System.Int32)
        grdGRRT.Cols(6).DataType = GetType(System.Int32)
        grdGRRT.Cols(7).DataType = GetType(System.Decimal)
        grdGRRT.Cols(8).DataType = GetType(System.Int32)
        grdGRRT.Cols(9).DataType = GetType(System.Decimal)
        grdGRRT.Cols(10).DataType = GetType(System.Boolean)


        While intPos < m_dtRT.Rows.Count
            grdGRRT.Rows.Add()
            grdGRRT(intPos + 1, 0) = CInt(m_dtRT.Rows(intPos).Item("SM_RoomTypeID"))
            grdGRRT(intPos + 1, 1) = CBool(m_dtRT.Rows(intPos).Item("Selected"))

            grdGRRT(intPos + 1, 2) = CInt(m_dtRT.Rows(intPos).Item("VM_RoomTypeID"))
            grdGRRT(intPos + 1, 3) = CStr(m_dtRT.Rows(intPos).Item("SM_RoomType"))
            grdGRRT(intPos + 1, 4) = CStr(m_dtRT.Rows(intPos).Item("RoomQualifier"))

            grdGRRT(intPos + 1, 5) = CStr(m_dtRT.Rows(intPos).Item("NumRooms"))

            ' A room type with no stored allocation defaults to its full room count, so 8 rooms
            ' with a null Allocated shows 8 in # ALLOC.
            If IsDBNull(m_dtRT.Rows(intPos).Item("Allocated")) Then
                grdGRRT(intPos + 1, 6) = CStr(m_dtRT.Rows(intPos).Item("NumRooms"))
            Else
                grdGRRT(intPos + 1, 6) = CStr(m_dtRT.Rows(intPos).Item("Allocated"))
            End If
            grdGRRT(intPos + 1, 10) = CBool(m_dtRT.Rows(intPos).Item("Assigned"))

            intPos += 1
        End While

        grdGRRT.Rows.Count = intPos + 1

        ' ListDictionary.Add throws on a repeated key, so the room type list needs unique IDs. The
        ' data map makes column 2 show descriptions while GetData still returns the ID.
        For Each objRoomType In marrRoomType
            lstRoomType.Add(objRoomType.ID, Trim(objRoomType.Description))
        Next
        grdGRRT.Cols(2).DataMap = lstRoomType
        grdGRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
    End Sub

#End Region
#Region "SetPCPopulate Form Events"
    ''' <summary>
    ''' The override combos can be edited only while season defaults are off, matching the check in
    ''' ValidGrid.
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
    ''' Checks every row unless all rows are already checked, in which case it clears them all; with
    ''' 2 of 3 rows checked, all 3 become checked. With no data rows, neither loop runs.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim blnAllChecked As Boolean = True
        Dim intIdx As Integer


        For intIdx = 1 To grdGRRT.Rows.Count - 1
            If Not CBool(grdGRRT.GetData(intIdx, 1)) Then blnAllChecked = False : Exit For
        Next

        For intIdx = 1 To grdGRRT.Rows.Count - 1
            If CBool(grdGRRT.GetData(intIdx, 1)) <> Not blnAllChecked Then
                grdGRRT.SetData(intIdx, 1, Not blnAllChecked)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Switching plan code restores season defaults, blanks the overrides to the -1 entry, and
    ''' rebuilds the grid, so edits made for the previous plan code are discarded.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        chkDefault.Checked = True
        cboCPWD.SelectedValue = -1
        cboCPWE.SelectedValue = -1
        cboGTWD.SelectedValue = -1
        cboGTWE.SelectedValue = -1

        mintPlanCodeID = cboPlanCode.SelectedValue

        SetupGrid()
    End Sub
#End Region

End Class
