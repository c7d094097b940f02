' Shows a two-week grid of status codes per room type, starting at the date typed in txtSDDate,
' and lets the user change one day's status and push it out. With Option Compare Text, string
' comparisons in this file ignore case. The grid is built either from EZ_Yield.GetAvailDisplay for
' all room types (RefreshGrid, when the plan-code combo value is -1) or from
' GetAvailDisplayPlanCode for the chosen plan code (RefreshGridByPlanCode). The arrow buttons, the
' calendar, the Enter key and text edits all write the date box and then re-run whichever refresh
' the combo value selects. Double-clicking a day cell opens a status dialog, updates the backing
' DataTable, stores the new status through EZ_Yield and sends update strings through
' Globals.DeviceServer. Load must finish before the change handlers act, which the m_bFormLoaded
' flag enforces.
Option Compare Text

Imports BelroVan.Business
Imports System.ComponentModel

Public Class frm_EYFrotoAva

    ''' <summary>
    ''' Raised only through ChildFormRaiseEvent, with this form as sender, so derived forms can
    ''' override that method to change how the event is raised.
    ''' </summary>
    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    ''' <summary>
    ''' Integer status codes held in grid columns 3–16 and returned by the status dialog. When
    ''' sending, SOFT becomes "SOFT_CLOSE" and both CLOSE and HARD become "CLOSE". A cell value of
    ''' -1, which is not in this enum, marks a room type not mapped to the plan code.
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

    Public Shared miRoomTypeID As Integer
    ''' <summary>
    ''' The setter writes both the shared mdBeginDate and the date box. Once m_bFormLoaded is True,
    ''' the text write fires txtSDDate_TextChanged, which reloads the grid.
    ''' </summary>
    Property BeginDate As Date
        Get
        End Get
        Set(value As Date)
            mdBeginDate = value
            txtSDDate.Text = mdBeginDate
        End Set
    End Property
    ''' <summary>
    ''' Shared by every instance of this form. Each refresh overwrites it from txtSDDate, so the
    ''' text box, not this field, decides which dates are shown.
    ''' </summary>
    Public Shared mdBeginDate As Date = Date.Today
    Public Shared mdEndDate As Date = Date.Today
    Private m_aCmdList As New ArrayList
    ''' <summary>
    ''' Backing table for the all-room-types view; the double-click handler filters it to mark the
    ''' edited day as changed.
    ''' </summary>
    Private mdtRoomAvaDisp As New DataTable
    ''' <summary>
    ''' Backing table for the plan-code view, filtered by EY_RoomTypeID and DiscountCodeID when a
    ''' cell is edited.
    ''' </summary>
    Private mdtRoomAvaDispPC As New DataTable
    Private rgSelectedRange As C1.Win.C1FlexGrid.CellRange
    Private marrStatus As New ArrayList
    Private marrPlanCode As New ArrayList
    Private mttToolTip As ToolTip
    Private mintMouseRow As Integer = -1

    ''' <summary>
    ''' Literal texts for the grid header, the N/A status entry and this form's message boxes.
    ''' </summary>
    Public m_sMsg_3_UC_NA As String = "N/A"
    Public m_sMsg_5_Error As String = "Error"
    Public m_sMsg_7_UC_RM_TYPE As String = "RM TYPE"
    Public m_sMsg_32_RoomType_not_mapped_to_PlanCode As String = "RoomType not mapped to PlanCode!"
    Public m_sMsg_13_Date_invalid As String = "Date invalid!"
    Public m_sMsg_46_EZ_Yield_Interface_not_active_Update_A As String = "EZ_Yield Interface not active, Update Aborted!"
    Public m_sMsg_14_Update_Failed As String = "Update Failed!"

    ''' <summary>
    ''' Applied to Location during Load, so StartingLoc only takes effect when set before the form
    ''' loads.
    ''' </summary>
    Private m_StartLoc As New Point(0, 0)

    Property StartingLoc As Drawing.Point
        Get
            Return (m_StartLoc)
        End Get
        Set(value As Drawing.Point)
            m_StartLoc = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub btnRes_007_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Private Sub frm_EYFrotoAva_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Globals.Translate.TranslateForm(Me)

        Location = m_StartLoc
        ' Kept False while Load writes the date box and selects the first plan code. This makes
        ' TextChanged and SelectionChangeCommitted ignore those programmatic changes.
        m_bFormLoaded = False
        ' The setter fills the text box; the next line rewrites it in short-date form.
        BeginDate = Utility.AccountingTimeStamp.Date
        txtSDDate.Text = mdBeginDate.ToShortDateString

        SetupPlanCodes()
        ' The first plan code's ID, trimmed upper-case text and discount code ID are cached.
        ' SelectionChangeCommitted compares against the cached ID to skip redundant reloads.
        If cboPlanCode.Items.Count > 0 Then
            cboPlanCode.SelectedIndex = 0
            m_SelectedPCID = cboPlanCode.SelectedValue
            m_SelectedPC = Trim(UCase(cboPlanCode.Text))
            m_SelectedDCID = EZ_Yield.GetDiscountCodeIDByPlanCodeID(m_SelectedPCID)
        Else
            m_SelectedPCID = 0
            m_SelectedPC = 0
            m_SelectedDCID = 0
        End If

        'Load grid
        RefreshGrid()
        ' Because it runs last, the grid shown after loading is built from GetAvailDisplayPlanCode
        ' for m_SelectedPCID. RefreshGrid's rows are overwritten.
        RefreshGridByPlanCode()
        ' From here on, date and combo changes reload the grid.
        m_bFormLoaded = True
    End Sub

    Private Sub SetupPlanCodes()

        'setup rate code combo box
        marrPlanCode = Utility.BuildComboArray("vw_VM_EYPlanCodeDisp", "PlanCodeDisp", "EY_PlanCodeID", "", "", "UpdateCRSStatus=1", "PlanCodeDisp", True)

        ' With an empty list the combo stays unbound and Load takes its zero branch.
        If marrPlanCode.Count > 0 Then
            cboPlanCode.DataSource = marrPlanCode
            cboPlanCode.DisplayMember = "Description"
            cboPlanCode.ValueMember = "ID"
        End If
        ' SetupPlanCodes is called only from Load, so this handler is attached once.
        AddHandler cboPlanCode.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub

    ''' <summary>
    ''' Builds an ID→description map so columns 3–16 show status text while their cells keep the
    ''' integer codes. It runs on every refresh, after the column count is set to 17.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Dim iaiEY_Status_Map As New Hashtable
        Try
            'Set up status combo box
            marrStatus = Utility.BuildComboArray("EY_Status", "StatusDesc", "StatusID", "", "", "", "", True)
            ' Both inserts go to index 0, so the list starts with N/A (-1) and then blank (0). If
            ' EY_Status also had StatusID 0 or -1, Hashtable.Add would throw on the duplicate key.
            ' The catch would then show the message and no column would get a map.
            marrStatus.Insert(0, New ComboArray("", 0))
            marrStatus.Insert(0, New ComboArray(m_sMsg_3_UC_NA, -1))
            ' Items are read late-bound through Object, so ID and Description are resolved at run
            ' time.
            For Each comboarr As Object In marrStatus
                iaiEY_Status_Map.Add(CInt(comboarr.ID), CStr(comboarr.Description))
            Next comboarr

            grdRoomAva.Cols.Item(3).DataMap = iaiEY_Status_Map
            grdRoomAva.Cols.Item(4).DataMap = iaiEY_Status_Map
            grdRoomAva.Cols.Item(5).DataMap = iaiEY_Status_Map
            grdRoomAva.Cols.Item(6).DataMap = iaiEY_Status_Map
            grdRoomAva.Cols.Item(7).DataMap = iaiEY_Status_Map
            grdRoomAva.Cols.Item(8).DataMap = iaiEY_Status_Map
            grdRoomAva.Cols.Item(9).DataMap = iaiEY_Status_Map
            grdRoomAva.Cols.Item(10).DataMap = iaiEY_Status_Map
            grdRoomAva.Cols.Item(11).DataMap = iaiEY_Status_Map
            grdRoomAva.Cols.Item(12).DataMap = iaiEY_Status_Map
            grdRoomAva.Cols.Item(13).DataMap = iaiEY_Status_Map
            grdRoomAva.Cols.Item(14).DataMap = iaiEY_Status_Map
            grdRoomAva.Cols.Item(15).DataMap = iaiEY_Status_Map
            grdRoomAva.Cols.Item(16).DataMap = iaiEY_Status_Map
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, m_sMsg_5_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same grid layout as RefreshGrid, but the rows come from GetAvailDisplayPlanCode for
    ''' m_SelectedPCID, which the double-click handler later filters by DiscountCodeID.
    ''' </summary>
    Public Sub RefreshGridByPlanCode()
        Dim RoomAvaRow As DataRow
        Dim iRowNum As Integer
        Dim iBeginDay As Integer
        Dim iEndDay As Integer

        ' Returns silently, leaving the grid as it was, when the box does not hold a date later
        ' than gdatDefaultDate.
        If Not IsDate(Trim(txtSDDate.Text)) Then Return
        If CDate(Trim(txtSDDate.Text)) <= Globals.VM_Date.gdatDefaultDate Then
            Return
        End If

        Try
            mdBeginDate = CDate(txtSDDate.Text)

            'Empty data table
            mdtRoomAvaDispPC.Clear()
            mdtRoomAvaDisp.Clear()

            'Get data into table for binding to grid
            mdtRoomAvaDispPC = EZ_Yield.GetAvailDisplayPlanCode(mdBeginDate, m_SelectedPCID)

            With Me.grdRoomAva
                'Set the Grid Size
                .Cols.Count = 17
                .Rows.Count = mdtRoomAvaDispPC.Rows.Count + 2

                .Cols(0).Visible = False
                .Cols(1).Visible = False
                .Cols(2).Width = 80

                'Display Column Headers
                grdRoomAva.Item(1, 2) = m_sMsg_7_UC_RM_TYPE

                .Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

                SetupComboBoxes()

                grdRoomAva.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                grdRoomAva.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None

                ' Every column is read-only; changes go only through the double-click dialog.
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

                ' Column c is captioned with begin date + (c − 3) days. For begin day D, column 3
                ' shows D and column 16 shows D+13.
                For iBeginDay = 3 To .Cols.Count - 1
                    .Cols(iBeginDay).Width = 68
                    .Cols(iBeginDay).Caption = Globals.VM_Date.FmtDayMonth(DateAndTime.DateAdd(DateInterval.Day, (iBeginDay - 3), mdBeginDate))
                Next

                ' Row 1 gets the abbreviated weekday ("ddd") of the same date as each column's
                ' caption.
                For iBeginDay = 3 To .Cols.Count - 1
                    grdRoomAva.Item(1, iBeginDay) = Format(DateAndTime.DateAdd(DateInterval.Day, (iBeginDay - 3), mdBeginDate), "ddd")
                Next

                ' Populate grid
                For iRowNum = 0 To mdtRoomAvaDispPC.Rows.Count - 1

                    RoomAvaRow = mdtRoomAvaDispPC.Rows(iRowNum)

                    ' A DBNull in any of these fields makes CInt/CStr throw. The catch then stops
                    ' filling, leaving later rows blank.
                    grdRoomAva.Item(iRowNum + 2, 0) = CInt(RoomAvaRow("VM_RoomTypeID"))
                    grdRoomAva.Item(iRowNum + 2, 1) = CInt(RoomAvaRow("EY_RoomTypeID"))
                    grdRoomAva.Item(iRowNum + 2, 2) = CStr(RoomAvaRow("RoomType"))

                    'Get Start Day
                    grdRoomAva.Item(iRowNum + 2, 3) = CInt(RoomAvaRow("Day1"))

                    ' Column c reads field "Day" & (c − 2): column 4 reads Day2 and column 16
                    ' reads Day14, continuing column 3's Day1. The table must therefore supply
                    ' Day1 through Day14.
                    For iEndDay = 4 To CInt(.Cols.Count) - 1

                        grdRoomAva.Item(iRowNum + 2, iEndDay) = CInt(RoomAvaRow("Day" + CStr(iEndDay - 2)))

                    Next
                Next
            End With

        Catch ex As Exception
            MsgBox(ex.Message)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid from GetAvailDisplay for every room type, with no plan-code filter. Columns,
    ''' header rows and the Day field mapping match RefreshGridByPlanCode.
    ''' </summary>
    Public Sub RefreshGrid()
        Dim RoomAvaRow As DataRow
        Dim iRowNum As Integer
        Dim iBeginDay As Integer
        Dim iEndDay As Integer

        If Not IsDate(Trim(txtSDDate.Text)) Then Return
        If CDate(Trim(txtSDDate.Text)) <= Globals.VM_Date.gdatDefaultDate Then
            Return
        End If

        Try
            mdBeginDate = CDate(txtSDDate.Text)

            'Empty data table
            mdtRoomAvaDisp.Clear()
            mdtRoomAvaDispPC.Clear()

            'Get data into table for binding to grid
            mdtRoomAvaDisp = EZ_Yield.GetAvailDisplay(mdBeginDate)

            With Me.grdRoomAva
                'Set the Grid Size
                .Cols.Count = 17
                .Rows.Count = mdtRoomAvaDisp.Rows.Count + 2

                .Cols(0).Visible = False
                .Cols(1).Visible = False
                .Cols(2).Width = 80

                'Display Column Headers
                grdRoomAva.Item(1, 2) = m_sMsg_7_UC_RM_TYPE

                .Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

                SetupComboBoxes()

                grdRoomAva.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                grdRoomAva.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None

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

                For iBeginDay = 3 To .Cols.Count - 1
                    .Cols(iBeginDay).Width = 68
                    .Cols(iBeginDay).Caption = Globals.VM_Date.FmtDayMonth(DateAndTime.DateAdd(DateInterval.Day, (iBeginDay - 3), mdBeginDate))
                Next

                For iBeginDay = 3 To .Cols.Count - 1
                    grdRoomAva.Item(1, iBeginDay) = Format(DateAndTime.DateAdd(DateInterval.Day, (iBeginDay - 3), mdBeginDate), "ddd")
                Next

                ' Populate grid
                For iRowNum = 0 To mdtRoomAvaDisp.Rows.Count - 1

                    RoomAvaRow = mdtRoomAvaDisp.Rows(iRowNum)

                    grdRoomAva.Item(iRowNum + 2, 0) = CInt(RoomAvaRow("VM_RoomTypeID"))
                    grdRoomAva.Item(iRowNum + 2, 1) = CInt(RoomAvaRow("EY_RoomTypeID"))
                    grdRoomAva.Item(iRowNum + 2, 2) = CStr(RoomAvaRow("RoomType"))

                    'Get Start Day
                    grdRoomAva.Item(iRowNum + 2, 3) = CInt(RoomAvaRow("Day1"))

                    For iEndDay = 4 To CInt(.Cols.Count) - 1

                        grdRoomAva.Item(iRowNum + 2, iEndDay) = CInt(RoomAvaRow("Day" + CStr(iEndDay - 2)))

                    Next iEndDay

                Next

            End With

        Catch ex As Exception
            MsgBox(ex.Message)
            Return
        End Try

    End Sub
    ''' <summary>
    ''' Last plan-code ID acted on, compared in SelectionChangeCommitted so that reselecting the
    ''' same entry does not reload.
    ''' </summary>
    Private m_SelectedPCID As Integer
    Private m_SelectedDCID As Integer
    Private m_SelectedPC As String
    ''' <summary>
    ''' False during Load so that the change handlers skip their reloads.
    ''' </summary>
    Private m_bFormLoaded As Boolean

    ''' <summary>
    ''' Fixed header cells get header colours with centred text, and scrollable cells get the cell
    ''' colours.
    ''' </summary>
    Private Sub SetupGridStyles()

        With Me.grdRoomAva
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .BackColor = Utility.GridCellBkgrColor
            .ForeColor = Utility.GridTextColor
        End With

    End Sub

    ''' <summary>
    ''' Enter reloads with a valid date, with no gdatDefaultDate test here because both refresh
    ''' methods apply it. A date that already parsed was reloaded by TextChanged, so Enter reloads
    ''' again.
    ''' </summary>
    Private Sub txtSDDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSDDate.KeyPress
        If e.KeyChar = Chr(13) AndAlso IsDate(Trim(txtSDDate.Text)) Then
            mdBeginDate = CDate(txtSDDate.Text)

            ' -1 in the combo selects the all-room-types view; any other value selects the
            ' plan-code view. Every navigation handler repeats this test.
            If cboPlanCode.SelectedValue = -1 Then
                RefreshGrid()
            Else
                RefreshGridByPlanCode()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves back one full page of 14 days. An empty or unparsable box instead takes the end date
    ''' that GetSysAccountingDates returns through its ByRef argument.
    ''' </summary>
    Private Sub pbArrowLL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrowLL.Click
        Dim dBegin As Date
        Dim dEnd As Date

        If txtSDDate.Text = "" OrElse Not IsDate(txtSDDate.Text) Then

            Utility.GetSysAccountingDates(dBegin, dEnd)
            dEnd = dEnd.Date
            txtSDDate.Text = dEnd.ToShortDateString()
        Else
            ' After loading, this text write already fires txtSDDate_TextChanged and reloads the
            ' grid. The explicit refresh below then rebuilds it again.
            txtSDDate.Text = DateAndTime.DateAdd(DateInterval.Day, -14, CDate(txtSDDate.Text)).ToShortDateString
        End If
        ' Implicit string-to-Date conversion; the refresh overwrites mdBeginDate from the box
        ' anyway.
        mdBeginDate = (txtSDDate.Text)

        If cboPlanCode.SelectedValue = -1 Then
            RefreshGrid()
        Else
            RefreshGridByPlanCode()
        End If
    End Sub

    ''' <summary>
    ''' Same as pbArrowLL_Click but steps back one day.
    ''' </summary>
    Private Sub pbArrowL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrowL.Click
        Dim dBegin As Date
        Dim dEnd As Date

        If txtSDDate.Text = "" OrElse Not IsDate(txtSDDate.Text) Then

            Utility.GetSysAccountingDates(dBegin, dEnd)
            dEnd = dEnd.Date
            txtSDDate.Text = dEnd.ToShortDateString()
        Else
            txtSDDate.Text = DateAndTime.DateAdd(DateInterval.Day, -1, CDate(txtSDDate.Text)).ToShortDateString
        End If
        mdBeginDate = (txtSDDate.Text)

        If cboPlanCode.SelectedValue = -1 Then
            RefreshGrid()
        Else
            RefreshGridByPlanCode()
        End If
    End Sub

    ''' <summary>
    ''' Same as pbArrowLL_Click but steps forward one day.
    ''' </summary>
    Private Sub pbArrowR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrowR.Click
        Dim dBegin As Date
        Dim dEnd As Date

        If txtSDDate.Text = "" OrElse Not IsDate(txtSDDate.Text) Then

            Utility.GetSysAccountingDates(dBegin, dEnd)
            dEnd = dEnd.Date
            txtSDDate.Text = dEnd.ToShortDateString()
        Else
            txtSDDate.Text = DateAndTime.DateAdd(DateInterval.Day, 1, CDate(txtSDDate.Text)).ToShortDateString()
        End If
        mdBeginDate = (txtSDDate.Text)

        If cboPlanCode.SelectedValue = -1 Then
            RefreshGrid()
        Else
            RefreshGridByPlanCode()
        End If
    End Sub

    ''' <summary>
    ''' Same as pbArrowLL_Click but steps forward one full 14-day page.
    ''' </summary>
    Private Sub pbArrowRR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrowRR.Click
        Dim dBegin As Date
        Dim dEnd As Date

        If txtSDDate.Text = "" OrElse Not IsDate(txtSDDate.Text) Then

            Utility.GetSysAccountingDates(dBegin, dEnd)
            dEnd = dEnd.Date
            txtSDDate.Text = dEnd.ToShortDateString()
        Else
            txtSDDate.Text = DateAndTime.DateAdd(DateInterval.Day, 14, CDate(txtSDDate.Text)).ToShortDateString
        End If
        mdBeginDate = (txtSDDate.Text)

        If cboPlanCode.SelectedValue = -1 Then
            RefreshGrid()
        Else
            RefreshGridByPlanCode()
        End If
    End Sub

    ''' <summary>
    ''' Toggles the calendar. When the box holds a valid date, the calendar selection starts there.
    ''' </summary>
    Private Sub btnCal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal1.Click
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

    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            ' Writing the box triggers TextChanged's reload before the explicit one below.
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
        Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        ' The cancel and OK images swap between their "_B" variants while hovered and "_G"
        ' variants otherwise.
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Me.Close()
    End Sub

    Private Sub grdRoomAva_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRoomAva.DoubleClick
        ' Using disposes the dialog on every exit, including the early Returns below.
        Using fStatus As New frm_EYFroStatusLU
        Dim iPlanCodeID As Integer
        Dim sPlanCode As String
        Dim iDiscountCodeID As Integer
        Dim iRoomTypeID As Integer

        ' Plan-code data comes from the combo's current value, not from the cached m_SelectedPCID.
        iPlanCodeID = CInt(cboPlanCode.SelectedValue)
        sPlanCode = EZ_Yield.GetPlanCodeByPlanCodeID(iPlanCodeID)
        iDiscountCodeID = EZ_Yield.GetDiscountCodeIDByPlanCodeID(iPlanCodeID)

        ' Header rows and columns 0–2 are ignored; only day cells can be edited.
        If grdRoomAva.Row < grdRoomAva.Rows.Fixed OrElse grdRoomAva.Col < 3 Then Return
        ' The hidden VM room type ID (column 0) is what the EZ_Yield calls receive. The hidden EY
        ' ID in column 1 filters the DataView below.
        iRoomTypeID = CInt(grdRoomAva.Item(grdRoomAva.Row, 0))

        ' -1 marks a room type not mapped to the plan code, so no dialog is shown.
        If CInt(grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col)) = -1 Then
            MsgBox(m_sMsg_32_RoomType_not_mapped_to_PlanCode)
            Return
        End If

        fStatus.Status = CInt(grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col))

        If Not IsDate(Trim(txtSDDate.Text)) Then
            MsgBox(m_sMsg_13_Date_invalid)
            Return
        End If

        ' Only OK continues. When the CREZ_Yield license flag is set and device "CRZ" is not
        ' reported active, nothing is changed.
        If fStatus.ShowDialog() = DialogResult.OK Then
            If Globals.LicenseKey.CREZ_Yield Then
                If Not Globals.DeviceServer.isDevActive("CRZ", 15000) Then
                    MsgBox(m_sMsg_46_EZ_Yield_Interface_not_active_Update_A, , m_sMsg_14_Update_Failed)
                    Return
                End If
            End If
            ' Re-choosing the same status sends nothing and leaves the grid unchanged.
            If fStatus.Status <> CInt(grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col)) Then
                ' If New Status Different from Original Status, Send Update To EY
                grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col) = fStatus.Status
                Dim sEY As String = ""
                Dim sTwoWayStatus As String = ""
                Dim iStatus As Integer
                iStatus = fStatus.Status
                ' A status outside eTW_Status leaves sTwoWayStatus empty.
                Select Case iStatus
                    Case eTW_Status.OPEN
                        sTwoWayStatus = "OPEN"
                    Case eTW_Status.SOFT
                        sTwoWayStatus = "SOFT_CLOSE"
                    Case eTW_Status.CLOSE
                        sTwoWayStatus = "CLOSE"
                    Case eTW_Status.HARD
                        sTwoWayStatus = "CLOSE"
                    Case eTW_Status.MLOS
                        sTwoWayStatus = "MLOS"
                    Case eTW_Status.CTA
                        sTwoWayStatus = "CTA"
                End Select

                Dim dv As DataView
                ' Selects the rows behind the current view for this room type, additionally
                ' filtered by DiscountCodeID in the plan-code view. The body below runs, and
                ' sends, once per matching row.
                If iPlanCodeID = -1 Then
                    dv = New DataView(mdtRoomAvaDisp, "EY_RoomTypeID=" & CInt(grdRoomAva.Item(grdRoomAva.Row, 1)), "EY_RoomTypeID", DataViewRowState.CurrentRows)
                Else
                    dv = New DataView(mdtRoomAvaDispPC, "EY_RoomTypeID=" & CInt(grdRoomAva.Item(grdRoomAva.Row, 1)) & " AND DiscountCodeID=" & iDiscountCodeID, "EY_RoomTypeID", DataViewRowState.CurrentRows)
                End If
                For Each drv As DataRowView In dv

                    ' Grid column c maps to field Day(c − 2) and to date start + (c − 3). For
                    ' example, column 5 gives Day3 and start + 2 days.
                    Dim iColNum As Integer = grdRoomAva.Col - 2
                    Dim sColName As String = "Day" & iColNum
                    drv.BeginEdit()
                    drv(sColName) = CInt(grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col))
                    ' Marks the table row as edited in memory.
                    drv("Changed") = True
                    drv.EndEdit()
                    Dim dDate As Date = Trim(txtSDDate.Text)
                    dDate = dDate.AddDays(iColNum - 1)

                    ' The all-room-types view always sends under plan code "RACK" with count 1. A
                    ' plan code sends only when UpdateCRSStatus(sPlanCode) returns True.
                    If iPlanCodeID = -1 Then
                        sEY = EZ_Yield.EY_PSTATUS_1Up(dDate, dDate, iRoomTypeID, "RACK", sTwoWayStatus, 1)
                    Else
                        If EZ_Yield.UpdateCRSStatus(sPlanCode) Then
                            sEY = EZ_Yield.EY_PSTATUS_1Up(dDate, dDate, iRoomTypeID, sPlanCode, sTwoWayStatus, 1)
                        End If
                    End If

                    ' A non-empty string goes to the device server. The local status is stored
                    ' through UpdateEYAvailStatus whether or not anything was sent.
                    If sEY <> "" Then Globals.DeviceServer.sbSendEY(enFNCodesToEY.VM_EY_COP_UPDATE, sEY)
                    EZ_Yield.UpdateEYAvailStatus(dDate, iRoomTypeID, iDiscountCodeID, fStatus.Status)


                    ' After reopening a day, the stored status is read back and shown. SOFT, MLOS
                    ' and CTA then send a second update carrying a night count; OPEN, CLOSE and
                    ' HARD send nothing more.
                    If fStatus.Status = eTW_Status.OPEN Then
                        ' Stays 1 for statuses that do not look up a night count.
                        Dim iUseCount As Integer = 1
                        Dim iRowStayID As Integer
                        Dim bSendUpdate As Boolean
                        ' Night-count lookups get the room type ID when TwoWay.MinNightStayByRT is
                        ' set, otherwise -1.
                        If TwoWay.MinNightStayByRT Then
                            iRowStayID = iRoomTypeID
                        Else
                            iRowStayID = -1
                        End If
                        Dim iStatus_ As Integer = EZ_Yield.GetAvailStatusByDate(dDate, iRoomTypeID, iDiscountCodeID)
                        grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col) = iStatus_

                        Select Case iStatus_
                            Case eTW_Status.OPEN
                                sTwoWayStatus = "OPEN"
                                bSendUpdate = False
                            Case eTW_Status.SOFT
                                sTwoWayStatus = "SOFT_CLOSE"
                                iUseCount = EZ_Yield.GetNumNightsSoftClose(dDate, iRowStayID, iDiscountCodeID)
                                bSendUpdate = True
                            Case eTW_Status.CLOSE
                                sTwoWayStatus = "CLOSE"
                                bSendUpdate = False
                            Case eTW_Status.HARD
                                sTwoWayStatus = "CLOSE"
                                iUseCount = EZ_Yield.GetNumNightsClose(dDate, iRowStayID, iDiscountCodeID)
                                bSendUpdate = False
                            Case eTW_Status.MLOS
                                sTwoWayStatus = "MLOS"
                                iUseCount = EZ_Yield.GetNumNightsClose(dDate, iRowStayID, iDiscountCodeID)
                                bSendUpdate = True
                            Case eTW_Status.CTA
                                sTwoWayStatus = "CTA"
                                iUseCount = 1
                                bSendUpdate = True
                        End Select

                        If bSendUpdate Then
                            If iPlanCodeID = -1 Then
                                sEY = EZ_Yield.EY_PSTATUS_1Up(dDate, dDate, iRoomTypeID, "RACK", sTwoWayStatus, iUseCount)
                            Else
                                sEY = EZ_Yield.EY_PSTATUS_1Up(dDate, dDate, iRoomTypeID, sPlanCode, sTwoWayStatus, iUseCount)
                            End If
                            If sEY <> "" Then Globals.DeviceServer.sbSendEY(enFNCodesToEY.VM_EY_COP_UPDATE, sEY)
                        End If
                    End If

                Next
            End If
        End If
        End Using
    End Sub


    ''' <summary>
    ''' Ignored during Load and when the same ID is recommitted. Choosing -1 sets the discount code
    ''' to -1 and shows all room types; any other ID looks up its discount code and shows the
    ''' plan-code view.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        If Not m_bFormLoaded Then Return
        If m_SelectedPCID <> CInt(cboPlanCode.SelectedValue) Then
            m_SelectedPCID = CInt(cboPlanCode.SelectedValue)
            m_SelectedPC = Trim(UCase(cboPlanCode.Text))
            If m_SelectedPCID = -1 Then
                m_SelectedDCID = -1
                RefreshGrid()
            Else
                m_SelectedDCID = EZ_Yield.GetDiscountCodeIDByPlanCodeID(m_SelectedPCID)
                RefreshGridByPlanCode()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads on every keystroke that leaves a parsable date later than gdatDefaultDate, so
    ''' partial input that happens to parse also reloads.
    ''' </summary>
    Private Sub txtSDDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDDate.TextChanged
        If Not m_bFormLoaded Then Return
        If IsDate(Trim(txtSDDate.Text)) Then
            If CDate(Trim(txtSDDate.Text)) <= Globals.VM_Date.gdatDefaultDate Then
                Return
            Else
                If cboPlanCode.SelectedValue = -1 Then
                    RefreshGrid()
                Else
                    RefreshGridByPlanCode()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the range dialog for the same 14 days the grid shows (start to start + 13) and the
    ''' combo's plan code. After it closes, the grid is reloaded whatever the dialog result was.
    ''' </summary>
    Private Sub pbApplyRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbApplyRange.Click
        Using fAvailStatus As New frm_EYAvailStatus
        If IsDate(Trim(txtSDDate.Text)) Then
            ' A missing or default date returns without showing the dialog.
            If CDate(Trim(txtSDDate.Text)) <= Globals.VM_Date.gdatDefaultDate Then
                Return
            Else

                fAvailStatus.StartDate = CDate(txtSDDate.Text)
                fAvailStatus.EndDate = CDate(txtSDDate.Text).AddDays(13)
                fAvailStatus.StartingPlanCodeID = CInt(cboPlanCode.SelectedValue)
                fAvailStatus.ShowDialog()
                If cboPlanCode.SelectedValue = -1 Then
                    RefreshGrid()
                Else
                    RefreshGridByPlanCode()
                End If
            End If
        End If
        End Using
    End Sub


End Class
