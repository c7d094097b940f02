' Shows a dialog for choosing a plan code and a set of room types, then either writes each room
' type's allocation, rate and code choices into every active season (Populate) or removes room
' type dependencies (UnAssign). Load fills the combo lists, then SetupGrid reads the room type
' rows for the current plan code into grdILRT; pbOK_Click validates through ValidGrid and walks
' the grid by fixed column index. PlanCodeID and Mode should be set before the form loads, because
' Load and SetupGrid read them once. Option Compare Text makes the string comparisons here
' case-insensitive.
Option Compare Text

Imports BelroVan.Business

Public Class frm_VM_SetPCPop

#Region " Form level variables and Class Objects "

    ''' <summary>
    ''' Room type rows for the current plan code; data row i fills grid row i + 1, because row 0 of
    ''' the grid holds the captions.
    ''' </summary>
    Private m_dtRT As DataTable
    Private m_dv As DataView

    ''' <summary>
    ''' Room type list with a blank entry of ID 0 at the front; SetupGrid turns it into the map that
    ''' shows names in column 2.
    ''' </summary>
    Private marrRoomType As ArrayList
    ''' <summary>
    ''' Plan code list bound to cboPlanCode; unlike the code lists, it gets no blank entry.
    ''' </summary>
    Private marrPlanCode As ArrayList

    ''' <summary>
    ''' Four separate lists, so each combo has its own data source; combos bound to one shared list
    ''' in the same binding context would move their selection together. Each list starts with a
    ''' blank entry of ID -1, which ValidGrid rejects as "not chosen".
    ''' </summary>
    Private marrGTWD, marrGTWE, marrCPWD, marrCPWE As ArrayList
    ''' <summary>
    ''' Plan code whose room types fill the grid; set through PlanCodeID before load, and again
    ''' whenever the user commits a new plan code.
    ''' </summary>
    Private mintPlanCodeID As Integer

    ''' <summary>
    ''' The initializer does not run the Mode setter, so the caption and control visibility stay as
    ''' designed until Mode is assigned.
    ''' </summary>
    Private mintMode As PopulateMode = PopulateMode.Populate

#End Region

    ''' <summary>
    ''' Populate writes season data for each row; UnAssign removes room type dependencies for
    ''' checked rows only.
    ''' </summary>
    Public Enum PopulateMode
        Populate
        UnAssign
    End Enum

    ''' <summary>
    ''' Read by Load to preselect the plan code and by SetupGrid to query the rows, so it must be
    ''' set before the form is shown.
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
    ''' The setter touches form controls, so it needs them to exist. Grid columns 7 to 9 take their
    ''' visibility from Mode only when SetupGrid runs, so changing Mode after load leaves them as
    ''' they were.
    ''' </summary>
    Public Property Mode() As PopulateMode
        Get
            Return mintMode
        End Get
        Set(ByVal Value As PopulateMode)
            mintMode = Value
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
            ' Appended after the Select, so UnAssign gives the caption "UnAssign BelroVan Plan
            ' Codes / RoomTypes".
            GroupBox1.Text += " BelroVan Plan Codes / RoomTypes"
        End Set
    End Property

    ''' <summary>
    ''' Builds every combo list before SetupGrid, because SetupGrid needs marrRoomType for the
    ''' column 2 name map.
    ''' </summary>
    Private Sub frm_VM_SetPCPop_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' ID 0 maps to a blank name in the grid, so a room type ID that is zero shows as empty.
        marrRoomType.Insert(0, New ComboArray("", 0))
        marrPlanCode = Utility.BuildComboArray("VM_RT_PlanCode", "PlanCode", "VM_RT_PlanCodeID", "", "", "", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        cboPlanCode.SelectedValue = mintPlanCodeID
        ' Each code group has its own Try, so a failure in one shows a message and the other group
        ' still loads; the combos of the failed group stay unbound.
        Try
            marrGTWD = Utility.BuildComboArray("VM_RT_ConfirmationCode", "ConfCode", "VM_RT_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrGTWD.Insert(0, New ComboArray("", -1))
            marrGTWE = Utility.BuildComboArray("VM_RT_ConfirmationCode", "ConfCode", "VM_RT_ConfirmationCodeID", "", "", "", "ConfCode", True)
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
            marrCPWD = Utility.BuildComboArray("VM_RT_CXLCode", "CodeDesc", "VM_RT_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWD.Insert(0, New ComboArray("", -1))
            marrCPWE = Utility.BuildComboArray("VM_RT_CXLCode", "CodeDesc", "VM_RT_CXLCodeID", "", "", "", "ListOrderID", True)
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
        ' Raises CheckedChanged only if the box was unchecked, which then disables the four code
        ' combos.
        chkDefault.Checked = True
        SetupGrid()
    End Sub


    ''' <summary>
    ''' Validates the grid, loads the active seasons, the baseline discount code and the plan code
    ''' row, and then handles each grid row. Checked rows are updated per season (Populate) or
    ''' unassigned (UnAssign). Unchecked rows are still updated per season in Populate mode, with
    ''' the final flag True instead of False. The form closes with OK unless validation fails or the
    ''' season or discount code lookup fails.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Dim dt As DataTable
        Dim dr As DataRow
        Dim intCount As Integer
        ' Declared Object, so the "> 0" test below is evaluated late-bound.
        Dim intBaselineID As Object
        Dim strReturn, strPC As String
        Dim dtDtStart, dtDtStartMax As DateTime
        Dim intRT As Integer = 0

        strReturn = ValidGrid()
        If strReturn <> "" Then
            MsgBox(strReturn)
            Exit Sub
        End If

        ' Inclusive window of MaxGDSDays days that starts at the accounting date; with MaxGDSDays
        ' 3, a start on day D ends on D + 2.
        dtDtStart = Utility.AccountingTimeStamp.Date
        ' CR Item 11
        dtDtStartMax = dtDtStart.AddDays(RateTiger.MaxGDSDays - 1)

        ' An empty or missing season view shows a message and exits without closing the form.
        dt = RateTiger.GetVMSeasonView(0)
        If Not (dt Is Nothing) AndAlso dt.Rows.Count > 0 Then
            intBaselineID = RateTiger.GetDiscountCodeIDByPlanCodeID(cboPlanCode.SelectedValue)
            If intBaselineID > 0 Then
                strPC = RateTiger.GetPlanCodeByPlanCodeID(cboPlanCode.SelectedValue)
                ' If this lookup returns no row, no grid row is processed, yet the form still
                ' closes with OK.
                Dim dtPC As DataTable = RateTiger.GetPlanCodes("Where VM_RT_PlanCodeID = " & CInt(cboPlanCode.SelectedValue))

                If Not dtPC Is Nothing AndAlso dtPC.Rows.Count > 0 Then
                    ' Starts at 1 to skip the caption row. User sorting reorders grid rows, but
                    ' every value is read from the grid itself, so each row stays consistent.
                    For intCount = 1 To grdILRT.Rows.Count - 1
                        ' Column 2 holds the VM room type ID; it is read before the Apply test
                        ' because both branches pass it on.
                        intRT = CType(grdILRT.GetData(intCount, 2), Integer)
                        If CType(grdILRT.GetData(intCount, 1), Boolean) Then
                            Select Case Mode
                                Case PopulateMode.Populate
                                    ' CR Item 11
                                    For Each dr In dt.Rows
                                        Try
                                            ' Seasons with VM_RT_SeasonID of zero or less are
                                            ' skipped. Blank RATE, # OF GUESTS or ADDL GUESTS
                                            ' cells are sent as 0; a # OF GUESTS cell of 2 is sent
                                            ' as 2. The allocation comes from column 6.
                                            If CType(dr("VM_RT_SeasonID"), Integer) > 0 Then
                                                ' If evaluates only the branch chkDefault points to,
                                                ' so the season's default code columns are converted
                                                ' only when the defaults are used. A failure is
                                                ' reported by the Catch, which moves on to the next
                                                ' season.
                                                RateTiger.PCPopulateUpdate(cboPlanCode.SelectedValue, intBaselineID, CType(dr("VM_RT_SeasonID"), Integer), CType(dr("VMSeasonID"), Integer), intRT, CType(grdILRT.GetData(intCount, 6), Integer) _
                                                                        , If(chkDefault.Checked, CType(dr("WD_ConfirmCodeID"), Integer), CType(cboGTWD.SelectedValue, Integer)) _
                                                                        , If(chkDefault.Checked, CType(dr("WE_ConfirmCodeID"), Integer), CType(cboGTWE.SelectedValue, Integer)) _
                                                                        , If(chkDefault.Checked, CType(dr("WD_CXLCodeID"), Integer), CType(cboCPWD.SelectedValue, Integer)) _
                                                                        , If(chkDefault.Checked, CType(dr("WE_CXLCodeID"), Integer), CType(cboCPWE.SelectedValue, Integer)) _
                                                                        , CType(IIf(CType(grdILRT.GetDataDisplay(intCount, 7), String) <> "", CType(grdILRT.GetData(intCount, 7), Decimal), 0), Decimal) _
                                                                        , CType(IIf(CType(grdILRT.GetDataDisplay(intCount, 8), String) <> "", CType(grdILRT.GetData(intCount, 8), Integer), 0), Integer) _
                                                                        , CType(IIf(CType(grdILRT.GetDataDisplay(intCount, 9), String) <> "", CType(grdILRT.GetData(intCount, 9), Decimal), 0), Decimal) _
                                                                        , False)
                                            End If
                                        Catch ex As Exception
                                            ' Each failing season shows its own message box and
                                            ' the loop goes on, so one click can raise several
                                            ' messages.
                                            MsgBox("Update Error:" & vbCrLf & ex.Message)
                                        End Try
                                    Next

                                    ' CR Item 9
                                    If BelroVan.Business.Globals.LicenseKey.CRBelroVan Then
                                        ' DBNull counts as false. The first message carries the
                                        ' window and room type with an empty plan code field, for
                                        ' example "start~end~12~~". The format "MM\/dd\/yy"
                                        ' escapes the slashes, so they stay literal whatever the
                                        ' culture's date separator.
                                        If Not IsDBNull(dtPC.Rows(0)("UpdateCRSStatus")) AndAlso CType(dtPC.Rows(0)("UpdateCRSStatus"), Boolean) Then
                                            strReturn = Format(dtDtStart.Date, "MM\/dd\/yy") & "~"
                                            strReturn &= Format(dtDtStartMax.Date, "MM\/dd\/yy") & "~"
                                            strReturn &= intRT & "~" & "~"
                                            ' CRSEnable is sent before CRSGetRTStatus; the second
                                            ' message adds the plan code after the room type.
                                            Business.Globals.DeviceServer.sbSendVM(Business.enFNCodesToVM.CRSEnable, strReturn)

                                            strReturn = Format(dtDtStart.Date, "MM\/dd\/yy") & "~"
                                            strReturn &= Format(dtDtStartMax.Date, "MM\/dd\/yy") & "~"
                                            strReturn &= intRT & "~" & strPC & "~"
                                            Business.Globals.DeviceServer.sbSendVM(Business.enFNCodesToVM.CRSGetRTStatus, strReturn)
                                        End If
                                        ' The rate request adds a trailing "0~" field after the
                                        ' plan code.
                                        If Not IsDBNull(dtPC.Rows(0)("UpdateCRSRates")) AndAlso CType(dtPC.Rows(0)("UpdateCRSRates"), Boolean) Then
                                            strReturn = Format(dtDtStart.Date, "MM\/dd\/yy") & "~"
                                            strReturn &= Format(dtDtStartMax.Date, "MM\/dd\/yy") & "~"
                                            strReturn &= CStr(intRT) & "~" & CStr(strPC) & "~"
                                            strReturn &= "0" & "~"
                                            Business.Globals.DeviceServer.sbSendVM(Business.enFNCodesToVM.CRSGetRate, strReturn)
                                        End If
                                    End If
                                ' UnAssign passes column 0, the hidden VM_RT_RoomTypeID, not the
                                ' VM room type ID in intRT.
                                Case PopulateMode.UnAssign
                                    RateTiger.RemoveVMRoomTypeDependencies(CType(grdILRT.GetData(intCount, 0), Integer), cboPlanCode.SelectedValue)
                            End Select
                        Else
                            ' CR Item 11
                            For Each dr In dt.Rows
                                Try
                                    Select Case Mode
                                        Case PopulateMode.Populate
                                            If CType(dr("VM_RT_SeasonID"), Integer) > 0 Then
                                                RateTiger.PCPopulateUpdate(cboPlanCode.SelectedValue, intBaselineID, CType(dr("VM_RT_SeasonID"), Integer), CType(dr("VMSeasonID"), Integer), intRT, CType(grdILRT.GetData(intCount, 6), Integer) _
                                                                        , If(chkDefault.Checked, CType(dr("WD_ConfirmCodeID"), Integer), CType(cboGTWD.SelectedValue, Integer)) _
                                                                        , If(chkDefault.Checked, CType(dr("WE_ConfirmCodeID"), Integer), CType(cboGTWE.SelectedValue, Integer)) _
                                                                        , If(chkDefault.Checked, CType(dr("WD_CXLCodeID"), Integer), CType(cboCPWD.SelectedValue, Integer)) _
                                                                        , If(chkDefault.Checked, CType(dr("WE_CXLCodeID"), Integer), CType(cboCPWE.SelectedValue, Integer)) _
                                                                        , CType(IIf(CType(grdILRT.GetDataDisplay(intCount, 7), String) <> "", CType(grdILRT.GetData(intCount, 7), Decimal), 0), Decimal) _
                                                                        , CType(IIf(CType(grdILRT.GetDataDisplay(intCount, 8), String) <> "", CType(grdILRT.GetData(intCount, 8), Integer), 0), Integer) _
                                                                        , CType(IIf(CType(grdILRT.GetDataDisplay(intCount, 9), String) <> "", CType(grdILRT.GetData(intCount, 9), Decimal), 0), Decimal) _
                                                                        , True)
                                            End If
                                        Case PopulateMode.UnAssign
                                    End Select
                                Catch ex As Exception
                                    MsgBox("Update Error:" & vbCrLf & ex.Message)
                                End Try
                            Next
                        End If
                    Next

                    ' CR Item 9
                    If Mode = PopulateMode.Populate AndAlso BelroVan.Business.Globals.LicenseKey.CRBelroVan Then
                        strReturn = Format(dtDtStart.Date, "MM\/dd\/yy") & "~"
                        strReturn &= Format(dtDtStartMax.Date, "MM\/dd\/yy") & "~"
                        strReturn &= "0" & "~" & strPC & "~"
                        Business.Globals.DeviceServer.sbSendVM(Business.enFNCodesToVM.CRSGetRatePlan, strReturn)
                    End If

                End If
            Else
                ' Shown when the plan code has no discount code ID above zero; the form stays
                ' open.
                MsgBox("Error: Valid Travel Click Plancode to VM DiscountCode lookup not found")
                Exit Sub
            End If
        Else
            MsgBox("Error: Active Seasons not found!")
            Exit Sub
        End If

        ' This runs once validation passes and the season and discount code lookups succeed.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns every problem found, each ending in CR LF; an empty string means the grid is valid.
    ''' Only checked rows are validated.
    ''' </summary>
    Private Function ValidGrid() As String
        Dim intCount As Integer
        Dim strReturn As String = ""

        If Not chkDefault.Checked Then
            ' A blank combo entry has ID -1, so leaving any of the four blank fails when defaults
            ' are off.
            If cboGTWD.SelectedValue <= 0 OrElse cboGTWE.SelectedValue <= 0 OrElse cboCPWD.SelectedValue <= 0 OrElse cboCPWE.SelectedValue <= 0 Then
                strReturn &= "All Default Guarantee Types and Cancel Codes not selected" & ChrW(13) & ChrW(10)
            End If
        End If

        For intCount = 1 To grdILRT.Rows.Count - 1
            If CType(grdILRT.GetData(intCount, 1), Boolean) Then
                ' OrElse stops at a blank or non-numeric cell before the Integer conversion. The
                ' allocation must be from 1 up to # ROOMS (column 5): with 10 rooms, 0 and 12 fail
                ' and 10 passes.
                If grdILRT.GetDataDisplay(intCount, 6) = "" OrElse Not (IsNumeric(grdILRT.GetData(intCount, 6))) OrElse _
                  CType(grdILRT.GetData(intCount, 6), Integer) <= 0 OrElse CType(grdILRT.GetData(intCount, 6), Integer) > CType(grdILRT.GetData(intCount, 5), Integer) Then
                    ' Column 2's display text is the room type name taken from the name map, not
                    ' the ID.
                    strReturn &= "RoomType: " & grdILRT.GetDataDisplay(intCount, 2) & " - Invalid Allocation Quantity specified" & ChrW(13) & ChrW(10)
                End If
                ' Blank cells pass; any negative RATE, # OF GUESTS or ADDL GUESTS, such as -1,
                ' fails. This check also runs in UnAssign mode, where these columns are hidden.
                If (grdILRT.GetDataDisplay(intCount, 7) <> "" AndAlso CDec(grdILRT.GetDataDisplay(intCount, 7)) < 0) OrElse _
                    (grdILRT.GetDataDisplay(intCount, 8) <> "" AndAlso CDbl(grdILRT.GetDataDisplay(intCount, 8)) < 0) OrElse _
                    (grdILRT.GetDataDisplay(intCount, 9) <> "" AndAlso CDbl(grdILRT.GetDataDisplay(intCount, 9)) < 0) Then
                    strReturn &= "RoomType: " & grdILRT.GetDataDisplay(intCount, 2) & " - Invalid Rate information" & ChrW(13) & ChrW(10)
                End If
            End If
        Next

        Return strReturn
    End Function

    ''' <summary>
    ''' Closes with Cancel and writes nothing.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The hover handlers swap in the G image on leave and the B image on enter, taken from picture
    ''' boxes on frmSAM_pic.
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
    ''' Rebuilds the grid from scratch for mintPlanCodeID. Column 0 holds the hidden
    ''' VM_RT_RoomTypeID, 1 Apply, 2 the VM room type ID shown as a name, 3 the name, 4 the
    ''' qualifier, 5 the room count, 6 the allocation, 7 to 9 rate and guest values, and 10
    ''' Assigned. pbOK_Click and ValidGrid read these by index.
    ''' </summary>
    Private Sub SetupGrid()
        Dim intCount As Integer
        Dim objComboArray As ComboArray
        Dim listItem As New Collections.Specialized.ListDictionary

        ' Clearing down to the caption row keeps rows from piling up when a plan code change calls
        ' this again.
        grdILRT.Clear()
        grdILRT.Rows.Count = 1
        m_dtRT = RateTiger.PCPopulateSelectGrid(mintPlanCodeID)

        m_dv = New DataView(m_dtRT)
        grdILRT.Cols.Count = 11

        ' Together with Rows.Add in the loop and the reset after it, this leaves exactly one grid
        ' row per data row. With 3 data rows the count goes 4, then 7, then back to 4, so the
        ' blank rows appended by the loop are dropped.
        grdILRT.Rows.Count = m_dtRT.Rows.Count + 1
        grdILRT.Cols(0).AllowEditing = False
        grdILRT.Cols(0).Visible = False
        grdILRT.Cols(1).AllowEditing = True
        grdILRT.Cols(1).Visible = True
        grdILRT.Cols(2).AllowEditing = False
        grdILRT.Cols(3).AllowEditing = False
        grdILRT.Cols(4).AllowEditing = False
        grdILRT.Cols(5).AllowEditing = False
        grdILRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

        grdILRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

        grdILRT.Cols(1).Width = 50
        grdILRT.Cols(2).Width = 65
        grdILRT.Cols(3).Width = 75
        grdILRT.Cols(4).Width = 85
        grdILRT.Cols(5).Width = 70
        grdILRT.Cols(6).Width = 80
        grdILRT.Cols(7).Width = 80
        grdILRT.Cols(8).Width = 100
        grdILRT.Cols(9).Width = 100


        grdILRT(0, 1) = "APPLY"
        grdILRT(0, 2) = "VM_RT RT"
        grdILRT(0, 3) = "VM RT"
        grdILRT(0, 4) = "AMENITY"
        grdILRT(0, 5) = "# ROOMS"
        grdILRT(0, 6) = "# ALLOC"
        grdILRT(0, 7) = "RATE"
        grdILRT(0, 8) = "# OF GUESTS"
        grdILRT(0, 9) = "ADDL GUESTS"

        ' Columns 7 to 9 are shown only in Populate mode, using Mode as it is when this runs.
        grdILRT.Cols(7).Visible = (Mode = PopulateMode.Populate)
        grdILRT.Cols(8).Visible = (Mode = PopulateMode.Populate)
        grdILRT.Cols(9).Visible = (Mode = PopulateMode.Populate)

        grdILRT.Cols(10).AllowEditing = False
        grdILRT.Cols(10).Width = 50
        grdILRT(0, 10) = "ASGND"

        PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)

        ' Users may sort by any column, so grid row order need not match m_dtRT.
        grdILRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.Free
        grdILRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.AllColumns

        intCount = 0
        grdILRT.Cols(0).DataType = GetType(Integer)
        grdILRT.Cols(1).DataType = GetType(Boolean)
        grdILRT.Cols(2).DataType = GetType(Integer)
        grdILRT.Cols(3).DataType = GetType(String)
        grdILRT.Cols(4).DataType = GetType(String)
        grdILRT.Cols(5).DataType = GetType(Integer)
        grdILRT.Cols(6).DataType = GetType(Integer)

        grdILRT.Cols(7).DataType = GetType(Decimal)
        grdILRT.Cols(8).DataType = GetType(Integer)
        grdILRT.Cols(9).DataType = GetType(Decimal)
        grdILRT.Cols(10).DataType = GetType(Boolean)

        While intCount < m_dtRT.Rows.Count
            grdILRT.Rows.Add()
            grdILRT(intCount + 1, 0) = CType(m_dtRT.Rows(intCount)("VM_RT_RoomTypeID"), Integer)
            grdILRT(intCount + 1, 1) = CType(m_dtRT.Rows(intCount)("Selected"), Boolean)
            grdILRT(intCount + 1, 2) = CType(m_dtRT.Rows(intCount)("VM_RoomTypeID"), Integer)
            grdILRT(intCount + 1, 3) = CType(m_dtRT.Rows(intCount)("VM_RT_RoomType"), String)
            grdILRT(intCount + 1, 4) = CType(m_dtRT.Rows(intCount)("RoomQualifier"), String)
            grdILRT(intCount + 1, 5) = CType(m_dtRT.Rows(intCount)("NumRooms"), String)
            ' The allocation starts at the full room count, for example 8 of 8, which ValidGrid
            ' accepts.
            grdILRT(intCount + 1, 6) = CType(m_dtRT.Rows(intCount)("NumRooms"), String)

            grdILRT(intCount + 1, 10) = CType(m_dtRT.Rows(intCount)("Assigned"), Boolean)
            intCount = intCount + 1

        End While
        grdILRT.Rows.Count = intCount + 1


        ' ListDictionary.Add throws on a duplicate key, so a repeated room type ID stops the grid
        ' setup. With the map set, column 2 shows names while GetData still returns IDs.
        For Each objComboArray In marrRoomType
            listItem.Add(objComboArray.ID, Trim(objComboArray.Description))
        Next

        grdILRT.Cols(2).DataMap = listItem
        grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

    End Sub

    ''' <summary>
    ''' With the box checked, pbOK_Click uses each season's own codes; unchecked, the four combos
    ''' are enabled and ValidGrid requires a choice in every one.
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
    ''' Works as a toggle: if every row is checked, all rows are unchecked; otherwise all rows are
    ''' checked. With 3 rows and 2 checked, boMark becomes False and all 3 end up checked. An empty
    ''' grid leaves boMark True and changes nothing.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim boMark As Boolean = True
        Dim intRow As Integer
        For intRow = 1 To grdILRT.Rows.Count - 1
            If Not (CType(grdILRT.GetData(intRow, 1), Boolean)) Then
                boMark = False
                Exit For
            End If
        Next
        For intRow = 1 To grdILRT.Rows.Count - 1
            ' Writes only the cells whose value differs from the target.
            If CType(grdILRT.GetData(intRow, 1), Boolean) <> Not boMark Then
                grdILRT.SetData(intRow, 1, Not boMark)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A new plan code resets the code choices to the blank -1 entries, turns defaults back on and
    ''' reloads the grid, which drops any unsaved grid edits.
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
End Class
