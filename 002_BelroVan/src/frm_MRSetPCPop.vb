' Dialog that either populates a Make-Res plan code across room types and all active seasons, or
' removes room-type assignments from it, depending on Mode. Load fills the plan-code, guarantee
' and cancel-code combos and then builds the room-type grid through SetupGrid for PlanCodeID.
' Changing the plan code reloads the grid. OK runs ValidGrid, then for each grid row calls the
' MakeRes business layer once per season (or once to unassign), and in Populate mode may send
' messages through the device server. PlanCodeID and Mode should be set before the form loads,
' since Load and SetupGrid read both.
Option Compare Text
Option Explicit On
Imports BelroVan.Business
Imports System.Collections.Specialized
Imports C1.Win.C1FlexGrid

Public Class frm_MRSetPCPop

    ''' <summary>
    ''' Rows returned by PCPopulateSelectGrid for the current plan code; SetupGrid copies them into
    ''' grdMRRT, and every later step reads the grid rather than this table.
    ''' </summary>
    Private m_dtRT As DataTable
    Private m_dv As DataView

    ''' <summary>
    ''' Room-type ID/description pairs with a blank ID 0 entry first; SetupGrid turns them into the
    ''' display map for grid column 2.
    ''' </summary>
    Private marrRoomType As ArrayList
    Private marrPlanCode As ArrayList
    ''' <summary>
    ''' Each of the four code combos gets its own list, even though the GTWD/GTWE and CPWD/CPWE
    ''' pairs come from the same query; two combos bound to one list object would share a currency
    ''' manager, so picking in one would move the other.
    ''' </summary>
    Private marrGTWD As ArrayList
    Private marrGTWE As ArrayList
    Private marrCPWD As ArrayList
    Private marrCPWE as ArrayList
    ''' <summary>
    ''' Read by Load to preselect the plan code and by SetupGrid to load the grid;
    ''' cboPlanCode_SelectionChangeCommitted overwrites it.
    ''' </summary>
    Private mintPlanCodeID As Integer
    ''' <summary>
    ''' Populate writes plan-code data for every grid row; UnAssign removes dependencies for the
    ''' ticked rows only.
    ''' </summary>
    Enum PopulateMode
        Populate
        UnAssign
    End Enum
    Private mintMode As PopulateMode = PopulateMode.Populate

    Property PlanCodeID() As Integer
        Get
            Return mintPlanCodeID
        End Get
        Set(ByVal Value As Integer)
            mintPlanCodeID = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting Mode reconfigures controls, so they must already exist; the grid's rate columns
    ''' follow the mode only at the next SetupGrid, which Load runs.
    ''' </summary>
    Property Mode() As PopulateMode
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

                ' UnAssign hides the default checkbox and the four code combos with their labels;
                ' the UnAssign path in pbOK_Click reads none of them.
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

            ' The suffix is appended after the Select, giving for example "UnAssign Make-Res Plan
            ' Codes / RoomTypes".
            GroupBox1.Text &= " Make-Res Plan Codes / RoomTypes"
        End Set
    End Property

#Region " Form Events "

    Private Sub frm_MRSetPCPop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The room-type list must exist before SetupGrid runs at the end of Load, since SetupGrid
        ' builds the column 2 map from it.
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        marrRoomType.Insert(0, New ComboArray("", 0))

        marrPlanCode = Utility.BuildComboArray("MR_PlanCode", "PlanCode", "MR_PlanCodeID", "", "", "", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        ' Setting SelectedValue in code does not raise SelectionChangeCommitted, which fires only
        ' on a user selection, so the grid is not built twice here.
        cboPlanCode.SelectedValue = PlanCodeID


        Try
            marrGTWD = Utility.BuildComboArray("MR_ConfirmationCode", "ConfCode", "MR_ConfirmationCodeID", "", "", "", "ConfCode", True)
            ' The blank entry uses -1 so that ValidGrid's "<= 0" test catches a combo left empty
            ' when defaults are off.
            marrGTWD.Insert(0, New ComboArray("", -1))
            marrGTWE = Utility.BuildComboArray("MR_ConfirmationCode", "ConfCode", "MR_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrGTWE.Insert(0, New ComboArray("", -1))

            cboGTWD.DataSource = marrGTWD
            cboGTWD.DisplayMember = "Description"
            cboGTWD.ValueMember = "ID"
            cboGTWE.DataSource = marrGTWE
            cboGTWE.DisplayMember = "Description"
            cboGTWE.ValueMember = "ID"
        Catch ex As Exception
            ' A failure here is only reported and Load carries on; any combo not yet bound stays
            ' empty.
            MsgBox("Error loading Confirmation Codes:" & vbCrLf & ex.Message)
        End Try

        Try
            marrCPWD = Utility.BuildComboArray("MR_CXLCode", "CodeDesc", "MR_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWD.Insert(0, New ComboArray("", -1))
            marrCPWE = Utility.BuildComboArray("MR_CXLCode", "CodeDesc", "MR_CXLCodeID", "", "", "", "ListOrderID", True)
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

        ' Defaults start on; chkDefault_CheckedChanged disables the four code combos whenever this
        ' actually changes the check state.
        chkDefault.Checked = True

        SetupGrid()

    End Sub

    ''' <summary>
    ''' OK does everything in one pass: validation, then per grid row the Populate or UnAssign
    ''' calls, then in Populate mode one final CRS info message.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click

        Dim inti As integer
        Dim intResult As Integer = 0
        Dim strError As String
        Dim objDiscountCodeID As Object
        Dim dtSeasons As DataTable
        Dim drSeason As DataRow
        Dim dtFrom As Date
        Dim dtTo As Date
        dim strSend, strPlanCode as string
        Dim dtPlanCodes As DataTable

        ' Nothing is written unless every ticked row passes ValidGrid; all problems are shown
        ' together in one message.
        strError = ValidGrid()

        If strError <> "" Then
            MsgBox(strError)
            Exit Sub
        End If

        dtFrom = Utility.AccountingTimeStamp().Date
        ' The window includes both ends: if MaxGDSDays returns 30, dtTo lands 29 days after
        ' dtFrom, covering 30 days. Only the CRS messages use these dates.
        dtTo = dtFrom.AddDays(MakeRes.MaxGDSDays() - 1)

        ' With no season rows the dialog stops with a message and stays open; otherwise each
        ' returned season is processed for every grid row in Populate mode.
        dtSeasons = MakeRes.GetMRSeasonView(0)

        If Not dtSeasons Is Nothing AndAlso dtSeasons.Rows.Count > 0 Then
            objDiscountCodeID = MakeRes.GetDiscountCodeIDByPlanCodeID(CInt(cboPlanCode.SelectedValue))
            ' objDiscountCodeID is an Object, so this comparison is late-bound; zero or less ends
            ' with the lookup error below and leaves the dialog open.
            If objDiscountCodeID > 0 Then
                'GDS variables

                'Get the PlanCode for GDS messaging
                strPlanCode = MakeRes.GetPlancodebyPlancodeId(CInt(cboPlanCode.SelectedValue)) 
                ' The plan-code row supplies the UpdateCRSStatus and UpdateCRSRates flags read
                ' later; if it is not found, no grid row is processed but the dialog still closes
                ' with OK.
                dtPlanCodes = MakeRes.GetPlanCodes("Where MR_PlanCodeID = " & CStr(CInt(cboPlanCode.SelectedValue)))

                If Not dtPlanCodes Is Nothing AndAlso dtPlanCodes.Rows.Count > 0 Then
                    

                    For inti = 1 To grdMRRT.Rows.Count - 1
                        ' Column 2 holds the VM room-type ID, which PCPopulateUpdate and the CRS
                        ' messages receive; UnAssign uses the MR room-type ID from column 0
                        ' instead.
                        intResult = CInt(grdMRRT.GetData(inti, 2))
                        If CBool(grdMRRT.GetData(inti, 1)) Then 'Update Selected

                            Select Case Mode
                                Case PopulateMode.Populate
                                    ' Each ticked row is written once per season with its
                                    ' allocation from column 6 and rate, guest count and
                                    ' extra-guest values from columns 7 to 9, blank cells becoming
                                    ' 0; the last argument is False here and True for unticked
                                    ' rows below.
                                    For Each drSeason In dtSeasons.Rows
                                        Try
                                            ' If evaluates only the branch chkDefault points to,
                                            ' so the season's code columns are read only when the
                                            ' defaults are used; a failure there is reported by the
                                            ' Catch below.
                                            MakeRes.PCPopulateUpdate(CInt(cboPlanCode.SelectedValue), CInt(objDiscountCodeID), CInt(drSeason("MR_SeasonID")), CInt(drSeason("VMSeasonID")), _
                                             intResult, CInt(grdMRRT.GetData(inti, 6)), _
                                             If(chkDefault.Checked, CInt(drSeason("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), _
                                             If(chkDefault.Checked, CInt(drSeason("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), _
                                             If(chkDefault.Checked, CInt(drSeason("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), _
                                             If(chkDefault.Checked, CInt(drSeason("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), _
                                             CDec(IIf(grdMRRT.GetDataDisplay(inti, 7) <> "", CDec(grdMRRT.GetData(inti, 7)), 0)), _
                                             CInt(IIf(grdMRRT.GetDataDisplay(inti, 8) <> "", CInt(grdMRRT.GetData(inti, 8)), 0)), _
                                             CDec(IIf(grdMRRT.GetDataDisplay(inti, 9) <> "", CDec(grdMRRT.GetData(inti, 9)), 0)), False) 
                                        Catch exCollection As Exception
                                            ' Errors are reported per season and the loop
                                            ' continues, so one failing season does not stop the
                                            ' remaining seasons or rows.
                                            MsgBox("Update Error:" & vbCrLf & exCollection.Message)
                                        End Try
                                    Next

                                    ' CRS messages go out per ticked row, after all its seasons,
                                    ' only when the license allows it; a DBNull flag counts as
                                    ' off.
                                    If Globals.LicenseKey.CRMakeRes Then 

                                        If Not IsDBNull(dtPlanCodes.Rows(0).Item("UpdateCRSStatus")) Then 

                                            ' The "\/" in the format gives a literal slash
                                            ' whatever the culture's date separator, and every
                                            ' field ends with "~", e.g.
                                            ' "MM/dd/yy~MM/dd/yy~12~RACK~" for VM room type 12.
                                            If CBool(dtPlanCodes.Rows(0).Item("UpdateCRSStatus")) Then 

                                                'Force CRS Restriction Status for all New!
                                                strSend = Format(dtFrom.Date, "MM\/dd\/yy") & "~"  'From   
                                                strSend &= Format(dtTo.Date, "MM\/dd\/yy") & "~"    'To  
                                                strSend &= CStr(intResult) & "~"             'RoomType
                                                strSend &= "RACK~" 

                                                'Send 6004
                                                Globals.DeviceServer.sbSendMR(enFNCodesToMR.MRS_Restriction, strSend) 

                                                'Force CRS All Rates to SEASON for PlanCode() 
                                                strSend = Format(dtFrom.Date, "MM\/dd\/yy") & "~"  'From   
                                                strSend &= Format(dtTo.Date, "MM\/dd\/yy") & "~"    'To  
                                                ' Unlike the restriction message, this one carries
                                                ' the plan code text in place of the RACK field.
                                                strSend &= CStr(intResult) & "~" & strPlanCode & "~" 'PlanCode 

                                                'Send 6007
                                                Globals.DeviceServer.sbSendMR(enFNCodesToMR.MRS_Season, strSend) 

                                            End If 
                                        End IF 

                                        If Not IsDBNull(dtPlanCodes.Rows(0).Item("UpdateCRSRates")) Then 

                                            If CBool(dtPlanCodes.Rows(0).Item("UpdateCRSRates")) Then 

                                                'Force CRS All Rates to SEASON for PlanCode() 
                                                strSend = Format(dtFrom.Date, "MM\/dd\/yy") & "~"  'From   
                                                strSend &= Format(dtTo.Date, "MM\/dd\/yy") & "~"    'To  
                                                ' The rate-plan message adds a trailing 0 field
                                                ' after the plan code, giving five fields.
                                                strSend &= CStr(intResult) & "~" & strPlanCode & "~" 'PlanCode
                                                strSend &= "0~" 'MockShoppedCode

                                                'Send 6005
                                                Globals.DeviceServer.sbSendMR(enFNCodesToMR.MRS_RatePlan, strSend) 

                                            End If 
                                        End If 
                                    End If 

                                Case PopulateMode.UnAssign
                                    ' Only ticked rows are unassigned, keyed by MR room-type ID
                                    ' and plan code; no CRS messages are sent in this mode.
                                    MakeRes.RemoveMRRoomTypeDependencies(CInt(grdMRRT.GetData(inti, 0)), CInt(cboPlanCode.SelectedValue))

                            End Select

                        Else 'UnSelected
                            ' Unticked rows are still written for every season in Populate mode,
                            ' with the last argument True; in UnAssign mode the Select has no
                            ' work, so they are left untouched.
                            For Each drSeason In dtSeasons.Rows
                                Try
                                    Select Case Mode
                                        Case PopulateMode.Populate
                                            MakeRes.PCPopulateUpdate(CInt(cboPlanCode.SelectedValue), CInt(objDiscountCodeID), CInt(drSeason("MR_SeasonID")), CInt(drSeason("VMSeasonID")), _
                                                intResult, CInt(grdMRRT.GetData(inti, 6)), _
                                                If(chkDefault.Checked, CInt(drSeason("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), _
                                                If(chkDefault.Checked, CInt(drSeason("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), _
                                                If(chkDefault.Checked, CInt(drSeason("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), _
                                                If(chkDefault.Checked, CInt(drSeason("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), _
                                                CDec(IIf(grdMRRT.GetDataDisplay(inti, 7) <> "", CDec(grdMRRT.GetData(inti, 7)), 0)), _
                                                CInt(IIf(grdMRRT.GetDataDisplay(inti, 8) <> "", CInt(grdMRRT.GetData(inti, 8)), 0)), _
                                                CDec(IIf(grdMRRT.GetDataDisplay(inti, 9) <> "", CDec(grdMRRT.GetData(inti, 9)), 0)), True)
                                        Case PopulateMode.UnAssign
                                    End Select
                                Catch exCollection As Exception
                                    MsgBox("Update Error:" & vbCrLf & exCollection.Message)
                                End Try
                            Next
                        End If
                    Next

                    ' Sent once after all rows, with 0 in the room-type field, whether or not any
                    ' row was ticked.
                    If Mode = PopulateMode.Populate AndAlso Globals.LicenseKey.CRMakeRes Then 

                        'Force CRS All Rates to SEASON for PlanCode() 
                        strSend = Format(dtFrom.Date, "MM\/dd\/yy") & "~"  'From   
                        strSend &= Format(dtTo.Date, "MM\/dd\/yy") & "~"    'To  
                        strSend &= "0~" & strPlanCode & "~" 'PlanCode 

                        'Send 6006
                        Globals.DeviceServer.sbSendMR(enFNCodesToMR.MRS_CRSInfo, strSend)

                    End If 

                End If

            Else
                MsgBox("Error: Valid Make-Res Plancode to VM DiscountCode lookup not found")
                Exit Sub
            End If 

        Else
            MsgBox("Error: Active Seasons not found!")
            Exit Sub
        End If

        ' OK is returned once validation passed and the seasons and discount-code lookup were
        ' found, even if single updates failed.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns all error lines joined with line breaks, or an empty string when the input is
    ''' usable; only ticked rows are checked.
    ''' </summary>
    Private Function ValidGrid() As String
        Dim strError As String
        Dim inti As Integer

        'Valid data entry
        ValidGrid = ""
        strError = ""

        If Not chkDefault.Checked Then
            ' Blank combo entries have ID -1, so any combo left blank fails here; the check is
            ' skipped when season defaults are used.
            If cboGTWD.SelectedValue <= 0 OrElse _
                cboGTWE.SelectedValue <= 0 OrElse _
                cboCPWD.SelectedValue <= 0 OrElse _
                cboCPWE.SelectedValue <= 0 Then
                strError &= "All Default Guarantee Types and Cancel Codes not selected" & vbCrLf
            End If
        End If

        For inti = 1 To grdMRRT.Rows.Count - 1
            If CBool(grdMRRT.GetData(inti, 1)) Then
                ' The allocation must be numeric, above zero and at most the room count in column
                ' 5: with 10 rooms, 10 passes while 0 or 11 fail.
                If grdMRRT.GetDataDisplay(inti, 6) = "" OrElse Not IsNumeric(grdMRRT.GetData(inti, 6)) OrElse _
                    CInt(grdMRRT.GetData(inti, 6)) <= 0 OrElse CInt(grdMRRT.GetData(inti, 6)) > CInt(grdMRRT.GetData(inti, 5)) Then
                    ' Column 2's display text is the room-type description from the DataMap that
                    ' SetupGrid installs.
                    strError &= "RoomType: " & grdMRRT.GetDataDisplay(inti, 2) & " - Invalid Allocation Quantity specified" & vbCrLf
                End If
                ' AndAlso binds tighter than OrElse, so each blank cell is skipped and only a
                ' filled negative value fails.
                If grdMRRT.GetDataDisplay(inti, 7) <> "" AndAlso CDec(grdMRRT.GetDataDisplay(inti, 7)) < 0 OrElse _
                    grdMRRT.GetDataDisplay(inti, 8) <> "" AndAlso CDbl(grdMRRT.GetDataDisplay(inti, 8)) < 0 OrElse _
                    grdMRRT.GetDataDisplay(inti, 9) <> "" AndAlso CDbl(grdMRRT.GetDataDisplay(inti, 9)) < 0 Then
                    strError &= "RoomType: " & grdMRRT.GetDataDisplay(inti, 2) & " - Invalid Rate information" & vbCrLf
                End If
            End If
        Next

        ValidGrid = strError
    End Function

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The four mouse handlers swap the OK and Cancel images with ones held on frmSAM_pic: the _B
    ''' image while hovered, the _G image otherwise.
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

#Region " Grid "

    ''' <summary>
    ''' Rebuilds grdMRRT for mintPlanCodeID: row 0 is the header and each later row is one room
    ''' type, with columns fixed by index (0 hidden MR room-type ID, 1 APPLY, 2 VM room type, 5
    ''' rooms, 6 allocation, 7-9 rate data, 10 assigned); ValidGrid and pbOK_Click read these same
    ''' indexes.
    ''' </summary>
    Private Sub SetupGrid()

        Dim inti As Integer
        Dim objDData As New ListDictionary
        Dim objComboArray As ComboArray

        ' Clearing and cutting back to the header row drops rows and values left from a previous
        ' plan code when the grid is reloaded.
        grdMRRT.Clear()
        grdMRRT.Rows.Count = 1

        m_dtRT = MakeRes.PCPopulateSelectGrid(mintPlanCodeID)
        m_dv = New DataView(m_dtRT)

        grdMRRT.Cols.Count = 11
        grdMRRT.Rows.Count = m_dtRT.Rows.Count + 1

        grdMRRT.Cols(0).AllowEditing = False
        grdMRRT.Cols(0).Visible = False 'RoomTypeID

        grdMRRT.Cols(1).AllowEditing = True
        grdMRRT.Cols(1).Visible = True 'Include
        grdMRRT.Cols(2).AllowEditing = False
        grdMRRT.Cols(3).AllowEditing = False
        grdMRRT.Cols(4).AllowEditing = False
        grdMRRT.Cols(5).AllowEditing = False

        grdMRRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdMRRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter

        grdMRRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdMRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdMRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdMRRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter

        grdMRRT.Cols(1).Width = 50
        grdMRRT.Cols(2).Width = 65
        grdMRRT.Cols(3).Width = 75
        grdMRRT.Cols(4).Width = 85
        grdMRRT.Cols(5).Width = 70
        grdMRRT.Cols(6).Width = 80
        grdMRRT.Cols(7).Width = 80
        grdMRRT.Cols(8).Width = 100
        grdMRRT.Cols(9).Width = 100

        grdMRRT(0, 1) = "APPLY" 
        grdMRRT(0, 2) = "VM RT" 
        grdMRRT(0, 3) = "MR RT" 
        grdMRRT(0, 4) = "AMENITY" 
        grdMRRT(0, 5) = "# ROOMS" 
        grdMRRT(0, 6) = "# ALLOC" 
        grdMRRT(0, 7) = "RATE" 
        grdMRRT(0, 8) = "# OF GUESTS" 
        grdMRRT(0, 9) = "ADDL GUESTS"

        ' Rate columns are shown only in Populate mode, since UnAssign ignores them; this reads
        ' the mode as it stands when SetupGrid runs.
        grdMRRT.Cols(7).Visible = (mintMode = PopulateMode.Populate)
        grdMRRT.Cols(8).Visible = (mintMode = PopulateMode.Populate)
        grdMRRT.Cols(9).Visible = (mintMode = PopulateMode.Populate)

        grdMRRT.Cols(10).AllowEditing = False
        grdMRRT.Cols(10).Width = 50
        grdMRRT(0, 10) = "ASGND"

        PaintGrid(grdMRRT, 0, 1, 0, grdMRRT.Cols.Count - 1, -1, -1, -1, -1)
        grdMRRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdMRRT.ShowSortPosition = ShowSortPositionEnum.Both

        inti = 0

        grdMRRT.Cols(0).DataType = GetType(Integer)
        grdMRRT.Cols(1).DataType = GetType(Boolean)
        grdMRRT.Cols(2).DataType = GetType(Integer)
        grdMRRT.Cols(3).DataType = GetType(String)
        grdMRRT.Cols(4).DataType = GetType(String)
        grdMRRT.Cols(5).DataType = GetType(Integer)
        grdMRRT.Cols(6).DataType = GetType(Integer)
        grdMRRT.Cols(7).DataType = GetType(Decimal)
        grdMRRT.Cols(8).DataType = GetType(Integer)
        grdMRRT.Cols(9).DataType = GetType(Decimal)
        grdMRRT.Cols(10).DataType = GetType(Boolean)

        Do While inti < m_dtRT.Rows.Count
            grdMRRT.Rows.Add()
            grdMRRT(inti + 1, 0) = CInt(m_dtRT.Rows(inti)("MR_RoomTypeID"))
            grdMRRT(inti + 1, 1) = CBool(m_dtRT.Rows(inti)("Selected")) 
            grdMRRT(inti + 1, 2) = CInt(m_dtRT.Rows(inti)("VM_RoomTypeID"))
            grdMRRT(inti + 1, 3) = CStr(m_dtRT.Rows(inti)("MR_RoomType"))
            grdMRRT(inti + 1, 4) = CStr(m_dtRT.Rows(inti)("RoomQualifier"))
            grdMRRT(inti + 1, 5) = CStr(m_dtRT.Rows(inti)("NumRooms"))
            ' Allocation starts at the full room count, so a ticked row meets ValidGrid's upper
            ' bound unless edited.
            grdMRRT(inti + 1, 6) = CStr(m_dtRT.Rows(inti)("NumRooms"))
            grdMRRT(inti + 1, 10) = CBool(m_dtRT.Rows(inti)("Assigned"))
            inti += 1
        Loop

        ' Trims the rows appended in the loop, leaving the header plus exactly one row per table
        ' row: 4 table rows give 5 grid rows.
        grdMRRT.Rows.Count = inti + 1

        ' The map includes the blank ID 0 entry; a repeated ID would make ListDictionary.Add
        ' throw.
        For Each objComboArray In marrRoomType
            objDData.Add(objComboArray.ID, Trim(objComboArray.Description))
        Next

        ' With this DataMap the cell keeps the integer ID but shows the trimmed description, which
        ' GetDataDisplay returns for ValidGrid's messages.
        grdMRRT.Cols(2).DataMap = objDData
        grdMRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter 
        grdMRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter 

    End Sub

    ''' <summary>
    ''' The combos are enabled only when defaults are off, matching ValidGrid and pbOK_Click, which
    ''' read them only in that case.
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
    ''' Acts as a toggle: if every row is ticked all are cleared, otherwise the unticked rows are
    ''' ticked. With 3 rows of which 2 are ticked, the first loop finds the unticked one and the
    ''' second loop ticks it; an empty grid changes nothing.
    ''' </summary>
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click

        Dim inti As Integer
        Dim blnSelectAll As Boolean = True  

        For inti = 1 To grdMRRT.Rows.Count - 1
            If Not CBool(grdMRRT.GetData(inti, 1)) Then
                blnSelectAll = False
                Exit For
            End If
        Next

        For inti = 1 To grdMRRT.Rows.Count - 1
            If CBool(grdMRRT.GetData(inti, 1)) = blnSelectAll Then
                grdMRRT.SetData(inti, 1, Not blnSelectAll)
            End If
        Next


    End Sub


#End Region

    ''' <summary>
    ''' Runs only on a user choice: it restores defaults, blanks the four code combos to -1 and
    ''' reloads the grid for the new plan code, discarding edits made in the old grid.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        chkDefault.Checked = True
        cboCPWD.SelectedValue = -1
        cboCPWE.SelectedValue = -1
        cboGTWD.SelectedValue = -1
        cboGTWE.SelectedValue = -1

        mintPlanCodeID = CInt(cboPlanCode.SelectedValue)
        SetupGrid()

    End Sub

   
End Class
