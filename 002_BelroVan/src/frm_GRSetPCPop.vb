' Dialog where the user picks a plan code and ticks room types in a grid, then either populates
' them for each season with allocation, rate, guest and guarantee/cancel codes, or unassigns them
' from the plan code. Load builds the combo lists and calls SetupGrid, which fills the grid from
' GenaRes.PCPopulateSelectGrid for the current plan code ID. Picking another plan code resets the
' codes and re-runs SetupGrid. PlanCodeID and Mode should be set before the form loads, because
' Load reads the ID and SetupGrid reads the mode to show or hide columns. OK runs ValidGrid,
' passes each grid row for each season to GenaRes, sends CRS messages through Globals.DeviceServer
' when licensed, and closes.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Imports System.Collections.Specialized

Public Class frm_GRSetPCPop
    Inherits System.Windows.Forms.Form


#Region "Global Constants and Variables"

    ''' <summary>
    ''' Room-type rows that SetupGrid loaded for mintPlanCodeID; the grid copies their values and is
    ''' not bound to this table.
    ''' </summary>
    Dim m_dtRT As DataTable
    Dim m_dv As DataView

    ''' <summary>
    ''' Combo source lists. Each combo gets its own list, because combos bound to one list on the
    ''' same form share its current position, so a shared list would tie the weekday and weekend
    ''' selections together.
    ''' </summary>
    Private marrRoomType As ArrayList
    Private marrPlanCode As ArrayList
    Private marrGTWD As ArrayList
    Private marrGTWE As ArrayList
    Private marrCPWD As ArrayList
    Private marrCPWE As ArrayList
    ''' <summary>
    ''' Plan code ID used to select cboPlanCode on load and to query the grid rows. It changes
    ''' whenever the user commits a new plan code.
    ''' </summary>
    Private mintPlanCodeID As Integer

    Public Enum PopulateMode
        Populate
        UnAssign
    End Enum

    ''' <summary>
    ''' Defaults to Populate. SetupGrid reads it at load time, so it must be set first for the rate
    ''' and guest columns to be hidden in UnAssign mode.
    ''' </summary>
    Private mintMode As PopulateMode = PopulateMode.Populate

    ''' <summary>
    ''' Public text fields read when captions, messages and grid headers are built, so a caller can
    ''' replace any of them before the form loads. Mode's setter reads the first two at the moment
    ''' it is assigned.
    ''' </summary>
    Public m_sMsg_8_Populate As String = "Populate"
    Public m_sMsg_8_UnAssign As String = "UnAssign"
    Public m_sMsg_30_GenaRes_Plan_Codes_RoomTypes As String = "GenaRes Plan Codes / RoomTypes"
    Public m_sMsg_12_Update_Error As String = "Update Error"
    Public m_sMsg_70_Error_Valid_Travel_Click_Plancode_to_V As String = "Error: Valid Travel Click Plancode to VM DiscountCode lookup not found"
    Public m_sMsg_32_Error_Active_Seasons_not_found As String = "Error: Active Seasons not found!"
    Public m_sMsg_57_All_Default_Guarantee_Types_and_Cancel_ As String = "All Default Guarantee Types and Cancel Codes not selected"
    Public m_sMsg_8_RoomType As String = "RoomType"
    Public m_sMsg_37_Invalid_Allocation_Quantity_specified As String = "Invalid Allocation Quantity specified"
    Public m_sMsg_24_Invalid_Rate_information As String = "Invalid Rate information"

    ''' <summary>
    ''' Grid header captions written to row 0 by SetupGrid, in column order 1 to 10, with ASGND
    ''' last.
    ''' </summary>
    Public m_sMsg_5_UC_APPLY As String = "APPLY"
    Public m_sMsg_5_UC_VM_RT As String = "VM RT"
    Public m_sMsg_5_UC_GR_RT As String = "GR RT"
    Public m_sMsg_7_UC_AMENITY As String = "AMENITY"
    Public m_sMsg_7_UC_N_ROOMS As String = "# ROOMS"
    Public m_sMsg_7_UC_N_ALLOC As String = "# ALLOC"
    Public m_sMsg_4_UC_RATE As String = "RATE"
    Public m_sMsg_11_UC_N_OF_GUESTS As String = "# OF GUESTS"
    Public m_sMsg_5_UC_ASGND As String = "ASGND"
    Public m_sMsg_11_UC_ADDL_GUESTS As String = "ADDL GUESTS"
#End Region

    ''' <summary>
    ''' Controls exist after InitializeComponent, which is why the Mode setter can change their
    ''' visibility before the form is shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "Public Properties"

    Public Property PlanCodeID() As Integer
        Get
            Return mintPlanCodeID
        End Get
        Set(ByVal Value As Integer)
            mintPlanCodeID = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter shows the default check box, its labels and the four guarantee/cancel combos only
    ''' in Populate mode, because UnAssign sends none of those values. It then builds the group
    ''' caption as the mode word plus a space plus the plan-code/room-type suffix.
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
            GroupBox1.Text &= " " & m_sMsg_30_GenaRes_Plan_Codes_RoomTypes
        End Set
    End Property
#End Region

#Region "Form Event Handlers"

    ''' <summary>
    ''' Binds every combo, sets the default check box and builds the grid. The plan code combo is
    ''' selected from mintPlanCodeID before SetupGrid queries rows for that same ID.
    ''' </summary>
    Private Sub frm_GRSetPCPop_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "", True)
        ' The blank entry gets ID 0 so that SetupGrid's DataMap shows an empty name for room-type
        ' ID 0.
        marrRoomType.Insert(0, New ComboArray("", 0))
        marrPlanCode = Utility.BuildComboArray("GR_PlanCode", "PlanCode", "GR_PlanCodeID", "", "", "", "PlanCode", True)

        cboPlanCode.DataSource = marrPlanCode
        cboPlanCode.DisplayMember = "Description"
        cboPlanCode.ValueMember = "ID"
        cboPlanCode.SelectedValue = mintPlanCodeID
        Try
            marrGTWD = Utility.BuildComboArray("GR_ConfirmationCode", "ConfCode", "GR_ConfirmationCodeID", "", "", "", "ConfCode", True)
            ' A blank entry with ID -1 acts as "nothing chosen". ValidGrid rejects any value of 0
            ' or less when defaults are off.
            marrGTWD.Insert(0, New ComboArray("", -1))
            marrGTWE = Utility.BuildComboArray("GR_ConfirmationCode", "ConfCode", "GR_ConfirmationCodeID", "", "", "", "ConfCode", True)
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
            marrCPWD = Utility.BuildComboArray("GR_CXLCode", "CodeDesc", "GR_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWD.Insert(0, New ComboArray("", -1))
            marrCPWE = Utility.BuildComboArray("GR_CXLCode", "CodeDesc", "GR_CXLCodeID", "", "", "", "ListOrderID", True)
            marrCPWE.Insert(0, New ComboArray("", -1))
            cboCPWD.DataSource = marrCPWD
            cboCPWD.DisplayMember = "Description"
            cboCPWD.ValueMember = "ID"
            cboCPWE.DataSource = marrCPWE
            cboCPWE.DisplayMember = "Description"
            cboCPWE.ValueMember = "ID"
        Catch
        End Try
        ' If the check box was unchecked, this raises CheckedChanged, which disables the four code
        ' combos so that the season defaults are used.
        chkDefault.Checked = True
        SetupGrid()
    End Sub

    ''' <summary>
    ''' After validation, pairs every grid row with every active season. Ticked rows in Populate
    ''' mode are passed to PCPopulateUpdate with a final False, and unticked rows with True. Ticked
    ''' rows in UnAssign mode are removed through RemoveGRRoomTypeDependencies, and unticked rows
    ''' are left alone.
    ''' </summary>
    Private Sub pbOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbOK.Click
        Dim dt As DataTable
        Dim dr As DataRow
        Dim i As Integer
        Dim iDiscountCodeID As Object
        Dim iSelectedRoomTypeID As Integer = 0
        Dim sValidation As String
        Dim sbuf As String
        Dim sPlanCode As String

        ' ValidGrid returns every problem joined by line breaks, so one message box lists them all
        ' and nothing is written.
        sValidation = ValidGrid()
        If sValidation <> "" Then
            MsgBox(sValidation)
            Exit Sub
        End If
        'Send the CRS status and CRS Rates records
        Dim dtStartDate As DateTime = Utility.AccountingTimeStamp.Date
        ' The range includes both ends. For example, with MaxGDSDays of 3, the end date is the
        ' start plus 2 days, which covers three days.
        Dim dtEndDate As DateTime = dtStartDate.AddDays(GenaRes.MaxGDSDays - 1)
        dt = GenaRes.GetGRSeasonView(0)
        ' A null or empty season view skips all writes and shows the seasons message. The dialog
        ' still closes with OK below.
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
            iDiscountCodeID = GenaRes.GetDiscountCodeIDByPlanCodeID(cboPlanCode.SelectedValue)
            ' With Option Strict Off, this compares the returned object late-bound. A lookup of 0
            ' or less shows the discount-code error instead of writing anything.
            If iDiscountCodeID > 0 Then
                sPlanCode = GenaRes.GetPlancodebyPlancodeId(cboPlanCode.SelectedValue)
                '//Call the General CR and CA functions for UpdateCrsstatus and UpdateRates in the 'PlanCodes' table
                Dim dtPlanCodes As DataTable = GenaRes.GetPlanCodes("Where GR_PlanCodeID = " & CStr(CInt(cboPlanCode.SelectedValue)))
                ' If the plan code row is missing, nothing is written and no message appears, but
                ' the form still closes with OK.
                If Not dtPlanCodes Is Nothing Then
                    If dtPlanCodes.Rows.Count > 0 Then

                        ' Row 0 is the header, so data rows start at 1. Column 2 holds the VM
                        ' room-type ID, which is sent to PCPopulateUpdate and placed in the CRS
                        ' strings.
                        For i = 1 To grdGRRT.Rows.Count - 1
                            iSelectedRoomTypeID = CInt(grdGRRT.GetData(i, 2))
                            If CBool(grdGRRT.GetData(i, 1)) = True Then

                                Select Case Mode
                                    Case PopulateMode.Populate
                                        For Each dr In dt.Rows
                                            Try
                                                ' Seasons with an ID of 0 or less are skipped. An
                                                ' exception for one season is shown and the loop
                                                ' moves on to the next season.
                                                If CInt(dr.Item("GR_SeasonID")) > 0 Then
                                                    ' If evaluates only the branch chkDefault points to,
                                                    ' so the season's default code is converted only
                                                    ' when it is used. With defaults on, each season
                                                    ' keeps its own codes. With defaults off, the same
                                                    ' four combo codes go to every season. Blank rate or
                                                    ' guest cells are sent as 0.
                                                    GenaRes.PCPopulateUpdate(CInt(cboPlanCode.SelectedValue), CInt(iDiscountCodeID), CInt(dr.Item("GR_SeasonID")), CInt(dr.Item("VMSeasonID")), iSelectedRoomTypeID, CInt(grdGRRT.GetData(i, 6)), If(chkDefault.Checked, CInt(dr.Item("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), If(chkDefault.Checked, CInt(dr.Item("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), If(chkDefault.Checked, CInt(dr.Item("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), If(chkDefault.Checked, CInt(dr.Item("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), CDec(IIf(grdGRRT.GetDataDisplay(i, 7) <> "", CDec(grdGRRT.GetData(i, 7)), 0)), CInt(IIf(grdGRRT.GetDataDisplay(i, 8) <> "", CInt(grdGRRT.GetData(i, 8)), 0)), CDec(IIf(grdGRRT.GetDataDisplay(i, 9) <> "", CDec(grdGRRT.GetData(i, 9)), 0)), False)
                                                End If
                                            Catch ex As Exception
                                                MsgBox(m_sMsg_12_Update_Error & ":" & vbCrLf & ex.Message)
                                            End Try
                                        Next
                                        ' These messages are sent once for each ticked room type,
                                        ' after all of its seasons are written. Each one is a
                                        ' tilde-separated string: start~end~room type ID~ then
                                        ' either an empty field, the plan code, or the plan code
                                        ' plus an occupant count of 0.
                                        If Globals.LicenseKey.CRGenaRes Then
                                            'if CR GENARES = TRUE and GR_Plancode.UpdateCrsStatus = TRUE then Send [6004;6007]
                                            If Not IsDBNull(dtPlanCodes.Rows(0).Item("UpdateCRSStatus")) Then
                                                If CBool(dtPlanCodes.Rows(0).Item("UpdateCRSStatus")) Then
                                                    '[FNCode=6004] SB010510 - BYREF VAR = StartDate(10/01/06)~EndDate(12/31/06)~ControlNumber 
                                                    sbuf = Format(dtStartDate.Date, "MM\/dd\/yy") & "~"
                                                    sbuf = sbuf & Format(dtEndDate.Date, "MM\/dd\/yy") & "~"
                                                    sbuf = sbuf & iSelectedRoomTypeID & "~"
                                                    sbuf = sbuf & "~"
                                                    Globals.DeviceServer.sbSendGR(enFNCodesToGR.cSendGR_UpdateCRSStatus, sbuf)
                                                    '[FNCode=6007] SBGDXX - BYREF VAR = StartDate(10/01/06)~EndDate(12/31/06)~RoomType(HX)~PlanCode(BAR)
                                                    sbuf = Format(dtStartDate.Date, "MM\/dd\/yy") & "~"
                                                    sbuf = sbuf & Format(dtEndDate.Date, "MM\/dd\/yy") & "~"
                                                    sbuf = sbuf & iSelectedRoomTypeID & "~"
                                                    sbuf = sbuf & sPlanCode & "~"
                                                    Globals.DeviceServer.sbSendGR(enFNCodesToGR.cSendGR_CheckAvailability, sbuf)
                                                End If
                                            End If
                                            If Not IsDBNull(dtPlanCodes.Rows(0).Item("UpdateCRSRates")) Then
                                                If CBool(dtPlanCodes.Rows(0).Item("UpdateCRSRates")) Then
                                                    '[FNCode=6005] SBGDJJ - BYREF VAR = StartDate(01/01/07)~EndDate(12/31/07)~RoomType:PlanCode(HX:MCCORP)~Occupants 
                                                    '*****By default, by sending this FNCode it populates the default occupants in the CRS
                                                    sbuf = Format(dtStartDate.Date, "MM\/dd\/yy") & "~"
                                                    sbuf = sbuf & Format(dtEndDate.Date, "MM\/dd\/yy") & "~"
                                                    sbuf = sbuf & iSelectedRoomTypeID & "~"
                                                    sbuf = sbuf & sPlanCode & "~"
                                                    sbuf = sbuf & "0" & "~"
                                                    Globals.DeviceServer.sbSendGR(enFNCodesToGR.cSendGR_CheckRates, sbuf)
                                                End If
                                            End If
                                        End If
                                    Case PopulateMode.UnAssign
                                        ' UnAssign passes column 0, the GR room-type ID, not the
                                        ' VM room-type ID from column 2 that Populate uses.
                                        GenaRes.RemoveGRRoomTypeDependencies(grdGRRT.GetData(i, 0), cboPlanCode.SelectedValue)
                                End Select

                            Else
                                ' Unticked rows are still written in Populate mode, with the final
                                ' flag True instead of False. In UnAssign mode the empty case
                                ' makes this loop do nothing.
                                For Each dr In dt.Rows
                                    Try
                                        Select Case Mode
                                            Case PopulateMode.Populate
                                                If CInt(dr.Item("GR_SeasonID")) > 0 Then
                                                    GenaRes.PCPopulateUpdate(CInt(cboPlanCode.SelectedValue), CInt(iDiscountCodeID), CInt(dr.Item("GR_SeasonID")), CInt(dr.Item("VMSeasonID")), iSelectedRoomTypeID, CInt(grdGRRT.GetData(i, 6)), If(chkDefault.Checked, CInt(dr.Item("WD_ConfirmCodeID")), CInt(cboGTWD.SelectedValue)), If(chkDefault.Checked, CInt(dr.Item("WE_ConfirmCodeID")), CInt(cboGTWE.SelectedValue)), If(chkDefault.Checked, CInt(dr.Item("WD_CXLCodeID")), CInt(cboCPWD.SelectedValue)), If(chkDefault.Checked, CInt(dr.Item("WE_CXLCodeID")), CInt(cboCPWE.SelectedValue)), CDec(IIf(grdGRRT.GetDataDisplay(i, 7) <> "", CDec(grdGRRT.GetData(i, 7)), 0)), CInt(IIf(grdGRRT.GetDataDisplay(i, 8) <> "", CInt(grdGRRT.GetData(i, 8)), 0)), CDec(IIf(grdGRRT.GetDataDisplay(i, 9) <> "", CDec(grdGRRT.GetData(i, 9)), 0)), True)
                                                End If
                                            Case PopulateMode.UnAssign
                                        End Select
                                    Catch ex As Exception
                                        MsgBox(m_sMsg_12_Update_Error & ":" & vbCrLf & ex.Message)
                                    End Try
                                Next
                            End If
                        Next
                        '//CRS Functionality for All Season code - CR GenaRES = TRUE
                        If Mode = PopulateMode.Populate Then
                            If Globals.LicenseKey.CRGenaRes Then
                                '[FNCode=6006] SBGDON - BYREF VAR = StartDate(10/01/06)~EndDate(12/31/06)~PlanCode(BAR)*****SHOULD set GR.GR_Plancode.UpdateCrsStatus = TRUE before sending this FNCode if the user chooses to populate ALL Season Codes & Plancodes*****
                                sbuf = Format(dtStartDate.Date, "MM\/dd\/yy") & "~"
                                sbuf = sbuf & Format(dtEndDate.Date, "MM\/dd\/yy") & "~"
                                sbuf = sbuf & "0" & "~"
                                sbuf = sbuf & sPlanCode & "~"

                                Globals.DeviceServer.sbSendGR(enFNCodesToGR.cSendGR_UpdateAllCRSStatus, sbuf)
                            End If
                        End If
                    End If
                End If
            Else
                MsgBox(m_sMsg_70_Error_Valid_Travel_Click_Plancode_to_V)
            End If
        Else
            MsgBox(m_sMsg_32_Error_Active_Seasons_not_found)
        End If
        ' Reached on every path after validation passes, including the message paths above, so the
        ' caller gets OK whenever no validation errors were found.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns an empty string when everything is valid. Otherwise it returns one line per problem,
    ''' so one row can add both an allocation line and a rate line.
    ''' </summary>
    Private Function ValidGrid() As String

        Dim i As Integer
        Dim sGrid As String = ""
        'default off so all guarantee and cancel codes should be selected
        If Not chkDefault.Checked Then
            ' Only checked when defaults are off, because the four combo values then replace every
            ' season's own codes. A blank -1 entry in any of them fails.
            If cboGTWD.SelectedValue <= 0 OrElse cboGTWE.SelectedValue <= 0 OrElse cboCPWD.SelectedValue <= 0 OrElse cboCPWE.SelectedValue <= 0 Then
                sGrid &= m_sMsg_57_All_Default_Guarantee_Types_and_Cancel_ & vbCrLf
            End If
        End If
        For i = 1 To grdGRRT.Rows.Count - 1
            If CBool(grdGRRT.GetData(i, 1)) Then
                ' OrElse stops at the first failing test, so CInt runs only on a non-blank numeric
                ' cell. The allocation must be between 1 and # ROOMS. For example, with # ROOMS of
                ' 5, an allocation of 5 passes, while 0 or 6 fails.
                If grdGRRT.GetDataDisplay(i, 6) = "" OrElse Not IsNumeric(grdGRRT.GetData(i, 6)) OrElse CInt(grdGRRT.GetData(i, 6)) <= 0 OrElse CInt(grdGRRT.GetData(i, 6)) > CInt(grdGRRT.GetData(i, 5)) Then
                    sGrid &= m_sMsg_8_RoomType & ": " & grdGRRT.GetDataDisplay(i, 2) & " - " & m_sMsg_37_Invalid_Allocation_Quantity_specified & vbCrLf
                End If
                ' A blank rate or guest cell is allowed, and OK sends it as 0. Only negative
                ' values are reported.
                If (grdGRRT.GetDataDisplay(i, 7) <> "" AndAlso CDec(grdGRRT.GetDataDisplay(i, 7)) < 0) OrElse (grdGRRT.GetDataDisplay(i, 8) <> "" AndAlso grdGRRT.GetDataDisplay(i, 8) < 0) OrElse (grdGRRT.GetDataDisplay(i, 9) <> "" AndAlso grdGRRT.GetDataDisplay(i, 9) < 0) Then
                    sGrid &= m_sMsg_8_RoomType & ": " & grdGRRT.GetDataDisplay(i, 2) & " - " & m_sMsg_24_Invalid_Rate_information & vbCrLf
                End If
            End If
        Next

        Return sGrid

    End Function

    ''' <summary>
    ''' Closes without writing anything.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' These four handlers swap the button images between the _G and _B pictures held on frmSAM_pic
    ''' as the mouse enters and leaves.
    ''' </summary>
    Private Sub pbOK_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = frmSAM_pic.pbOK_G.Image
    End Sub

    Private Sub pbOK_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = frmSAM_pic.pbOK_B.Image
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = frmSAM_pic.pbCancel_G.Image
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = frmSAM_pic.pbCancel_B.Image
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch for mintPlanCodeID. Columns are: 0 hidden GR room-type ID, 1
    ''' apply tick, 2 VM room type shown by name, 3 GR room type, 4 qualifier, 5 room count, 6
    ''' allocation, 7 rate, 8 guests, 9 extra guests, and 10 assigned flag. pbOK_Click and ValidGrid
    ''' read these column numbers directly.
    ''' </summary>
    Private Sub SetupGrid()
        Dim i As Integer
        Dim mydictionary As ListDictionary = New ListDictionary
        Dim c As ComboArray

        grdGRRT.Clear()
        grdGRRT.Rows.Count = 1
        m_dtRT = GenaRes.PCPopulateSelectGrid(mintPlanCodeID)
        m_dv = New DataView(m_dtRT)

        grdGRRT.Cols.Count = 11
        ' Rows.Add in the loop below appends beyond this count. For example, with 4 data rows the
        ' count goes 5, then 9 after the loop, and is cut back to 5 afterwards.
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
        grdGRRT(0, 1) = m_sMsg_5_UC_APPLY
        grdGRRT(0, 2) = m_sMsg_5_UC_VM_RT
        grdGRRT(0, 3) = m_sMsg_5_UC_GR_RT
        grdGRRT(0, 4) = m_sMsg_7_UC_AMENITY
        grdGRRT(0, 5) = m_sMsg_7_UC_N_ROOMS
        grdGRRT(0, 6) = m_sMsg_7_UC_N_ALLOC
        grdGRRT(0, 7) = m_sMsg_4_UC_RATE
        grdGRRT(0, 8) = m_sMsg_11_UC_N_OF_GUESTS
        grdGRRT(0, 9) = m_sMsg_11_UC_ADDL_GUESTS
        ' Rate and guest columns only matter when populating, so they are hidden in UnAssign mode.
        ' This uses Mode as it stands when SetupGrid runs.
        grdGRRT.Cols(7).Visible = Mode = PopulateMode.Populate
        grdGRRT.Cols(8).Visible = Mode = PopulateMode.Populate
        grdGRRT.Cols(9).Visible = Mode = PopulateMode.Populate
        grdGRRT.Cols(10).AllowEditing = False
        grdGRRT.Cols(10).Width = 50
        grdGRRT(0, 10) = m_sMsg_5_UC_ASGND
        ' Row 0 is painted as the header across all columns. The -1 arguments are passed through
        ' as they stand.
        PaintGrid(grdGRRT, 0, 1, 0, grdGRRT.Cols.Count - 1, -1, -1, -1, -1)
        ' Sorting reorders whole rows, which keeps working because OK and validation read each
        ' row's own cells rather than positions in m_dtRT.
        grdGRRT.AllowSorting = AllowSortingEnum.SingleColumn
        grdGRRT.ShowSortPosition = ShowSortPositionEnum.Right
        i = 0
        grdGRRT.Cols(0).DataType = GetType(System.Int32)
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

        While i < m_dtRT.Rows.Count
            grdGRRT.Rows.Add()
            grdGRRT(i + 1, 0) = CInt(m_dtRT.Rows(i).Item("GR_RoomTypeID"))
            grdGRRT(i + 1, 1) = CBool(m_dtRT.Rows(i).Item("Selected"))
            grdGRRT(i + 1, 2) = CInt(m_dtRT.Rows(i).Item("VM_RoomTypeID"))
            grdGRRT(i + 1, 3) = CStr(m_dtRT.Rows(i).Item("GR_RoomType"))
            grdGRRT(i + 1, 4) = CStr(m_dtRT.Rows(i).Item("RoomQualifier"))
            grdGRRT(i + 1, 5) = CStr(m_dtRT.Rows(i).Item("NumRooms"))
            ' Allocation starts equal to the room count, so an untouched row passes ValidGrid's 1
            ' to # ROOMS check whenever the count is at least 1.
            grdGRRT(i + 1, 6) = CStr(m_dtRT.Rows(i).Item("NumRooms"))
            grdGRRT(i + 1, 10) = CBool(m_dtRT.Rows(i).Item("Assigned"))

            i += 1
        End While
        grdGRRT.Rows.Count = i + 1


        ' Maps VM room-type IDs to trimmed names for display in column 2, while GetData still
        ' returns the ID. A repeated ID would make ListDictionary.Add throw.
        For Each c In marrRoomType
            mydictionary.Add(c.ID, Trim(c.Description))
        Next
        grdGRRT.Cols(2).DataMap = mydictionary

        grdGRRT.Cols(2).TextAlign = TextAlignEnum.CenterCenter
        grdGRRT.Cols(3).TextAlign = TextAlignEnum.CenterCenter

    End Sub

    ''' <summary>
    ''' With defaults on, each season's own guarantee and cancel codes are used, so the combos are
    ''' locked. Turning defaults off lets the user choose codes that apply to every season.
    ''' </summary>
    Private Sub chkDefault_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDefault.CheckedChanged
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
    ''' Works as a toggle. If every row is ticked, all rows are cleared; otherwise all rows are
    ''' ticked. For example, with 2 of 3 ticked, all 3 become ticked. On an empty grid allSelected
    ''' stays True and nothing changes.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSelectAll.Click
        Dim i As Integer
        Dim allSelected As Boolean = True

        For i = 1 To grdGRRT.Rows.Count - 1
            If CBool(grdGRRT.GetData(i, 1)) = False Then
                allSelected = False
                Exit For
            End If
        Next
        For i = 1 To grdGRRT.Rows.Count - 1
            ' Only cells whose value differs are written, so rows already in the target state are
            ' not set again.
            If CBool(grdGRRT.GetData(i, 1)) <> (Not allSelected) Then
                grdGRRT.SetData(i, 1, Not allSelected)
            End If
        Next

    End Sub

    ''' <summary>
    ''' A new plan code brings back season defaults and blank code selections, so choices made for
    ''' the previous plan code are not carried over. It also stores the new ID before SetupGrid
    ''' reloads the rows.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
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
