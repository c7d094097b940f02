' A rate calendar form for one room type and occupancy. It shows eleven days of base rates in
' grdRate and one row per discount code in grdDiscount, colours stay restrictions, and turns a
' dragged date range into a new reservation request. RefreshGrid is the hub: it loads mdsRoomRate,
' binds both grids and fills maArrayDateCol, which maps each grid column to its date. The arrow
' buttons, the date box and the combos all feed RefreshGrid. Each MouseUp relies on the
' AfterSelChange and MouseMove handlers having already stored the selection and pointer cell.
' After the restriction and availability checks pass, GenerateReservation raises LoadMDIChild.
' Under Option Compare Text, every string "=" and "<>" in this file ignores case, including the
' "RowTitle", "Blocked" and "N/A" tests and the override password checks.
Option Compare Text

Imports BelroVan.Business

Imports C1.Win.C1FlexGrid
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing


Public Class frmFroResRat
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the controls and then adds three named back-colour styles to both grids.
    ''' DisplayMinNightStays looks these styles up by name later, so they must exist before any
    ''' refresh.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        InitializeComponent()
        ' Translation runs here on the new controls and runs again in the Load handler.
        Globals.Translate.TranslateForm(Me)


        With grdRate
            .Styles.Add("MinStay").BackColor = Color.LightBlue
            .Styles.Add("NoCheckIn").BackColor = Color.FromArgb(255, 255, 110)
            .Styles.Add("SoftClose").BackColor = Color.LightGreen
        End With

        With grdDiscount
            .Styles.Add("MinStay").BackColor = Color.LightBlue
            .Styles.Add("NoCheckIn").BackColor = Color.FromArgb(255, 255, 110)
            .Styles.Add("SoftClose").BackColor = Color.LightGreen
        End With


        ' rateLevelsEnabled becomes True only when both the license property and the TwoWay
        ' setting are true. Otherwise it keeps its False initializer, and DisplayMinNightStays
        ' colours discount rows only from their own discount code.
        If Globals.LicenseKey.CRZalriTro2 Then
            If Business.TwoWay.GetRateLevelEnabled = True Then
                rateLevelsEnabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised through ChildFormRaiseEvent from GenerateReservation, carrying the chosen stay in
    ''' MDIChildEventArgs.
    ''' </summary>
    Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)
    ''' <summary>
    ''' Overridable so a derived form can intercept the request before the event goes out.
    ''' </summary>
    Protected Overloads Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    ''' <summary>
    ''' Runs the parameterless constructor first, so the grid styles and rateLevelsEnabled are
    ''' ready, then loads the room type combo before selecting a value in it. The grids are not
    ''' filled here; RefreshGrid does that later from mdBeginDate, miRoomTypeID and miPerson.
    ''' </summary>
    Friend Sub New(ByVal wincaption As String, ByVal dBeginDate As Date, ByVal dEndDate As Date, ByVal iRoomTypeID As Integer, _
            ByVal iPerson As Integer, ByVal iRoomID As Integer)
        MyClass.New()

        Text = wincaption
        Call LoadCombo()

        Me.mdBeginDate = dBeginDate
        ' Assumes the person combo lists counts from one upward, so iPerson 2 selects index 1.
        cboPerson.SelectedIndex = iPerson - 1
        cboRoomType.SelectedValue = iRoomTypeID
        miRoomTypeID = iRoomTypeID
        miPerson = iPerson
        miRoomID = iRoomID
        ' Date values are turned into text with the current culture's conversion; RefreshGrid
        ' later rewrites both boxes from the fields.
        txtSDDate.Text = dBeginDate
        txtEDDate.Text = dEndDate


    End Sub

    ''' <summary>
    ''' User-facing message texts. The handlers below build their prompts and exceptions from these
    ''' fields.
    ''' </summary>
    Public m_sMsg_Minimum_Night_Stay_Requir As String = "Minimum Night Stay Requirement not met!"
    Public m_sMsg_Min_Night_Stay_Required As String = "Min Night Stay Required"
    Public m_sMsg_Minimum_Night_Stay_Required As String = "Minimum Night Stay Required"
    Public m_sMsg_Please_enter_override_pas As String = "Please enter override password"
    Public m_sMsg_Generate_Reservation_for As String = "Generate Reservation for the following dates"
    Public m_sMsg_Arrival As String = "Arrival"
    Public m_sMsg_Departure As String = "Departure"
    Public m_sMsg_Make_New_Reservation As String = "Make New Reservation"
    Public m_sMsg_Rate_Is_not_Setup_Can_Not As String = "Rate Is not Setup. Can Not generate Reservation for this period."
    Public m_sMsg_Invalid_Arrival_Departure As String = "Invalid Arrival/Departure Dates and/or RoomType!"
    Public m_sMsg_Room_Type_has_been_Overbo As String = "Room Type has been Overbooked at least one night!"
    Public m_sMsg_Room_Type_OverBook As String = "Room Type OverBook"
    Public m_sMsg_Please_enter_the_Password As String = "Please enter the Password to override"
    Public m_sMsg_Discount_not_available As String = "Discount not available!"
    Public m_sMsg_Room_Type_Oversold_for_th As String = "Room Type Oversold for this period!"
    Public m_sMsg_Room_Already_Blocked_for As String = "Room Already Blocked for Another Reservation!"
    Public m_sMsg_Invalid_Dates As String = "Invalid Dates!"
    Public m_sMsg_Invalid_Overbook_override As String = "Invalid Overbook override Password!"
    Public m_sMsg_Rate_not_setup_for_this_p As String = "Rate not setup for this period."
    Public m_sMsg_Tier_Level As String = "Tier Level"
    Public m_sMsg_Rate As String = "Rate"
    Public m_sMsg_0xcf193d13_There_is_a_Stay_Through_Require As String = "There is a Stay Through Requirement of"
    Public m_sMsg_0x7e210c32_for_these_dates As String = "for these dates!"
    Public m_sMsg_0xf1932373_There_is_a_Minimum_Night_Stay_R As String = "There is a Minimum Night Stay Requirement of"
    Public m_sMsg_0xdbff912c_This_arrival_date_is_Closed_to_ As String = "This arrival date is Closed to Arrival!"
    Public m_sMsg_0x57d57ef8_Status_Restriction As String = "Status Restriction"
    Public m_sMsg_0x8cdd1d65_Please_enter_the_Password_to_ov As String = "Please enter the Password to override the requirement"
    Public m_sMsg_0x9f43b725_Invalid_Password As String = "Invalid Password"
    Public m_sMsg_0x64b61bce_FRONT_OFFICE As String = "FRONT OFFICE"
    Public m_sMsg_0xe2b28573_Description_Not_Entered As String = "Description Not Entered!"
    Public m_sMsg_0x00042625_Date As String = "Date"
    Public m_sMsg_0x5ddf9a88_Press_Escape_to_exit_of_Event As String = "Press [Escape] to exit of Events List"


    ''' <summary>
    ''' Index of the first date column. Column 0 holds row titles and column 1 is hidden, so column
    ''' i shows mdBeginDate plus (i - 2) days.
    ''' </summary>
    Dim miColBegin As Integer = 2
    Public mdBeginDate As Date
    Public mdEndDate As Date
    Public miRoomTypeID As Integer = 0
    Public msRoomType As String = ""
    Public miPerson As Integer = 1
    Public miRoomID As Integer = 0
    ''' <summary>
    ''' Indexed by grid column, not by day. Slots 0 and 1 keep the default Date; slots 2 to 12 hold
    ''' the eleven displayed dates.
    ''' </summary>
    Public maArrayDateCol As Date()
    ''' <summary>
    ''' Holds the tables RefreshGrid and DisplayMinNightStays read: RoomRate, CountEventsPerDay,
    ''' AvPeaksDate, Discounts and MinNightStays.
    ''' </summary>
    Dim mdsRoomRate As New DataSet
    Dim mdsRoomRateFormat As New DataSet
    Dim bIsComboLoaded As Boolean = False
    ''' <summary>
    ''' Set by the AfterSelChange handler of either grid and read by the MouseUp handlers, so it
    ''' always reflects the grid selected last.
    ''' </summary>
    Dim rgSelectedRange As CellRange
    Dim rgSelRangeForBox As CellRange
    Dim miDiscountCodeID As Integer = 0
    Dim mttToolTip As ToolTip
    ''' <summary>
    ''' Last cell a restriction tooltip was built for; both MouseMove handlers share it to avoid a
    ''' lookup on every mouse pixel.
    ''' </summary>
    Dim mintMouseRow As Integer = -1
    Dim mintMouseCol As Integer = -1
    ''' <summary>
    ''' Pointer row and column over grdRate, stored by grdRate_MouseMove. grdRate_MouseUp uses them
    ''' to tell a header click (row 0 or 1) from a rate click.
    ''' </summary>
    Dim RR As Integer
    Dim CC As Integer
    Dim rateLevelsEnabled As Boolean = False


    ''' <summary>
    ''' Fills the room type combo with active room types. Items expose Description and ID, which the
    ''' combo binds as display text and value.
    ''' </summary>
    Private Sub LoadCombo()
        Dim arl As ArrayList = Utility.BuildComboArray(cboRoomType.Tag, "RoomType", "RoomTypeID", "", "", "Active=1", "", True)
        cboRoomType.DataSource = arl
        cboRoomType.DisplayMember = "Description"
        cboRoomType.ValueMember = "ID"
        AddHandler cboRoomType.KeyDown, AddressOf Utility.ComboKeyDown

        ' Commits fired before this point are ignored by cboRoomType_SelectionChangeCommitted.
        bIsComboLoaded = True
    End Sub

    ''' <summary>
    ''' Recreates the shared tooltip and disposes any earlier one. With ShowAlways False, tips
    ''' appear only while the form is active.
    ''' </summary>
    Private Sub frmFroResRat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)


        If Not mttToolTip Is Nothing Then mttToolTip.Dispose()
        mttToolTip = New ToolTip
        mttToolTip.ShowAlways = False


    End Sub


    ''' <summary>
    ''' Rebuilds both grids for the window that starts at mdBeginDate. It first re-syncs the text
    ''' boxes and combos from the fields, then loads the rate data and sets the grid layout. Next it
    ''' colours event and peak days and finally applies restriction colours. Every navigation and
    ''' selection change ends up here.
    ''' </summary>
    Public Sub RefreshGrid()
        Dim i As Integer
        Dim cs As CellStyle
        Dim csEvt As CellStyle
        Dim csPeak As CellStyle
        Dim fntCell As New Font("Verdana", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        cs = grdRate.Styles.Add("CellFontSize")
        cs.Font = fntCell
        csEvt = grdRate.Styles.Add("Events")
        csEvt.BackColor = Label7.BackColor
        csEvt.ForeColor = Label7.ForeColor
        csEvt.Font = fntCell
        csPeak = grdRate.Styles.Add("Peak")
        csPeak.BackColor = Label9.BackColor
        csPeak.ForeColor = Label9.ForeColor
        csPeak.Font = fntCell

        ' The fields are the source of truth, so any text typed in the date boxes is overwritten
        ' with the field values.
        Me.txtSDDate.Text = mdBeginDate.ToShortDateString
        Me.txtEDDate.Text = Me.mdEndDate.ToShortDateString

        ' A room type ID wins over a description. The description is used only when the ID is 0,
        ' and the resolved ID is then read back from the combo.
        If miRoomTypeID <> 0 Then
            Me.cboRoomType.SelectedValue = miRoomTypeID
        ElseIf Me.msRoomType <> "" Then
            SetComboBoxByDescription(cboRoomType, Me.msRoomType)
            Me.miRoomTypeID = Me.cboRoomType.SelectedValue
        End If


        ' Person items are matched as zero-padded text, so miPerson 3 selects "03".
        Me.cboPerson.SelectedItem = "0" & miPerson
        mdsRoomRate = Reservation.GetRoomRate(mdBeginDate, miRoomTypeID, miPerson, 0, -1)

        With grdRate
            .DataSource = mdsRoomRate.Tables("RoomRate").DefaultView
            ' Fixing the count at 13 after binding gives column 0 for titles, hidden column 1, and
            ' eleven date columns, 2 to 12.
            .Cols.Count = 13
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Cols(1).Visible = False
            .Cols(0).Width = 95

            grdRate(2, 0) = " " & Me.m_sMsg_Tier_Level & " "

            grdRate(3, 0) = " " & Me.m_sMsg_Rate & " "

            ' Row 3 carries the base rate values. It is hidden but still read by
            ' GenerateReservation and still coloured by DisplayMinNightStays.
            .Rows(3).Height = 0

            ' With 13 columns this sizes the array for indices 0 to 12. For a window starting 10
            ' Mar, slot 2 holds 10 Mar and slot 12 holds 20 Mar.
            ReDim maArrayDateCol(.Cols.Count - 1)

            For i = miColBegin To .Cols.Count - 1
                .Cols(i).Width = 70
                .Cols(i).Caption = Globals.VM_Date.FmtDayMonth(DateAdd(DateInterval.Day, i - miColBegin, mdBeginDate))
                .SetCellStyle(0, i, cs)

                maArrayDateCol(i) = DateAdd(DateInterval.Day, i - miColBegin, mdBeginDate)

            Next

            For i = miColBegin To .Cols.Count - 1
                ' Row 1 gets the short day name, formatted with the current culture.
                grdRate(1, i) = Format(DateAdd(DateInterval.Day, i - miColBegin, mdBeginDate), "ddd")
            Next

        End With

        ' The first row of CountEventsPerDay has one item per displayed day, where item k belongs
        ' to column k + 2. Any day with a positive count gets its header cell painted in Label7's
        ' colours.
        If Not mdsRoomRate.Tables("CountEventsPerDay") Is Nothing AndAlso mdsRoomRate.Tables("CountEventsPerDay").Rows.Count > 0 Then
            For i = miColBegin To grdRate.Cols.Count - 1
                If Not IsDBNull(mdsRoomRate.Tables("CountEventsPerDay").Rows(0).Item(i - miColBegin)) Then
                    If mdsRoomRate.Tables("CountEventsPerDay").Rows(0).Item(i - miColBegin) > 0 Then
                        grdRate.SetCellStyle(0, i, csEvt)

                    End If
                End If

            Next
        End If


        ' A true AvPeaksDate item marks a peak day, so its day-name cell in row 1 takes Label9's
        ' colours; a null item leaves the cell unstyled.
        If Not mdsRoomRate.Tables("AvPeaksDate") Is Nothing AndAlso mdsRoomRate.Tables("AvPeaksDate").Rows.Count > 0 Then
            For i = miColBegin To grdRate.Cols.Count - 1
                If Not IsDBNull(mdsRoomRate.Tables("AvPeaksDate").Rows(0).Item(i - miColBegin)) Then
                    If mdsRoomRate.Tables("AvPeaksDate").Rows(0).Item(i - miColBegin) Then
                        grdRate.SetCellStyle(1, i, csPeak)
                    End If
                End If
            Next
        End If


        With grdDiscount
            .DataSource = mdsRoomRate.Tables("Discounts").DefaultView
            .Cols.Count = 13
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            ' Hidden column 0 holds the discount code ID. The MouseUp, MouseMove,
            ' CheckAvailability and restriction filters all read it with GetData(row, 0).
            .Cols(0).Visible = False
            .Cols(1).Width = 95
            .Cols(1).StyleNew.BackColor = Utility.GridHeaderBkgrColor
            .Cols(1).StyleNew.ForeColor = Utility.GridHeaderTextColor

            For i = miColBegin To .Cols.Count - 1
                .Cols(i).Width = 70
            Next
        End With

        ' Runs last because it relies on maArrayDateCol and on both grids being bound for the new
        ' window.
        DisplayMinNightStays()

    End Sub

    ''' <summary>
    ''' Colours each rate and discount cell by the first MinNightStays row for that date. StatusID 1
    ''' selects SoftClose, 4 selects MinStay and 5 selects NoCheckIn; any other status leaves the
    ''' cell unchanged. The RowFilter is reset for every cell and stays on the last value when the
    ''' method returns.
    ''' </summary>
    Private Sub DisplayMinNightStays()

        Dim i As Integer
        Dim j As Integer


        With grdRate
            For j = 3 To .Rows.Count - 1
                For i = 2 To .Cols.Count - 1
                    ' DataView filters take date literals between # signs in month/day/year order,
                    ' hence the fixed MM/dd/yyyy format whatever the user's culture. DiscountCodeID
                    ' IS NULL picks restrictions on the base rate.
                    mdsRoomRate.Tables("MinNightStays").DefaultView.RowFilter = "DiscountCodeID IS NULL AND " & _
                          "MinNightStayDate = #" & maArrayDateCol(i).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"

                    If mdsRoomRate.Tables("MinNightStays").DefaultView.Count > 0 Then
                        Select Case CInt(mdsRoomRate.Tables("MinNightStays").DefaultView.Item(0).Item("StatusID"))
                            Case 1
                                .SetCellStyle(j, i, .Styles.Item("SoftClose"))
                            Case 4
                                .SetCellStyle(j, i, .Styles.Item("MinStay"))
                            Case 5
                                .SetCellStyle(j, i, .Styles.Item("NoCheckIn"))
                            Case Else
                        End Select


                    End If
                Next i
            Next j
        End With
        ' When rate levels are on, a base-rate restriction on a date (DiscountCodeID null) takes
        ' precedence in every discount row. The row's own code is checked only when no such
        ' restriction exists. When rate levels are off, this flag stays False, so each cell uses
        ' its row's discount code.
        Dim bMinDisplayed As Boolean = False

        With grdDiscount
            For j = 0 To .Rows.Count - 1
                For i = 2 To .Cols.Count - 1
                    If rateLevelsEnabled Then 'we setup min nights and room closed restrictions at the rate level 
                        bMinDisplayed = False
                        mdsRoomRate.Tables("MinNightStays").DefaultView.RowFilter = "DiscountCodeID IS NULL AND MinNightStayDate = #" & maArrayDateCol(i).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
                        If mdsRoomRate.Tables("MinNightStays").DefaultView.Count > 0 Then
                            Select Case CInt(mdsRoomRate.Tables("MinNightStays").DefaultView.Item(0).Item("StatusID"))
                                Case 1
                                    .SetCellStyle(j, i, .Styles.Item("SoftClose"))
                                    bMinDisplayed = True
                                Case 4
                                    .SetCellStyle(j, i, .Styles.Item("MinStay"))
                                    bMinDisplayed = True
                                Case 5
                                    .SetCellStyle(j, i, .Styles.Item("NoCheckIn"))
                                    bMinDisplayed = True
                                Case Else
                            End Select
                        End If
                    End If

                    If bMinDisplayed = False Then
                        ' The discount code comes from hidden column 0 of the same row, so each
                        ' discount row shows its own restrictions.
                        mdsRoomRate.Tables("MinNightStays").DefaultView.RowFilter = "DiscountCodeID = " & .GetData(j, 0) & " AND " & _
                              "MinNightStayDate = #" & maArrayDateCol(i).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"


                        If mdsRoomRate.Tables("MinNightStays").DefaultView.Count > 0 Then
                            Select Case CInt(mdsRoomRate.Tables("MinNightStays").DefaultView.Item(0).Item("StatusID"))
                                Case 1
                                    .SetCellStyle(j, i, .Styles.Item("SoftClose"))
                                Case 4
                                    .SetCellStyle(j, i, .Styles.Item("MinStay"))
                                Case 5
                                    .SetCellStyle(j, i, .Styles.Item("NoCheckIn"))
                                Case Else
                            End Select
                        End If
                    End If
                Next i
            Next j
        End With
    End Sub


    Private Sub cboPerson_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPerson.SelectionChangeCommitted
        ' The selected item's text, such as "02", converts implicitly to 2.
        miPerson = Me.cboPerson.SelectedItem
        RefreshGrid()
    End Sub

    Private Sub cboRoomType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoomType.SelectionChangeCommitted
        ' Skips commits that arrive before LoadCombo has bound the list.
        If bIsComboLoaded = True Then
            miRoomTypeID = Me.cboRoomType.SelectedValue
            RefreshGrid()
        End If
    End Sub

    Private Sub txtSDDate_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSDDate.Validated
        ' Round-tripping through ToShortDateString drops any time part. Text that is not a date
        ' throws here, and the message is shown.
        Try
            mdBeginDate = CDate(txtSDDate.Text).ToShortDateString
            ' Any error raised while refreshing is also caught below and shown as a message.
            RefreshGrid()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtSDDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSDDate.KeyPress
        ' Enter runs the validation path at once; the Validated event still fires again when focus
        ' leaves the box.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then txtSDDate_Validated(sender, e)
    End Sub

    Private Sub grdRate_BeforeScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRate.BeforeScroll
        ' Cancelling every scroll keeps the grid still; the date window moves only through the
        ' arrow buttons and date box.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Moves the window back eleven days, the number of date columns, so one click pages a full
    ''' window. For example, 20 Mar becomes 9 Mar. With an empty box, the window starts at the end
    ''' date of the system accounting period instead.
    ''' </summary>
    Private Sub pbArrowLL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowLL.Click
        Dim dStartDate As Date
        Dim dEndDate As Date

        If txtSDDate.Text = "" Then
            Utility.GetSysAccountingDates(dStartDate, dEndDate)
            dEndDate = dEndDate.Date
            txtSDDate.Text = dEndDate.ToShortDateString
        Else
            txtSDDate.Text = DateAdd(DateInterval.Day, -11, CDate(txtSDDate.Text)).ToShortDateString
        End If
        ' Text converts back to a Date with the current culture before RefreshGrid reads
        ' mdBeginDate.
        mdBeginDate = txtSDDate.Text
        RefreshGrid()
    End Sub

    ''' <summary>
    ''' Same as the double arrow but shifts by a single day, for example 10 Mar to 9 Mar.
    ''' </summary>
    Private Sub pbArrowL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowL.Click
        Dim dStartDate As Date
        Dim dEndDate As Date

        If txtSDDate.Text = "" Then
            Utility.GetSysAccountingDates(dStartDate, dEndDate)
            dEndDate = dEndDate.Date
            txtSDDate.Text = dEndDate.ToShortDateString
        Else
            txtSDDate.Text = DateAdd(DateInterval.Day, -1, CDate(txtSDDate.Text)).ToShortDateString
        End If
        mdBeginDate = txtSDDate.Text
        RefreshGrid()
    End Sub

    ''' <summary>
    ''' Shifts the window one day forward, for example 10 Mar to 11 Mar, or starts at the accounting
    ''' period end when the box is empty.
    ''' </summary>
    Private Sub pbArrowR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowR.Click
        Dim dStartDate As Date
        Dim dEndDate As Date

        If txtSDDate.Text = "" Then
            Utility.GetSysAccountingDates(dStartDate, dEndDate)
            dEndDate = dEndDate.Date
            txtSDDate.Text = dEndDate.ToShortDateString
        Else
            txtSDDate.Text = DateAdd(DateInterval.Day, 1, CDate(txtSDDate.Text)).ToShortDateString
        End If
        mdBeginDate = txtSDDate.Text
        RefreshGrid()
    End Sub

    ''' <summary>
    ''' Pages the window eleven days forward, for example 10 Mar to 21 Mar.
    ''' </summary>
    Private Sub pbArrowRR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowRR.Click
        Dim dStartDate As Date
        Dim dEndDate As Date

        If txtSDDate.Text = "" Then
            Utility.GetSysAccountingDates(dStartDate, dEndDate)
            dEndDate = dEndDate.Date
            txtSDDate.Text = dEndDate.ToShortDateString
        Else
            txtSDDate.Text = DateAdd(DateInterval.Day, 11, CDate(txtSDDate.Text)).ToShortDateString
        End If
        mdBeginDate = txtSDDate.Text
        RefreshGrid()
    End Sub

    ''' <summary>
    ''' Handles a left click on the rate grid. A click on row 0 or 1 opens or hides the events list
    ''' and stops there. Otherwise the selected columns become an arrival and departure, which then
    ''' pass the restriction check with optional password override, then CheckAvailability, then a
    ''' confirmation. Any thrown exception, such as a wrong password, ends in the message box at the
    ''' end.
    ''' </summary>
    Private Sub grdRate_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRate.MouseUp
        Dim iBeginDateCol As Integer
        Dim iEndDateCol As Integer
        Dim iRoomTypeID As Integer

        iBeginDateCol = rgSelectedRange.c1
        iEndDateCol = rgSelectedRange.c2
        iRoomTypeID = rgSelectedRange.r1

        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                If RR = 0 Or RR = 1 Then
                    ' RR and CC come from the last MouseMove, not from the selection, so the
                    ' header test follows the pointer.
                    Display_Box(True, CC, RR)
                    Exit Sub
                Else
                    Display_Box(False, CC, RR)
                End If

                If grdRate.GetData(0, iBeginDateCol) = "RowTitle" Then Exit Sub

                If iBeginDateCol > 0 AndAlso iEndDateCol > 0 AndAlso grdRate.GetData(0, iBeginDateCol) <> "RowTitle" Then
                    ' Departure is the day after the last selected night. Selecting columns 4 to 6
                    ' in a window starting 10 Mar gives arrival 12 Mar and departure 15 Mar, three
                    ' nights.
                    txtSDDate.Text = maArrayDateCol(iBeginDateCol).ToShortDateString
                    txtEDDate.Text = maArrayDateCol(iEndDateCol).AddDays(1).ToShortDateString
                End If

                Dim strOverridePassword As String

                Dim iStayDays As Integer = 0
                Dim iMinNightStays As Integer = 0
                ' The check covers arrival through the last night, which is departure minus one.
                ' On failure, iStayDays returns the restriction status and iMinNightStays returns
                ' the required count.
                If Not Reservation.CheckMinNightStay(CDate(txtSDDate.Text), CDate(txtEDDate.Text).AddDays(-1), miRoomTypeID, 0, iStayDays, iMinNightStays, 0) Then
                    Dim sStatusMsg As String = ""
                    ' Statuses other than 1, 4 and 5 leave the message empty.
                    Select Case iStayDays
                        Case 1
                            sStatusMsg = m_sMsg_0xcf193d13_There_is_a_Stay_Through_Require & " " & iMinNightStays & " " & m_sMsg_0x7e210c32_for_these_dates
                        Case 4
                            sStatusMsg = m_sMsg_0xf1932373_There_is_a_Minimum_Night_Stay_R & " " & iMinNightStays & " " & m_sMsg_0x7e210c32_for_these_dates
                        Case 5
                            sStatusMsg = m_sMsg_0xdbff912c_This_arrival_date_is_Closed_to_
                    End Select

                    ' With no override password configured, a restriction simply blocks the
                    ' booking. With one configured, the user can type it to continue; empty input
                    ' cancels quietly and a wrong entry throws.
                    strOverridePassword = Reservation.OverridePassword
                    If strOverridePassword = "" Then
                        MsgBox(sStatusMsg, MsgBoxStyle.OkOnly, Me.m_sMsg_0x57d57ef8_Status_Restriction)
                        Exit Sub
                    Else
                        Dim frmTemp As New frmMsgBox
                        frmTemp.Text = Me.m_sMsg_0x57d57ef8_Status_Restriction
                        frmTemp.lblFormCaption.Text = sStatusMsg & " " & vbCrLf & Me.m_sMsg_0x8cdd1d65_Please_enter_the_Password_to_ov

                        frmTemp.txtPassword.Focus()
                        frmTemp.ShowDialog(Me)
                        strOverridePassword = frmTemp.txtPassword.Text
                        frmTemp.Dispose()

                        If strOverridePassword = "" Then
                            Exit Sub
                        Else
                            If strOverridePassword <> Reservation.OverridePassword Then Throw New Exception(Me.m_sMsg_0x9f43b725_Invalid_Password)
                        End If
                    End If
                End If

                If Not CheckAvailability() Then Exit Sub

                If MsgBox(Me.m_sMsg_Generate_Reservation_for & ": " & Me.m_sMsg_Arrival & " - " & txtSDDate.Text & "  :  " & Me.m_sMsg_Departure & " - " & txtEDDate.Text & "  ?", MsgBoxStyle.OkCancel, Me.m_sMsg_Make_New_Reservation) = MsgBoxResult.Ok Then
                    ' Base rate bookings carry discount code 0, and the group ID is reset before
                    ' the request is raised.
                    miDiscountCodeID = 0
                    modMain.gResGroupID = 0
                    GenerateReservation()
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Collapses any drag to the first row of the range, keeping only its column span. The result
    ''' is stored for the MouseUp handler, which reads dates from it.
    ''' </summary>
    Private Sub grdRate_AfterSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdRate.AfterSelChange
        Dim iBeginDateCol As Integer
        Dim iEndDateCol As Integer
        Dim iRoomTypeID As Integer

        iBeginDateCol = e.NewRange.c1
        iEndDateCol = e.NewRange.c2
        iRoomTypeID = e.NewRange.r1

        rgSelectedRange = grdRate.GetCellRange(iRoomTypeID, iBeginDateCol, iRoomTypeID, iEndDateCol)
        grdRate.Select(rgSelectedRange, True)
    End Sub



    ''' <summary>
    ''' Same single-row rule as grdRate, feeding the shared rgSelectedRange.
    ''' </summary>
    Private Sub grdDiscount_AfterSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdDiscount.AfterSelChange
        Dim iBeginDateCol As Integer
        Dim iEndDateCol As Integer
        Dim iRoomTypeID As Integer

        iBeginDateCol = e.NewRange.c1
        iEndDateCol = e.NewRange.c2
        iRoomTypeID = e.NewRange.r1

        rgSelectedRange = grdDiscount.GetCellRange(iRoomTypeID, iBeginDateCol, iRoomTypeID, iEndDateCol)
        grdDiscount.Select(rgSelectedRange, True)
    End Sub


    ''' <summary>
    ''' Books with a discount row. It goes ahead only if at least one selected day is not "Blocked"
    ''' or "N/A". It then runs the restriction check with the row's discount code, the discount
    ''' availability check, and a confirmation before raising the request.
    ''' </summary>
    Private Sub grdDiscount_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdDiscount.MouseUp
        Dim iBeginDateCol As Integer
        Dim iEndDateCol As Integer
        Dim iRow As Integer
        Dim bAvailable As Boolean = False
        Dim i As Integer


        iBeginDateCol = rgSelectedRange.c1
        iEndDateCol = rgSelectedRange.c2
        iRow = rgSelectedRange.r1


        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try

                ' The header test reads grdRate because both grids use the same date columns.
                If grdRate.GetData(0, iBeginDateCol) = "RowTitle" Then Exit Sub
                For i = iBeginDateCol To iEndDateCol
                    If grdDiscount.GetData(iRow, i) <> "Blocked" And grdDiscount.GetData(iRow, i) <> "N/A" Then
                        bAvailable = True
                        Exit For
                    End If
                Next


                If Not bAvailable Then Throw New Exception(Me.m_sMsg_Discount_not_available)


                If iBeginDateCol > 0 AndAlso iEndDateCol > 0 AndAlso grdRate.GetData(0, iBeginDateCol) <> "RowTitle" Then
                    txtSDDate.Text = maArrayDateCol(iBeginDateCol).ToShortDateString
                    txtEDDate.Text = maArrayDateCol(iEndDateCol).AddDays(1).ToShortDateString
                End If

                Dim strOverridePassword As String

                strOverridePassword = Reservation.OverridePassword
                Dim iStayDays As Integer = 0
                Dim iMinNightStays As Integer = 0
                ' The discount code from hidden column 0 is passed, so restrictions specific to
                ' that discount apply.
                If Not Reservation.CheckMinNightStay(CType(txtSDDate.Text, Date), CDate(txtEDDate.Text).AddDays(-1), miRoomTypeID, grdDiscount.GetData(iRow, 0), iStayDays, iMinNightStays, 0) Then
                    If strOverridePassword = "" Then
                        MsgBox(Me.m_sMsg_Minimum_Night_Stay_Requir, MsgBoxStyle.OkOnly, Me.m_sMsg_Min_Night_Stay_Required)
                        Exit Sub
                    Else
                        Dim frmTemp As New frmMsgBox
                        frmTemp.Text = Me.m_sMsg_Minimum_Night_Stay_Required
                        ' This path shows one fixed minimum-stay message rather than the detailed
                        ' status text the rate grid builds.
                        frmTemp.lblFormCaption.Text = Me.m_sMsg_Minimum_Night_Stay_Requir & vbCr & vbLf & Me.m_sMsg_Please_enter_override_pas
                        frmTemp.txtPassword.Focus()
                        frmTemp.ShowDialog(Me)
                        Dim strOverridePasswordFromUser As String = frmTemp.txtPassword.Text
                        frmTemp.Dispose()

                        If strOverridePasswordFromUser = "" Then
                            Exit Sub
                        Else
                            If strOverridePasswordFromUser <> strOverridePassword Then Throw New Exception(Me.m_sMsg_Please_enter_the_Password)
                        End If
                    End If
                End If


                ' Passing 1 makes CheckAvailability use the discount code of grdDiscount's current
                ' row.
                If Not CheckAvailability(1) Then Exit Sub

                If MsgBox(Me.m_sMsg_Generate_Reservation_for & ": " & Me.m_sMsg_Arrival & " - " & txtSDDate.Text & "  :  " & Me.m_sMsg_Departure & " - " & txtEDDate.Text & "  ?", MsgBoxStyle.OkCancel, Me.m_sMsg_Make_New_Reservation) = MsgBoxResult.Ok Then
                    ' The chosen row's code travels with the request through miDiscountCodeID.
                    miDiscountCodeID = grdDiscount.GetData(iRow, 0)
                    modMain.gResGroupID = 0
                    GenerateReservation()
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Maps the arrival and departure dates back to grid columns and refuses the booking if any
    ''' night lacks a rate in hidden row 3. Otherwise it raises LoadMDIChild with the stay's
    ''' details.
    ''' </summary>
    Private Sub GenerateReservation()
        Dim iBeginDateCol As Integer
        Dim iEndDateCol As Integer
        Dim iRoomTypeID As Integer
        Dim i As Integer
        Dim crdActive As CellRange
        Dim MDIChildInfo As MDIChildEventArgs

        Try
            For i = 2 To Me.grdRate.Cols.Count - 1
                ' crdActive is a structure, so unset ends stay 0. The loop stops once the
                ' departure column is found.
                If maArrayDateCol(i) = CDate(txtSDDate.Text) Then crdActive.c1 = i
                If maArrayDateCol(i) = CDate(txtEDDate.Text) Then
                    crdActive.c2 = i
                    Exit For
                End If
            Next i
            ' A departure one day past the last column falls outside the array. For a window
            ' ending 20 Mar, departure 21 Mar sets the end to 13, so the night of 20 Mar in column
            ' 12 is still checked.
            If crdActive.c2 = 0 AndAlso CDate(txtEDDate.Text) = maArrayDateCol(Me.grdRate.Cols.Count - 1).AddDays(1) Then crdActive.c2 = Me.grdRate.Cols.Count
            crdActive.r1 = 3

            ' Nights run from the arrival column up to the column before departure. Arrival 12 Mar
            ' (column 4) and departure 15 Mar (column 7) check columns 4 to 6.
            For i = crdActive.c1 To crdActive.c2 - 1
                If grdRate(crdActive.r1, i) = "" OrElse CDbl(grdRate(crdActive.r1, i)) = 0 Then
                    MsgBox(Me.m_sMsg_Rate_Is_not_Setup_Can_Not)
                    Exit Sub
                End If

            Next i

            MDIChildInfo = New MDIChildEventArgs()
            MDIChildInfo.FrmIndex = 0
            MDIChildInfo.BeginDate = CDate(txtSDDate.Text)
            MDIChildInfo.EndDate = CDate(txtEDDate.Text)
            MDIChildInfo.RoomTypeID = cboRoomType.SelectedValue
            ' Persons comes from the combo's current item, not from miPerson.
            MDIChildInfo.Persons = cboPerson.SelectedItem
            MDIChildInfo.DiscountCodeID = miDiscountCodeID
            MDIChildInfo.RoomID = miRoomID
            ChildFormRaiseEvent(MDIChildInfo)

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' AndAlso binds tighter than OrElse, so the tip refreshes when the row changes within the grid
    ''' or the column changes within the date columns. The text is the restriction description for
    ''' that date and the row's discount code.
    ''' </summary>
    Private Sub grdDiscount_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdDiscount.MouseMove
        If grdDiscount.MouseRow >= 0 AndAlso grdDiscount.MouseRow <> mintMouseRow OrElse grdDiscount.MouseCol >= 2 AndAlso grdDiscount.MouseCol <> mintMouseCol Then
            mintMouseRow = grdDiscount.MouseRow
            mintMouseCol = grdDiscount.MouseCol
            Dim strToolTipText As String
            If mintMouseRow >= 0 AndAlso mintMouseCol >= 2 Then
                strToolTipText = Reservation.GetMinNightStayDesc(maArrayDateCol(mintMouseCol), miRoomTypeID, grdDiscount.GetData(mintMouseRow, 0))


            Else
                strToolTipText = ""
            End If

            mttToolTip.SetToolTip(grdDiscount, strToolTipText)
        End If
    End Sub

    ''' <summary>
    ''' Always records the pointer cell for grdRate_MouseUp. Over the day-name row, the tip shows
    ''' the peak description; over rate rows, it shows the base-rate restriction for the date
    ''' (discount code 0).
    ''' </summary>
    Private Sub grdRate_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRate.MouseMove
        CC = grdRate.MouseCol
        RR = grdRate.MouseRow
        If RR = 1 AndAlso CC > 1 Then
            PeakDates_Comments(True, CC, RR)
        Else
            ' Only rows from 3 down carry rates, hence the row limit here and in the inner test.
            If grdRate.MouseRow >= 3 AndAlso grdRate.MouseRow <> mintMouseRow OrElse grdRate.MouseCol >= 2 AndAlso grdRate.MouseCol <> mintMouseCol Then
                mintMouseRow = grdRate.MouseRow
                mintMouseCol = grdRate.MouseCol
                Dim strToolTipText As String
                If mintMouseRow >= 3 AndAlso mintMouseCol >= 2 Then
                    strToolTipText = Reservation.GetMinNightStayDesc(maArrayDateCol(mintMouseCol), miRoomTypeID, 0)
                Else
                    strToolTipText = ""
                End If
                mttToolTip.SetToolTip(grdRate, strToolTipText)
            End If
        End If
    End Sub


    Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub


    ''' <summary>
    ''' Prints the current window's rates with a discount subreport. Both reports get the same
    ''' parameters, the subreport ones addressed by its file name. The end date parameter is the
    ''' start plus twelve days.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        Dim impCopy As Integer = 1
        Dim ds As DataSet
        Dim rpt As ReportDocument

        ds = Reports.GetRoomRateFormatted(mdBeginDate, miRoomTypeID, miPerson, 0)
        rpt = Business.ReportFactory.Get("FroRoomRates", False, False)
        rpt.SetDataSource(ds.Tables("RoomRate"))
        Dim rptSub As ReportDocument
        rptSub = rpt.OpenSubreport("FroRoomRatesDis.rpt")
        rptSub.SetDataSource(ds.Tables("Discounts"))


        ' Each main report parameter is set again below for the subreport, because parameters set
        ' without a subreport name apply only to the main report.
        rpt.SetParameterValue("HotelName", Utility.GetHotelName & " " & Globals.VM_Date._Now)
        rpt.SetParameterValue("StartDate", mdBeginDate)
        rpt.SetParameterValue("EndDate", mdBeginDate.AddDays(12))
        rpt.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn)
        rpt.SetParameterValue("ReportLocation", m_sMsg_0x64b61bce_FRONT_OFFICE)
        rpt.SetParameterValue("DayOfWeek", CInt(mdBeginDate.DayOfWeek))
        rpt.SetParameterValue("RT", Trim(cboRoomType.Text))
        rpt.SetParameterValue("Persons", CInt(cboPerson.Text))
        rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)


        rpt.SetParameterValue("HotelName", Utility.GetHotelName & " " & Globals.VM_Date._Now, "FroRoomRatesDis.rpt")
        rpt.SetParameterValue("StartDate", mdBeginDate, "FroRoomRatesDis.rpt")
        rpt.SetParameterValue("EndDate", mdBeginDate.AddDays(12), "FroRoomRatesDis.rpt")
        rpt.SetParameterValue("Clerk", Globals.VM_EmpLogIn.EmpLogIn, "FroRoomRatesDis.rpt")
        rpt.SetParameterValue("ReportLocation", Globals.Translate.Translate_sStr("FRONT OFFICE", False), "FroRoomRatesDis.rpt")
        rpt.SetParameterValue("DayOfWeek", CInt(mdBeginDate.DayOfWeek), "FroRoomRatesDis.rpt")
        rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat, "FroRoomRatesDis.rpt")


        Dim objdlg As New PrintDialog
        objdlg.Document = New PrintDocument
        ' New PrinterSettings carries the system default printer. When one exists, the report
        ' prints straight to it with one copy, and the dialog appears only when no default printer
        ' name is found.
        objdlg.PrinterSettings = New PrinterSettings
        rpt.PrintOptions.PrinterName = objdlg.PrinterSettings.PrinterName
        If rpt.PrintOptions.PrinterName = "" Then
            If objdlg.PrinterSettings.PrinterName = String.Empty Then
                If objdlg.ShowDialog() = DialogResult.OK Then
                    Dim printer As String = objdlg.PrinterSettings.PrinterName
                    impCopy = objdlg.PrinterSettings.Copies
                    rpt.PrintOptions.PrinterName = printer
                    ' Prints collated copies of pages 1 to 999, which covers the whole report.
                    rpt.PrintToPrinter(impCopy, True, 1, 999)
                Else
                    Exit Sub
                End If
            Else
                rpt.PrintOptions.PrinterName = objdlg.PrinterSettings.PrinterName
                rpt.PrintToPrinter(impCopy, True, 1, 999)


            End If
        Else
            rpt.PrintToPrinter(impCopy, True, 1, 999)
        End If


    End Sub

    ''' <summary>
    ''' Shows a peak-day description as the grid tooltip; only row 1 is handled. The first peak
    ''' row's second column is used, with a "Description Not Entered!" fallback when it is null.
    ''' With no peak row, the tooltip is left unchanged.
    ''' </summary>
    Private Sub PeakDates_Comments(ByVal Status As Boolean, ByVal Cl As Integer, ByVal R As Integer)
        Dim dtPeaks As DataTable
        Dim sPeakDates As String = m_sMsg_0xe2b28573_Description_Not_Entered
        If Status Then

            Dim sDate As String = maArrayDateCol(Cl).ToShortDateString
            Dim iRowSelected As Integer = R
            Select Case iRowSelected
                Case 1
                    dtPeaks = Reservation.GetPeakDate(Globals.VM_Date.ToSql(maArrayDateCol(Cl)))
                    If dtPeaks.Rows.Count > 0 Then
                        If Not IsDBNull(dtPeaks.Rows(0).Item(1)) Then sPeakDates = Trim(dtPeaks.Rows(0).Item(1))
                        mttToolTip.SetToolTip(Me.grdRate, sPeakDates)
                    End If
            End Select


        End If
    End Sub


    ''' <summary>
    ''' For row 0, fills the events list for the clicked day and shows it; it hides the list when
    ''' there are no events. Row 1, or a False status, hides it. The list gets focus so Escape can
    ''' close it.
    ''' </summary>
    Private Sub Display_Box(ByVal Status As Boolean, ByVal Cl As Integer, ByVal R As Integer)
        Dim sDate As String
        Dim oRow As DataRow
        Dim dsEvents As DataTable

        If Status Then
            sDate = maArrayDateCol(Cl).ToShortDateString

            Select Case R
                Case 0
                    dsEvents = Reservation.GetEventsByDate(Globals.VM_Date.ToSql(maArrayDateCol(Cl)))
                    If dsEvents.Rows.Count > 0 Then
                        gbLV.Text = Me.m_sMsg_0x00042625_Date & " --> " & maArrayDateCol(Cl).ToShortDateString
                        LV_Remove()
                        LV.Columns(1).Width = 80
                        LV.Columns(2).Width = 100
                        LV.Columns(3).Width = 1000

                        For i As Integer = 0 To dsEvents.Rows.Count - 1
                            ' Str puts a leading space before positive numbers, so the first
                            ' column shows the row number as " 0", " 1" and so on.
                            Dim lvItem As New ListViewItem(Str(i), 0)
                            With lvItem
                                oRow = dsEvents.Rows(i)

                                .SubItems.Add(oRow.Item("EHour"))
                                .SubItems.Add(oRow.Item("GroupName"))
                                .SubItems.Add(oRow.Item("Event"))
                                LV.Items.Add(lvItem)
                            End With
                        Next

                        mttToolTip.SetToolTip(LV, Me.m_sMsg_0x5ddf9a88_Press_Escape_to_exit_of_Event)
                        mttToolTip.SetToolTip(gbLV, Me.m_sMsg_0x5ddf9a88_Press_Escape_to_exit_of_Event)

                        gbLV.Visible = True
                        gbLV.Focus()

                    Else
                        gbLV.Visible = False
                    End If
                Case 1
                    gbLV.Visible = False

            End Select
        Else
            gbLV.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Removes item 0 once per original item; each removal shifts the rest down, so the list ends
    ''' empty.
    ''' </summary>
    Private Sub LV_Remove()
        Dim i As Integer
        For i = 0 To LV.Items.Count - 1
            LV.Items(0).Remove()
        Next i
    End Sub

    Private Sub LV_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then gbLV.Visible = False

    End Sub

    Private Sub gbLV_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then gbLV.Visible = False
    End Sub

    Private Sub LV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then gbLV.Visible = False
    End Sub


    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClose.Click
        gbLV.Visible = False

    End Sub

    Private Sub pbClose_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbcapClose_B")
    End Sub

    Private Sub pbClose_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbcapClose_G")
    End Sub

    ''' <summary>
    ''' Escape on the events box hides it, like the close button.
    ''' </summary>
    Private Sub gbLV_KeyUp1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gbLV.KeyUp
        If e.KeyCode = Keys.Escape Then gbLV.Visible = False

    End Sub

    ''' <summary>
    ''' Checks that both dates and a room type are present, then delegates to
    ''' CheckAvailabilityBeforeUpdate. For discount bookings, the row's code is sent as both the
    ''' weekday and weekend discount. Any exception here returns False without a message, and
    ''' Finally assigns the result in every path.
    ''' </summary>
    Private Function CheckAvailability(Optional ByVal iUseDiscount As Integer = 0) As Boolean
        Dim bResult As Boolean = False

        Dim iDiscountRate_WD As Integer
        Dim iDiscountRate_WE As Integer

        Try
            If iUseDiscount <> 0 Then
                iDiscountRate_WD = grdDiscount.GetData(grdDiscount.Row, 0)
                iDiscountRate_WE = grdDiscount.GetData(grdDiscount.Row, 0)
            Else
                iDiscountRate_WD = 0
                iDiscountRate_WE = 0
            End If

            ' A room type value of -1 is treated as no selection.
            If txtSDDate.Text = "" OrElse txtEDDate.Text = "" OrElse Me.cboRoomType.SelectedValue = -1 Then
                MsgBox(Me.m_sMsg_Invalid_Arrival_Departure)

                bResult = False
            Else
                bResult = CheckAvailabilityBeforeUpdate(CDate(txtSDDate.Text), CDate(txtEDDate.Text), cboRoomType.SelectedValue, iDiscountRate_WD, iDiscountRate_WE)
            End If

        Catch ex As Exception
            bResult = False
        Finally
            CheckAvailability = bResult
        End Try
    End Function


    ''' <summary>
    ''' Returns True when the stay can go ahead. Room status 1 means oversold, 2 means blocked and 3
    ''' means invalid dates, and each of these throws. Status 4 means overbooked and leads to the
    ''' override flow. The rate status is checked only when the room status is outside 1 to 4. Every
    ''' failure is shown here, so callers just stop on False.
    ''' </summary>
    Private Function CheckAvailabilityBeforeUpdate(ByVal dFromDate As Date, ByVal dToDate As Date, _
                     ByVal iRoomTypeID As Integer, Optional ByVal iDiscount_WD As Integer = 0, Optional ByVal iDiscount_WE As Integer = 0) As Boolean
        Dim bResult As Boolean = True

        Dim iRateAvailabilityStatus As Integer
        Dim iRoomAvailabilityStatus As Integer


        Try


            iRateAvailabilityStatus = Reservation.GetRateAvailabilityStatus(dFromDate, dToDate, iRoomTypeID)
            iRoomAvailabilityStatus = Reservation.GetRoomAvailabilityStatus(dFromDate, dToDate, iRoomTypeID, 0, 0)
            ' A status outside 1 to 4 on a closed period is promoted to 4. For example, status 0
            ' with CheckIfClosed true leads to the overbook password prompt.
            If (iRoomAvailabilityStatus < 1 Or iRoomAvailabilityStatus > 4) AndAlso Reservation.CheckIfClosed(dFromDate, dToDate, iRoomTypeID, iDiscount_WD, iDiscount_WE) Then
                iRoomAvailabilityStatus = 4
            End If

            If iRoomAvailabilityStatus = 1 Then
                cboRoomType.Focus()
                Throw New Exception(Me.m_sMsg_Room_Type_Oversold_for_th)

            ElseIf iRoomAvailabilityStatus = 2 Then
                Throw New Exception(Me.m_sMsg_Room_Already_Blocked_for)

            ElseIf iRoomAvailabilityStatus = 3 Then
                Throw New Exception(Me.m_sMsg_Invalid_Dates)

            ElseIf iRoomAvailabilityStatus = 4 Then
                Dim strOverridePassword As String
                strOverridePassword = Reservation.OverridePassword
                ' Without a configured password, an overbooking only warns and the booking
                ' proceeds with True.
                If strOverridePassword = "" Then
                    bResult = True
                    MsgBox(Me.m_sMsg_Room_Type_has_been_Overbo)
                Else
                    Dim frmTemp As New frmMsgBox
                    frmTemp.Text = Me.m_sMsg_Room_Type_OverBook
                    frmTemp.lblFormCaption.Text = Me.m_sMsg_Room_Type_has_been_Overbo & vbCr & vbLf & Me.m_sMsg_Please_enter_the_Password
                    frmTemp.txtPassword.Focus()
                    frmTemp.ShowDialog(Me)
                    Dim strOverridePasswordFromUser As String = frmTemp.txtPassword.Text
                    frmTemp.Dispose()

                    ' With a password configured, empty or wrong input both throw, so the result
                    ' becomes False.
                    If strOverridePasswordFromUser <> strOverridePassword Then
                        Throw New Exception(Me.m_sMsg_Invalid_Overbook_override)
                    End If
                End If
            ElseIf iRateAvailabilityStatus < 0 Then
                Throw New Exception(Me.m_sMsg_Rate_not_setup_for_this_p)
            End If

        Catch ex As Exception
            bResult = False
            MsgBox(ex.Message)

        Finally
            CheckAvailabilityBeforeUpdate = bResult
        End Try
    End Function

End Class
