' Shows a 14-day grid of availability status codes per room type, either for the default view
' (plan code value -1) or for one selected plan code, and lets the user change a single day's
' status by double-clicking a cell. The start date lives in the date text box and in the shared
' mdBeginDate. The arrow buttons, the calendar, the Enter key and text changes all move that date,
' then call RefreshGrid or RefreshGridByPlanCode depending on the plan code combo; both rebuild
' the grid from a DataTable fetched through the DalveTias alias. A double-click opens a status
' dialog, writes the new value into the grid and the backing DataTable row, saves it with
' UpdateIPAvailStatus and, when a message text is returned, sends it through DeviceServer. Load
' must run first: it fills the plan codes, picks the first one and only then sets m_bFormLoaded,
' so the change handlers start refreshing; Option Compare Text makes string comparisons in this
' file ignore case.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility
Imports DalveTias = BelroVan.Business.InnPoints

Public Class frm_IPFrotoAva

#Region "Language Strings"
    ''' <summary>
    ''' Default English texts for message boxes and the grid header; they are public fields, so
    ''' other code can assign different text before they are used.
    ''' </summary>
    Public m_sMsg_3_UC_NA As String = "N/A"
    Public m_sMsg_5_Error As String = "Error"
    Public m_sMsg_7_UC_RM_TYPE As String = "RM TYPE"
    Public m_sMsg_32_RoomType_not_mapped_to_PlanCode As String = "RoomType not mapped to PlanCode!"
    Public m_sMsg_13_Date_invalid As String = "Date invalid!"
    Public m_sMsg_47_DalveTias_Interface_not_active_Update_ As String = "ReservIT Interface not active, Update Aborted!"
    Public m_sMsg_14_Update_Failed As String = "Update Failed!"
#End Region

    ''' <summary>
    ''' Status IDs as they are stored in the grid cells; the double-click handler turns them into
    ''' the words sent in the status message, with CLOSE and HARD both becoming CLOSE.
    ''' </summary>
    Enum eTW_Status
        OPEN = 0
        SOFT = 1
        CLOSE = 2
        HARD = 3
        MLOS = 4
        CTA = 5
    End Enum

    Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum
    ''' <summary>
    ''' Lets a parent MDI form react when this form asks for a child form; ChildFormRaiseEvent
    ''' raises it with this form as sender and can be overridden by a derived form.
    ''' </summary>
    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    ''' <summary>
    ''' Shared fields belong to the class, not to one window, so two open copies of this form read
    ''' and write the same begin date.
    ''' </summary>
    Public Shared miRoomTypeID As Integer
    Public Shared mdBeginDate As Date = Today
    Public Shared mdEndDate As Date = Today

    Private m_aCmdList As New ArrayList

    ''' <summary>
    ''' mdtRoomAvaDisp backs the grid in the default view and mdtRoomAvaDispPC in the plan code
    ''' view; each refresh clears both and replaces the one it uses, and the double-click handler
    ''' filters the one matching the current view.
    ''' </summary>
    Dim mdtRoomAvaDisp As New DataTable
    Dim mdtRoomAvaDispPC As New DataTable
    Dim rgSelectedRange As C1.Win.C1FlexGrid.CellRange
    Dim marrStatus As New ArrayList
    Dim marrPlanCode As New ArrayList


    Dim mttToolTip As ToolTip
    Dim mintMouseRow As Integer = -1
    Dim m_StartLoc As New Point(0, 0)
    ''' <summary>
    ''' The setter stores the date in the shared field and shows it in the date box; setting the box
    ''' text can raise TextChanged, which refreshes the grid only once m_bFormLoaded is True.
    ''' </summary>
    Public Property BeginDate() As Date
        Get

        End Get
        Set(value As Date)
            mdBeginDate = value
            txtSDDate.Text = CDate(mdBeginDate)
        End Set
    End Property


    ''' <summary>
    ''' Screen position applied in Load, so it must be set before the form is shown; changing it
    ''' later does not move the window.
    ''' </summary>
    Public Property StartingLoc() As Point
        Get
            Return m_StartLoc
        End Get
        Set(ByVal value As Point)
            m_StartLoc = value
        End Set
    End Property
    ''' <summary>
    ''' Current plan code ID, its discount code ID and its upper-cased display text; -1 in
    ''' m_SelectedPCID and m_SelectedDCID marks the default view. m_bFormLoaded stays False until
    ''' Load ends, so handlers that fire while the form is being filled do nothing.
    ''' </summary>
    Private m_SelectedPCID As Integer
    Private m_SelectedDCID As Integer
    Private m_SelectedPC As String
    Private m_bFormLoaded As Boolean

    Private Sub btnRes_007_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub frm_IPFrotoAva_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Set up translated text on form
        Globals.Translate.TranslateForm(Me)

        Me.Location = m_StartLoc

        ' Cleared first, so the TextChanged raised by the BeginDate setter below does not start a
        ' refresh before the plan codes exist.
        m_bFormLoaded = False

        Me.BeginDate = AccountingTimeStamp.Date

        Me.txtSDDate.Text = mdBeginDate.ToShortDateString


        Call SetupPlanCodes()


        ' The first plan code becomes the starting view. With no plan code rows the combo gets no
        ' data source, so the IDs fall back to 0 and both refreshes run with plan code ID 0.
        If cboPlanCode.Items.Count > 0 Then
            cboPlanCode.SelectedIndex = 0
            m_SelectedPCID = cboPlanCode.SelectedValue
            m_SelectedPC = Trim(UCase(cboPlanCode.Text))
            m_SelectedDCID = DalveTias.GetDiscountCodeIDByPlanCodeID(m_SelectedPCID)
        Else
            m_SelectedPCID = 0
            m_SelectedPC = 0
            m_SelectedDCID = 0
        End If

        ' Both grids are built in turn; the second call rebuilds the grid, so the plan code view
        ' is what appears first.
        Call RefreshGrid()
        Call RefreshGridByPlanCode()

        m_bFormLoaded = True

    End Sub

    Private Sub SetupPlanCodes()
        ' Reads display text and ID from the plan code view, restricted to rows with
        ' UpdateCRSStatus=1 and ordered by PlanCodeDisp; the combo shows Description and returns
        ' ID as SelectedValue, which the rest of the form compares against -1.
        marrPlanCode = BuildComboArray("vw_VM_IPPlanCodeDisp", "PlanCodeDisp", "IP_PlanCodeID", "", "", "UpdateCRSStatus=1", "PlanCodeDisp", True)
        If marrPlanCode.Count > 0 Then
            cboPlanCode.DataSource = marrPlanCode
            cboPlanCode.DisplayMember = "Description"
            cboPlanCode.ValueMember = "ID"
        End If

        ' Called only from Load in this class, so the key handler is attached once; each further
        ' call would attach it again.
        AddHandler cboPlanCode.KeyDown, AddressOf ComboKeyDown

    End Sub

    Private Sub SetupComboBoxes()
        Try
            Dim cbTW_ST As Object
            Dim ht_TW_ST As New Hashtable

            ' Status names and IDs come from the IP_Status table; N/A with ID -1 and a blank entry
            ' with ID 0 are put in front, and N/A ends up first because it is inserted last at
            ' index 0.
            marrStatus = BuildComboArray("IP_Status", "StatusDesc", "StatusID", "", "", "", "", True)
            marrStatus.Insert(0, New ComboArray("", 0))
            marrStatus.Insert(0, New ComboArray(m_sMsg_3_UC_NA, -1))
            For Each cbTW_ST In marrStatus
                ' The first entry for an ID is kept, so an ID -1 or 0 from IP_Status keeps the
                ' name inserted above.
                If Not ht_TW_ST.ContainsKey(CInt(cbTW_ST.ID)) Then
                    ht_TW_ST.Add(CInt(cbTW_ST.ID), CStr(cbTW_ST.Description))
                End If
            Next
            ' Columns 3 to 16 hold integer status IDs; the map makes each cell show the matching
            ' description while the cell value stays numeric, which the double-click handler
            ' relies on when it reads and compares cells.
            grdRoomAva.Cols(3).DataMap = ht_TW_ST
            grdRoomAva.Cols(4).DataMap = ht_TW_ST
            grdRoomAva.Cols(5).DataMap = ht_TW_ST
            grdRoomAva.Cols(6).DataMap = ht_TW_ST
            grdRoomAva.Cols(7).DataMap = ht_TW_ST
            grdRoomAva.Cols(8).DataMap = ht_TW_ST
            grdRoomAva.Cols(9).DataMap = ht_TW_ST
            grdRoomAva.Cols(10).DataMap = ht_TW_ST
            grdRoomAva.Cols(11).DataMap = ht_TW_ST
            grdRoomAva.Cols(12).DataMap = ht_TW_ST
            grdRoomAva.Cols(13).DataMap = ht_TW_ST
            grdRoomAva.Cols(14).DataMap = ht_TW_ST
            grdRoomAva.Cols(15).DataMap = ht_TW_ST
            grdRoomAva.Cols(16).DataMap = ht_TW_ST

        Catch ex As Exception
            ' On failure the grid keeps whatever maps it had before.
            MsgBox(ex.Message, MsgBoxStyle.Critical, m_sMsg_5_Error)
        End Try
    End Sub

    Public Sub RefreshGridByPlanCode()
        ' The refresh only runs when the box holds a date later than VM_Date.gdatDefaultDate;
        ' otherwise the grid keeps its previous contents and no error is shown.
        If IsDate(Trim(txtSDDate.Text)) AndAlso CDate(Trim(txtSDDate.Text)) > VM_Date.gdatDefaultDate Then

            Try
                mdBeginDate = txtSDDate.Text

                mdtRoomAvaDispPC.Clear()
                mdtRoomAvaDisp.Clear()

                ' Each returned row supplies VM_RoomTypeID, IP_RoomTypeID, RoomType and Day1 to
                ' Day14 for the selected plan code ID; the double-click filter also uses its
                ' DiscountCodeID column.
                mdtRoomAvaDispPC = DalveTias.GetAvailDisplayPlanCode(mdBeginDate, m_SelectedPCID)

                With grdRoomAva
                    .Cols.Count = 17
                    ' Two extra rows: row 0 carries the date captions and row 1 the RM TYPE label
                    ' and weekday names, so data starts at row 2. Five room types give seven rows.
                    .Rows.Count = mdtRoomAvaDispPC.Rows.Count + 2

                    ' Columns 0 and 1 hold the two room type IDs, hidden from view but read back
                    ' on double-click.
                    .Cols(0).Visible = False
                    .Cols(1).Visible = False

                    .Cols(2).Width = 80

                    grdRoomAva(1, 2) = m_sMsg_7_UC_RM_TYPE
                    .Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

                    ' The status maps are rebuilt on every refresh, so the grid picks up any
                    ' change in IP_Status.
                    Call SetupComboBoxes()


                    grdRoomAva.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                    grdRoomAva.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None

                    ' All cells are read-only; changes happen only through the double-click
                    ' dialog, which writes the cell from code.
                    .Cols(0).AllowEditing = False
                    .Cols(1).AllowEditing = False
                    .Cols(2).AllowEditing = False
                    .Cols(3).AllowEditing = False
                    .Cols(4).AllowEditing = False
                    .Cols(5).AllowEditing = False
                    .Cols(6).AllowEditing = False
                    .Cols(7).AllowEditing = False
                    .Cols(8).AllowEditing = False
                    .Cols(9).AllowEditing = False
                    .Cols(10).AllowEditing = False
                    .Cols(11).AllowEditing = False
                    .Cols(12).AllowEditing = False
                    .Cols(13).AllowEditing = False
                    .Cols(14).AllowEditing = False
                    .Cols(15).AllowEditing = False
                    .Cols(16).AllowEditing = False


                    ' Grid column c shows the start date plus c - 3 days, so column 3 is the start
                    ' date and column 16 is thirteen days later, matching Day1 to Day14.
                    For index As Integer = 3 To .Cols.Count - 1
                        .Cols(index).Width = 68
                        .Cols(index).Caption = VM_Date.FmtDayMonth(DateAdd(DateInterval.Day, index - 3, mdBeginDate))
                    Next
                    For index As Integer = 3 To .Cols.Count - 1
                        grdRoomAva(1, index) = Format(DateAdd(DateInterval.Day, index - 3, mdBeginDate), "ddd")
                    Next


                    ' Table row i goes to grid row i + 2 and DayN to column N + 2. A null ID or
                    ' Day value makes CInt throw; the Catch shows the message and filling stops at
                    ' that row.
                    For index As Integer = 0 To mdtRoomAvaDispPC.Rows.Count - 1
                        grdRoomAva(index + 2, 0) = CInt(mdtRoomAvaDispPC.Rows(index)("VM_RoomTypeID"))
                        grdRoomAva(index + 2, 1) = CInt(mdtRoomAvaDispPC.Rows(index)("IP_RoomTypeID"))
                        grdRoomAva(index + 2, 2) = CStr(mdtRoomAvaDispPC.Rows(index)("RoomType"))
                        grdRoomAva(index + 2, 3) = CInt(mdtRoomAvaDispPC.Rows(index)("Day1"))
                        grdRoomAva(index + 2, 4) = CInt(mdtRoomAvaDispPC.Rows(index)("Day2"))
                        grdRoomAva(index + 2, 5) = CInt(mdtRoomAvaDispPC.Rows(index)("Day3"))
                        grdRoomAva(index + 2, 6) = CInt(mdtRoomAvaDispPC.Rows(index)("Day4"))
                        grdRoomAva(index + 2, 7) = CInt(mdtRoomAvaDispPC.Rows(index)("Day5"))
                        grdRoomAva(index + 2, 8) = CInt(mdtRoomAvaDispPC.Rows(index)("Day6"))
                        grdRoomAva(index + 2, 9) = CInt(mdtRoomAvaDispPC.Rows(index)("Day7"))
                        grdRoomAva(index + 2, 10) = CInt(mdtRoomAvaDispPC.Rows(index)("Day8"))
                        grdRoomAva(index + 2, 11) = CInt(mdtRoomAvaDispPC.Rows(index)("Day9"))
                        grdRoomAva(index + 2, 12) = CInt(mdtRoomAvaDispPC.Rows(index)("Day10"))
                        grdRoomAva(index + 2, 13) = CInt(mdtRoomAvaDispPC.Rows(index)("Day11"))
                        grdRoomAva(index + 2, 14) = CInt(mdtRoomAvaDispPC.Rows(index)("Day12"))
                        grdRoomAva(index + 2, 15) = CInt(mdtRoomAvaDispPC.Rows(index)("Day13"))
                        grdRoomAva(index + 2, 16) = CInt(mdtRoomAvaDispPC.Rows(index)("Day14"))
                    Next
                End With

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same layout as RefreshGridByPlanCode, but filled from GetAvailDisplay for the start date
    ''' alone, without a plan code; it is used whenever the combo's selected value is -1.
    ''' </summary>
    Public Sub RefreshGrid()
        If IsDate(Trim(txtSDDate.Text)) AndAlso CDate(Trim(txtSDDate.Text)) > VM_Date.gdatDefaultDate Then

            Try
                mdBeginDate = txtSDDate.Text

                mdtRoomAvaDisp.Clear()
                mdtRoomAvaDispPC.Clear()

                ' This table carries no plan code, and the double-click filter reads only
                ' IP_RoomTypeID from it.
                mdtRoomAvaDisp = DalveTias.GetAvailDisplay(mdBeginDate)

                With grdRoomAva
                    .Cols.Count = 17
                    .Rows.Count = mdtRoomAvaDisp.Rows.Count + 2

                    .Cols(0).Visible = False
                    .Cols(1).Visible = False

                    .Cols(2).Width = 80

                    grdRoomAva(1, 2) = m_sMsg_7_UC_RM_TYPE
                    .Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

                    Call SetupComboBoxes()


                    grdRoomAva.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                    grdRoomAva.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None

                    .Cols(0).AllowEditing = False
                    .Cols(1).AllowEditing = False
                    .Cols(2).AllowEditing = False
                    .Cols(3).AllowEditing = False
                    .Cols(4).AllowEditing = False
                    .Cols(5).AllowEditing = False
                    .Cols(6).AllowEditing = False
                    .Cols(7).AllowEditing = False
                    .Cols(8).AllowEditing = False
                    .Cols(9).AllowEditing = False
                    .Cols(10).AllowEditing = False
                    .Cols(11).AllowEditing = False
                    .Cols(12).AllowEditing = False
                    .Cols(13).AllowEditing = False
                    .Cols(14).AllowEditing = False
                    .Cols(15).AllowEditing = False
                    .Cols(16).AllowEditing = False


                    For index As Integer = 3 To .Cols.Count - 1
                        .Cols(index).Width = 68
                        .Cols(index).Caption = VM_Date.FmtDayMonth(DateAdd(DateInterval.Day, index - 3, mdBeginDate))
                    Next
                    For index As Integer = 3 To .Cols.Count - 1
                        grdRoomAva(1, index) = Format(DateAdd(DateInterval.Day, index - 3, mdBeginDate), "ddd")
                    Next


                    ' Rows map as in the plan code view: table row i to grid row i + 2, DayN to
                    ' column N + 2.
                    For index As Integer = 0 To mdtRoomAvaDisp.Rows.Count - 1
                        grdRoomAva(index + 2, 0) = CInt(mdtRoomAvaDisp.Rows(index)("VM_RoomTypeID"))
                        grdRoomAva(index + 2, 1) = CInt(mdtRoomAvaDisp.Rows(index)("IP_RoomTypeID"))
                        grdRoomAva(index + 2, 2) = CStr(mdtRoomAvaDisp.Rows(index)("RoomType"))
                        grdRoomAva(index + 2, 3) = CInt(mdtRoomAvaDisp.Rows(index)("Day1"))
                        grdRoomAva(index + 2, 4) = CInt(mdtRoomAvaDisp.Rows(index)("Day2"))
                        grdRoomAva(index + 2, 5) = CInt(mdtRoomAvaDisp.Rows(index)("Day3"))
                        grdRoomAva(index + 2, 6) = CInt(mdtRoomAvaDisp.Rows(index)("Day4"))
                        grdRoomAva(index + 2, 7) = CInt(mdtRoomAvaDisp.Rows(index)("Day5"))
                        grdRoomAva(index + 2, 8) = CInt(mdtRoomAvaDisp.Rows(index)("Day6"))
                        grdRoomAva(index + 2, 9) = CInt(mdtRoomAvaDisp.Rows(index)("Day7"))
                        grdRoomAva(index + 2, 10) = CInt(mdtRoomAvaDisp.Rows(index)("Day8"))
                        grdRoomAva(index + 2, 11) = CInt(mdtRoomAvaDisp.Rows(index)("Day9"))
                        grdRoomAva(index + 2, 12) = CInt(mdtRoomAvaDisp.Rows(index)("Day10"))
                        grdRoomAva(index + 2, 13) = CInt(mdtRoomAvaDisp.Rows(index)("Day11"))
                        grdRoomAva(index + 2, 14) = CInt(mdtRoomAvaDisp.Rows(index)("Day12"))
                        grdRoomAva(index + 2, 15) = CInt(mdtRoomAvaDisp.Rows(index)("Day13"))
                        grdRoomAva(index + 2, 16) = CInt(mdtRoomAvaDisp.Rows(index)("Day14"))
                    Next
                End With

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Header colors and alignment for the fixed rows, plus body colors, all taken from Utility
    ''' settings.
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
    ''' Enter (character 13) with a valid date in the box refreshes at once, without waiting for
    ''' TextChanged; the refresh methods still check the date against the default date.
    ''' </summary>
    Private Sub txtSDDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSDDate.KeyPress
        If e.KeyChar = Chr(13) AndAlso IsDate(Trim(Me.txtSDDate.Text)) Then
            mdBeginDate = Me.txtSDDate.Text
            ' The combo's selected value decides the view: -1 means the default grid and anything
            ' else the plan code grid. The same test appears in every handler that refreshes.
            If cboPlanCode.SelectedValue = -1 Then
                Call RefreshGrid()
            Else
                Call RefreshGridByPlanCode()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the window back 14 days, one full grid width.
    ''' </summary>
    Private Sub pbArrowLL_Click(sender As Object, e As EventArgs) Handles pbArrowLL.Click
        ' If the box is empty or holds no date, navigation restarts from the end of the accounting
        ' dates, not from an offset.
        If Not IsDate(txtSDDate.Text) Then
            Dim dBeginDate As Date, dEndDate As Date

            GetSysAccountingDates(dBeginDate, dEndDate)
            dEndDate = dEndDate.Date
            txtSDDate.Text = dEndDate.ToShortDateString
        Else
            ' Example: day 20 of a month becomes day 6. Setting the text may also raise
            ' TextChanged, which refreshes the grid again once the form is loaded.
            txtSDDate.Text = DateAdd(DateInterval.Day, -14, CDate(txtSDDate.Text)).ToShortDateString
        End If
        mdBeginDate = CDate(txtSDDate.Text)
        If cboPlanCode.SelectedValue = -1 Then
            Call RefreshGrid()
        Else
            Call RefreshGridByPlanCode()
        End If
    End Sub

    ''' <summary>
    ''' Steps one day back; with no date in the box it restarts from the end of the accounting
    ''' dates, like the other arrows.
    ''' </summary>
    Private Sub pbArrowL_Click(sender As Object, e As EventArgs) Handles pbArrowL.Click
        If Not IsDate(txtSDDate.Text) Then
            Dim dBeginDate As Date, dEndDate As Date

            GetSysAccountingDates(dBeginDate, dEndDate)
            dEndDate = dEndDate.Date
            txtSDDate.Text = dEndDate.ToShortDateString
        Else
            txtSDDate.Text = DateAdd(DateInterval.Day, -1, CDate(txtSDDate.Text)).ToShortDateString
        End If
        mdBeginDate = CDate(txtSDDate.Text)
        If cboPlanCode.SelectedValue = -1 Then
            Call RefreshGrid()
        Else
            Call RefreshGridByPlanCode()
        End If
    End Sub

    ''' <summary>
    ''' Steps one day forward, so each column's date moves one place left.
    ''' </summary>
    Private Sub pbArrowR_Click(sender As Object, e As EventArgs) Handles pbArrowR.Click
        If Not IsDate(txtSDDate.Text) Then
            Dim dBeginDate As Date, dEndDate As Date

            GetSysAccountingDates(dBeginDate, dEndDate)
            dEndDate = dEndDate.Date
            txtSDDate.Text = dEndDate.ToShortDateString
        Else
            txtSDDate.Text = DateAdd(DateInterval.Day, 1, CDate(txtSDDate.Text)).ToShortDateString
        End If
        mdBeginDate = CDate(txtSDDate.Text)
        If cboPlanCode.SelectedValue = -1 Then
            Call RefreshGrid()
        Else
            Call RefreshGridByPlanCode()
        End If
    End Sub

    ''' <summary>
    ''' Jumps 14 days forward, the width of the grid, so the next window starts the day after the
    ''' current last column.
    ''' </summary>
    Private Sub pbArrowRR_Click(sender As Object, e As EventArgs) Handles pbArrowRR.Click
        If Not IsDate(txtSDDate.Text) Then
            Dim dBeginDate As Date, dEndDate As Date

            GetSysAccountingDates(dBeginDate, dEndDate)
            dEndDate = dEndDate.Date
            txtSDDate.Text = dEndDate.ToShortDateString
        Else
            txtSDDate.Text = DateAdd(DateInterval.Day, 14, CDate(txtSDDate.Text)).ToShortDateString
        End If
        mdBeginDate = CDate(txtSDDate.Text)
        If cboPlanCode.SelectedValue = -1 Then
            Call RefreshGrid()
        Else
            Call RefreshGridByPlanCode()
        End If
    End Sub

    ''' <summary>
    ''' Toggles the calendar; when the box holds a date, that date is preselected first so the
    ''' calendar opens on the shown start.
    ''' </summary>
    Private Sub btnCal1_Click(sender As Object, e As EventArgs) Handles btnCal1.Click
        Try
            If IsDate(txtSDDate.Text) Then
                Cal1.SelectionStart = CDate(txtSDDate.Text)
            End If

            Cal1.Visible = Not Cal1.Visible

            If Cal1.Visible Then

                Cal1.BringToFront()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, ex.GetType.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Picking a date writes it into the box, hides the calendar and refreshes; the text change can
    ''' also raise TextChanged, which refreshes too once the form is loaded.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            txtSDDate.Text = e.Start.ToShortDateString
            Cal1.Visible = False

            If cboPlanCode.SelectedValue = -1 Then
                Call RefreshGrid()
            Else
                Call RefreshGridByPlanCode()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        ' Hover images: the _B image is shown while the pointer is over a button and the _G image
        ' after it leaves, both looked up through the translation images.
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(sender As Object, e As EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(sender As Object, e As EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    ''' <summary>
    ''' OK only closes the form: each status change is already saved and sent during the
    ''' double-click, so nothing is pending here.
    ''' </summary>
    Private Sub pbOK_Click(sender As Object, e As EventArgs) Handles pbOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Changes one day's status for one room type row. Cells in the header rows or in columns 0 to
    ''' 2 are ignored, a cell value of -1 is refused, and the status dialog opens with the current
    ''' value. On OK the new value goes to the cell, to every matching DataTable row and to the
    ''' database, and a status message is sent when one is built.
    ''' </summary>
    Private Sub grdRoomAva_DoubleClick(sender As Object, e As EventArgs) Handles grdRoomAva.DoubleClick
        Using frm_StatusLU As New frm_IPFroStatusLU
        Dim RoomTypeID As Integer
        Dim PCStr As String
        Dim nDiscCodeID As Integer
        Dim DayOfWeek As Integer

        ' RoomTypeID holds the selected plan code ID here; the plan code text and the discount
        ' code ID are looked up from it.
        RoomTypeID = CInt(cboPlanCode.SelectedValue)
        PCStr = DalveTias.GetPlanCodeByPlanCodeID(RoomTypeID)
        nDiscCodeID = DalveTias.GetDiscountCodeIDByPlanCodeID(RoomTypeID)


        If grdRoomAva.Row < 2 OrElse grdRoomAva.Col < 3 Then
            Exit Sub
        End If
        ' DayOfWeek takes the hidden column 0 value, the VM_RoomTypeID loaded into that row, and
        ' is passed on to UpdateIPAvailStatus, IP_PSTATUS_1Up and GetAvailStatusByDate.
        DayOfWeek = CInt(grdRoomAva(grdRoomAva.Row, 0))


        ' A cell value of -1 is refused with the not-mapped message; any other value preselects
        ' the dialog.
        If CInt(grdRoomAva(grdRoomAva.Row, grdRoomAva.Col)) = -1 Then
            MsgBox(m_sMsg_32_RoomType_not_mapped_to_PlanCode)
            Exit Sub
        Else
            frm_StatusLU.Status = CInt(grdRoomAva(grdRoomAva.Row, grdRoomAva.Col))
        End If

        If Not IsDate(Trim(txtSDDate.Text)) Then
            MsgBox(m_sMsg_13_Date_invalid)
            Exit Sub
        End If

        If frm_StatusLU.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' When the license flag is set, isDevActive must report the device named CRN active
            ' before anything is changed; otherwise the update stops and the cell stays untouched.
            If LicenseKey.CRReservIT Then
                If Not DeviceServer.isDevActive("CRN", 15000) Then
                    MsgBox(m_sMsg_47_DalveTias_Interface_not_active_Update_, MsgBoxStyle.OkOnly, m_sMsg_14_Update_Failed)
                    Exit Sub
                End If
            End If

            ' Choosing the same status again changes nothing and sends nothing.
            If Not (frm_StatusLU.Status = CInt(grdRoomAva(grdRoomAva.Row, grdRoomAva.Col))) Then
                grdRoomAva(grdRoomAva.Row, grdRoomAva.Col) = frm_StatusLU.Status

                Dim TWST As String
                ' A status ID outside the enum leaves TWST as Nothing when it is passed on.
                Select Case frm_StatusLU.Status
                    Case eTW_Status.OPEN
                        TWST = "OPEN"
                    Case eTW_Status.SOFT
                        TWST = "SOFT_CLOSE"
                    Case eTW_Status.CLOSE
                        TWST = "CLOSE"
                    Case eTW_Status.HARD
                        TWST = "CLOSE"
                    Case eTW_Status.MLOS
                        TWST = "MLOS"
                    Case eTW_Status.CTA
                        TWST = "CTA"
                End Select

                Dim dv As DataView
                ' In the default view rows are matched on IP_RoomTypeID alone; in the plan code
                ' view they must also match the discount code, so only rows of the selected plan
                ' code are edited.
                If RoomTypeID = -1 Then
                    dv = New DataView(mdtRoomAvaDisp, "IP_RoomTypeID=" & CInt(grdRoomAva(grdRoomAva.Row, 1)), "IP_RoomTypeID", DataViewRowState.CurrentRows)
                Else
                    dv = New DataView(mdtRoomAvaDispPC, "IP_RoomTypeID=" & CInt(grdRoomAva(grdRoomAva.Row, 1)) & " AND DiscountCodeID=" & nDiscCodeID, "IP_RoomTypeID", DataViewRowState.CurrentRows)
                End If

                For Each rv As DataRowView In dv
                    Dim DayCol As String
                    Dim day As Integer

                    ' Grid column c maps to DayN with N = c - 2, and to the date start + N - 1.
                    ' Example: column 5 gives Day3 and the start date plus two days.
                    day = grdRoomAva.Col - 2
                    DayCol = "Day" & day

                    rv.BeginEdit()
                    rv(DayCol) = CInt(grdRoomAva(grdRoomAva.Row, grdRoomAva.Col))
                    ' Changed marks the row as edited in the in-memory table.
                    rv("Changed") = True
                    rv.EndEdit()

                    Dim dDate As Date
                    Dim StatusText As String

                    dDate = CDate(Trim(txtSDDate.Text))
                    dDate = dDate.AddDays(day - 1)

                    ' The status is saved for that one date before any message is built.
                    DalveTias.UpdateIPAvailStatus(dDate, DayOfWeek, nDiscCodeID, frm_StatusLU.Status)

                    ' Default view messages use the fixed plan code RACK; a plan code message is
                    ' built only when UpdateCRSStatus returns True for its text.
                    If RoomTypeID = -1 Then
                        StatusText = DalveTias.IP_PSTATUS_1Up(dDate, dDate, DayOfWeek, "RACK", TWST, 1)
                    Else
                        If DalveTias.UpdateCRSStatus(PCStr) Then
                            StatusText = DalveTias.IP_PSTATUS_1Up(dDate, dDate, DayOfWeek, PCStr, TWST, 1)
                        End If
                    End If

                    'If crresrv active send message
                    If StatusText <> "" Then
                        ' A message that was never built leaves StatusText as Nothing, which VB
                        ' treats as equal to an empty string, so nothing is sent.
                        DeviceServer.sbSendIP(enFNCodesToIP.CSDKRoomAvailability, StatusText)
                    End If

                    ' After a change to status 0 (OPEN), the cell is reloaded from
                    ' GetAvailStatusByDate, so it shows whatever status is stored for that date
                    ' rather than the value just chosen.
                    If frm_StatusLU.Status = 0 Then
                        Dim iDayOfWeek As Integer = 1
                        Dim nIPRoomTypeID As Integer
                        Dim nHDAStatus As Integer
                        If TwoWay.MinNightStayByRT Then
                            nIPRoomTypeID = DayOfWeek
                        Else
                            nIPRoomTypeID = -1
                        End If

                        nHDAStatus = DalveTias.GetAvailStatusByDate(dDate, DayOfWeek, nDiscCodeID)
                        grdRoomAva(grdRoomAva.Row, grdRoomAva.Col) = nHDAStatus

                    End If
                Next


            End If
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Only a real change of plan code refreshes: -1 switches to the default grid with discount
    ''' code -1, and any other ID loads its discount code and the plan code grid. Before Load
    ''' finishes the event is ignored.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        If Not m_bFormLoaded Then
            Exit Sub
        End If

        If m_SelectedPCID <> cboPlanCode.SelectedValue Then
            m_SelectedPCID = cboPlanCode.SelectedValue
            m_SelectedPC = Trim(UCase(cboPlanCode.Text))
            If m_SelectedPCID = -1 Then
                m_SelectedDCID = -1
                Call RefreshGrid()
            Else
                m_SelectedDCID = DalveTias.GetDiscountCodeIDByPlanCodeID(m_SelectedPCID)
                Call RefreshGridByPlanCode()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Any text that forms a date later than the default date refreshes the grid, so each keystroke
    ''' that leaves a valid date in the box triggers a refresh.
    ''' </summary>
    Private Sub txtSDDate_TextChanged(sender As Object, e As EventArgs) Handles txtSDDate.TextChanged

        If Not m_bFormLoaded Then
            Exit Sub
        End If

        If IsDate(Trim(txtSDDate.Text)) AndAlso CDate(Trim(txtSDDate.Text)) > VM_Date.gdatDefaultDate Then

            If cboPlanCode.SelectedValue = -1 Then
                Call RefreshGrid()
            Else
                Call RefreshGridByPlanCode()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the range dialog for the 14 days shown, from the start to the start plus 13, with the
    ''' current plan code, then refreshes after the dialog closes, whatever its result. With no
    ''' valid date nothing opens.
    ''' </summary>
    Private Sub pbApplyRange_Click(sender As Object, e As EventArgs) Handles pbApplyRange.Click
        Using frm_AvailStatus As New frm_IPAvailStatus

        If IsDate(Trim(txtSDDate.Text)) AndAlso CDate(Trim(txtSDDate.Text)) > VM_Date.gdatDefaultDate Then
            frm_AvailStatus.StartDate = txtSDDate.Text
            frm_AvailStatus.EndDate = CDate(txtSDDate.Text).AddDays(13)

            frm_AvailStatus.StartingPlanCodeID = cboPlanCode.SelectedValue
            frm_AvailStatus.ShowDialog()

            If cboPlanCode.SelectedValue = -1 Then
                Call RefreshGrid()
            Else
                Call RefreshGridByPlanCode()
            End If
        End If

        End Using
    End Sub
End Class
