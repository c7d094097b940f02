' A dialog that applies one two-way plan code to a set of room types across seasons, or removes
' room types from it, depending on Mode. The caller sets PlanCodeID and Mode before showing it.
' Load then fills the plan code, guarantee and cancel code combos, and SetupGrid loads one grid
' row per room type for that plan code. On OK, ValidGrid checks the ticked rows. Each row is then
' either written once per season through TwoWay or unassigned, and CRS update requests go out
' through Globals.DeviceServer. Picking another plan code rebuilds the grid and resets the code
' combos.
Option Compare Text

Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.HttpUtility
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business

Public Class frmSetTWPCPop
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Populate writes rows per season and sends CRS requests. UnAssign removes ticked room types
    ''' from the plan code and hides the code selectors.
    ''' </summary>
    Public Enum PopulateMode
        Populate
        UnAssign
    End Enum

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Rows from PCPopulateSelectGrid for the current plan code. SetupGrid copies them into grdTWRT
    ''' by position, so grid row i+1 comes from table row i.
    ''' </summary>
    Private m_dtRT As DataTable
    Private m_dv As DataView
    ''' <summary>
    ''' Each combo gets its own list because combos bound to one shared list share a single position
    ''' in the form's binding context, and picking a code in one would move the others.
    ''' </summary>
    Private marrRoomType, marrPlanCode, marrGTWD, marrGTWE, marrCPWD, marrCPWE As ArrayList
    ''' <summary>
    ''' Must be set through PlanCodeID before the form loads, because Load selects it in cboPlanCode
    ''' and SetupGrid reads it. After that it follows the user's picks in cboPlanCode.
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
    ''' The setter touches controls, so it works only after the constructor has run. SetupGrid also
    ''' reads Mode to decide whether the rate columns appear, so set it before the form is shown.
    ''' Both branches get the same suffix, giving for example "UnAssign Two Way Plan Codes /
    ''' RoomTypes".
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
            GroupBox1.Text &= " Two Way Plan Codes / RoomTypes"
        End Set
    End Property

    ''' <summary>
    ''' Message texts and grid headers are public fields so a caller can replace them. SetupGrid
    ''' reads the headers, so replacements must be in place before Load.
    ''' </summary>
    Public m_sMsg_Update_Error As String = "Update Error"
    Public m_sMsg_Error As String = "Error"
    Public m_sMsg_Valid_BW_Plancode_to_VM_D As String = "Valid BW Plancode to VM DiscountCode lookup not found"
    Public m_sMsg_Active_Seasons_not_found As String = "Active Seasons not found!"

    Public m_sMsg_APPLY As String = "APPLY"
    Public m_sMsg_VM_RT As String = "VM RT"
    Public m_sMsg_BW_RT As String = "BW RT"
    Public m_sMsg_AMENITY As String = "AMENITY"
    Public m_sMsg_Num_ROOMS As String = "# ROOMS"
    Public m_sMsg_Num_ALLOC As String = "# ALLOC"
    Public m_sMsg_RATE As String = "RATE"
    Public m_sMsg_Num_OF_GUESTS As String = "# OF GUESTS"
    Public m_sMsg_ADDL_GUESTS As String = "ADDL GUESTS"
    Public m_sMsg_ASGND As String = "ASGND"

    ''' <summary>
    ''' Fills the combos before SetupGrid runs, because SetupGrid relies on marrRoomType for its
    ''' column 2 map and on cboPlanCode.Text for the discount type.
    ''' </summary>
    Private Sub frmSetTWPCPop_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Step 1. Get Enabled TW RoomTypes for RoomType Grid
        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' Entry 0 maps VM room type ID 0 to a blank label in the column 2 DataMap.
        marrRoomType.Insert(0, New ComboArray("", 0))

        marrPlanCode = Utility.BuildComboArray("TW_PlanCode", "PlanCode", "TW_PlanCodeID", "", "", "", "PlanCode", True)
        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        ' Selecting the plan code here, before SetupGrid, keeps cboPlanCode.Text in step with the
        ' plan code whose discount type SetupGrid checks.
        cboPlanCode.SelectedValue = mintPlanCodeID

        Try
            marrGTWD = Utility.BuildComboArray("TW_ConfirmationCode", "ConfCode", "TW_ConfirmationCodeID", "", "", "", "ConfCode", True)
            ' The blank entry carries ID -1, which ValidGrid rejects when defaults are off, so the
            ' user must pick a real code.
            marrGTWD.Insert(0, New ComboArray("", -1))
            marrGTWE = Utility.BuildComboArray("TW_ConfirmationCode", "ConfCode", "TW_ConfirmationCodeID", "", "", "", "ConfCode", True)
            marrGTWE.Insert(0, New ComboArray("", -1))
            cboGTWD.DataSource = marrGTWD
            cboGTWD.DisplayMember = "Description"
            cboGTWD.ValueMember = "ID"
            cboGTWE.DataSource = marrGTWE
            cboGTWE.DisplayMember = "Description"
            cboGTWE.ValueMember = "ID"
        Catch
        End Try

        Try
            marrCPWD = Utility.BuildComboArray("TW_CXLCode", "CodeDesc", "TW_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWD.Insert(0, New ComboArray("", -1))
            marrCPWE = Utility.BuildComboArray("TW_CXLCode", "CodeDesc", "TW_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWE.Insert(0, New ComboArray("", -1))
            cboCPWD.DataSource = marrCPWD
            cboCPWD.DisplayMember = "Description"
            cboCPWD.ValueMember = "ID"
            cboCPWE.DataSource = marrCPWE
            cboCPWE.DisplayMember = "Description"
            cboCPWE.ValueMember = "ID"
        Catch
        End Try

        ' Checking the box disables the four code combos through chkDefault_CheckedChanged
        ' whenever this changes the state. SetupGrid runs last, so the plan code selection is
        ' already in place.
        chkDefault.Checked = True
        SetupGrid()

    End Sub

    ''' <summary>
    ''' After validation, loads the season list and the plan code lookups, handles each grid row
    ''' according to Mode, then closes the form.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Dim rcode As Integer = 0
        Dim ct As Integer
        Dim Response As String
        Dim dtSeason As DataTable
        Dim intDCId As Object
        Dim dtStart, dtEnd As Date

        ' Any non-empty text from ValidGrid stops the save before anything is written.
        Response = ValidGrid()
        If Response <> "" Then
            MsgBox(Response)
            Exit Sub
        End If
        'save updated grid to db
        'Step 1.  Get Active Seasons including any future seasons with rates set up (could be up to 180 days from today based on VM Control Max Reservation Date)

        'get max rates dates
        dtStart = Utility.AccountingTimeStamp.Date
        ' Sets the window for the CRS requests: from today's accounting date to that date plus
        ' GetMaxRateDays. For example, a value of 180 puts the end 180 days after the start.
        dtEnd = Utility.AccountingTimeStamp.Date.AddDays(TwoWay.GetMaxRateDays()) 'get max days from today to schedule rates
        dtSeason = TwoWay.GetTWSeasonView(0)
        'dataview of all possible TW Seasons based on max rate days (also includes any past day seasons that overlap into this time frame)

        If dtSeason IsNot Nothing AndAlso dtSeason.Rows.Count > 0 Then
            ' intDCId is an Object, so the > 0 test below is late bound. A value of zero or less
            ' shows the missing lookup message and skips all writes.
            intDCId = TwoWay.GetDiscountCodeIDByPlanCodeID(CInt(cboPlanCode.SelectedValue))     'get Max Discount Code ID for this plancodeid (1 dc code can cover up to 20 unique roomtype ids)
            If intDCId > 0 Then
                Dim TWPlanCode, Msg As String
                Dim VMPlanCodeDT As DataTable
                TWPlanCode = TwoWay.GetPlanCodeByPlanCodeID(CInt(cboPlanCode.SelectedValue))
                ' Only the first row of this result is read, for its two CRS flags.
                VMPlanCodeDT = TwoWay.GetPlanCodes("Where TW_PlanCodeID = " & CInt(cboPlanCode.SelectedValue))

                If VMPlanCodeDT IsNot Nothing AndAlso VMPlanCodeDT.Rows.Count > 0 Then
                    ' Rows are walked by position and every value comes from the same row, so a
                    ' user's column sort does not mix values between room types.
                    For ct = 1 To grdTWRT.Rows.Count - 1
                        ' Column 2 holds the VM room type ID, which the CRS requests below also
                        ' carry.
                        rcode = grdTWRT.GetData(ct, 2)   'get vm rt id

                        ' Column 1 is the Apply tick box.
                        If CBool(grdTWRT.GetData(ct, 1)) Then
                            Select Case Mode
                            Case PopulateMode.Populate

                                ' Each ticked row is written once per season in dtSeason, and its
                                ' final argument is False. Unticked rows below pass True. Empty
                                ' rate, guest and extra guest cells are sent as 0.
                                For Each dr As DataRow In dtSeason.Rows
                                    Try
                                        ' Each season's default code columns are converted only
                                        ' when chkDefault is checked; a DBNull there throws, and that
                                        ' season is skipped with a message while the loop goes on.
                                        TwoWay.PCPopulateUpdate(CInt(cboPlanCode.SelectedValue), intDCId,
                                                                CInt(dr.Item("TW_SeasonID")), CInt(dr.Item("VMSeasonID")),
                                                                rcode, grdTWRT.GetData(ct, 6), If(chkDefault.Checked = True, CInt(dr("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), If(chkDefault.Checked = True, CInt(dr("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), If(chkDefault.Checked = True, CInt(dr("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), If(chkDefault.Checked = True, CInt(dr("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), CDec(IIf(grdTWRT.GetDataDisplay(ct, 7) <> "", CDec(grdTWRT.GetData(ct, 7)), 0)),
                                                                CInt(IIf(grdTWRT.GetDataDisplay(ct, 8) <> "", CInt(grdTWRT.GetData(ct, 8)), 0)), CDec(IIf(grdTWRT.GetDataDisplay(ct, 9) <> "", CDec(grdTWRT.GetData(ct, 9)), 0)), False)
                                    Catch ex As Exception
                                        MsgBox(m_sMsg_Update_Error & ":" & vbCrLf & ex.Message)
                                    End Try

                                Next

                                ' When the plan code's UpdateCRSStatus flag is set, a closed
                                ' request and then an open availability request go out for this
                                ' room type. Each has the form start~end~roomTypeID~planCode~, and
                                ' the escaped format forces slashes in the dates.
                                If Not IsDBNull(VMPlanCodeDT.Rows(0).Item("UpdateCRSStatus")) AndAlso CBool(VMPlanCodeDT.Rows(0).Item("UpdateCRSStatus")) = True Then
                                    Msg = Format(dtStart.Date, "MM\/dd\/yy") & "~"
                                    Msg &= Format(dtEnd.Date, "MM\/dd\/yy") & "~"
                                    Msg &= CStr(rcode) & "~" & TWPlanCode & "~"
                                    Globals.DeviceServer.sbSend(enFNCodesToTW.UpdCRS_PPlanAvailClosed, Msg)

                                    Msg = Format(dtStart.Date, "MM\/dd\/yy") & "~"
                                    Msg &= Format(dtEnd.Date, "MM\/dd\/yy") & "~"
                                    Msg &= CStr(rcode) & "~" & TWPlanCode & "~"
                                    Globals.DeviceServer.sbSend(enFNCodesToTW.UpdCRS_PPlanAvailOpen, Msg)
                                End If

                                ' Rate requests carry one more field after the plan code: a 0.
                                If Not IsDBNull(VMPlanCodeDT.Rows(0).Item("UpdateCRSRates")) AndAlso CBool(VMPlanCodeDT.Rows(0).Item("UpdateCRSRates")) = True Then
                                    Msg = Format(dtStart.Date, "MM\/dd\/yy") & "~"
                                    Msg &= Format(dtEnd.Date, "MM\/dd\/yy") & "~"
                                    Msg &= CStr(rcode) & "~" & TWPlanCode & "~"
                                    Msg &= "0" & "~"
                                    Globals.DeviceServer.sbSend(enFNCodesToTW.UpdCRS_PPlanRates, Msg)
                                End If

                            Case PopulateMode.UnAssign
                                ' UnAssign passes column 0, the TW room type ID, rather than the
                                ' VM ID held in rcode.
                                TwoWay.RemoveTWRoomTypeDependencies(grdTWRT.GetData(ct, 0), CInt(cboPlanCode.SelectedValue))
                            End Select
                        Else
                                'unselected rt - so just update rates, amenity text from the dataview
                                For Each dr As DataRow In dtSeason.Rows
                                    ' In Populate mode, unticked rows are still written per
                                    ' season, with the final argument True. In UnAssign mode they
                                    ' are left alone.
                                    Try
                                        Select Case Mode
                                            Case PopulateMode.Populate
                                                TwoWay.PCPopulateUpdate(CInt(cboPlanCode.SelectedValue), intDCId,
                                                                CInt(dr.Item("TW_SeasonID")), CInt(dr.Item("VMSeasonID")),
                                                                rcode, grdTWRT.GetData(ct, 6), If(chkDefault.Checked = True, CInt(dr("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), If(chkDefault.Checked = True, CInt(dr("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), If(chkDefault.Checked = True, CInt(dr("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), If(chkDefault.Checked = True, CInt(dr("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), CDec(IIf(grdTWRT.GetDataDisplay(ct, 7) <> "", CDec(grdTWRT.GetData(ct, 7)), 0)),
                                                                CInt(IIf(grdTWRT.GetDataDisplay(ct, 8) <> "", CInt(grdTWRT.GetData(ct, 8)), 0)), CDec(IIf(grdTWRT.GetDataDisplay(ct, 9) <> "", CDec(grdTWRT.GetData(ct, 9)), 0)), True)

                                            Case PopulateMode.UnAssign
                                                'Unassign is used on the other grid
                                        End Select

                                    Catch ex As Exception
                                        MsgBox(m_sMsg_Update_Error & ":" & vbCrLf & ex.Message)
                                    End Try
                            Next
                        End If
                    Next
                    ' One nights request goes out per save, after all rows, with 0 where the
                    ' per-row requests carry a room type ID.
                    If Mode = PopulateMode.Populate Then
                        Msg = Format(dtStart.Date, "MM\/dd\/yy") & "~"
                        Msg &= Format(dtEnd.Date, "MM\/dd\/yy") & "~"
                        Msg &= "0" & "~" & TWPlanCode & "~"
                        Globals.DeviceServer.sbSend(enFNCodesToTW.UpdCRS_Nights, Msg)
                    End If
                End If
                Else
                    MsgBox(m_sMsg_Error & ": " & m_sMsg_Valid_BW_Plancode_to_VM_D)
                End If
        Else
            MsgBox(m_sMsg_Error & ": " & m_sMsg_Active_Seasons_not_found)
        End If

        ' Reached after the error message branches too, so once validation passes the caller gets
        ' OK even when a lookup failed.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Adds one line of text per problem found and returns the whole list; an empty string means
    ''' the grid can be saved. Only ticked rows are checked. Rows are named by the display text of
    ''' column 2, which the DataMap turns into the room type description.
    ''' </summary>
    Private Function ValidGrid() As String
        Dim iLoop As Integer
        Dim strMsg As String = ""
        'validation
        If Not chkDefault.Checked Then      'if not use default, they must select a confirm and cxl code (not equal to 0)
            ' Blank combo entries hold -1, so any combo left blank fails here.
            If cboGTWD.SelectedValue <= 0 OrElse _
                cboGTWE.SelectedValue <= 0 OrElse _
                cboCPWD.SelectedValue <= 0 OrElse _
                cboCPWE.SelectedValue <= 0 Then
                strMsg &= "All Default Guarantee Types and Cancel Codes not selected" & vbCrLf
            End If
        End If
        For iLoop = 1 To grdTWRT.Rows.Count - 1
            If CBool(grdTWRT.GetData(iLoop, 1)) Then
                ' Allocation must be a number from 1 up to the room count in column 5. For
                ' example, with 10 rooms, 10 passes while 0 or 12 fails.
                If grdTWRT.GetDataDisplay(iLoop, 6) = "" OrElse Not IsNumeric(grdTWRT.GetData(iLoop, 6)) OrElse CInt(grdTWRT.GetData(iLoop, 6)) <= 0 OrElse CInt(grdTWRT.GetData(iLoop, 6)) > CInt(grdTWRT.GetData(iLoop, 5)) Then   ' allocated vs rooms  
                    strMsg &= "RoomType: " & grdTWRT.GetDataDisplay(iLoop, 2) & " - " & "Invalid Allocation Value" & vbCrLf
                End If
                ' The rate is checked against limits only when it is a positive number, so blank
                ' or zero values skip the check. Hidden rate columns stay blank and pass.
                If grdTWRT.GetDataDisplay(iLoop, 7) <> "" AndAlso IsNumeric(grdTWRT.GetDataDisplay(iLoop, 7)) AndAlso CDec(grdTWRT.GetDataDisplay(iLoop, 7)) > 0 Then   ' nightly rate 
                    Select Case Business.Management.ValidateRateLimits(grdTWRT.GetDataDisplay(iLoop, 7), 0)
                        Case Business.Management.enRateValidResult.enGreaterThanLimit
                            strMsg &= "RoomType: " & grdTWRT.GetDataDisplay(iLoop, 2) & " - " & "Rate > Limit" & vbCrLf
                        Case Business.Management.enRateValidResult.enLessThanLimit
                            strMsg &= "RoomType: " & grdTWRT.GetDataDisplay(iLoop, 2) & " - " & "Rate < Limit" & vbCrLf
                    End Select
                End If
                ' A blank guest count is allowed; anything else must be a positive number, and the
                ' same rule applies to the extra guest amount below.
                If grdTWRT.GetDataDisplay(iLoop, 8) <> "" Then   '# of guests  
                    If Not IsNumeric(grdTWRT.GetDataDisplay(iLoop, 8)) OrElse CDec(grdTWRT.GetDataDisplay(iLoop, 8)) <= 0 Then
                        strMsg &= "RoomType: " & grdTWRT.GetDataDisplay(iLoop, 2) & " - " & "Invalid Guest# Value" & vbCrLf
                    End If
                End If
                If grdTWRT.GetDataDisplay(iLoop, 9) <> "" Then   ' extra guest amt 
                    If Not IsNumeric(grdTWRT.GetDataDisplay(iLoop, 9)) OrElse CDec(grdTWRT.GetDataDisplay(iLoop, 9)) <= 0 Then
                        strMsg &= "RoomType: " & grdTWRT.GetDataDisplay(iLoop, 2) & " - " & "Invalid Addl Amount Value" & vbCrLf
                    End If
                End If
            End If
        Next
        Return strMsg
    End Function

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
    ''' <summary>
    ''' The four mouse handlers swap in button images held on frmSAM_pic as the pointer enters and
    ''' leaves.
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
    ''' Rebuilds grdTWRT from PCPopulateSelectGrid for mintPlanCodeID. It has eleven columns: hidden
    ''' TW room type ID, Apply, VM room type, TW room type, amenity, room count, allocation, rate,
    ''' guests, extra guests and assigned. pbOK and ValidGrid read these by index, so moving a
    ''' column means changing them as well.
    ''' </summary>
    Private Sub SetupGrid()
        Dim dict As New ListDictionary
        Dim i As Integer
        grdTWRT.Clear()
        ' Keeps only header row 0 before the new rows are sized.
        grdTWRT.Rows.Count = 1  'remove proposed db inserted test row
        ' Fill roomtypes
        m_dtRT = TwoWay.PCPopulateSelectGrid(mintPlanCodeID)
        m_dv = New DataView(m_dtRT)

        ' Set grid parameters
        grdTWRT.Cols.Count = 11
        grdTWRT.Rows.Count = m_dtRT.Rows.Count + 1
        grdTWRT.Cols(0).AllowEditing = False
        grdTWRT.Cols(0).Visible = False
        grdTWRT.Cols(1).AllowEditing = True
        grdTWRT.Cols(1).Visible = True
        grdTWRT.Cols(2).AllowEditing = False
        grdTWRT.Cols(3).AllowEditing = False
        grdTWRT.Cols(4).AllowEditing = False
        grdTWRT.Cols(5).AllowEditing = False
        grdTWRT.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
        grdTWRT.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdTWRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
        grdTWRT.Cols(4).TextAlign = TextAlignEnum.LeftCenter
        grdTWRT.Cols(1).Width = 50
        grdTWRT.Cols(2).Width = 65
        grdTWRT.Cols(3).Width = 75
        grdTWRT.Cols(4).Width = 85
        grdTWRT.Cols(5).Width = 70
        grdTWRT.Cols(6).Width = 80
        ' Rate, guest and extra guest columns appear only in Populate mode and when the plan
        ' code's discount type is 0. Otherwise they stay blank and pbOK sends 0 for them.
        If Business.Reservation.GetDiscountTypeByCode(cboPlanCode.Text) = 0 AndAlso Mode = PopulateMode.Populate Then
            grdTWRT.Cols(7).Visible = True
            grdTWRT.Cols(7).AllowEditing = True
            grdTWRT.Cols(7).Width = 80
            grdTWRT.Cols(8).Visible = True
            grdTWRT.Cols(8).Width = 100
            grdTWRT.Cols(8).AllowEditing = True
            grdTWRT.Cols(9).Visible = True
            grdTWRT.Cols(9).Width = 100
            grdTWRT.Cols(9).AllowEditing = True
        Else
            grdTWRT.Cols(7).Visible = False
            grdTWRT.Cols(7).AllowEditing = False
            grdTWRT.Cols(7).Width = 0
            grdTWRT.Cols(8).Visible = False
            grdTWRT.Cols(8).Width = 0
            grdTWRT.Cols(8).AllowEditing = False
            grdTWRT.Cols(9).Visible = False
            grdTWRT.Cols(9).Width = 0
            grdTWRT.Cols(9).AllowEditing = False
        End If
        grdTWRT.Cols(8).Width = 100
        grdTWRT.Cols(9).Width = 100

        grdTWRT(0, 1) = m_sMsg_APPLY
        grdTWRT(0, 2) = m_sMsg_VM_RT
        grdTWRT(0, 3) = m_sMsg_BW_RT
        grdTWRT(0, 4) = m_sMsg_AMENITY
        grdTWRT(0, 5) = m_sMsg_Num_ROOMS
        grdTWRT(0, 6) = m_sMsg_Num_ALLOC
        grdTWRT(0, 7) = m_sMsg_RATE
        grdTWRT(0, 8) = m_sMsg_Num_OF_GUESTS
        grdTWRT(0, 9) = m_sMsg_ADDL_GUESTS
        grdTWRT.Cols(10).AllowEditing = False
        grdTWRT.Cols(10).Width = 50
        grdTWRT(0, 10) = m_sMsg_ASGND
        PaintGrid(grdTWRT, 0, 1, 0, grdTWRT.Cols.Count - 1, -1, -1, -1, -1)
        grdTWRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
        grdTWRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Far
        i = 0
        grdTWRT.Cols(0).DataType = GetType(Integer)
        grdTWRT.Cols(1).DataType = GetType(Boolean)
        grdTWRT.Cols(2).DataType = GetType(Integer)
        grdTWRT.Cols(3).DataType = GetType(String)
        grdTWRT.Cols(4).DataType = GetType(String)
        grdTWRT.Cols(5).DataType = GetType(Integer)
        grdTWRT.Cols(6).DataType = GetType(Integer)
        grdTWRT.Cols(7).DataType = GetType(Decimal)
        grdTWRT.Cols(8).DataType = GetType(Integer)
        grdTWRT.Cols(9).DataType = GetType(Decimal)
        grdTWRT.Cols(10).DataType = GetType(Boolean)
        ' fill data
        Do While i < m_dtRT.Rows.Count
            ' Rows.Count was already set to n+1 above, so each Add grows the grid further. Data
            ' goes into rows 1 to n, and the reset after the loop trims the extras: 3 room types
            ' give 4 rows, then 7, then 4.
            grdTWRT.Rows.Add()
            grdTWRT(i + 1, 0) = CInt(m_dtRT.Rows(i)("TW_RoomTypeID"))
            grdTWRT(i + 1, 1) = CBool(m_dtRT.Rows(i)("Selected"))
            grdTWRT(i + 1, 2) = CInt(m_dtRT.Rows(i)("VM_RoomTypeID"))
            grdTWRT(i + 1, 3) = CStr(m_dtRT.Rows(i)("TW_RoomType"))
            grdTWRT(i + 1, 4) = CStr(m_dtRT.Rows(i)("RoomQualifier"))
            grdTWRT(i + 1, 5) = CStr(m_dtRT.Rows(i)("NumRooms"))
            ' Allocation starts at the full room count, which ValidGrid accepts as its upper
            ' limit.
            grdTWRT(i + 1, 6) = CStr(m_dtRT.Rows(i)("NumRooms"))
            grdTWRT(i + 1, 10) = CBool(m_dtRT.Rows(i)("Assigned"))
            i = i + 1

        Loop
        grdTWRT.Rows.Count = i + 1  'reset rowcount
        ' ListDictionary.Add throws on a repeated key, so the IDs from BuildComboArray, including
        ' the 0 blank entry, must be unique.
        For Each combo As ComboArray In marrRoomType
            dict.Add(combo.ID, Trim(combo.Description))
        Next
        ' The DataMap shows a description for each VM room type ID, while GetData still returns
        ' the ID that pbOK sends.
        grdTWRT.Cols(2).DataMap = dict
        grdTWRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdTWRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter
    End Sub

    ''' <summary>
    ''' When checked, pbOK takes each season's own confirm and cancel codes, so the combos are
    ''' locked. When unchecked, the four combo picks apply to every season and ValidGrid requires
    ''' all of them.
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
    ''' Toggles the Apply column: if every row is ticked, all are cleared; otherwise all are ticked.
    ''' For example, 3 rows with one unticked become all ticked. An empty grid is left unchanged.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim i As Integer
        Dim bSelected As Boolean = True
        For i = 1 To grdTWRT.Rows.Count - 1
            If CBool(grdTWRT.GetData(i, 1)) = False Then
                bSelected = False
                Exit For
            End If
        Next
        For i = 1 To grdTWRT.Rows.Count - 1
            If CBool(grdTWRT.GetData(i, 1)) <> Not bSelected Then
                grdTWRT.SetData(i, 1, Not bSelected)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Raised only for user picks, not for the SelectedValue set in Load. Resets the default box
    ''' and the code combos to their blank -1 entries, then rebuilds the grid for the new plan code,
    ''' discarding edits made in the old grid.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        chkDefault.Checked = True
        cboCPWD.SelectedValue = -1
        cboCPWE.SelectedValue = -1
        cboGTWD.SelectedValue = -1
        cboGTWE.SelectedValue = -1
        mintPlanCodeID = CInt(cboPlanCode.SelectedValue)
        SetupGrid()
    End Sub
End Class
