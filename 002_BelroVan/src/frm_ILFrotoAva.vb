' Shows a 14-day grid of availability statuses per room type, starting at a chosen date, either
' for all plan codes (RefreshGrid) or for the plan code picked in the combo
' (RefreshGridByPlanCode). The date box, arrow buttons, calendar and combo each update the date
' and then call one of the two refresh methods, chosen by whether the combo value is -1.
' Double-clicking a day cell opens a status picker. A changed status is written into the cached
' table row, stored through UpdateILAvailStatus and sent as InnLink commands through the device
' server. m_bFormLoaded stays False until Load has filled the grid, so the change handlers ignore
' the setup writes, and Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports BelroVan.Business.InnLink
Imports BelroVan.Business
Imports BelroVan.Data
Imports BelroVan.Business.Globals.VM_Date

Public Class frm_ILFrotoAva
    Inherits System.Windows.Forms.Form

    ' Custom event to refresh the form
    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)
    ''' <summary>
    ''' Raises LoadMDIChild with this form as the sender, so handlers receive the form instance and
    ''' not the caller.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)   'Define and raise Event
    End Sub

    Enum eCmdType  'details on buttons pressed
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum
    ''' <summary>
    ''' These values are compared directly with the integer statuses held in the day cells and
    ''' returned by the status dialog, so they must match the stored status IDs.
    ''' </summary>
    Enum eTW_Status
        OPEN = 0
        SOFT = 1
        CLOSE = 2
        HARD = 3
        MLOS = 4
        CTA = 5
    End Enum
    Dim m_aCmdList As System.Collections.ArrayList = New System.Collections.ArrayList

    ''' <summary>
    ''' Holds the all-plan-code rows behind the grid. Each refresh clears both cached tables and
    ''' refills only its own, so only the table behind the grid now on screen holds rows, and the
    ''' double-click handler edits that one.
    ''' </summary>
    Dim mdtRoomAvaDisp As DataTable = New DataTable
    Dim mdtRoomAvaDispPC As DataTable = New DataTable
    Public Shared miRoomTypeID As Integer
    Dim rgSelectedRange As C1.Win.C1FlexGrid.CellRange
    Dim marrStatus As ArrayList = New ArrayList
    Dim marrPlanCode As ArrayList = New ArrayList
    ''' <summary>
    ''' Shared by every instance of the form. This is the first day of the window shown in column 3,
    ''' and both refresh methods reset it from the date box.
    ''' </summary>
    Public Shared mdBeginDate As Date = Date.Today()
    Public Shared mdEndDate As Date = Date.Today()

    Private mttToolTip As ToolTip
    Private mintMouseRow As Integer = -1
    'For StartingLoc
    Dim m_StartLoc As New Point(0, 0)

    ''' <summary>
    ''' The setter stores the date in the shared field and writes it to the date box. That write
    ''' raises TextChanged, which refreshes the grid only once m_bFormLoaded is True.
    ''' </summary>
    Public Property BeginDate() As Date
        Get
            Return Nothing
        End Get

        Set(ByVal Value As Date)
            mdBeginDate = Value
            Me.txtSDDate.Text = mdBeginDate
        End Set

    End Property

    ''' <summary>
    ''' Load copies this into Location, so it only takes effect if it is set before the form is
    ''' shown.
    ''' </summary>
    Public Property StartingLoc() As Point
        Get
            Return m_StartLoc
        End Get
        Set
            m_StartLoc = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub btnRes_007_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private m_SelectedPCID As Integer
    Private m_SelectedDCID As Integer
    Private m_SelectedPC As String
    ''' <summary>
    ''' The order matters: the flag is cleared before the date box and combo are filled, the plan
    ''' code IDs are set before the refresh calls read them, and the flag is set only after the grid
    ''' is built.
    ''' </summary>
    Private Sub frm_ILFrotoAva_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)
        Me.Location = m_StartLoc
        ' Keeps TextChanged (raised by the two date writes below) and SelectionChangeCommitted
        ' from refreshing while the combo and grid are still being set up.
        m_bFormLoaded = False
        BeginDate = Utility.AccountingTimeStamp.Date
        ' Rewrites the box in short date format, replacing the text the setter wrote through
        ' implicit conversion.
        Me.txtSDDate.Text = mdBeginDate.ToShortDateString
        SetupPlanCodes()
        ' With no plan codes the combo has no data source, and all three selected IDs fall back to
        ' 0.
        If cboPlanCode.Items.Count > 0 Then
            cboPlanCode.SelectedIndex = 0
            m_SelectedPCID = CInt(cboPlanCode.SelectedValue)
            m_SelectedPC = Trim(UCase(cboPlanCode.Text))
            ' The discount code ID is what the plan-code table and the status calls filter on, so
            ' it is looked up from the plan code ID here.
            m_SelectedDCID = GetDiscountCodeIDByPlanCodeID(m_SelectedPCID)
        Else
            m_SelectedPCID = 0
            m_SelectedPC = 0
            m_SelectedDCID = 0
        End If
        ' Both calls rebuild the same grid. The second one clears the first one's table, so the
        ' rows left on screen are the plan-code rows for m_SelectedPCID.
        RefreshGrid()
        RefreshGridByPlanCode()
        m_bFormLoaded = True

    End Sub

#Region "Room Availability"
    ''' <summary>
    ''' These hold the status caption for ID -1, the error box title and the header of the room type
    ''' column.
    ''' </summary>
    Public m_sMsg_3_UC_NA As String = "N/A"
    Public m_sMsg_5_Error As String = "Error"
    Public m_sMsg_7_UC_RM_TYPE As String = "RM TYPE"

    ''' <summary>
    ''' Each built item exposes Description and ID, which the combo binds to. Only plan codes with
    ''' UpdateCRSStatus=1 are listed, ordered by PlanCodeDisp. An empty list leaves the combo
    ''' unbound.
    ''' </summary>
    Private Sub SetupPlanCodes()
        marrPlanCode = Utility.BuildComboArray("vw_VM_ILPlanCodeDisp", "PlanCodeDisp", "IL_PlanCodeID", "", "", "UpdateCRSStatus=1", "PlanCodeDisp", True)
        If marrPlanCode.Count > 0 Then
            cboPlanCode.DataSource = marrPlanCode
            cboPlanCode.DisplayMember = "Description"
            cboPlanCode.ValueMember = "ID"
        End If
        ' Adds the key handler on every call. Only Load calls this method, so it is attached once.
        AddHandler cboPlanCode.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>
    ''' Builds an ID-to-name map for the day columns, so a cell holding a numeric status ID displays
    ''' its name. For example, a cell value of -1 shows the N/A text. Both refresh methods call this
    ''' on every reload. On failure, the error is shown and the previous maps stay in place.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Dim IT As Object
        Dim hshStatus As New Hashtable

        Try
            marrStatus = Utility.BuildComboArray("IL_Status", "StatusDesc", "StatusID", "", "", "", "", True)
            ' The two inserts both go to index 0, so the list starts with N/A (-1) and then the
            ' blank entry (0). The double-click handler treats -1 as "room type not mapped".
            marrStatus.Insert(0, New ComboArray("", 0))
            marrStatus.Insert(0, New ComboArray(m_sMsg_3_UC_NA, -1))

            For Each IT In marrStatus
                ' The first entry for an ID is kept, so an ID -1 or 0 from IL_Status keeps the
                ' name inserted above.
                If Not hshStatus.ContainsKey(CInt(IT.ID)) Then
                    hshStatus.Add(CInt(IT.ID), CStr(IT.Description))
                End If
            Next

            ' Columns 3 to 16 are the fourteen day columns. Columns 0 to 2 hold the IDs and the
            ' room type name and get no map.
            grdRoomAva.Cols(3).DataMap = hshStatus
            grdRoomAva.Cols(4).DataMap = hshStatus
            grdRoomAva.Cols(5).DataMap = hshStatus
            grdRoomAva.Cols(6).DataMap = hshStatus
            grdRoomAva.Cols(7).DataMap = hshStatus
            grdRoomAva.Cols(8).DataMap = hshStatus
            grdRoomAva.Cols(9).DataMap = hshStatus
            grdRoomAva.Cols(10).DataMap = hshStatus
            grdRoomAva.Cols(11).DataMap = hshStatus
            grdRoomAva.Cols(12).DataMap = hshStatus
            grdRoomAva.Cols(13).DataMap = hshStatus
            grdRoomAva.Cols(14).DataMap = hshStatus
            grdRoomAva.Cols(15).DataMap = hshStatus
            grdRoomAva.Cols(16).DataMap = hshStatus

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, m_sMsg_5_Error)

        End Try
    End Sub

    ''' <summary>
    ''' Has the same layout as RefreshGrid but loads rows for m_SelectedPCID, so that field must be
    ''' set before the call. Nothing happens unless the date box parses as a date later than
    ''' gdatDefaultDate. Columns: 0 holds the VM room type ID (hidden), 1 the IL room type ID
    ''' (hidden), 2 the name, and 3 to 16 hold Day1 to Day14. Rows 0 and 1 are headers and data
    ''' starts at row 2.
    ''' </summary>
    Public Sub RefreshGridByPlanCode()
        Const C_CAPTION_ROW As Integer = 1

        Dim intRow As Integer

        If IsDate(Trim(Me.txtSDDate.Text)) Then
            If CDate(Trim(Me.txtSDDate.Text)) > Globals.VM_Date.gdatDefaultDate Then
                Try
                    mdBeginDate = CDate(txtSDDate.Text)
                    mdtRoomAvaDispPC.Clear()
                    mdtRoomAvaDisp.Clear()
                    ' Filters by the stored plan code ID, not by the combo's current value.
                    mdtRoomAvaDispPC = GetAvailDisplayPlanCode(mdBeginDate, m_SelectedPCID)
                    With grdRoomAva
                        .Cols.Count = 17
                        ' Two header rows are added to the data rows. For example, 5 room types
                        ' give 7 grid rows.
                        .Rows.Count = mdtRoomAvaDispPC.Rows.Count + 2
                        .Cols(0).Visible = False
                        .Cols(1).Visible = False
                        .Cols(2).Width = 80

                        ' Row 1 carries the weekday names, so the room type header goes into that
                        ' row over the name column.
                        .Item(1, 2) = m_sMsg_7_UC_RM_TYPE
                        .Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                        ' Must come after the column count is set to 17, because the map is
                        ' assigned to columns up to index 16.
                        SetupComboBoxes()

                        .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                        .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None

                        Dim iCol As Integer
                        grdRoomAva.Cols(0).AllowEditing = False
                        grdRoomAva.Cols(1).AllowEditing = False
                        grdRoomAva.Cols(2).AllowEditing = False
                        grdRoomAva.Cols(3).AllowEditing = False
                        grdRoomAva.Cols(4).AllowEditing = False
                        grdRoomAva.Cols(5).AllowEditing = False
                        grdRoomAva.Cols(6).AllowEditing = False
                        grdRoomAva.Cols(7).AllowEditing = False
                        grdRoomAva.Cols(8).AllowEditing = False
                        grdRoomAva.Cols(9).AllowEditing = False
                        grdRoomAva.Cols(10).AllowEditing = False
                        grdRoomAva.Cols(11).AllowEditing = False
                        grdRoomAva.Cols(12).AllowEditing = False
                        grdRoomAva.Cols(13).AllowEditing = False
                        grdRoomAva.Cols(14).AllowEditing = False
                        grdRoomAva.Cols(15).AllowEditing = False
                        grdRoomAva.Cols(16).AllowEditing = False
                        ' Column iCol shows mdBeginDate plus (iCol - 3) days. For example, column
                        ' 3 is the begin date and column 16 is 13 days later, which gives a 14-day
                        ' window.
                        For iCol = 3 To .Cols.Count - 1
                            .Cols(iCol).Width = 68
                            .Cols(iCol).Caption = FmtDayMonth(DateAdd(DateInterval.Day, iCol - 3, mdBeginDate))
                        Next
                        For iCol = 3 To .Cols.Count - 1
                            ' The "ddd" format gives the abbreviated weekday name in the current
                            ' culture, for example "Mon".
                            .Item(C_CAPTION_ROW, iCol) = Format(DateAdd(DateInterval.Day, iCol - 3, mdBeginDate), "ddd")
                        Next

                        ' Table row intRow goes to grid row intRow + 2. If a value cannot be
                        ' converted, the catch below stops the fill, and the rows after it keep
                        ' whatever they held before.
                        For intRow = 0 To mdtRoomAvaDispPC.Rows.Count - 1
                            .Item(intRow + 2, 0) = CInt(mdtRoomAvaDispPC.Rows(intRow)("VM_RoomTypeID"))
                            .Item(intRow + 2, 1) = CInt(mdtRoomAvaDispPC.Rows(intRow)("IL_RoomTypeID"))
                            .Item(intRow + 2, 2) = CStr(mdtRoomAvaDispPC.Rows(intRow)("RoomType"))
                            .Item(intRow + 2, 3) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day1"))
                            .Item(intRow + 2, 4) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day2"))
                            .Item(intRow + 2, 5) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day3"))
                            .Item(intRow + 2, 6) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day4"))
                            .Item(intRow + 2, 7) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day5"))
                            .Item(intRow + 2, 8) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day6"))
                            .Item(intRow + 2, 9) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day7"))
                            .Item(intRow + 2, 10) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day8"))
                            .Item(intRow + 2, 11) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day9"))
                            .Item(intRow + 2, 12) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day10"))
                            .Item(intRow + 2, 13) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day11"))
                            .Item(intRow + 2, 14) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day12"))
                            .Item(intRow + 2, 15) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day13"))
                            .Item(intRow + 2, 16) = CInt(mdtRoomAvaDispPC.Rows(intRow)("Day14"))
                        Next
                    End With
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If

    End Sub


    ''' <summary>
    ''' Loads the all-plan-code rows from GetAvailDisplay for mdBeginDate and lays them out exactly
    ''' like RefreshGridByPlanCode. Nothing happens unless the date box parses as a date later than
    ''' gdatDefaultDate.
    ''' </summary>
    Public Sub RefreshGrid()
        Const C_CAPTION_ROW As Integer = 1

        Dim intRow As Integer

        If IsDate(Trim(Me.txtSDDate.Text)) Then
            If CDate(Trim(Me.txtSDDate.Text)) > Globals.VM_Date.gdatDefaultDate Then
                Try
                    mdBeginDate = CDate(txtSDDate.Text)
                    mdtRoomAvaDisp.Clear()
                    ' Clearing the plan-code table as well means a double-click in this view finds
                    ' rows only in mdtRoomAvaDisp.
                    mdtRoomAvaDispPC.Clear()
                    mdtRoomAvaDisp = GetAvailDisplay(mdBeginDate)
                    With grdRoomAva
                        .Cols.Count = 17
                        .Rows.Count = mdtRoomAvaDisp.Rows.Count + 2
                        .Cols(0).Visible = False
                        .Cols(1).Visible = False
                        .Cols(2).Width = 80

                        .Item(1, 2) = m_sMsg_7_UC_RM_TYPE
                        .Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                        SetupComboBoxes()

                        .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                        .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None

                        Dim iCol As Integer
                        grdRoomAva.Cols(0).AllowEditing = False
                        grdRoomAva.Cols(1).AllowEditing = False
                        grdRoomAva.Cols(2).AllowEditing = False
                        grdRoomAva.Cols(3).AllowEditing = False
                        grdRoomAva.Cols(4).AllowEditing = False
                        grdRoomAva.Cols(5).AllowEditing = False
                        grdRoomAva.Cols(6).AllowEditing = False
                        grdRoomAva.Cols(7).AllowEditing = False
                        grdRoomAva.Cols(8).AllowEditing = False
                        grdRoomAva.Cols(9).AllowEditing = False
                        grdRoomAva.Cols(10).AllowEditing = False
                        grdRoomAva.Cols(11).AllowEditing = False
                        grdRoomAva.Cols(12).AllowEditing = False
                        grdRoomAva.Cols(13).AllowEditing = False
                        grdRoomAva.Cols(14).AllowEditing = False
                        grdRoomAva.Cols(15).AllowEditing = False
                        grdRoomAva.Cols(16).AllowEditing = False
                        For iCol = 3 To .Cols.Count - 1
                            .Cols(iCol).Width = 68
                            .Cols(iCol).Caption = FmtDayMonth(DateAdd(DateInterval.Day, iCol - 3, mdBeginDate))
                        Next
                        For iCol = 3 To .Cols.Count - 1
                            .Item(C_CAPTION_ROW, iCol) = Format(DateAdd(DateInterval.Day, iCol - 3, mdBeginDate), "ddd")
                        Next

                        ' Day1 to Day14 go to columns 3 to 16, and the hidden ID columns feed the
                        ' double-click lookups.
                        For intRow = 0 To mdtRoomAvaDisp.Rows.Count - 1
                            .Item(intRow + 2, 0) = CInt(mdtRoomAvaDisp.Rows(intRow)("VM_RoomTypeID"))
                            .Item(intRow + 2, 1) = CInt(mdtRoomAvaDisp.Rows(intRow)("IL_RoomTypeID"))
                            .Item(intRow + 2, 2) = CStr(mdtRoomAvaDisp.Rows(intRow)("RoomType"))
                            .Item(intRow + 2, 3) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day1"))
                            .Item(intRow + 2, 4) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day2"))
                            .Item(intRow + 2, 5) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day3"))
                            .Item(intRow + 2, 6) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day4"))
                            .Item(intRow + 2, 7) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day5"))
                            .Item(intRow + 2, 8) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day6"))
                            .Item(intRow + 2, 9) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day7"))
                            .Item(intRow + 2, 10) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day8"))
                            .Item(intRow + 2, 11) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day9"))
                            .Item(intRow + 2, 12) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day10"))
                            .Item(intRow + 2, 13) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day11"))
                            .Item(intRow + 2, 14) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day12"))
                            .Item(intRow + 2, 15) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day13"))
                            .Item(intRow + 2, 16) = CInt(mdtRoomAvaDisp.Rows(intRow)("Day14"))
                        Next
                    End With
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the shared Utility colours, with fixed header cells centred and scrollable cells in
    ''' the body colours.
    ''' </summary>
    Private Sub SetupGridStyles()
        With grdRoomAva
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .BackColor = Utility.GridCellBkgrColor
            .ForeColor = Utility.GridTextColor
        End With
    End Sub

    ''' <summary>
    ''' Enter reloads the grid only if the box parses as a date. The chosen refresh method then
    ''' applies the gdatDefaultDate check itself.
    ''' </summary>
    Private Sub txtSDDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSDDate.KeyPress
        If e.KeyChar = Chr(13) AndAlso IsDate(Trim(txtSDDate.Text)) Then
            mdBeginDate = CDate(txtSDDate.Text)
            If cboPlanCode.SelectedValue = -1 Then
                RefreshGrid()
            Else
                RefreshGridByPlanCode()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This pattern is shared by the four arrow handlers. Writing the date box also raises
    ''' TextChanged, which refreshes once the form is loaded, and the explicit refresh below then
    ''' runs again. For example, LL on day D moves the window to D - 14.
    ''' </summary>
    Private Sub pbArrowLL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrowLL.Click
        Dim datSysArrivalDate As DateTime
        Dim datSysDepartureDate As DateTime
        If Not IsDate(Trim(txtSDDate.Text)) Then
            ' Fills both accounting dates by reference. Only the departure date is used, as the
            ' new start.
            Utility.GetSysAccountingDates(datSysArrivalDate, datSysDepartureDate)
            datSysArrivalDate = datSysArrivalDate.Date
            datSysDepartureDate = datSysDepartureDate.Date
            txtSDDate.Text = datSysDepartureDate.ToShortDateString
        Else
            ' LL, L, R and RR move the window by -14, -1, +1 and +14 days. A box that is empty or
            ' holds no date starts from the system departure accounting date.
            txtSDDate.Text = DateAdd(DateInterval.Day, -14, CDate(txtSDDate.Text)).ToShortDateString
        End If

        ' Converts the short date text back to a Date using the current culture, so it round-trips
        ' with ToShortDateString.
        mdBeginDate = txtSDDate.Text
        If cboPlanCode.SelectedValue = -1 Then
            RefreshGrid()
        Else
            RefreshGridByPlanCode()
        End If
    End Sub

    ''' <summary>
    ''' Moves the window back one day. For example, D becomes D - 1, and column 3 then shows the day
    ''' before.
    ''' </summary>
    Private Sub pbArrowL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrowL.Click
        Dim datSysArrivalDate As DateTime
        Dim datSysDepartureDate As DateTime
        If Not IsDate(Trim(txtSDDate.Text)) Then
            Utility.GetSysAccountingDates(datSysArrivalDate, datSysDepartureDate)
            datSysArrivalDate = datSysArrivalDate.Date
            datSysDepartureDate = datSysDepartureDate.Date
            txtSDDate.Text = datSysDepartureDate.ToShortDateString
        Else
            txtSDDate.Text = DateAdd(DateInterval.Day, -1, CDate(txtSDDate.Text)).ToShortDateString
        End If
        mdBeginDate = txtSDDate.Text
        If cboPlanCode.SelectedValue = -1 Then
            RefreshGrid()
        Else
            RefreshGridByPlanCode()
        End If

    End Sub

    ''' <summary>
    ''' Moves the window forward one day. For example, D becomes D + 1, and the old column 4 day
    ''' becomes column 3.
    ''' </summary>
    Private Sub pbArrowR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrowR.Click
        Dim datSysArrivalDate As DateTime
        Dim datSysDepartureDate As DateTime
        If Not IsDate(Trim(txtSDDate.Text)) Then
            Utility.GetSysAccountingDates(datSysArrivalDate, datSysDepartureDate)
            datSysArrivalDate = datSysArrivalDate.Date
            datSysDepartureDate = datSysDepartureDate.Date
            txtSDDate.Text = datSysDepartureDate.ToShortDateString
        Else
            txtSDDate.Text = DateAdd(DateInterval.Day, 1, CDate(txtSDDate.Text)).ToShortDateString
        End If
        mdBeginDate = txtSDDate.Text
        If cboPlanCode.SelectedValue = -1 Then
            RefreshGrid()
        Else
            RefreshGridByPlanCode()
        End If

    End Sub

    ''' <summary>
    ''' Moves the window forward 14 days. For example, D becomes D + 14, so the new column 3 is the
    ''' day after the old column 16.
    ''' </summary>
    Private Sub pbArrowRR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrowRR.Click
        Dim datSysArrivalDate As DateTime
        Dim datSysDepartureDate As DateTime
        If Not IsDate(Trim(txtSDDate.Text)) Then
            Utility.GetSysAccountingDates(datSysArrivalDate, datSysDepartureDate)
            datSysArrivalDate = datSysArrivalDate.Date
            datSysDepartureDate = datSysDepartureDate.Date
            txtSDDate.Text = datSysDepartureDate.ToShortDateString
        Else
            txtSDDate.Text = DateAdd(DateInterval.Day, 14, CDate(txtSDDate.Text)).ToShortDateString
        End If
        mdBeginDate = txtSDDate.Text
        If cboPlanCode.SelectedValue = -1 Then
            RefreshGrid()
        Else
            RefreshGridByPlanCode()
        End If
    End Sub

    ''' <summary>
    ''' Toggles the calendar. When the box holds a date, that date is preselected, so the calendar
    ''' opens on the current window.
    ''' </summary>
    Private Sub btnCal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal1.Click
        Try
            If (IsDate(txtSDDate.Text)) Then
                Cal1.SelectionStart = CDate(txtSDDate.Text)
            End If
            Cal1.Visible = Not (Cal1.Visible)
            If Cal1.Visible Then
                Cal1.BringToFront()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, ex.GetType.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Writing the box raises TextChanged as well. The refresh methods read the date back from the
    ''' box, so mdBeginDate is updated there.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            txtSDDate.Text = e.Start.ToShortDateString
            Cal1.Visible = False
            If cboPlanCode.SelectedValue = -1 Then
                RefreshGrid()
            Else
                RefreshGridByPlanCode()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The hover handlers swap between the "_B" and "_G" button images from the translation
    ''' resources.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    ''' <summary>
    ''' OK only closes the form. Status edits are stored and sent inside the double-click handler.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Me.Close()
    End Sub

    ' Used to The Open/Close Status flags when grid double-clicked
    Public m_sMsg_32_RoomType_not_mapped_to_PlanCode As String = "RoomType not mapped to PlanCode!"
    Public m_sMsg_13_Date_invalid As String = "Date invalid!"
    Public m_sMsg_45_InnLink_Interface_not_active_Update_Ab As String = "InnLink Interface not active, Update Aborted!"
    Public m_sMsg_14_Update_Failed As String = "Update Failed!"
    ''' <summary>
    ''' The handler checks the cell and the date, shows the status dialog with the cell's status,
    ''' and then, if the interface check passes and the status changed, updates the cell, the cached
    ''' row, the stored status and InnLink. Choosing OPEN then re-reads the stored status and may
    ''' send a second command with a night count. Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub grdRoomAva_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRoomAva.DoubleClick
        ' Only the day cells of the room type rows hold a status.
        If grdRoomAva.Row < 2 OrElse grdRoomAva.Col < 3 Then
            Exit Sub
        End If
        Using itmRoom As frm_ILFroStatusLU = New frm_ILFroStatusLU
        ' Reads the combo's current value, not m_SelectedPCID. A value of -1 means the
        ' all-plan-code view, which uses the "RACK" plan code below.
        Dim intSelectedPlanCodeID As Integer = CInt(cboPlanCode.SelectedValue)
        Dim strSelectedPlanCode As String = GetPlanCodeByPlanCodeID(intSelectedPlanCodeID)
        Dim intSelectedDiscountCodeID As Integer = GetDiscountCodeIDByPlanCodeID(intSelectedPlanCodeID)
        ' The VM room type ID in hidden column 0 goes to the status and InnLink calls. The row
        ' filter below uses the IL ID in column 1.
        Dim intRoomTypeID As Integer = CInt(grdRoomAva.Item(grdRoomAva.Row, 0))
        If CInt(grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col)) = -1 Then
            MsgBox(m_sMsg_32_RoomType_not_mapped_to_PlanCode)
            Exit Sub
        End If
        ' The dialog opens showing the cell's current status. Its Status after OK is compared with
        ' the cell to detect a change.
        itmRoom.Status = CInt(grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col))

        ' If date is invalid, don't do anything
        If Not IsDate(Trim(txtSDDate.Text)) Then
            MsgBox(m_sMsg_13_Date_invalid)
            Exit Sub
        End If

        ' If user selects OK from frorole
        If itmRoom.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' If the new status is the open, then find out if closed
            ' Check the inventory to see if this roomtype should be defaulted to closed.
            Dim intStatus As Integer
            Dim strColName As String
            Dim strIStatusCode As String
            Dim dtvItemView As DataView
            Dim datDateToAdd As Date
            Dim strILStatusCode As String
            Dim intNumNights As Integer
            Dim intNumNights2 As Integer
            Dim bSendStatusCodeToIL As Boolean

            ' Only when the licence enables CRInnLink does the device check run. If it fails, the
            ' update stops before the grid cell is touched.
            If Globals.LicenseKey.CRInnLink AndAlso Not Globals.DeviceServer.isDevActive("CRI", 15000) Then
                MsgBox(m_sMsg_45_InnLink_Interface_not_active_Update_Ab, MsgBoxStyle.OkOnly, m_sMsg_14_Update_Failed)
                Exit Sub
            End If
            ' If the same status is picked again, nothing is stored or sent.
            If itmRoom.Status <> CInt(grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col)) Then
                grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col) = itmRoom.Status
                ' CLOSE and HARD both send the "CLOSE" code, so InnLink gets the same text for
                ' either status.
                Select Case itmRoom.Status
                    Case eTW_Status.OPEN
                        strIStatusCode = "OPEN"
                    Case eTW_Status.SOFT
                        strIStatusCode = "SOFT_CLOSE"
                    Case eTW_Status.CLOSE
                        strIStatusCode = "CLOSE"
                    Case eTW_Status.HARD
                        strIStatusCode = "CLOSE"
                    Case eTW_Status.MLOS
                        strIStatusCode = "MLOS"
                    Case eTW_Status.CTA
                        strIStatusCode = "CTA"
                End Select

                'update the database with any row that have been changed by the user and 
                'with the InnLink IL_Pstatus code
                If intSelectedPlanCodeID = -1 Then
                    ' For example, the filter "IL_RoomTypeID=7" picks the cached rows for that
                    ' room type.
                    dtvItemView = New DataView(mdtRoomAvaDisp, "IL_RoomTypeID=" & CInt(grdRoomAva.Item(grdRoomAva.Row, 1)), "IL_RoomTypeID", DataViewRowState.CurrentRows)
                Else
                    ' The plan-code view also matches the discount code looked up from the combo's
                    ' plan code.
                    dtvItemView = New DataView(mdtRoomAvaDispPC, "IL_RoomTypeID=" & CInt(grdRoomAva.Item(grdRoomAva.Row, 1)) & " AND DiscountCodeID=" & intSelectedDiscountCodeID, "IL_RoomTypeID", DataViewRowState.CurrentRows)
                End If

                For Each dvItem As DataRowView In dtvItemView
                    ' Turns the grid column into the day number. For example, column 3 is Day1 and
                    ' column 5 is Day3.
                    intNumNights = grdRoomAva.Col - 2
                    strColName = "Day" & intNumNights
                    dvItem.BeginEdit()
                    dvItem.Item(strColName) = CInt(grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col))
                    ' Marks the cached row as edited along with the new day value.
                    dvItem.Item("Changed") = True
                    dvItem.EndEdit()

                    datDateToAdd = Trim(txtSDDate.Text)
                    ' The date is the box date plus (day number - 1). For example, box date D and
                    ' column 5 give Day3 and the date D + 2.
                    datDateToAdd = datDateToAdd.AddDays(intNumNights - 1)
                    If intSelectedPlanCodeID = -1 Then
                        ' The all-plan-code view sends under the "RACK" plan code for one night.
                        strILStatusCode = IL_PSTATUS_1Up(datDateToAdd, datDateToAdd, intRoomTypeID, "RACK", strIStatusCode, 1)
                    Else
                        ' When UpdateCRSStatus returns False, no new command is built for this
                        ' row.
                        If UpdateCRSStatus(strSelectedPlanCode) Then
                            strILStatusCode = IL_PSTATUS_1Up(datDateToAdd, datDateToAdd, intRoomTypeID, strSelectedPlanCode, strIStatusCode, 1)
                        End If
                    End If

                    ' An empty result means there is nothing to send. In VB, Nothing also compares
                    ' equal to "" here.
                    If strILStatusCode <> "" Then
                        Globals.DeviceServer.sbSendIL(enFNCodesToIL.InnLink_CMD, strILStatusCode)
                    End If
                    ' Stores the new status whether or not a command was sent.
                    UpdateILAvailStatus(datDateToAdd, intRoomTypeID, intSelectedDiscountCodeID, itmRoom.Status)

                    ' After reopening, the cell is overwritten with the stored status from
                    ' GetAvailStatusByDate, so the grid can show a status other than OPEN.
                    If itmRoom.Status = 0 Then

                        intNumNights = 1 ' Set the default number of nights

                        ' When MinNightStayByRT is True, the night lookups get the room type ID.
                        ' Otherwise they get -1.
                        If TwoWay.MinNightStayByRT() Then
                            intNumNights2 = intRoomTypeID
                        Else
                            intNumNights2 = -1
                        End If

                        intStatus = GetAvailStatusByDate(datDateToAdd, intRoomTypeID, intSelectedDiscountCodeID)

                        grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col) = intStatus

                        Select Case intStatus ' Translate the CRS Status into Inn-Link CRI Status
                            Case eTW_Status.OPEN
                                strIStatusCode = "OPEN"
                                bSendStatusCodeToIL = False
                            Case eTW_Status.SOFT
                                strIStatusCode = "SOFT_CLOSE"
                                intNumNights = GetNumNightsSoftClose(datDateToAdd, intNumNights2, intSelectedDiscountCodeID)
                                bSendStatusCodeToIL = True
                            Case eTW_Status.CLOSE
                                strIStatusCode = "CLOSE"
                                bSendStatusCodeToIL = False
                            Case eTW_Status.HARD
                                strIStatusCode = "CLOSE"
                                intNumNights = GetNumNightsClose(datDateToAdd, intNumNights2, intSelectedDiscountCodeID)
                                bSendStatusCodeToIL = False
                            Case eTW_Status.MLOS
                                strIStatusCode = "MLOS"
                                intNumNights = GetNumNightsClose(datDateToAdd, intNumNights2, intSelectedDiscountCodeID)
                                bSendStatusCodeToIL = True
                            Case eTW_Status.CTA
                                strIStatusCode = "CTA"
                                intNumNights = 1
                                bSendStatusCodeToIL = True
                        End Select

                        ' Only SOFT, MLOS and CTA send this second command. OPEN, CLOSE and HARD
                        ' send nothing beyond the first command.
                        If bSendStatusCodeToIL Then
                            If intSelectedPlanCodeID = -1 Then
                                ' This send uses the night count from the lookup instead of the 1
                                ' used in the first send. CTA always sends 1.
                                strILStatusCode = IL_PSTATUS_1Up(datDateToAdd, datDateToAdd, intRoomTypeID, "RACK", strIStatusCode, intNumNights)
                            Else
                                strILStatusCode = IL_PSTATUS_1Up(datDateToAdd, datDateToAdd, intRoomTypeID, strSelectedPlanCode, strIStatusCode, intNumNights)
                            End If

                            If strILStatusCode <> "" Then
                                Globals.DeviceServer.sbSendIL(enFNCodesToIL.InnLink_CMD, strILStatusCode)
                            End If
                        End If
                    End If
                Next
            End If
        End If
        End Using


    End Sub

    ''' <summary>
    ''' Set to True only at the end of Load. It gates the combo and date box handlers.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    ''' <summary>
    ''' Reloads only when the plan code ID actually changes. m_SelectedPCID must be set before
    ''' RefreshGridByPlanCode, which reads it. The value -1 selects the all-plan-code view, with a
    ''' discount code ID of -1.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        If m_bFormLoaded Then
            If m_SelectedPCID <> CInt(cboPlanCode.SelectedValue) Then
                m_SelectedPCID = CInt(cboPlanCode.SelectedValue)
                m_SelectedPC = Trim(UCase(cboPlanCode.Text))
                If m_SelectedPCID = -1 Then
                    m_SelectedDCID = -1
                    RefreshGrid()
                Else
                    m_SelectedDCID = GetDiscountCodeIDByPlanCodeID(m_SelectedPCID)
                    RefreshGridByPlanCode()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Every edit that leaves a parseable date later than gdatDefaultDate reloads the grid,
    ''' including partial input that already parses.
    ''' </summary>
    Private Sub txtSDDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSDDate.TextChanged
        If m_bFormLoaded Then
            If IsDate(Trim(Me.txtSDDate.Text)) Then
                If CDate(Trim(Me.txtSDDate.Text)) > Globals.VM_Date.gdatDefaultDate Then
                    If cboPlanCode.SelectedValue = -1 Then
                        RefreshGrid()
                    Else
                        RefreshGridByPlanCode()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nothing is shown unless the box holds a date later than gdatDefaultDate. The grid is
    ''' reloaded after the dialog closes, however it was closed.
    ''' </summary>
    Private Sub pbApplyRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbApplyRange.Click
        Using itmApplyRange As frm_ILAvailStatus = New frm_ILAvailStatus
        If IsDate(Trim(Me.txtSDDate.Text)) Then
            If CDate(Trim(Me.txtSDDate.Text)) > Globals.VM_Date.gdatDefaultDate Then
                itmApplyRange.StartDate = CDate(txtSDDate.Text)
                ' Adding 13 days makes the range end at the date in column 16, matching the 14-day
                ' window on screen.
                itmApplyRange.EndDate = CDate(txtSDDate.Text).AddDays(13)
                itmApplyRange.StartingPlanCodeID = CInt(cboPlanCode.SelectedValue)

                itmApplyRange.ShowDialog()
                If cboPlanCode.SelectedValue = -1 Then
                    RefreshGrid()
                Else
                    RefreshGridByPlanCode()
                End If
            End If
        End If
        End Using
    End Sub

#End Region

End Class
