' Shows a hotel room rack in two C1FlexGrid views: a four-across summary of room number, condition
' image and room type, and an expanded grid with one row per room. Both views are filtered by up
' to four room qualifiers, sorted by room number or room type, and shown beside occupancy
' statistics, with an optional auto refresh counted in minutes. The option buttons, the Refresh
' button and the timer all go through RefreshSummary or RefreshExpanded, which turn the qualifier
' combos into filter arguments for the RoomRack queries before the grid is rebuilt and its cells
' are styled by room status. Right-clicking a summary cell reloads guest information, stores the
' room, reservation and status in form fields, and builds a context menu whose items open dialogs
' from those fields or raise events for the host form. Option Compare Text makes every string
' comparison and string Select Case here case-insensitive, so a check such as "IN" against a style
' named "In" matches.
Option Compare Text
#Region " Imports "

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Business.Constants
Imports BelroVan.Data

#End Region

Partial Public Class frmFroRooRoo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public display strings used for captions, menu labels and messages. Some of them, the
    ''' upper-case status codes, are also used as data: the summary table's status values are
    ''' rewritten to them and the cell styles are chosen by comparing against them.
    ''' </summary>
    Public m_sMsg_32_Error_calling_RefreshSummaryGrid As String = "Error calling RefreshSummaryGrid"
    Public m_sMsg_27_Error_calling_PopulateStats As String = "Error calling PopulateStats"
    Public m_sMsg_38_Could_not_Load_Reservation_statistics As String = "Could not Load Reservation statistics."
    Public m_sMsg_6_UC_STATUS As String = "STATUS"
    Public m_sMsg_4_UC_COND As String = "COND"
    Public m_sMsg_4_UC_TYPE As String = "TYPE"
    Public m_sMsg_5_UC_CONN1 As String = "CONN1"
    Public m_sMsg_5_UC_CONN2 As String = "CONN2"
    Public m_sMsg_10_UC_QUALIFIER1 As String = "QUALIFIER1"
    Public m_sMsg_10_UC_QUALIFIER2 As String = "QUALIFIER2"
    Public m_sMsg_10_UC_QUALIFIER3 As String = "QUALIFIER3"
    Public m_sMsg_7_UC_DETAILS As String = "DETAILS"
    Public m_sMsg_3_UC_PIC As String = "PIC"
    Public m_sMsg_27_Error_filling_Summary_grid As String = "Error filling Summary grid."
    ''' <summary>
    ''' OUT, IN, DUE and OOS are the status codes that FillSummarySubGrid writes into the summary
    ''' table and that both grids compare against to pick the Vacant, In, Due and OutOrder styles.
    ''' Changing one changes which rooms match.
    ''' </summary>
    Public m_sMsg_3_UC_OUT As String = "OUT"
    Public m_sMsg_2_UC_IN As String = "IN"
    Public m_sMsg_3_UC_DUE As String = "DUE"
    Public m_sMsg_3_UC_OOS As String = "OOS"
    Public m_sMsg_33_No_rooms_match_selected_criteria As String = "No rooms match selected criteria."
    Public m_sMsg_19_Set_Rm_OutOfService As String = "Set Rm OutOfService"
    Public m_sMsg_20_Set_Rm_BackInService As String = "Set Rm BackInService"
    Public m_sMsg_12_Set_Rm_Dirty As String = "Set Rm Dirty"
    Public m_sMsg_12_Set_Rm_Clean As String = "Set Rm Clean"
    Public m_sMsg_8_Check_In As String = "Check In"
    Public m_sMsg_8_View_Res As String = "View Res"
    Public m_sMsg_9_Check_Out As String = "Check Out"
    Public m_sMsg_10_View_Folio As String = "View Folio"
    Public m_sMsg_15_Special_Request As String = "Special Request"
    Public m_sMsg_16_Airport_Schedule As String = "Airport Schedule"
    Public m_sMsg_8_Messages As String = "Messages"
    Public m_sMsg_11_WakeUp_Call As String = "WakeUp Call"
    Public m_sMsg_6_Vacant As String = "Vacant"
    Public m_sMsg_2_In As String = "In"
    Public m_sMsg_3_Due As String = "Due"
    Public m_sMsg_8_OutOrder As String = "OutOrder"
    Public m_sMsg_3_Col As String = "Col"
    Public m_sMsg_3_Row As String = "Row"
    Public m_sMsg_16_Change_Rm_Status As String = "Change Rm Status"
    Public m_sMsg_7_LC_in_room As String = "in room"
    ''' <summary>
    ''' Compared with the trimmed status and condition choices from the print filter dialog. Any
    ''' other value means a WHERE clause is built.
    ''' </summary>
    Public m_sMsg_3_UC_ALL As String = "ALL"
    ''' <summary>
    ''' The status and condition texts from here to Pre-Blocked/On Change are matched against the
    ''' print filter dialog's choices in GetRoomRackDT. Each one selects a fixed SQL condition.
    ''' </summary>
    Public m_sMsg_7_DueOut As String = "Due-Out"
    Public m_sMsg_8_InHouse As String = "In-House"
    Public m_sMsg_12_Out_of_Order As String = "Out of Order"
    Public m_sMsg_5_Clean As String = "Clean"
    Public m_sMsg_9_On_Change As String = "On Change"
    Public m_sMsg_17_PreBlockedClean As String = "Pre-Blocked/Clean"
    Public m_sMsg_21_PreBlockedOn_Change As String = "Pre-Blocked/On Change"
    ''' <summary>
    ''' Replacement headers for the expanded grid's columns 15 to 17. translateItem looks them up by
    ''' the untranslated column names.
    ''' </summary>
    Public m_sMsg_10_MaidInRoom As String = "MaidInRoom"
    Public m_sMsg_12_MaidAssigned As String = "MaidAssigned"
    Public m_sMsg_10_MaidTimeIn As String = "MaidTimeIn"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Privates "

    ''' <summary>
    ''' Signature of LoadCashDtl, raised so that the host can open the cashiering or folio detail
    ''' for the selected reservation.
    ''' </summary>
    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As Controls.CasFolioEventArgs)

    ''' <summary>
    ''' Raised so that the host can open a reservation form for mnResID. The form keeps no handle on
    ''' the opened child.
    ''' </summary>
    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)
    Public Event LoadCashDtl As LoadCashDetail

    ''' <summary>
    ''' The qualifier type lookup loaded by LoadCombo. Its one RoomQualifierType table backs all
    ''' four qualifier combos.
    ''' </summary>
    Private mdsRoomQualifierType As DataSet
    ''' <summary>
    ''' Raw rows behind the summary grid, one per room. FillSummarySubGrid rewrites their status
    ''' column, and GetMaidAssigned searches them by room number for tooltips.
    ''' </summary>
    Private mdtSummary As DataTable
    ''' <summary>
    ''' Rows bound directly to grdExpanded. SetUpExpandedStatus reads row i - 1 for grid row i
    ''' because grid row 0 is the header.
    ''' </summary>
    Private mdtExpanded As DataTable
    Private m_ToolTip As ToolTip
    Private grdRightClickOptArray As ArrayList = New ArrayList

    Private WithEvents m_MenuItemGuestName As New MenuItem
    Private WithEvents m_MenuItemRmStatus As New MenuItem
    Private WithEvents m_MenuItemRmSetOutOfService As New MenuItem
    Private WithEvents m_MenuItemRmSetBackInService As New MenuItem
    Private WithEvents m_MenuItemRmCond As New MenuItem
    Private WithEvents m_MenuItemRmSetDirty As New MenuItem
    Private WithEvents m_MenuItemRmSetMoveRoom As New MenuItem
    Private WithEvents m_MenuItemRmSetClean As New MenuItem
    Private WithEvents m_MenuItemSpReq As New MenuItem
    Private WithEvents m_MenuItemAirportSched As New MenuItem
    Private WithEvents m_MenuItemMsgs As New MenuItem
    Private WithEvents m_MenuItemWakeUp As New MenuItem
    Private WithEvents m_MenuItemRmSetCheckIn As New MenuItem
    Private WithEvents m_MenuItemRmSetViewRes As New MenuItem
    Private WithEvents m_MenuItemCheckOut As New MenuItem
    Private WithEvents m_MenuItemRmSetViewFolio As New MenuItem

    Private m_grdRightClickContextMenu As New ContextMenu
    ''' <summary>
    ''' Guest and reservation rows per room for the current accounting timestamp.
    ''' GetGuestInfoPerRoom replaces this table on every right-click, so any DefaultView filter left
    ''' on it is dropped.
    ''' </summary>
    Private mdtRmGuestInfo As DataTable
    ''' <summary>
    ''' Reservation of the right-clicked room as the dialogs see it. It is zeroed for vacant rooms,
    ''' and it is replaced by the second guest row when the condition column of a multi-reservation
    ''' room is clicked.
    ''' </summary>
    Private miResID As Integer
    Private miRoomID As Integer
    Private miResSubfolioID As Integer
    ''' <summary>
    ''' Reservation ID taken only from the first guest-info row of the clicked room. The
    ''' reservation-opening menu items send this value, not miResID.
    ''' </summary>
    Private mnResID As Integer
    ''' <summary>
    ''' Set only in AddVacantContextMenu. It is passed as the folio status when a folio is opened.
    ''' </summary>
    Private miResStatusID As Integer
    Private msGuestName As String
    Private msRoomNo As String
    Private mdtArrival As Date
    Private mdtDeparture As Date

    ''' <summary>
    ''' One view per qualifier combo over the same table, so that each combo keeps its own selection
    ''' while all four share the blank first row.
    ''' </summary>
    Private mdwQua1 As New DataView
    Private mdwQua2 As New DataView
    Private mdwQua3 As New DataView
    Private mdwQua4 As New DataView

    ''' <summary>
    ''' Which grid is in front. Refresh paths use it to choose between the summary and expanded
    ''' rebuilds.
    ''' </summary>
    Private m_DisplayMode As eDisplayMode
    ''' <summary>
    ''' False while the form loads, so the option button handlers ignore the CheckedChanged events
    ''' raised during setup.
    ''' </summary>
    Private m_bLoaded As Boolean
    ''' <summary>
    ''' Auto-refresh timer. Its Tick clicks the Refresh button, and refreshes turn it off while they
    ''' run.
    ''' </summary>
    Private m_aTimer As Timer
    ''' <summary>
    ''' Status of the last right-clicked room, kept after the menu closes so that the wake-up and
    ''' message dialogs can tell if a guest is in house.
    ''' </summary>
    Private mCurrentRmStatus As eRoomStatus

#End Region
#Region " Constants "

    Private Enum eDisplayMode As Byte
        SUMMARY = 1
        EXPANDED = 2
    End Enum

    ''' <summary>
    ''' Sort choice. It is passed straight to GetRoomRackSummary, and for the expanded and report
    ''' queries it picks the ORDER BY text.
    ''' </summary>
    Private Enum eSortby As Byte
        ROOMNUMBER = 1
        ROOMTYPE = 4
    End Enum

    ''' <summary>
    ''' GUEST_IN and DUE_OUT are also compared directly with the ResStatusID values of guest-info
    ''' rows.
    ''' </summary>
    Private Enum eRoomStatus As Integer
        GUEST_IN = 1
        DUE_OUT = 2
        VACANT = 3
        OUT_OF_SERVICE = 4
    End Enum

    ''' <summary>The housekeeping dialog's modes: set dirty (on change) and set clean.</summary>
    Private Enum eHskpMode As Integer
        Dirty = frmFroRooHSKP.HSKP_Mode.SetOnChange
        Clean = frmFroRooHSKP.HSKP_Mode.SetClean
    End Enum

    ''' <summary>The All/One choice as the 1/0 flag that GetRoomRackSummary takes.</summary>
    Private Enum eValue As Integer
        [FALSE] = 0
        [TRUE] = 1
    End Enum

    ''' <summary>The work order dialog's modes, in the order of its own WO_Mode.</summary>
    Private Enum eWorkOrder As Integer
        TAKE_OUT_OF_SERVICE = 0
        BACK_IN_SERVICE = 1
    End Enum

#End Region
#Region " Events "

    ''' <summary>
    ''' Raises LoadMDIChild. Any exception thrown by a handler reaches the menu click that called
    ''' this method.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    Protected Overridable Sub sbLoadCashDtl(ByVal e As Controls.CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub

    ''' <summary>
    ''' Auto-refresh tick. Index 0 of cboTimer means no auto refresh, so a tick that arrives with
    ''' that index does nothing.
    ''' </summary>
    Private Sub OnTimer(ByVal source As Object, ByVal e As EventArgs)
        If cboTimer.SelectedIndex > 0 Then
            btnRefresh.PerformClick()
        End If
    End Sub

    Private Sub frmFroRooRoo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Background colours of the four legend labels, the same colours that AddGridStyles gives
        ' the Vacant, Due, In and OutOrder cell styles.
        Globals.Translate.TranslateForm(Me)
        Label21.BackColor = Utility.ColorGreen
        Label20.BackColor = Color.SkyBlue
        Label19.BackColor = Utility.ColorYellow
        Label18.BackColor = Utility.ColorPink

        m_bLoaded = False
        ' The default interval is one minute. cboTimer_SelectionChangeCommitted multiplies the
        ' chosen item by 60000 ms.
        m_aTimer = New Timer
        AddHandler m_aTimer.Tick, AddressOf OnTimer
        m_aTimer.Interval = 60000
        m_aTimer.Enabled = False

        m_ToolTip = New ToolTip
        m_ToolTip.AutoPopDelay = 5000
        m_ToolTip.AutomaticDelay = 5000
        m_ToolTip.InitialDelay = 500
        m_ToolTip.ReshowDelay = 500

        ' Must come before the first refresh, because FillSummarySubGrid and SetUpExpandedStatus
        ' look up these named styles.
        AddGridStyles()

        Try
            ' First load passes 0 for all four qualifiers, matching the blank combo entry, so that
            ' no qualifier filter is applied before LoadCombo fills the combos.
            RefreshSummaryGrid(eSortby.ROOMNUMBER, 0, 0, 0, 0)
        Catch ex As Exception
            MsgBox(m_sMsg_32_Error_calling_RefreshSummaryGrid & ": " & vbCrLf & vbCrLf & ex.Message & ex.Source & ex.StackTrace)
        End Try

        LoadCombo()

        Try
            PopulateStats()
        Catch ex As Exception
            MsgBox(m_sMsg_27_Error_calling_PopulateStats & ": " & vbCrLf & vbCrLf & ex.Message & ex.Source & ex.StackTrace)
        End Try

        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the timer
        ' stays disabled at start.
        cboTimer.SelectedIndex = 0

        ' Set last so that the option handlers only start reacting once both grids, the combos and
        ' the stats are in place.
        m_DisplayMode = eDisplayMode.SUMMARY
        m_bLoaded = True
        FillContextMenuLabels()
        GetGuestInfoPerRoom()
    End Sub

    ''' <summary>
    ''' Fills the four qualifier combos from one lookup table, with a blank row of ID 0 at the top
    ''' meaning "no qualifier".
    ''' </summary>
    Private Sub LoadCombo()

        ' On a reload, the bindings are removed first because Items.Clear cannot be used while
        ' DataSource is set.
        If cboQua1.Items.Count > 0 Then
            cboQua1.DataSource = Nothing
            cboQua2.DataSource = Nothing
            cboQua3.DataSource = Nothing
            cboQua4.DataSource = Nothing
            cboQua1.Items.Clear()
            cboQua2.Items.Clear()
            cboQua3.Items.Clear()
            cboQua4.Items.Clear()
        End If

        mdsRoomQualifierType = Reservation.GetRoomQualifierType()

        ' The blank row is added to the shared table through this view. The views created after
        ' it, and this one, all show the row at index 0.
        mdwQua1 = New DataView(mdsRoomQualifierType.Tables("RoomQualifierType"), "", "", DataViewRowState.CurrentRows)

        Dim dr As DataRow
        dr = mdwQua1.Table.NewRow
        dr("QualifierTypeID") = 0
        dr("Description") = ""
        'Add an empty row
        mdwQua1.Table.Rows.InsertAt(dr, 0)
        ' AcceptChanges makes the inserted row Unchanged, so it stays within the CurrentRows views
        ' and is not treated as a pending insert.
        mdwQua1.Table.AcceptChanges()
        dr = Nothing

        mdwQua2 = New DataView(mdsRoomQualifierType.Tables("RoomQualifierType"), "", "", DataViewRowState.CurrentRows)
        mdwQua3 = New DataView(mdsRoomQualifierType.Tables("RoomQualifierType"), "", "", DataViewRowState.CurrentRows)
        mdwQua4 = New DataView(mdsRoomQualifierType.Tables("RoomQualifierType"), "", "", DataViewRowState.CurrentRows)

        cboQua1.DataSource = mdwQua1
        cboQua1.DisplayMember = "Description"
        cboQua1.ValueMember = "QualifierTypeID"
        ' The same key handler is attached each time LoadCombo runs.
        AddHandler cboQua1.KeyDown, AddressOf Utility.ComboKeyDown
        cboQua2.DataSource = mdwQua2
        cboQua2.DisplayMember = "Description"
        cboQua2.ValueMember = "QualifierTypeID"
        AddHandler cboQua2.KeyDown, AddressOf Utility.ComboKeyDown
        cboQua3.DataSource = mdwQua3
        cboQua3.DisplayMember = "Description"
        cboQua3.ValueMember = "QualifierTypeID"
        AddHandler cboQua3.KeyDown, AddressOf Utility.ComboKeyDown
        cboQua4.DataSource = mdwQua4
        cboQua4.DisplayMember = "Description"
        cboQua4.ValueMember = "QualifierTypeID"
        AddHandler cboQua4.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub

    ''' <summary>
    ''' Fills the occupancy labels from the first row of the reservation stats view. If the view
    ''' returns no rows the labels are blanked, and any error shows a single message.
    ''' </summary>
    Private Sub PopulateStats()

        Try
            Dim dt As DataTable
            Dim iPoint As Integer
            dt = DataGlobals.Views.vw_VM_ReservationStats("")

            If dt.Rows.Count > 0 Then
                lblOccupied.Text = dt.Rows(0)("RoomsOccupied")
                ' Pads a percentage with one decimal digit to two digits. For example, 85.5 gives
                ' "85.5", the point is at position 3 of 4, so a "0" is appended and "85.50%" is
                ' shown, while 85 has no point and shows as "85%".
                lblOccPercent.Text = CDbl(dt.Rows(0)("PercentOccupied")).ToString
                iPoint = InStr(lblOccPercent.Text, ".", CompareMethod.Text)
                If iPoint > 0 Then
                    If (lblOccPercent.Text.Length - iPoint) = 1 Then
                        lblOccPercent.Text = lblOccPercent.Text & "0"
                    End If
                End If
                lblOccPercent.Text = lblOccPercent.Text & "%"
                lblArrivals.Text = dt.Rows(0)("Arrivals")
                lblDepartures.Text = dt.Rows(0)("Departures")
                lblForecastOcc.Text = CDbl(dt.Rows(0)("ForecastOccPercent")).ToString
                iPoint = InStr(lblForecastOcc.Text, ".", CompareMethod.Text)
                If iPoint > 0 Then
                    If (lblForecastOcc.Text.Length - iPoint) = 1 Then
                        lblForecastOcc.Text = lblForecastOcc.Text & "0"
                    End If
                End If
                lblForecastOcc.Text = lblForecastOcc.Text & "%"
            Else
                lblOccupied.Text = ""
                lblOccPercent.Text = ""
                lblArrivals.Text = ""
                lblDepartures.Text = ""
                lblForecastOcc.Text = ""
            End If

        Catch ex As Exception
            MsgBox(m_sMsg_38_Could_not_Load_Reservation_statistics)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the expanded grid with the qualifier filter built by RefreshExpanded. The All/One
    ''' option decides whether qualifier matches are combined with AND or OR.
    ''' </summary>
    Private Sub RefreshExpandedGrid(ByVal Sortby As eSortby, ByVal iFilterCount As Integer, ByVal sFilter As String)

        If Not mdtExpanded Is Nothing AndAlso mdtExpanded.Rows.Count > 0 Then
            mdtExpanded.Clear()
        End If

        Dim sColOperator As String

        If optFilterAll.Checked Then
            sColOperator = "AND"
        Else
            sColOperator = "OR"
        End If

        Select Case Sortby
            Case eSortby.ROOMNUMBER
                ' Both sorts pass an ORDER BY fragment. Sorting by room type still orders rooms by
                ' number within each type.
                mdtExpanded = RoomRack.GetRoomRackExpanded(0, iFilterCount, sFilter, sColOperator, "RoomNumber ")
            Case eSortby.ROOMTYPE
                mdtExpanded = RoomRack.GetRoomRackExpanded(0, iFilterCount, sFilter, sColOperator, "RoomType, RoomNumber ASC ")
        End Select

        ' The grid is bound straight to the table's default view, so edits, deletes and new rows
        ' are blocked there.
        mdtExpanded.DefaultView.AllowDelete = False
        mdtExpanded.DefaultView.AllowEdit = False
        mdtExpanded.DefaultView.AllowNew = False
        With grdExpanded
            .Clear()
            .DataSource = mdtExpanded
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .Styles.Normal.TextAlign = TextAlignEnum.CenterCenter
            .AllowSorting = AllowSortingEnum.None
            ' Columns 0, 3, 4, 6 and 7 stay bound but are hidden. SetUpExpandedStatus still reads
            ' column 3 as the housekeeping code and column 7 as the RoomBlock value.
            .Cols(0).Visible = False
            .Cols(3).Visible = False
            .Cols(4).Visible = False
            .Cols(6).Visible = False
            .Cols(7).Visible = False
            .Cols(1).Width = 80
            .Cols(1).TextAlign = TextAlignEnum.CenterCenter
            .Cols(5).Width = 55
            .Cols(8).Width = 73
            .Cols(9).Width = 73
            .Cols(8).TextAlign = TextAlignEnum.CenterCenter
            .Cols(9).TextAlign = TextAlignEnum.CenterCenter
            .Cols(10).Width = 115
            .Cols(11).Width = 115
            .Cols(12).Width = 115
            .Cols(14).Width = 50
            .Cols(2).AllowSorting = False
            .Cols(8).AllowSorting = False
            .Cols(9).AllowSorting = False
            .Cols(10).AllowSorting = False
            .Cols(11).AllowSorting = False
            .Cols(12).AllowSorting = False
            .Cols(13).AllowSorting = False
            .Cols(14).AllowSorting = False
            .Cols(1).Caption = m_sMsg_6_UC_STATUS
            .Cols(2).Caption = m_sMsg_4_UC_COND
            .Cols(5).Caption = m_sMsg_4_UC_TYPE
            .Cols(8).Caption = m_sMsg_5_UC_CONN1
            .Cols(9).Caption = m_sMsg_5_UC_CONN2
            .Cols(10).Caption = m_sMsg_10_UC_QUALIFIER1
            .Cols(11).Caption = m_sMsg_10_UC_QUALIFIER2
            .Cols(12).Caption = m_sMsg_10_UC_QUALIFIER3
            .Cols(13).Caption = m_sMsg_7_UC_DETAILS
            .Cols(14).Caption = m_sMsg_3_UC_PIC
            ' Column styles and images must be applied after binding, because rebinding through
            ' .Clear and DataSource resets them.
            SetUpExpandedStatus()
        End With
    End Sub


    ''' <summary>
    ''' Rebuilds the summary grid as four side-by-side sub-grids of three columns each:
    ''' status-coloured room number, condition image and room type. It fills them from the summary
    ''' rows taken in order.
    ''' </summary>
    Private Sub RefreshSummaryGrid(ByVal Sortby As eSortby, ByVal intQual1ID As Integer, ByVal intQual2ID As Integer, ByVal intQual3ID As Integer, ByVal intQual4ID As Integer)

        Dim iNumrows As Integer
        Dim iNumExtraRows As Integer
        Dim aNumrows(3) As Integer
        Dim iFilterExclusive As Integer

        If Not mdtSummary Is Nothing AndAlso mdtSummary.Rows.Count > 0 Then
            mdtSummary.Clear()
        End If

        ' The summary query takes a 1/0 flag rather than AND/OR. "All" selects 1.
        If optFilterAll.Checked Then
            iFilterExclusive = CInt(eValue.TRUE)
        Else
            iFilterExclusive = CInt(eValue.FALSE)
        End If
        mdtSummary = RoomRack.GetRoomRackSummary(0, intQual1ID, intQual2ID, intQual3ID, intQual4ID, iFilterExclusive, Sortby)

        mdtSummary.DefaultView.AllowDelete = False
        mdtSummary.DefaultView.AllowEdit = False
        mdtSummary.DefaultView.AllowNew = False
        Dim i As Integer
        With grdSummary
            .Clear()
            ' The grid is unbound here and filled cell by cell, unlike the expanded grid.
            .DataSource = Nothing
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .Styles.Normal.TextAlign = TextAlignEnum.CenterCenter
            .AllowSorting = AllowSortingEnum.None
            iNumrows = mdtSummary.Rows.Count
            ' Spreads the rows so that the left sub-grids take one extra row each. For example, 10
            ' rooms give 10 Mod 4 = 2, so aNumrows is 3, 3, 2, 2 and the grid gets 4 rows
            ' including the header.
            iNumExtraRows = iNumrows Mod 4 'whether the # row is not divisible by 4
            For i = 0 To 3
                If iNumExtraRows > 0 Then
                    aNumrows(i) = (iNumrows \ 4) + 1
                    iNumExtraRows = iNumExtraRows - 1
                Else
                    aNumrows(i) = iNumrows \ 4 + 0
                End If
            Next
            ' Row count follows the first, longest sub-grid. Shorter sub-grids leave their last
            ' cells empty.
            .Rows.Count = aNumrows(0) + 1
            .Cols.Count = 12
            .Cols(0).Caption = m_sMsg_6_UC_STATUS
            .Cols(1).Caption = m_sMsg_4_UC_COND
            .Cols(2).Caption = m_sMsg_4_UC_TYPE
            .Cols(3).Caption = m_sMsg_6_UC_STATUS
            .Cols(4).Caption = m_sMsg_4_UC_COND
            .Cols(5).Caption = m_sMsg_4_UC_TYPE
            .Cols(6).Caption = m_sMsg_6_UC_STATUS
            .Cols(7).Caption = m_sMsg_4_UC_COND
            .Cols(8).Caption = m_sMsg_4_UC_TYPE
            .Cols(9).Caption = m_sMsg_6_UC_STATUS
            .Cols(10).Caption = m_sMsg_4_UC_COND
            .Cols(11).Caption = m_sMsg_4_UC_TYPE
            Dim iCntColumns As Integer
            For iCntColumns = 0 To (.Cols.Count - 1)
                .Cols(iCntColumns).Width = 73
                .Cols(iCntColumns).AllowSorting = False
                .Cols(iCntColumns).TextAlign = TextAlignEnum.CenterCenter
                .Cols(iCntColumns).ImageAlign = ImageAlignEnum.CenterCenter
            Next
        End With
        Try

            ' Each call gets its start column and its first table row, the running total of the
            ' rows before it. With 3, 3, 2, 2 the calls start at table rows 0, 3, 6 and 8 in
            ' columns 0, 3, 6 and 9.
            FillSummarySubGrid(0, 0, aNumrows(0))
            If aNumrows(1) > 0 Then
                FillSummarySubGrid(3, aNumrows(0), aNumrows(1))
            End If
            If aNumrows(2) > 0 Then
                FillSummarySubGrid(6, aNumrows(0) + aNumrows(1), aNumrows(2))
            End If
            If aNumrows(3) > 0 Then
                FillSummarySubGrid(9, aNumrows(0) + aNumrows(1) + aNumrows(2), aNumrows(3))
            End If
        Catch ex As Exception
            MsgBox(m_sMsg_27_Error_filling_Summary_grid & vbCrLf & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the assigned maid as a tooltip when the pointer is over a room number styled MaidInRm
    ''' or MaidInRmIn. Any other cell clears the tooltips, and errors are ignored.
    ''' </summary>
    Private Sub grdSummary_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles grdSummary.MouseMove

        Dim MaidAssigned As String
        Dim t As CellStyle = grdSummary.Styles("MaidInRm")
        Dim tt As CellStyle = grdSummary.Styles("MaidInRmIn")
        Dim stl As CellStyle
        Try
            If grdSummary.MouseRow > 0 Then
                stl = grdSummary.GetCellStyle(grdSummary.MouseRow, grdSummary.MouseCol)
                If Not stl Is Nothing Then
                    If stl.Name = t.Name OrElse stl.Name = tt.Name Then
                        ' The hovered cell holds the room number, which keys the lookup in
                        ' mdtSummary.
                        MaidAssigned = GetMaidAssigned(Trim(grdSummary(grdSummary.MouseRow, grdSummary.MouseCol)))
                        m_ToolTip.SetToolTip(grdSummary, MaidAssigned)
                    Else
                        MaidAssigned = ""
                        m_ToolTip.RemoveAll()
                    End If
                Else
                    MaidAssigned = ""
                    m_ToolTip.RemoveAll()
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns the first summary row for the room that has a maid assigned, as "&lt;maid&gt; in
    ''' room 9:05AM" (format h:mmtt of MaidTimeIn). It returns an empty string when no such row
    ''' exists.
    ''' </summary>
    Private Function GetMaidAssigned(ByVal sRoom As String) As String

        Dim row As DataRow
        Dim MaidInTime As String

        GetMaidAssigned = ""
        For Each row In mdtSummary.Rows

            If row("RoomNumber") = sRoom Then
                If Not row("MaidAssigned") Is Convert.DBNull Then
                    GetMaidAssigned = row("MaidAssigned")
                    MaidInTime = (Format(CDate(row("MaidTimeIn")), "h:mmtt"))
                    GetMaidAssigned = GetMaidAssigned & " " & m_sMsg_7_LC_in_room & " " & MaidInTime
                    Exit Function
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Fills one sub-grid starting at grid row 1 in column iCurrColumn from table rows
    ''' iCurrDBTableRow onward. Each table row becomes one grid row.
    ''' </summary>
    Private Sub FillSummarySubGrid(ByVal iCurrColumn As Integer, ByVal iCurrDBTableRow As Integer, ByVal iNumRowsToFill As Integer)

        'The idea is to pass the beginning column (typically 0,3,6,9)
        'and the number of rows to fill the grid.
        Dim styl As CellStyle = grdSummary.Styles("Vacant")
        Dim sty2 As CellStyle = grdSummary.Styles("MaidInRm")
        Dim MaidInRoomBKgrColor As CellStyle = grdSummary.Styles.Item("MaidInRmIn")
        Dim nxtStyle As CellStyle = grdSummary.Styles("In")
        Dim dueStyle As CellStyle = grdSummary.Styles("Due")
        Dim outStyle As CellStyle = grdSummary.Styles("OutOrder")

        Dim iCurrRowSubGrid As Integer = 1
        Dim iCurrDBRow As Integer
        Dim sRoomStatus As String

        ' Every call first rewrites the status column (index 3) of all summary rows to the status
        ' messages, because the style choice below compares RoomStatus against those same
        ' messages.
        For iCurrDBRow = 0 To mdtSummary.Rows.Count - 1
            sRoomStatus = Trim(UCase(mdtSummary.Rows(iCurrDBRow).Item(3)))
            If sRoomStatus = "OUT" Then
                mdtSummary.Rows(iCurrDBRow).Item(3) = m_sMsg_3_UC_OUT
            ElseIf sRoomStatus = "IN" Then
                mdtSummary.Rows(iCurrDBRow).Item(3) = m_sMsg_2_UC_IN
            ElseIf sRoomStatus = "DUE" Then
                mdtSummary.Rows(iCurrDBRow).Item(3) = m_sMsg_3_UC_DUE
            ElseIf sRoomStatus = "OOS" Then
                mdtSummary.Rows(iCurrDBRow).Item(3) = m_sMsg_3_UC_OOS
            End If
        Next

        Dim dt As DataTable = mdtSummary
        For iCurrDBRow = iCurrDBTableRow To (iNumRowsToFill + iCurrDBTableRow - 1)
            Dim stl As CellStyle
            sRoomStatus = Trim(UCase(CStr(dt.Rows(iCurrDBRow).Item("RoomStatus"))))

            ' Vacant and in-house rooms with a maid inside get the bold raised styles. A null
            ' MaidInRoom is treated as no maid.
            If sRoomStatus = m_sMsg_3_UC_OUT Then 'Vacant
                If Not mdtSummary.Rows(iCurrDBRow).Item("MaidInRoom") Is Convert.DBNull Then
                    If mdtSummary.Rows(iCurrDBRow).Item("MaidInRoom") Then
                        stl = sty2
                    Else
                        stl = styl
                    End If
                Else
                    stl = styl
                End If
            ElseIf sRoomStatus = m_sMsg_2_UC_IN Then 'Occupied
                If Not mdtSummary.Rows(iCurrDBRow).Item("MaidInRoom") Is Convert.DBNull Then
                    If mdtSummary.Rows(iCurrDBRow).Item("MaidInRoom") Then
                        stl = MaidInRoomBKgrColor
                    Else
                        stl = nxtStyle
                    End If
                Else
                    stl = nxtStyle
                End If
            ElseIf sRoomStatus = m_sMsg_3_UC_DUE Then 'Due-Out
                stl = dueStyle
            ElseIf sRoomStatus = m_sMsg_3_UC_OOS Then   'Out of Order
                stl = outStyle
            End If
            ' The style goes on the room number cell only. That cell's style name is what the
            ' tooltip and the context menu read later.
            grdSummary.SetCellStyle(iCurrRowSubGrid, iCurrColumn, stl)
            grdSummary(iCurrRowSubGrid, iCurrColumn) = dt.Rows(iCurrDBRow).Item("RoomNumber")

            ' The condition image goes in the next column. Clean and inspected rooms share the
            ' same images, and a RoomBlock other than 3 selects the blocked variant.
            Select Case CInt(dt.Rows(iCurrDBRow).Item("HskpStatus"))
                Case 1   'Clean
                    If dt.Rows(iCurrDBRow).Item("RoomBlock") = 3 Then    'unblocked clean
                        grdSummary.SetCellImage(iCurrRowSubGrid, iCurrColumn + 1, frmPic.pbChkClean.Image)
                    Else          'blocked clean
                        grdSummary.SetCellImage(iCurrRowSubGrid, iCurrColumn + 1, frmPic.pbChkCleanBlock.Image)
                    End If
                Case 2   'Dirty
                    If dt.Rows(iCurrDBRow).Item("RoomBlock") = 3 Then    'unblocked dirty
                        grdSummary.SetCellImage(iCurrRowSubGrid, iCurrColumn + 1, frmPic.pbChkDirty.Image)
                    Else          'blocked dirty
                        grdSummary.SetCellImage(iCurrRowSubGrid, iCurrColumn + 1, frmPic.pbChkDirtyBlock.Image)
                    End If
                Case 3   'Inspected
                    If dt.Rows(iCurrDBRow).Item("RoomBlock") = 3 Then    'unblocked insp
                        grdSummary.SetCellImage(iCurrRowSubGrid, iCurrColumn + 1, frmPic.pbChkClean.Image)
                    Else          'blocked insp
                        grdSummary.SetCellImage(iCurrRowSubGrid, iCurrColumn + 1, frmPic.pbChkCleanBlock.Image)
                    End If
            End Select
            grdSummary(iCurrRowSubGrid, iCurrColumn + 2) = dt.Rows(iCurrDBRow).Item("RoomType")
            iCurrRowSubGrid = iCurrRowSubGrid + 1
        Next
        dt = Nothing
    End Sub

    ''' <summary>
    ''' Switches between the expanded and summary grids. The chosen grid is reloaded with the
    ''' current sort before it is brought to the front, and the timer is paused during the reload.
    ''' </summary>
    Private Sub optExpanded_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optExpanded.CheckedChanged

        Const OPTAPP_RadioButtonChecked As Boolean = True

        If m_bLoaded Then

            m_aTimer.Enabled = False

            ' Fires for both checking and unchecking, so a single handler covers both directions
            ' of the switch.
            Select Case optExpanded.Checked
                Case OPTAPP_RadioButtonChecked
                    If optFilterRoom.Checked = True Then
                        RefreshExpanded(eSortby.ROOMNUMBER)
                    Else
                        RefreshExpanded(eSortby.ROOMTYPE)
                    End If
                    grdSummary.SendToBack()
                    grdExpanded.BringToFront()
                    optExpanded.ForeColor = Color.Crimson
                    m_DisplayMode = eDisplayMode.EXPANDED
                Case Else
                    If optFilterRoom.Checked = True Then
                        RefreshSummary(eSortby.ROOMNUMBER)
                    Else
                        RefreshSummary(eSortby.ROOMTYPE)
                    End If
                    grdExpanded.SendToBack()
                    grdSummary.BringToFront()
                    optExpanded.ForeColor = Color.Black
                    m_DisplayMode = eDisplayMode.SUMMARY
            End Select

            If cboTimer.SelectedIndex > 0 Then
                m_aTimer.Enabled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Changing between room number and room type sort reloads whichever grid is showing.
    ''' Unchecking this button, as when the room type option is checked, also lands here.
    ''' </summary>
    Private Sub optFilterRoom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFilterRoom.CheckedChanged

        Const OPTAPP_RadioButtonChecked As Boolean = True


        If m_bLoaded Then

            m_aTimer.Enabled = False


            Select Case optFilterRoom.Checked
                Case OPTAPP_RadioButtonChecked
                    If m_DisplayMode = eDisplayMode.EXPANDED Then
                        RefreshExpanded(eSortby.ROOMNUMBER)
                    Else
                        RefreshSummary(eSortby.ROOMNUMBER)
                    End If
                    optFilterRoom.ForeColor = Color.Crimson
                Case Else
                    If m_DisplayMode = eDisplayMode.EXPANDED Then
                        RefreshExpanded(eSortby.ROOMTYPE)
                    Else
                        RefreshSummary(eSortby.ROOMTYPE)
                    End If
                    optFilterRoom.ForeColor = Color.Black
            End Select

            If cboTimer.SelectedIndex > 0 Then
                m_aTimer.Enabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' The All/One choice only recolours its button here. It takes effect at the next refresh, when
    ''' the refresh methods read optFilterAll.Checked.
    ''' </summary>
    Private Sub optFilterAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFilterAll.CheckedChanged

        Const OPTAPP_RadioButtonChecked As Boolean = True

        If m_bLoaded Then
            Select Case optFilterAll.Checked
                Case OPTAPP_RadioButtonChecked
                    optFilterAll.ForeColor = Color.Crimson
                Case Else
                    optFilterAll.ForeColor = Color.Black
            End Select
        End If

    End Sub
    Private Sub optFilterOne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFilterOne.CheckedChanged

        Const OPTAPP_RadioButtonChecked As Boolean = True

        If m_bLoaded Then
            Select Case optFilterOne.Checked
                Case OPTAPP_RadioButtonChecked
                    optFilterOne.ForeColor = Color.Crimson
                Case Else
                    optFilterOne.ForeColor = Color.Black
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Registers the same named styles on both grids. FillSummarySubGrid, SetUpExpandedStatus and
    ''' the context menu look them up by name.
    ''' </summary>
    Private Sub AddGridStyles()

        With grdSummary
            .Styles.Add("Vacant").BackColor = Utility.ColorGreen
            Dim cellStyle As CellStyle = .Styles.Add("MaidInRm")
            cellStyle.BackColor = Utility.ColorGreen
            cellStyle.TextEffect = TextEffectEnum.Raised
            cellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
            Dim cs As CellStyle = .Styles.Add("MaidInRmIn")
            cs.BackColor = Utility.ColorYellow
            cs.TextEffect = TextEffectEnum.Raised
            cs.Font = New Font("Arial", 10, FontStyle.Bold)


            .Styles.Add("Due").BackColor = Color.SkyBlue
            .Styles.Add("In").BackColor = Utility.ColorYellow
            .Styles.Add("OutOrder").BackColor = Utility.ColorPink
        End With

        With grdExpanded
            .Styles.Add("Vacant").BackColor = Utility.ColorGreen
            Dim cellStyle As CellStyle = .Styles.Add("MaidInRm")
            cellStyle.BackColor = Utility.ColorGreen
            cellStyle.TextEffect = TextEffectEnum.Raised
            cellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
            Dim cs As CellStyle = .Styles.Add("MaidInRmIn")
            cs.BackColor = Utility.ColorYellow
            cs.TextEffect = TextEffectEnum.Raised
            cs.Font = New Font("Arial", 10, FontStyle.Bold)

            .Styles.Add("Due").BackColor = Color.SkyBlue
            .Styles.Add("In").BackColor = Utility.ColorYellow
            .Styles.Add("OutOrder").BackColor = Utility.ColorPink
        End With
    End Sub
    ''' <summary>
    ''' Column 14 opens the room photo for the row's column 0 and column 1 values. Column 13 opens
    ''' the qualifier details only when the row has a first qualifier in column 10.
    ''' </summary>
    Private Sub grdExpanded_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdExpanded.Click

        Dim frm As Controls.RoomPhoto
        Dim RmQualifier As frmLU_Qualifiers

        If grdExpanded.ColSel = 14 And grdExpanded.RowSel > 0 Then
            'Bring up pic
            Dim iForm As Integer = 1
            frm = New Controls.RoomPhoto(iForm, CInt(grdExpanded.GetData(grdExpanded.Row, 0)), CStr(grdExpanded.GetData(grdExpanded.Row, 1)))
            frm.ShowDialog()
            frm.Dispose()
        ElseIf grdExpanded.ColSel = 13 And grdExpanded.RowSel > 0 Then
            'Bring up details of modifiers
            If Trim(grdExpanded.GetData(grdExpanded.Row, 10)) <> "" Then
                RmQualifier = New frmLU_Qualifiers
                RmQualifier.m_sRoomNumber = CInt(grdExpanded.GetData(grdExpanded.Row, 1)).ToString
                RmQualifier.ShowDialog()
                RmQualifier.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps the sort option in step with a header sort. Changing the option runs
    ''' optFilterRoom_CheckedChanged, which reloads the grid with that sort.
    ''' </summary>
    Private Sub grdExpanded_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdExpanded.AfterSort

        'Redraw the Status Pictures and Guest Hist Icon since sorting destroys them

        Select Case e.Col

            Case 1 'room #
                optFilterRoom.Checked = True
            Case 5 'roomtype
                optFilterRoomType.Checked = True

        End Select
        SetUpExpandedStatus()

    End Sub

    ''' <summary>
    ''' Colours the column 1 cell of each expanded row by status, adds the detail, photo and
    ''' condition images, and translates the maid column headers. It does nothing when no rows were
    ''' returned.
    ''' </summary>
    Private Sub SetUpExpandedStatus()

        Dim i As Integer
        Dim stl As CellStyle

        If mdtExpanded.Rows.Count = 0 Then
            Exit Sub
        End If

        With grdExpanded
            For i = 1 To .Rows.Count - 1

                ' Grid row i shows table row i - 1 because row 0 is the fixed header.
                Dim stRoomStatus As String = Trim(UCase(CStr(mdtExpanded.Rows(i - 1).Item("RoomStatus"))))
                If stRoomStatus = m_sMsg_3_UC_OUT Then 'Vacant
                    stl = .Styles("Vacant")
                ElseIf stRoomStatus = m_sMsg_2_UC_IN Then 'Occupied
                    stl = .Styles("In")
                ElseIf stRoomStatus = m_sMsg_3_UC_DUE Then 'Due-Out
                    stl = .Styles("Due")
                ElseIf stRoomStatus = m_sMsg_3_UC_OOS Then   'Out of Order
                    stl = .Styles("OutOrder")
                End If
                .SetCellStyle(i, 1, stl)

                If Trim(.GetData(i, 10)) <> "" Then
                    .SetCellImage(i, 13, frmPic.pbDetail_tiny.Image)
                    .Cols(13).ImageAlign = ImageAlignEnum.CenterCenter
                End If

                .SetCellImage(i, 14, frmPic.pbPic.Image)
                .Cols(14).ImageAlign = ImageAlignEnum.CenterCenter

                ' Column 3 carries the housekeeping code and column 7 the RoomBlock value, both
                ' hidden. They are mapped to images the same way as in FillSummarySubGrid.
                Select Case CInt(.GetData(i, 3))
                    Case 1   'Clean
                        If .GetData(i, 7) = 3 Then    'unblocked clean
                            .SetCellImage(i, 2, frmPic.pbChkClean.Image)
                        Else          'blocked clean
                            .SetCellImage(i, 2, frmPic.pbChkCleanBlock.Image)
                        End If
                    Case 2   'Dirty
                        If .GetData(i, 7) = 3 Then    'unblocked dirty
                            .SetCellImage(i, 2, frmPic.pbChkDirty.Image)
                        Else          'blocked dirty
                            .SetCellImage(i, 2, frmPic.pbChkDirtyBlock.Image)
                        End If
                    Case 3   'Inspected
                        If .GetData(i, 7) = 3 Then    'unblocked insp
                            .SetCellImage(i, 2, frmPic.pbChkClean.Image)
                        Else          'blocked insp
                            .SetCellImage(i, 2, frmPic.pbChkCleanBlock.Image)
                        End If
                End Select
                .Cols(2).ImageAlign = ImageAlignEnum.CenterCenter
            Next
        End With
        Dim i2 As Integer
        ' Columns 15 to 17 are expected to be the maid columns from the query. Their headers are
        ' replaced after the rows, which is skipped when no rows came back.
        For i2 = 15 To 17
            grdExpanded(0, i2) = translateItem((grdExpanded(0, i2)))
        Next

    End Sub
    ''' <summary>
    ''' Maps the three untranslated maid column names to the message fields. The Select Case is
    ''' case-insensitive, and any other text is returned unchanged.
    ''' </summary>
    Public Function translateItem(ByVal item As String) As String
        'this code translates the columns headings MaidInRoom, MaidAssigned, MaidTimeIn

        Select Case item
            Case "MaidInRoom"
                item = m_sMsg_10_MaidInRoom
            Case "MaidAssigned"
                item = m_sMsg_12_MaidAssigned
            Case "MaidTimeIn"
                item = m_sMsg_10_MaidTimeIn
        End Select

        Return item

    End Function

    ''' <summary>
    ''' Builds the expanded grid's qualifier filter from the four combos and reloads that grid.
    ''' </summary>
    Private Sub RefreshExpanded(ByVal SortBy As eSortby)

        Dim iFilterCount As Integer = 0
        Dim sFilter As String
        Dim sConcat As System.Char = " "
        Dim bRoomNumberSelected As Boolean = optFilterRoom.Checked()

        Cursor.Current = Cursors.WaitCursor
        ' Each selected qualifier that differs from the other three is appended. For example,
        ' combo 1 on ID 4 and combo 3 on ID 9 give " QualifierTypeID In (4,9)" with a count of 2.
        sFilter = " QualifierTypeID In ("
        If cboQua1.SelectedIndex > 0 Then
            ' A duplicate resets the earlier combo to the blank entry. The later combo then no
            ' longer matches it, so the later combo's value is the one kept.
            If cboQua1.SelectedValue <> cboQua2.SelectedValue And cboQua1.SelectedValue <> cboQua3.SelectedValue And cboQua1.SelectedValue <> cboQua4.SelectedValue Then
                iFilterCount += 1
                sFilter += CInt(cboQua1.SelectedValue).ToString
                sConcat = ","c
            Else
                cboQua1.SelectedIndex = 0
            End If
        End If
        If cboQua2.SelectedIndex > 0 Then
            If cboQua2.SelectedValue <> cboQua1.SelectedValue And cboQua2.SelectedValue <> cboQua3.SelectedValue And cboQua2.SelectedValue <> cboQua4.SelectedValue Then
                iFilterCount += 1
                sFilter += sConcat & CInt(cboQua2.SelectedValue).ToString
                sConcat = ","c
            Else
                cboQua2.SelectedIndex = 0
            End If
        End If
        If cboQua3.SelectedIndex > 0 Then
            If cboQua3.SelectedValue <> cboQua1.SelectedValue And cboQua3.SelectedValue <> cboQua2.SelectedValue And cboQua3.SelectedValue <> cboQua4.SelectedValue Then
                iFilterCount += 1
                sFilter += sConcat & CInt(cboQua3.SelectedValue).ToString
                sConcat = ","c
            Else
                cboQua3.SelectedIndex = 0
            End If
        End If
        If cboQua4.SelectedIndex > 0 Then
            If cboQua4.SelectedValue <> cboQua1.SelectedValue And cboQua4.SelectedValue <> cboQua2.SelectedValue And cboQua4.SelectedValue <> cboQua3.SelectedValue Then
                iFilterCount += 1
                sFilter += sConcat & CInt(cboQua4.SelectedValue).ToString
            Else
                cboQua4.SelectedIndex = 0
            End If
        End If

        ' With no qualifiers the filter is sent as an empty string and the count as 0.
        If iFilterCount > 0 Then
            sFilter += ")"
        Else
            sFilter = String.Empty
        End If

        RefreshExpandedGrid(SortBy, iFilterCount, sFilter)
        Cursor.Current = Cursors.Arrow

    End Sub
    ''' <summary>
    ''' Validates the four qualifier combos as RefreshExpanded does, resetting duplicates to blank,
    ''' and reloads the summary grid.
    ''' </summary>
    Private Sub RefreshSummary(ByVal SortBy As eSortby)

        Dim iFilterCount As Integer = 0
        Dim sFilter As String
        Dim sConcat As System.Char = " "
        Dim bRoomNumberSelected As Boolean = optFilterRoom.Checked()

        Cursor.Current = Cursors.WaitCursor
        sFilter = ""
        If cboQua1.SelectedIndex > 0 Then
            If cboQua1.SelectedValue <> cboQua2.SelectedValue And cboQua1.SelectedValue <> cboQua3.SelectedValue And cboQua1.SelectedValue <> cboQua4.SelectedValue Then
                iFilterCount += 1
                sFilter = cboQua1.SelectedValue
                sConcat = ","c
            Else
                cboQua1.SelectedIndex = 0
            End If
        End If
        If cboQua2.SelectedIndex > 0 Then
            If cboQua2.SelectedValue <> cboQua1.SelectedValue And cboQua2.SelectedValue <> cboQua3.SelectedValue And cboQua2.SelectedValue <> cboQua4.SelectedValue Then

            Else
                cboQua2.SelectedIndex = 0
            End If
            iFilterCount += 1
            sFilter = sFilter & sConcat & cboQua2.SelectedValue
            sConcat = ","c
        End If
        If cboQua3.SelectedIndex > 0 Then
            If cboQua3.SelectedValue <> cboQua1.SelectedValue And cboQua3.SelectedValue <> cboQua2.SelectedValue And cboQua3.SelectedValue <> cboQua4.SelectedValue Then
                iFilterCount += 1
                sFilter = sFilter & sConcat & cboQua3.SelectedValue
                sConcat = ","c
            Else
                cboQua3.SelectedIndex = 0
            End If
        End If
        If cboQua4.SelectedIndex > 0 Then
            If cboQua4.SelectedValue <> cboQua1.SelectedValue And cboQua4.SelectedValue <> cboQua2.SelectedValue And cboQua4.SelectedValue <> cboQua3.SelectedValue Then
                iFilterCount += 1
                sFilter = sFilter & sConcat & cboQua4.SelectedValue
            Else
                cboQua4.SelectedIndex = 0
            End If
        End If

        If iFilterCount <= 0 Then
            sFilter = String.Empty
        End If

        ' The summary query receives the four combo values as separate IDs, and a combo on the
        ' blank entry or reset to it passes 0.
        RefreshSummaryGrid(SortBy, CInt(cboQua1.SelectedValue), CInt(cboQua2.SelectedValue), CInt(cboQua3.SelectedValue), CInt(cboQua4.SelectedValue))
        Cursor.Current = Cursors.Arrow

    End Sub
    ''' <summary>
    ''' Public refresh entry used by the button, the timer and the dialogs opened from the context
    ''' menu. It reloads the grid in front and the statistics, then restarts the timer if auto
    ''' refresh is on.
    ''' </summary>
    Public Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        m_aTimer.Enabled = False

        If m_DisplayMode = eDisplayMode.SUMMARY Then
            If optFilterRoom.Checked = True Then
                RefreshSummary(eSortby.ROOMNUMBER)
            Else
                RefreshSummary(eSortby.ROOMTYPE)
            End If
        Else
            If optFilterRoom.Checked = True Then
                RefreshExpanded(eSortby.ROOMNUMBER)
            Else
                RefreshExpanded(eSortby.ROOMTYPE)
            End If
        End If

        PopulateStats()

        If cboTimer.SelectedIndex > 0 Then
            m_aTimer.Enabled = True
        End If
    End Sub

    Private Sub cboTimer_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTimer.SelectionChangeCommitted
        If cboTimer.SelectedIndex > 0 Then
            ' Each combo item is a number of minutes. For example, 5 gives 300000 ms.
            m_aTimer.Interval = 60000 * CInt(cboTimer.SelectedItem)
            m_aTimer.Enabled = True
        Else
            m_aTimer.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Builds the data for the printed report. It starts from the qualifier filter, and a chosen
    ''' status or condition replaces that filter with a WHERE clause.
    ''' </summary>
    Private Function GetRoomRackDT(ByVal sStatus As String, ByVal sCondition As String) As DataTable
        Dim iFilterCount As Integer = 0
        Dim sFilterRoomQual As String
        Dim sFilteredBy As eSortby
        Dim sColOperator As String
        Dim sConcat As System.Char = " "
        Dim dt As New DataTable

        ' ------------------------------------------------------------
        ' check room qualifier filter
        ' ------------------------------------------------------------
        If optFilterRoom.Checked Then
            sFilteredBy = eSortby.ROOMNUMBER
        Else
            sFilteredBy = eSortby.ROOMTYPE
        End If
        sConcat = " "c
        sFilterRoomQual = " QualifierTypeID In ("
        If cboQua1.SelectedIndex > 0 Then
            If cboQua1.SelectedValue <> cboQua2.SelectedValue And cboQua1.SelectedValue <> cboQua3.SelectedValue And cboQua1.SelectedValue <> cboQua4.SelectedValue Then
                iFilterCount += 1
                sFilterRoomQual += CInt(cboQua1.SelectedValue).ToString
                sConcat = ","c
            Else
                cboQua1.SelectedIndex = 0
            End If
        End If
        If cboQua2.SelectedIndex > 0 Then
            If cboQua2.SelectedValue <> cboQua1.SelectedValue And cboQua2.SelectedValue <> cboQua3.SelectedValue And cboQua2.SelectedValue <> cboQua4.SelectedValue Then
                iFilterCount += 1
                sFilterRoomQual &= sConcat & CInt(cboQua2.SelectedValue).ToString
                sConcat = ","c
            Else
                cboQua2.SelectedIndex = 0
            End If
        End If
        If cboQua3.SelectedIndex > 0 Then
            If cboQua3.SelectedValue <> cboQua1.SelectedValue And cboQua3.SelectedValue <> cboQua2.SelectedValue And cboQua3.SelectedValue <> cboQua4.SelectedValue Then
                iFilterCount += 1
                sFilterRoomQual &= sConcat & CInt(cboQua3.SelectedValue).ToString
                sConcat = ","c
            Else
                cboQua3.SelectedIndex = 0
            End If
        End If
        If cboQua4.SelectedIndex > 0 Then
            If cboQua4.SelectedValue <> cboQua1.SelectedValue And cboQua4.SelectedValue <> cboQua2.SelectedValue And cboQua4.SelectedValue <> cboQua3.SelectedValue Then
                iFilterCount += 1
                sFilterRoomQual &= sConcat & CInt(cboQua4.SelectedValue).ToString
            Else
                cboQua4.SelectedIndex = 0
            End If
        End If

        If iFilterCount > 0 AndAlso Trim(sFilterRoomQual) <> "" Then
            sFilterRoomQual += ")"
        Else
            sFilterRoomQual = String.Empty
        End If
        ' ------------------------------------------------------------
        ' filter rooms by status
        ' ------------------------------------------------------------

        If optFilterAll.Checked Then
            sColOperator = "AND"
        Else
            sColOperator = "OR"
        End If
        ' A status other than ALL drops the qualifier filter, its count and its operator. For
        ' example, "Vacant" gives " WHERE  (RoomStatus = 'Out') ", and "In-House" covers both In
        ' and Due rooms.
        If Trim(sStatus).ToUpper <> m_sMsg_3_UC_ALL Then
            iFilterCount = 0
            sColOperator = ""
            sFilterRoomQual = " WHERE "
            Select Case Trim(sStatus)
                Case m_sMsg_6_Vacant
                    sFilterRoomQual += " (RoomStatus = 'Out') "
                Case m_sMsg_7_DueOut
                    sFilterRoomQual += " (RoomStatus = 'Due') "
                Case m_sMsg_8_InHouse
                    sFilterRoomQual += " (RoomStatus IN ('In','Due')) "
                Case m_sMsg_12_Out_of_Order
                    sFilterRoomQual += " (RoomStatus = 'Oos') "
            End Select
        End If

        ' ------------------------------------------------------------
        ' filter rooms by condition
        ' ------------------------------------------------------------
        If Trim(sCondition).ToUpper <> m_sMsg_3_UC_ALL Then
            iFilterCount = 0
            sColOperator = ""
            If Trim(sFilterRoomQual) <> "" Then
                sFilterRoomQual += " AND "
            Else
                sFilterRoomQual = " WHERE "
            End If
            Select Case Trim(sCondition)
                Case m_sMsg_5_Clean
                    sFilterRoomQual += "(Condition = 'Clean' OR Condition = 'C & Inspd') "
                Case m_sMsg_9_On_Change
                    sFilterRoomQual += "(Condition = 'Dirty') "
                ' The pre-blocked choices add RoomBlock <> 3, the same value the grids treat as
                ' the unblocked image case.
                Case m_sMsg_17_PreBlockedClean
                    sFilterRoomQual += "((Condition = 'Clean' OR Condition = 'C & Inspd') AND RoomBlock <> 3) "
                Case m_sMsg_21_PreBlockedOn_Change
                    sFilterRoomQual += "((Condition = 'Dirty') AND RoomBlock <> 3) "

            End Select
        End If

        Select Case sFilteredBy
            Case eSortby.ROOMNUMBER
                dt = RoomRack.GetRoomRackReport(0, iFilterCount, sFilterRoomQual, sColOperator, "RoomNumber ")
            Case eSortby.ROOMTYPE
                dt = RoomRack.GetRoomRackReport(0, iFilterCount, sFilterRoomQual, sColOperator, "RoomType, RoomNumber ASC ")
        End Select

        GetRoomRackDT = dt

    End Function

    ''' <summary>
    ''' Asks for a status and condition filter and prints the matching rooms. Cancelling the dialog
    ''' prints nothing, and an empty result shows a message instead.
    ''' </summary>
    Private Sub PrintSummaryGrid()
        Dim dt As New DataTable
        Dim rrg As New RoomRackRepGen
        Dim frmRmRackFilter As New frmRmRackRepFilter

        If Not frmRmRackFilter.ShowDialog = DialogResult.OK Then
            frmRmRackFilter.Dispose()
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        dt = GetRoomRackDT(frmRmRackFilter.RoomStatus, frmRmRackFilter.RoomCondition)
        If dt.Rows.Count > 0 Then
            rrg.ShowPrintDialog = True
            rrg.DisplayFilter = frmRmRackFilter.RoomStatus & "  /  " & frmRmRackFilter.RoomCondition
            rrg.PrintRoomRackReport(dt)
        Else
            MsgBox(m_sMsg_33_No_rooms_match_selected_criteria)
        End If
        frmRmRackFilter.Dispose()
        Cursor.Current = Cursors.Arrow
    End Sub
    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        PrintSummaryGrid()
    End Sub
    ''' <summary>
    ''' Hover swaps the print picture between two translated images from the frmSAM_pics set.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub
    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    ''' <summary>
    ''' Menu labels are indented by five spaces. The guest name item is not set here, because
    ''' AddGuestContextMenu gives it its text for each click.
    ''' </summary>
    Private Sub FillContextMenuLabels()
        m_MenuItemRmSetOutOfService.Text = "     " & m_sMsg_19_Set_Rm_OutOfService ' "Set Rm OutOfService"
        m_MenuItemRmSetBackInService.Text = "     " & m_sMsg_20_Set_Rm_BackInService ' "Set Rm BackInService"
        m_MenuItemRmSetDirty.Text = "     " & m_sMsg_12_Set_Rm_Dirty ' "Set Rm Dirty"
        m_MenuItemRmSetClean.Text = "     " & m_sMsg_12_Set_Rm_Clean ' "Set Rm Clean"
        m_MenuItemRmSetCheckIn.Text = "     " & m_sMsg_8_Check_In '"Check In"
        m_MenuItemRmSetViewRes.Text = "     " & m_sMsg_8_View_Res '"View Res"
        m_MenuItemCheckOut.Text = "     " & m_sMsg_9_Check_Out '"Check Out"
        m_MenuItemRmSetViewFolio.Text = "     " & m_sMsg_10_View_Folio '"View Folio"
        m_MenuItemSpReq.Text = "     " & m_sMsg_15_Special_Request
        m_MenuItemAirportSched.Text = "     " & m_sMsg_16_Airport_Schedule
        m_MenuItemMsgs.Text = "     " & m_sMsg_8_Messages
        m_MenuItemWakeUp.Text = "     " & m_sMsg_11_WakeUp_Call
    End Sub

    ''' <summary>
    ''' Runs on right mouse down. It identifies the room under the pointer, loads its guest rows
    ''' into the form fields, and rebuilds the shared context menu for that room's status.
    ''' </summary>
    Private Sub FillContextMenu()
        Dim dvRoom As DataView
        Dim iColCountToExamine As Integer
        Dim iRowCountToExamine As Integer

        ' IDs are cleared first so that a room without guest rows does not keep the previous
        ' room's reservation.
        miResID = 0
        mnResID = 0
        miRoomID = 0
        If grdSummary.MouseRow < 1 Then
            m_grdRightClickContextMenu.MenuItems.Clear()
            Exit Sub
        End If

        ' The room number sits in the first column of each three-column sub-grid. For example,
        ' column 7 gives 7 - (7 Mod 3) = 6.
        msRoomNo = Trim(grdSummary(grdSummary.MouseRow, grdSummary.MouseCol - (grdSummary.MouseCol Mod 3)))
        If Len(msRoomNo) = 0 Then
            m_grdRightClickContextMenu.MenuItems.Clear()
            Exit Sub
        End If

        GetGuestInfoPerRoom()
        dvRoom = mdtRmGuestInfo.DefaultView
        m_grdRightClickContextMenu.MenuItems.Clear()

        Select Case grdSummary.MouseCol
            Case 0, 1, 2
                iColCountToExamine = 0
            Case 3, 4, 5
                iColCountToExamine = 3
            Case 6, 7, 8
                iColCountToExamine = 6
            Case 9, 10, 11
                iColCountToExamine = 9
            Case Else 'Should never happen
                iColCountToExamine = 0
        End Select

        iRowCountToExamine = grdSummary.MouseRow

        ' The first guest row for the room fills both reservation IDs and the dates. When the room
        ' has no guest rows, they keep the zeros set above.
        dvRoom.RowFilter = "RoomNumber = '" & Trim(grdSummary(iRowCountToExamine, iColCountToExamine)) & "'"
        If dvRoom.Count > 0 Then
            miResID = dvRoom.Item(0).Item("ResID")
            mnResID = dvRoom.Item(0).Item("ResID")
            miResSubfolioID = dvRoom.Item(0).Item("ResSubFolioID")
            miRoomID = dvRoom.Item(0).Item("RoomID")
            mdtArrival = dvRoom.Item(0).Item("ArrivalDate")
            mdtDeparture = dvRoom.Item(0).Item("DepartureDate")
        End If

        Select Case grdSummary.MouseCol
            ' Room number and room type columns build the menu from the clicked cell's style name,
            ' which FillSummarySubGrid set from the room status.
            Case 0, 2, 3, 5, 6, 8, 9, 11
                Dim style As CellStyle
                style = grdSummary.GetCellStyle(grdSummary.MouseRow, grdSummary.MouseCol)
                If Not style Is Nothing Then
                    Select Case style.Name
                        Case "Vacant", "MaidInRm"
                            mCurrentRmStatus = eRoomStatus.VACANT
                            ' For vacant rooms the view is switched to the housekeeping status
                            ' rows. That gives AddVacantContextMenu the HskpStatus and RoomNumber
                            ' it reads, and the RoomID comes from the same row.
                            dvRoom = RoomRack.GetRoomHSKPStatus().DefaultView
                            dvRoom.RowFilter = "RoomNumber = '" & Trim(grdSummary(grdSummary.MouseRow, iColCountToExamine)) & "'"
                            If dvRoom.Count > 0 Then
                                AddVacantContextMenu(dvRoom)
                                miResID = 0
                                miRoomID = dvRoom.Item(0).Item("RoomID")
                            End If
                            m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemRmSetOutOfService)
                        Case "In", "Due", "MaidInRmIn"
                            ' Style names compare case-insensitively here, so "IN" matches the
                            ' style named "In".
                            If style.Name = "IN" OrElse style.Name = "MaidInRmIn" Then
                                mCurrentRmStatus = eRoomStatus.GUEST_IN
                            Else
                                mCurrentRmStatus = eRoomStatus.DUE_OUT
                            End If
                            ' dvRoom is still the guest-info view filtered to this room. Occupied
                            ' rooms get the guest, housekeeping and service items, and due-out
                            ' rooms get Check Out where in-house rooms get View Folio and the move
                            ' item.
                            If dvRoom.Count > 0 Then
                                AddGuestContextMenu(dvRoom)
                                AddVacantContextMenu(dvRoom)
                                m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemSpReq)
                                m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemAirportSched)
                                m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemMsgs)
                                m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemWakeUp)
                                If mCurrentRmStatus = eRoomStatus.DUE_OUT Then
                                    m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemCheckOut)
                                    m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemRmSetViewRes)
                                Else
                                    m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemRmSetViewFolio)
                                    m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemRmSetViewRes)
                                    m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemRmSetMoveRoom)
                                End If
                            End If
                        Case "OutOrder"
                            mCurrentRmStatus = eRoomStatus.OUT_OF_SERVICE
                            ' A room with no guest row still has RoomID 0, so it is looked up from
                            ' housekeeping status before the back-in-service item is added.
                            If miRoomID = 0 Then
                                dvRoom = RoomRack.GetRoomHSKPStatus().DefaultView
                                dvRoom.RowFilter = "RoomNumber = '" & Trim(grdSummary(grdSummary.MouseRow, iColCountToExamine)) & "'"
                                If dvRoom.Count > 0 Then
                                    miRoomID = dvRoom.Item(0).Item("RoomID")
                                End If
                            End If
                            m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemRmSetBackInService)
                    End Select
                End If
            ' Condition columns show guest items only when the room has more than one guest row,
            ' or one row whose ResStatusID is 2, the DUE_OUT value.
            Case 1, 4, 7, 10
                If (dvRoom.Count = 1 AndAlso dvRoom.Item(0).Item("ResStatusID") = eRoomStatus.DUE_OUT) OrElse dvRoom.Count > 1 Then
                    AddGuestContextMenu(dvRoom)
                    m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemSpReq)
                    m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemAirportSched)
                    m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemMsgs)
                End If
        End Select
        ' Assigned on mouse down, before the grid shows its context menu, so the menu matches the
        ' cell just clicked.
        grdSummary.ContextMenu = m_grdRightClickContextMenu
    End Sub
    ''' <summary>
    ''' Adds the guest name item and copies its text to msGuestName for the dialogs. With two or
    ''' more rows, the condition columns switch the selected reservation fields to the second row.
    ''' </summary>
    Private Sub AddGuestContextMenu(ByRef dv As DataView)

        If dv.Count = 1 Then
            ' With one row, the item shows the guest name for an in-house reservation (ResStatusID
            ' 1) and the RoomBlock value otherwise.
            If dv(0).Item("ResStatusID") = eRoomStatus.GUEST_IN Then
                m_MenuItemGuestName.Text = dv.Item(0).Item("GuestName")
            Else
                m_MenuItemGuestName.Text = dv.Item(0).Item("RoomBlock")
            End If
            m_MenuItemGuestName.Index = 0
        ElseIf dv.Count > 1 Then
            Select Case grdSummary.MouseCol
                Case 0, 2, 3, 5, 6, 8, 9, 11
                    m_MenuItemGuestName.Text = dv.Item(0).Item("GuestName")
                Case 1, 4, 7, 10
                    m_MenuItemGuestName.Text = dv.Item(1).Item("RoomBlock")
                    miResID = dv.Item(1).Item("ResID")
                    miRoomID = dv.Item(1).Item("RoomID")
                    miResSubfolioID = dv.Item(1).Item("ResSubFolioID")
                    ' Converting through ToShortDateString keeps only the date part of each stored
                    ' date.
                    mdtDeparture = CDate(dv.Item(1).Item("DepartureDate")).ToShortDateString
                    mdtArrival = CDate(dv.Item(1).Item("ArrivalDate")).ToShortDateString
            End Select

        Else
            ' With no rows, the item is still added, with blank text and zeroed IDs.
            m_MenuItemGuestName.Text = ""
            miResID = 0
            miRoomID = 0
        End If
        m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemGuestName)
        msGuestName = m_MenuItemGuestName.Text
    End Sub
    ''' <summary>
    ''' Adds Set Clean for housekeeping code 2 and Set Dirty for any other code. It adds Check In
    ''' when the room is blocked for the arrival date of its first guest row and the clicked cell's
    ''' style name equals m_sMsg_6_Vacant.
    ''' </summary>
    Private Sub AddVacantContextMenu(ByRef dv As DataView)
        Select Case CInt(dv.Item(0).Item("HskpStatus"))
            Case 1    'Clean
                m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemRmSetDirty)
            Case 3  'Inspected
                m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemRmSetDirty)
            Case 2  'Dirty
                m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemRmSetClean)
            Case Else
                m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemRmSetDirty)
        End Select
        ' Reloads guest info and filters it by the room number of the passed row, because dv may
        ' be a housekeeping status view with no reservation columns.
        GetGuestInfoPerRoom()
        Dim dvRoom As DataView = mdtRmGuestInfo.DefaultView
        dvRoom.RowFilter = "RoomNumber = '" & dv.Item(0).Item("RoomNumber") & "'"
        If dvRoom.Count > 0 Then
            miResStatusID = dvRoom.Item(0).Item("ResStatusID")

            ' miRoomID must already be set for this check. FillContextMenu sets it from the guest
            ' row before calling this method.
            If Reservation.IsRoomBlocked(miRoomID, dvRoom.Item(0).Item("ArrivalDate")) Then
                Dim style As CellStyle
                style = grdSummary.GetCellStyle(grdSummary.MouseRow, grdSummary.MouseCol)
                If Not style Is Nothing Then
                    If style.Name = m_sMsg_6_Vacant Then
                        m_grdRightClickContextMenu.MenuItems.Add(m_MenuItemRmSetCheckIn)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the clicked cell's column, row and style name in a message box. It makes no change to
    ''' the room.
    ''' </summary>
    Private Sub m_MenuItemRmStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_MenuItemRmStatus.Click

        If grdSummary.MouseRow > 0 Then
            Dim style As CellStyle
            style = grdSummary.GetCellStyle(grdSummary.MouseRow, grdSummary.MouseCol)
            If Not style Is Nothing Then
                MsgBox(m_sMsg_3_Col & ":  " & grdSummary.MouseCol & " , " & m_sMsg_3_Row _
                 & ": " & grdSummary.MouseRow & " ..." & m_sMsg_16_Change_Rm_Status & ": " & style.Name)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reloads guest rows for the current accounting timestamp.
    ''' </summary>
    Private Sub GetGuestInfoPerRoom()
        mdtRmGuestInfo = RoomRack.GetRoomGuestInfo(Utility.AccountingTimeStamp())
    End Sub

    Private Sub grdSummary_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdSummary.MouseDown

        Select Case e.Button
            Case MouseButtons.Right
                FillContextMenu()
        End Select

    End Sub

    ''' <summary>
    ''' Opens the multi-purpose reservation dialog for special requests, using the reservation,
    ''' guest and room picked by the last right-click.
    ''' </summary>
    Private Sub m_MenuItemSpReq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_MenuItemSpReq.Click
        Dim frm As New frmFroResMulti
        frm.ResID = miResID
        frm.GuestName = msGuestName
        frm.RoomNo = msRoomNo
        frm.Mode = 3   ' SpReq
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    Private Sub m_MenuItemAirportSched_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_MenuItemAirportSched.Click

        Dim frmAP As frmFroResAirport = New frmFroResAirport
        frmAP.txtGuestName.Text = msGuestName
        ' The reservation ID is shown as the confirmation number, together with the subfolio and
        ' stay dates from the last right-click.
        frmAP.txtConfID.Text = miResID
        frmAP.ResSubFolioID = miResSubfolioID
        frmAP.ArrivalDate = mdtArrival
        frmAP.DepartureDate = mdtDeparture
        frmAP.ShowDialog(Me)
        frmAP.Dispose()
        frmAP = Nothing

    End Sub
    ''' <summary>
    ''' Opens the housekeeping dialog to mark the room clean, then refreshes the grid and the stats
    ''' so that the new condition image appears.
    ''' </summary>
    Private Sub m_MenuItemRmSetClean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_MenuItemRmSetClean.Click

        Dim frmHskp As New frmFroRooHSKP
        frmHskp.Mode = eHskpMode.Clean
        frmHskp.RoomID = miRoomID
        frmHskp.RoomNo = msRoomNo
        frmHskp.ShowDialog(Me)
        frmHskp.Dispose()

        btnRefresh_Click(Nothing, Nothing)

    End Sub
    Private Sub m_MenuItemRmSetDirty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_MenuItemRmSetDirty.Click

        Dim frmHskp As New frmFroRooHSKP
        frmHskp.Mode = eHskpMode.Dirty
        frmHskp.RoomID = miRoomID
        frmHskp.RoomNo = msRoomNo
        frmHskp.ShowDialog(Me)
        frmHskp.Dispose()

        btnRefresh_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Asks the host to open a reservation form with FrmIndex 0 for mnResID. Errors from the host's
    ''' handler are shown, and the cursor is restored in every case.
    ''' </summary>
    Private Sub m_MenuItemRmSetMoveRoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_MenuItemRmSetMoveRoom.Click

        Dim e3 As New MDIChildEventArgs
        e3.FrmIndex = 0
        e3.ResID = mnResID

        Try
            Cursor.Current = Cursors.WaitCursor
            ChildFormRaiseEvent(e3)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    Private Sub m_MenuItemWakeUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_MenuItemWakeUp.Click

        Dim frmWakeUP As New frmFroRooWak

        ' The dialog is told whether a guest is in house from the status recorded at the last
        ' right-click.
        If mCurrentRmStatus = eRoomStatus.GUEST_IN OrElse mCurrentRmStatus = eRoomStatus.DUE_OUT Then
            frmWakeUP.RomStatusIn = True
        Else
            frmWakeUP.RomStatusIn = False
        End If
        frmWakeUP.ResID = miResID
        frmWakeUP.RoomID = miRoomID
        frmWakeUP.GuestName = msGuestName
        frmWakeUP.DepartureDate = mdtDeparture
        frmWakeUP.RoomNo = msRoomNo
        frmWakeUP.ShowDialog(Me)
        frmWakeUP.Dispose()
        frmWakeUP = Nothing
    End Sub

    ''' <summary>
    ''' Opens the work order dialog in take-out-of-service mode for the clicked room, then refreshes
    ''' so the room shows its new status.
    ''' </summary>
    Private Sub m_MenuItemRmSetOutOfService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_MenuItemRmSetOutOfService.Click

        Dim frmWorOrd As New frmFroRooWorOrd

        frmWorOrd.WorkOrderMode = eWorkOrder.TAKE_OUT_OF_SERVICE
        frmWorOrd.RoomID = miRoomID
        frmWorOrd.RoomNo = msRoomNo
        frmWorOrd.ShowDialog(Me)
        frmWorOrd.Dispose()

        btnRefresh_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Same as taking out of service but in back-in-service mode. Errors from the dialog or the
    ''' refresh are shown in a message box.
    ''' </summary>
    Private Sub m_MenuItemRmSetBackInService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_MenuItemRmSetBackInService.Click
        Dim frmWorOrd As New frmFroRooWorOrd
        Try
            frmWorOrd.WorkOrderMode = eWorkOrder.BACK_IN_SERVICE
            frmWorOrd.RoomID = miRoomID
            frmWorOrd.RoomNo = msRoomNo
            frmWorOrd.ShowDialog(Me)
            frmWorOrd.Dispose()

            btnRefresh_Click(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub m_MenuItemMsgs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_MenuItemMsgs.Click

        Dim frmMsg As New frmFroRooMsg

        ' As for wake-up calls, a guest-in or due-out status tells the dialog a guest is in the
        ' room.
        If mCurrentRmStatus = eRoomStatus.GUEST_IN OrElse mCurrentRmStatus = eRoomStatus.DUE_OUT Then
            frmMsg.RomStatusIn = True
        Else
            frmMsg.RomStatusIn = False
        End If
        frmMsg.ResID = miResID
        frmMsg.ResSubFolioID = miResSubfolioID
        frmMsg.RoomID = miRoomID
        frmMsg.GuestName = msGuestName
        frmMsg.DepartureDate = mdtDeparture
        frmMsg.RoomNo = msRoomNo
        frmMsg.ShowDialog(Me)
        frmMsg.Dispose()
        frmMsg = Nothing

    End Sub
    ''' <summary>
    ''' Check In and View Res both open the reservation form for mnResID through the host.
    ''' </summary>
    Private Sub m_MenuItemRmSetCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_MenuItemRmSetCheckIn.Click, m_MenuItemRmSetViewRes.Click

        Dim e3 As New MDIChildEventArgs
        e3.FrmIndex = 0
        e3.ResID = mnResID

        Try
            Cursor.Current = Cursors.WaitCursor
            ChildFormRaiseEvent(e3)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Check Out and View Folio both ask the host to open the folio detail for the reservation's
    ''' subfolio.
    ''' </summary>
    Private Sub m_MenuItemCheckOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_MenuItemCheckOut.Click, m_MenuItemRmSetViewFolio.Click

        'Raise Cash/Mstr Event
        Dim eCashEvent As New Controls.CasFolioEventArgs

        ' The shared folio letter defaults to "A" when it is empty or "X" before the subfolio is
        ' looked up.
        If gFolioNumber = "" OrElse gFolioNumber = "X" Then
            gFolioNumber = "A"
        End If
        eCashEvent.FolioID = Cashiering.GetSubFolioID(miResID, gFolioNumber, eFolio.FOLIO)
        eCashEvent.FolioType = eFolio.FOLIO
        ' miResStatusID is only set in AddVacantContextMenu, so it holds the value from the most
        ' recent menu build that ran that method.
        eCashEvent.FolioStatus = miResStatusID
        sbLoadCashDtl(eCashEvent)

    End Sub

#End Region

End Class
