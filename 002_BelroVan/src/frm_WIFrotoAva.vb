' Shows a two-week grid of room availability status codes for each room type, starting at the date
' in txtSDDate. The grid covers either all room types or the plan code chosen in cboPlanCode,
' where a value of -1 means the overall view. Load, the date arrows, the calendar, Enter in the
' date box, the plan code combo and the range dialog all end in RefreshGrid or
' RefreshGridByPlanCode. Each of these fetches a DataTable from WindSurfer, clears both cached
' tables and rebuilds the grid with a status-name DataMap. Double-clicking a day cell opens a
' status picker, and a changed code is written to the grid, the cached table rows and the base
' avail status table, and is sent as CRS messages through DeviceServer. m_bFormLoaded keeps the
' date and combo change handlers from refreshing until Load has finished.
Option Compare Text

Imports BelroVan.Business.Utility
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Globals.VM_Date

Public Class frm_WIFrotoAva
    ''' <summary>
    ''' Status codes held in the grid's day cells and returned by the status dialog; the
    ''' double-click handler turns each into the text of a CRS message, and HARD is sent as "CLOSE",
    ''' the same text as CLOSE.
    ''' </summary>
    Public Enum eTW_Status
        OPEN = 0
        SOFT = 1
        CLOSE = 2
        HARD = 3
        MLOS = 4
        CTA = 5
    End Enum

    Public Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum


    'ENGLISH MESSAGE STRINGS
    Public m_sMsg_3_UC_NA As String = "N/A"
    Public m_sMsg_5_Error As String = "Error"
    Public m_sMsg_7_UC_RM_TYPE As String = "RM TYPE"
    Public m_sMsg_32_RoomType_not_mapped_to_PlanCode As String = "RoomType not mapped to PlanCode!"
    Public m_sMsg_13_Date_invalid As String = "Date invalid!"
    Public m_sMsg_45_WindSurfer_Interface_not_active_Update_Ab As String = "WindSurfer Interface not active, Update Aborted!"
    Public m_sMsg_14_Update_Failed As String = "Update Failed!"

    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)

    ''' <summary>
    ''' Raises LoadMDIChild with this form as sender, passing e on to the handlers unchanged.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    Public Shared miRoomTypeID As Integer
    ''' <summary>
    ''' Shared, so there is one begin date across every open instance of this form; each refresh
    ''' overwrites it from the text in txtSDDate.
    ''' </summary>
    Public Shared mdBeginDate As Date = Date.Today
    Public Shared mdEndDate As Date = Date.Today

    ''' <summary>
    ''' Cached result of WindSurfer.GetAvailDisplay for the overall view; the double-click handler
    ''' edits its rows when the plan code is -1.
    ''' </summary>
    Private mdtRoomAvaDisp As New DataTable
    ''' <summary>
    ''' Cached result of WindSurfer.GetAvailDisplayPlanCode for the plan code view; the double-click
    ''' handler edits its rows, filtered also by the plan's DiscountCodeID.
    ''' </summary>
    Private mdtRoomAvaDispPC As New DataTable
    ''' <summary>
    ''' Status combo items with ID and Description, rebuilt on every refresh; after setup, index 0
    ''' is N/A (-1) and index 1 is blank (0).
    ''' </summary>
    Private marrStatus As New ArrayList
    Private marrPlanCode As New ArrayList
    Private m_StartLoc As System.Drawing.Point = New Point(0, 0)
    ''' <summary>
    ''' Plan code ID passed to GetAvailDisplayPlanCode; the combo handler compares against it so
    ''' that reselecting the same code does not refetch.
    ''' </summary>
    Private m_SelectedPCID As Integer
    ''' <summary>
    ''' False during Load, so that setting the date text and selecting the first plan code do not
    ''' trigger refreshes from the change handlers.
    ''' </summary>
    Private m_bFormLoaded As Boolean

    ''' <summary>
    ''' Setting stores the date in the shared field and shows it in txtSDDate using the default
    ''' Date-to-String conversion; Load then rewrites the text as a short date.
    ''' </summary>
    Public Property BeginDate() As Date
        Get
        End Get
        Set(ByVal Value As Date)
            mdBeginDate = Value
            txtSDDate.Text = mdBeginDate
        End Set
    End Property

    ''' <summary>
    ''' Screen position that Load applies to the form; it must be set before the form is shown to
    ''' take effect.
    ''' </summary>
    Public Property StartingLoc() As System.Drawing.Point
        Get
            Return m_StartLoc
        End Get
        Set(ByVal Value As System.Drawing.Point)
            m_StartLoc = Value
        End Set
    End Property

    Private Sub btnRes_007_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters here: the flag is cleared before the date text and combo are set, plan codes
    ''' are loaded before the selected ID is read, and the flag is raised only after both refreshes.
    ''' </summary>
    Private Sub frm_WIFrotoAva_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Translate.TranslateForm(Me)
        Me.Location = m_StartLoc
        ' Keeps TextChanged from refreshing while BeginDate writes the date below.
        m_bFormLoaded = False

        Me.BeginDate = AccountingTimeStamp.Date
        Me.txtSDDate.Text = mdBeginDate.ToShortDateString

        SetupPlanCodes()
        If Me.cboPlanCode.Items.Count > 0 Then
            Me.cboPlanCode.SelectedIndex = 0
            m_SelectedPCID = CInt(Me.cboPlanCode.SelectedValue)
        Else
            ' With no plan codes the ID stays 0, and RefreshGridByPlanCode then asks WindSurfer
            ' for plan code 0.
            m_SelectedPCID = 0
        End If

        ' Both refreshes clear both cached tables, so after the second call only mdtRoomAvaDispPC
        ' holds rows, and its grid for the first plan code is what stays on screen.
        Me.RefreshGrid()
        Me.RefreshGridByPlanCode()

        m_bFormLoaded = True

    End Sub

    ''' <summary>
    ''' Loads plan codes from vw_VM_WIPlanCodeDisp with the filter UpdateCRSStatus=1; the combo
    ''' shows Description and yields ID. Only Load calls this, so the KeyDown handler is attached
    ''' once.
    ''' </summary>
    Private Sub SetupPlanCodes()

        Me.marrPlanCode = BuildComboArray("vw_VM_WIPlanCodeDisp", "PlanCodeDisp", "WI_PlanCodeID", , , "UpdateCRSStatus=1", "PlanCodeDisp", True)

        ' When the view returns nothing, the combo gets no data source and Load falls back to plan
        ' code 0.
        If Me.marrPlanCode.Count > 0 Then
            Me.cboPlanCode.DataSource = marrPlanCode
            Me.cboPlanCode.DisplayMember = "Description"
            Me.cboPlanCode.ValueMember = "ID"
        End If

        AddHandler Me.cboPlanCode.KeyDown, AddressOf ComboKeyDown

    End Sub

    ''' <summary>
    ''' Builds a status ID to name map from WI_Status plus two fixed entries and assigns it as the
    ''' DataMap of the fourteen day columns 3 to 16. Cells therefore store integer codes but display
    ''' names, so a code of 0 shows blank and -1 shows N/A.
    ''' </summary>
    Private Sub SetupComboBoxes()

        Dim oITem As Object
        Dim key As Integer
        Dim hshStatus As New Hashtable

        Try
            Me.marrStatus = BuildComboArray("WI_Status", "StatusDesc", "StatusID")

            '*** Insert blank as first item
            Me.marrStatus.Insert(0, New ComboArray("", 0))
            ' Inserted at index 0 after the blank entry, so the final order is N/A (-1), blank
            ' (0), then the WI_Status rows.
            Me.marrStatus.Insert(0, New ComboArray(Me.m_sMsg_3_UC_NA, -1))

            For Each oITem In Me.marrStatus
                key = oITem.ID
                ' The first entry for a key is kept, so a WI_Status StatusID of 0 or -1 keeps the
                ' name inserted above.
                If Not hshStatus.ContainsKey(key) Then
                    hshStatus.Add(key, CStr(oITem.Description))
                End If
            Next

            ' CHANGE THE DATAMAP PROPERTY OF GRID
            Me.grdRoomAva.Cols(3).DataMap = hshStatus
            Me.grdRoomAva.Cols(4).DataMap = hshStatus
            Me.grdRoomAva.Cols(5).DataMap = hshStatus
            Me.grdRoomAva.Cols(6).DataMap = hshStatus
            Me.grdRoomAva.Cols(7).DataMap = hshStatus
            Me.grdRoomAva.Cols(8).DataMap = hshStatus
            Me.grdRoomAva.Cols(9).DataMap = hshStatus
            Me.grdRoomAva.Cols(10).DataMap = hshStatus
            Me.grdRoomAva.Cols(11).DataMap = hshStatus
            Me.grdRoomAva.Cols(12).DataMap = hshStatus
            Me.grdRoomAva.Cols(13).DataMap = hshStatus
            Me.grdRoomAva.Cols(14).DataMap = hshStatus
            Me.grdRoomAva.Cols(15).DataMap = hshStatus
            Me.grdRoomAva.Cols(16).DataMap = hshStatus

        Catch ex As Exception
            ' Errors are shown and swallowed; the calling refresh carries on with whatever maps
            ' were already set.
            MsgBox(ex.Message, MsgBoxStyle.Critical, m_sMsg_5_Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the grid for the plan code in m_SelectedPCID; the layout matches RefreshGrid step for
    ''' step, so a layout change must be made in both. Nothing happens unless the date box holds a
    ''' date later than gdatDefaultDate, and in that case the grid is left as it was.
    ''' </summary>
    Public Sub RefreshGridByPlanCode()

        If IsDate(Trim(Me.txtSDDate.Text)) Then
            If CDate(Trim(Me.txtSDDate.Text)) > gdatDefaultDate Then

                Try
                    ' first set variable for WI hotel
                    mdBeginDate = CDate(Me.txtSDDate.Text)

                    ' Clear out table regenerate current
                    mdtRoomAvaDispPC.Clear()
                    ' The overall table is cleared too, so the double-click handler can only find
                    ' rows in the table of the view now shown.
                    mdtRoomAvaDisp.Clear()

                    ' Get table
                    mdtRoomAvaDispPC = WindSurfer.GetAvailDisplayPlanCode(mdBeginDate, m_SelectedPCID)
                    With Me.grdRoomAva

                        ' Three leading columns (two hidden IDs and the room type name) plus
                        ' fourteen day columns, Day1 to Day14, at indexes 3 to 16.
                        .Cols.Count = 17                                    'must 17 to show 14 days
                        ' Rows 0 and 1 are headers: row 0 shows the column captions, row 1 the RM
                        ' TYPE label and weekday names, and table row i goes to grid row i + 2.
                        .Rows.Count = mdtRoomAvaDispPC.Rows.Count + 2       '2 extra rows for lablels
                        .Cols(0).Visible = False
                        .Cols(1).Visible = False

                        .Cols(2).Width = 80
                        Me.grdRoomAva.Item(1, 2) = Me.m_sMsg_7_UC_RM_TYPE

                        .Rows(0).TextAlign = TextAlignEnum.LeftCenter

                        ' FIRST SETUP COMBOS
                        Call SetupComboBoxes()

                        '*** Disable sort capability
                        Me.grdRoomAva.AllowSorting = AllowSortingEnum.None
                        Me.grdRoomAva.ShowSortPosition = ShowSortPositionEnum.None

                        ' No cell is editable in place; statuses change only through the
                        ' double-click dialog.
                        Me.grdRoomAva.Cols(0).AllowEditing = False
                        Me.grdRoomAva.Cols(1).AllowEditing = False
                        Me.grdRoomAva.Cols(2).AllowEditing = False
                        Me.grdRoomAva.Cols(3).AllowEditing = False
                        Me.grdRoomAva.Cols(4).AllowEditing = False
                        Me.grdRoomAva.Cols(5).AllowEditing = False
                        Me.grdRoomAva.Cols(6).AllowEditing = False
                        Me.grdRoomAva.Cols(7).AllowEditing = False
                        Me.grdRoomAva.Cols(8).AllowEditing = False
                        Me.grdRoomAva.Cols(9).AllowEditing = False
                        Me.grdRoomAva.Cols(10).AllowEditing = False
                        Me.grdRoomAva.Cols(11).AllowEditing = False
                        Me.grdRoomAva.Cols(12).AllowEditing = False
                        Me.grdRoomAva.Cols(13).AllowEditing = False
                        Me.grdRoomAva.Cols(14).AllowEditing = False
                        Me.grdRoomAva.Cols(15).AllowEditing = False
                        Me.grdRoomAva.Cols(16).AllowEditing = False

                        Dim i As Integer
                        ' Column i shows begin date plus i - 3 days: with a begin date of 3
                        ' January, column 3 is 3 January and column 16 is 16 January.
                        For i = 3 To .Cols.Count - 1
                            .Cols(i).Width = 68
                            .Cols(i).Caption = FmtDayMonth(DateAdd(DateInterval.Day, CDbl(i - 3), mdBeginDate))
                        Next

                        For i = 3 To .Cols.Count - 1

                            ' Row 1 gets the abbreviated weekday name of the same date, formatted
                            ' with the current culture.
                            Me.grdRoomAva.Item(1, i) = Format(DateAdd(DateInterval.Day, CDbl(i - 3), mdBeginDate), "ddd")

                        Next

                        ' CInt and CStr throw on a DBNull field; that ends the fill part way and
                        ' the exception is shown by the Catch below, leaving the later rows
                        ' unfilled.
                        For i = 0 To mdtRoomAvaDispPC.Rows.Count - 1

                            Me.grdRoomAva.Item(i + 2, 0) = CInt(mdtRoomAvaDispPC.Rows(i).Item("VM_RoomTypeID"))
                            Me.grdRoomAva.Item(i + 2, 1) = CInt(mdtRoomAvaDispPC.Rows(i).Item("WI_RoomTypeID"))
                            Me.grdRoomAva.Item(i + 2, 2) = CStr(mdtRoomAvaDispPC.Rows(i).Item("RoomType"))
                            Me.grdRoomAva.Item(i + 2, 3) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day1"))
                            Me.grdRoomAva.Item(i + 2, 4) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day2"))
                            Me.grdRoomAva.Item(i + 2, 5) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day3"))
                            Me.grdRoomAva.Item(i + 2, 6) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day4"))
                            Me.grdRoomAva.Item(i + 2, 7) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day5"))
                            Me.grdRoomAva.Item(i + 2, 8) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day6"))
                            Me.grdRoomAva.Item(i + 2, 9) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day7"))
                            Me.grdRoomAva.Item(i + 2, 10) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day8"))
                            Me.grdRoomAva.Item(i + 2, 11) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day9"))
                            Me.grdRoomAva.Item(i + 2, 12) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day10"))
                            Me.grdRoomAva.Item(i + 2, 13) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day11"))
                            Me.grdRoomAva.Item(i + 2, 14) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day12"))
                            Me.grdRoomAva.Item(i + 2, 15) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day13"))
                            Me.grdRoomAva.Item(i + 2, 16) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day14"))

                        Next

                    End With

                Catch ex As Exception

                    ' Any error is shown in a message box and the method returns normally.
                    MsgBox(ex.Message)

                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills the grid for all room types from GetAvailDisplay(mdBeginDate); callers choose it when
    ''' the combo value is -1. Date checks, layout, header rows and error handling are the same as
    ''' in RefreshGridByPlanCode.
    ''' </summary>
    Public Sub RefreshGrid()

        If IsDate(Trim(Me.txtSDDate.Text)) Then
            If CDate(Trim(Me.txtSDDate.Text)) > gdatDefaultDate Then

                Try
                    ' first set variable for WI hotel
                    mdBeginDate = CDate(Me.txtSDDate.Text)

                    ' Clear out table regenerate current
                    mdtRoomAvaDisp.Clear()
                    ' Clearing the plan code table leaves only this view's data cached for the
                    ' double-click handler.
                    mdtRoomAvaDispPC.Clear()

                    ' Get table
                    mdtRoomAvaDisp = WindSurfer.GetAvailDisplay(mdBeginDate)
                    With Me.grdRoomAva

                        .Cols.Count = 17                                    'must 17 to show 14 days
                        .Rows.Count = mdtRoomAvaDisp.Rows.Count + 2       '2 extra rows for lablels
                        .Cols(0).Visible = False
                        .Cols(1).Visible = False

                        .Cols(2).Width = 80
                        Me.grdRoomAva.Item(1, 2) = Me.m_sMsg_7_UC_RM_TYPE

                        .Rows(0).TextAlign = TextAlignEnum.LeftCenter

                        ' FIRST SETUP COMBOS
                        Call SetupComboBoxes()

                        '*** Disable sort capability
                        Me.grdRoomAva.AllowSorting = AllowSortingEnum.None
                        Me.grdRoomAva.ShowSortPosition = ShowSortPositionEnum.None

                        Me.grdRoomAva.Cols(0).AllowEditing = False
                        Me.grdRoomAva.Cols(1).AllowEditing = False
                        Me.grdRoomAva.Cols(2).AllowEditing = False
                        Me.grdRoomAva.Cols(3).AllowEditing = False
                        Me.grdRoomAva.Cols(4).AllowEditing = False
                        Me.grdRoomAva.Cols(5).AllowEditing = False
                        Me.grdRoomAva.Cols(6).AllowEditing = False
                        Me.grdRoomAva.Cols(7).AllowEditing = False
                        Me.grdRoomAva.Cols(8).AllowEditing = False
                        Me.grdRoomAva.Cols(9).AllowEditing = False
                        Me.grdRoomAva.Cols(10).AllowEditing = False
                        Me.grdRoomAva.Cols(11).AllowEditing = False
                        Me.grdRoomAva.Cols(12).AllowEditing = False
                        Me.grdRoomAva.Cols(13).AllowEditing = False
                        Me.grdRoomAva.Cols(14).AllowEditing = False
                        Me.grdRoomAva.Cols(15).AllowEditing = False
                        Me.grdRoomAva.Cols(16).AllowEditing = False

                        Dim i As Integer
                        For i = 3 To .Cols.Count - 1
                            .Cols(i).Width = 68
                            .Cols(i).Caption = FmtDayMonth(DateAdd(DateInterval.Day, CDbl(i - 3), mdBeginDate))
                        Next

                        For i = 3 To .Cols.Count - 1

                            Me.grdRoomAva.Item(1, i) = Format(DateAdd(DateInterval.Day, CDbl(i - 3), mdBeginDate), "ddd")

                        Next

                        ' Each table row must carry VM_RoomTypeID, WI_RoomTypeID, RoomType and
                        ' Day1 to Day14. Hidden column 0 gets the VM ID used in the status
                        ' updates, and column 1 gets the WI ID used to find the cached row.
                        For i = 0 To mdtRoomAvaDisp.Rows.Count - 1

                            Me.grdRoomAva.Item(i + 2, 0) = CInt(mdtRoomAvaDisp.Rows(i).Item("VM_RoomTypeID"))
                            Me.grdRoomAva.Item(i + 2, 1) = CInt(mdtRoomAvaDisp.Rows(i).Item("WI_RoomTypeID"))
                            Me.grdRoomAva.Item(i + 2, 2) = CStr(mdtRoomAvaDisp.Rows(i).Item("RoomType"))
                            Me.grdRoomAva.Item(i + 2, 3) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day1"))
                            Me.grdRoomAva.Item(i + 2, 4) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day2"))
                            Me.grdRoomAva.Item(i + 2, 5) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day3"))
                            Me.grdRoomAva.Item(i + 2, 6) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day4"))
                            Me.grdRoomAva.Item(i + 2, 7) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day5"))
                            Me.grdRoomAva.Item(i + 2, 8) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day6"))
                            Me.grdRoomAva.Item(i + 2, 9) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day7"))
                            Me.grdRoomAva.Item(i + 2, 10) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day8"))
                            Me.grdRoomAva.Item(i + 2, 11) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day9"))
                            Me.grdRoomAva.Item(i + 2, 12) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day10"))
                            Me.grdRoomAva.Item(i + 2, 13) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day11"))
                            Me.grdRoomAva.Item(i + 2, 14) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day12"))
                            Me.grdRoomAva.Item(i + 2, 15) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day13"))
                            Me.grdRoomAva.Item(i + 2, 16) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day14"))

                        Next

                    End With

                Catch ex As Exception

                    MsgBox(ex.Message)

                End Try

            End If

        End If
    End Sub

    ''' <summary>
    ''' Applies the global header colours and centred text to fixed cells, and the global cell
    ''' colours and text colour to the rest of the grid.
    ''' </summary>
    Private Sub SetupGridStyles()

        With Me.grdRoomAva
            '*** Instantiate new cell styles
            .Styles.Fixed.BackColor = GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = GridHeaderTextColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .BackColor = GridCellBkgrColor
            .ForeColor = GridTextColor
        End With

    End Sub

    ''' <summary>
    ''' Enter with a parsable date refreshes at once, choosing the view from the combo value; the
    ''' gdatDefaultDate bound is left to the refresh methods.
    ''' </summary>
    Private Sub txtSDDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSDDate.KeyPress

        If e.KeyChar = Chr(13) AndAlso IsDate(Trim(Me.txtSDDate.Text)) Then

            mdBeginDate = CDate(Me.txtSDDate.Text)

            If Me.cboPlanCode.SelectedValue = -1 Then

                RefreshGrid()

            Else

                RefreshGridByPlanCode()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Moves the window back fourteen days, one full grid page, so 20 March becomes 6 March. With
    ''' an empty or unparsable date box it jumps to the end date returned by GetSysAccountingDates
    ''' instead.
    ''' </summary>
    Private Sub pbArrowLL_Click(sender As Object, e As EventArgs) Handles pbArrowLL.Click

        Dim sdate As Date
        Dim edate As Date

        If Me.txtSDDate.Text = "" OrElse Not IsDate(Me.txtSDDate.Text) Then
            Call GetSysAccountingDates(sdate, edate)
            edate = edate.Date
            ' Setting the text raises TextChanged, which refreshes on its own once the form is
            ' loaded, before the refresh at the end of this handler runs.
            Me.txtSDDate.Text = CStr(edate.ToShortDateString)
        Else
            Me.txtSDDate.Text = CStr(DateAdd(DateInterval.Day, -14, CDate(Me.txtSDDate.Text)).ToShortDateString)
        End If

        ' mdBeginDate is set here, but each refresh method sets it again from the date box.
        mdBeginDate = CDate(Me.txtSDDate.Text)

        If Me.cboPlanCode.SelectedValue = -1 Then

            RefreshGrid()

        Else

            RefreshGridByPlanCode()

        End If

    End Sub

    ''' <summary>
    ''' Same as the double arrow but one day back, so 20 March becomes 19 March.
    ''' </summary>
    Private Sub pbArrowL_Click(sender As Object, e As EventArgs) Handles pbArrowL.Click

        Dim sdate As Date
        Dim edate As Date

        If Me.txtSDDate.Text = "" OrElse Not IsDate(Me.txtSDDate.Text) Then
            Call GetSysAccountingDates(sdate, edate)
            edate = edate.Date
            Me.txtSDDate.Text = CStr(edate.ToShortDateString)
        Else
            Me.txtSDDate.Text = CStr(DateAdd(DateInterval.Day, -1, CDate(Me.txtSDDate.Text)).ToShortDateString)
        End If

        mdBeginDate = CDate(Me.txtSDDate.Text)

        If Me.cboPlanCode.SelectedValue = -1 Then

            RefreshGrid()

        Else

            RefreshGridByPlanCode()

        End If

    End Sub

    ''' <summary>
    ''' One day forward, so 20 March becomes 21 March; an empty or invalid box falls back to the
    ''' accounting end date.
    ''' </summary>
    Private Sub pbArrowR_Click(sender As Object, e As EventArgs) Handles pbArrowR.Click

        Dim sdate As Date
        Dim edate As Date

        If Me.txtSDDate.Text = "" OrElse Not IsDate(Me.txtSDDate.Text) Then
            Call GetSysAccountingDates(sdate, edate)
            edate = edate.Date
            Me.txtSDDate.Text = CStr(edate.ToShortDateString)
        Else
            Me.txtSDDate.Text = CStr(DateAdd(DateInterval.Day, 1, CDate(Me.txtSDDate.Text)).ToShortDateString)
        End If

        mdBeginDate = CDate(Me.txtSDDate.Text)

        If Me.cboPlanCode.SelectedValue = -1 Then

            RefreshGrid()

        Else

            RefreshGridByPlanCode()

        End If

    End Sub

    ''' <summary>
    ''' Fourteen days forward, one grid page, so 6 March becomes 20 March.
    ''' </summary>
    Private Sub pbArrowRR_Click(sender As Object, e As EventArgs) Handles pbArrowRR.Click

        Dim sdate As Date
        Dim edate As Date

        If Me.txtSDDate.Text = "" OrElse Not IsDate(Me.txtSDDate.Text) Then
            Call GetSysAccountingDates(sdate, edate)
            edate = edate.Date
            Me.txtSDDate.Text = CStr(edate.ToShortDateString)
        Else
            Me.txtSDDate.Text = CStr(DateAdd(DateInterval.Day, 14, CDate(Me.txtSDDate.Text)).ToShortDateString)
        End If

        mdBeginDate = CDate(Me.txtSDDate.Text)

        If Me.cboPlanCode.SelectedValue = -1 Then

            RefreshGrid()

        Else

            RefreshGridByPlanCode()

        End If

    End Sub

    ''' <summary>
    ''' Toggles the calendar; when the box holds a date the calendar opens on it, and BringToFront
    ''' keeps it above the grid.
    ''' </summary>
    Private Sub btnCal1_Click(sender As Object, e As EventArgs) Handles btnCal1.Click
        Try
            If IsDate(Me.txtSDDate.Text) Then
                Me.Cal1.SelectionStart = CDate(Me.txtSDDate.Text)
            End If
            Me.Cal1.Visible = Not Me.Cal1.Visible
            If Cal1.Visible = True Then Me.Cal1.BringToFront()
        Catch ex As Exception
            MessageBox.Show(ex.Message, ex.GetType.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Setting the text raises TextChanged, which refreshes once the form is loaded; the calendar
    ''' is then hidden and the view chosen by the combo value is refreshed. mdBeginDate is left to
    ''' the refresh methods, which read it from the text.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles Cal1.DateSelected

        Try
            Me.txtSDDate.Text = e.Start.ToShortDateString

            Me.Cal1.Visible = False

            If Me.cboPlanCode.SelectedValue = -1 Then

                RefreshGrid()

            Else

                RefreshGridByPlanCode()

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' OK and Cancel both just close the form; status changes were already stored and sent by the
    ''' double-click handler when they were made.
    ''' </summary>
    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hovering swaps the _B image in and the _G image back, both taken from the translated image
    ''' set.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub


    Private Sub pbOK_MouseEnter(sender As Object, e As EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(sender As Object, e As EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbOK_Click(sender As Object, e As EventArgs) Handles pbOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Edits the status of one day cell. The dialog opens on the cell's current code. After OK,
    ''' when the WindSurfer licence flag is set, isDevActive("CRF", 15000) must return True or the
    ''' update is aborted. A new code then goes to the grid, the matching cached rows, a CRS message
    ''' and UpdateWIAvailStatus.
    ''' </summary>
    Private Sub grdRoomAva_DoubleClick(sender As Object, e As EventArgs) Handles grdRoomAva.DoubleClick

        Using objOptions As New frm_ILFroStatusLU
        Dim iroom As Integer
        Dim iCol As Integer
        Dim sDay As String
        Dim ixDay As Date
        Dim dvToedit As DataView
        Dim snewStat As String
        Dim sCRS As String
        Dim iPlanCodeID As Integer
        Dim iDiscountCodeID As Integer
        Dim sPlanCode As String


        ' Read from the combo directly rather than from m_SelectedPCID; -1 selects the overall
        ' table, and CRS messages then use the plan "RACK".
        iPlanCodeID = CInt(Me.cboPlanCode.SelectedValue)
        sPlanCode = WindSurfer.GetPlanCodeByPlanCodeID(iPlanCodeID)
        iDiscountCodeID = WindSurfer.GetDiscountCodeIDByPlanCodeID(iPlanCodeID)

        ' Only the day cells of the room type rows hold a status.
        If Me.grdRoomAva.Row < 2 OrElse Me.grdRoomAva.Col < 3 Then Exit Sub
        iroom = CInt(Me.grdRoomAva.Item(Me.grdRoomAva.Row, 0))

        ' -1 in a day cell marks a room type that has no mapping to the plan code, and such cells
        ' cannot be edited.
        If CInt(Me.grdRoomAva.Item(Me.grdRoomAva.Row, Me.grdRoomAva.Col)) = -1 Then
            MsgBox(Me.m_sMsg_32_RoomType_not_mapped_to_PlanCode)
            Exit Sub
        End If

        objOptions.Status = Me.grdRoomAva.Item(Me.grdRoomAva.Row, Me.grdRoomAva.Col)

        ' The date is needed to work out which day is being changed, so an invalid box stops here
        ' before the dialog opens.
        If Not IsDate(Trim(Me.txtSDDate.Text)) Then
            MsgBox(Me.m_sMsg_13_Date_invalid)
            Exit Sub
        End If

        If objOptions.ShowDialog = Windows.Forms.DialogResult.OK Then

            If BelroVan.Business.Globals.LicenseKey.CRWindSurfer Then
                If Not BelroVan.Business.Globals.DeviceServer.isDevActive("CRF", 15000) Then
                    MsgBox(Me.m_sMsg_45_WindSurfer_Interface_not_active_Update_Ab, , Me.m_sMsg_14_Update_Failed)
                    Exit Sub
                End If
            End If

            ' Choosing the same code ends here without touching the grid, the tables or CRS.
            If objOptions.Status <> CInt(Me.grdRoomAva.Item(Me.grdRoomAva.Row, Me.grdRoomAva.Col)) Then
                ' got new status so udpate grid

                Me.grdRoomAva.Item(Me.grdRoomAva.Row, Me.grdRoomAva.Col) = objOptions.Status

                Select Case objOptions.Status

                    Case eTW_Status.OPEN
                        snewStat = "OPEN"
                    Case eTW_Status.SOFT
                        snewStat = "SOFT_CLOSE"
                    Case eTW_Status.CLOSE
                        snewStat = "CLOSE"
                    Case eTW_Status.HARD
                        snewStat = "CLOSE"
                    Case eTW_Status.MLOS
                        snewStat = "MLOS"
                    Case eTW_Status.CTA
                        snewStat = "CTA"
                End Select

                ' The filter uses hidden column 1 (WI_RoomTypeID) and, for a plan code, the plan's
                ' DiscountCodeID, so every cached row for that room type and discount is updated
                ' in the loop.
                If iPlanCodeID = -1 Then
                    ' UPDATE STATUS FOR SPECIFIC ROOM AND DAY
                    dvToedit = New DataView(Me.mdtRoomAvaDisp, "WI_RoomTypeID=" & CInt(Me.grdRoomAva.Item(Me.grdRoomAva.Row, 1)), "WI_RoomTypeID", DataViewRowState.CurrentRows)
                Else
                    dvToedit = New DataView(Me.mdtRoomAvaDispPC, "WI_RoomTypeID=" & CInt(Me.grdRoomAva.Item(Me.grdRoomAva.Row, 1)) & " AND DiscountCodeID=" & iDiscountCodeID, "WI_RoomTypeID", DataViewRowState.CurrentRows)
                End If

                For Each drvToedit As DataRowView In dvToedit

                    ' Maps the grid column to a Day field and a date: column 5 gives iCol 3, field
                    ' Day3 and begin date + 2 days, matching the caption of that column, begin +
                    ' (5 - 3).
                    iCol = Me.grdRoomAva.Col - 2
                    sDay = "Day" & CStr(iCol)

                    drvToedit.BeginEdit()
                    drvToedit(sDay) = CInt(Me.grdRoomAva.Item(Me.grdRoomAva.Row, Me.grdRoomAva.Col))
                    ' Changed marks the cached row as edited, alongside the new Day value.
                    drvToedit("Changed") = True
                    drvToedit.EndEdit()

                    ' use date for CRS update instead of RoomTypeID
                    ixDay = CDate(Trim(Me.txtSDDate.Text))
                    ixDay = ixDay.AddDays(CDbl(iCol - 1))

                    ' The overall view builds the message with plan RACK; a plan code builds it
                    ' only when UpdateCRSStatus(sPlanCode) is True. Both use a minimum stay of 1.
                    If iPlanCodeID = -1 Then

                        sCRS = WindSurfer.WI_PSTATUS_1Up(ixDay, ixDay, iroom, "RACK", snewStat, 1)

                    Else

                        If WindSurfer.UpdateCRSStatus(sPlanCode) Then

                            sCRS = WindSurfer.WI_PSTATUS_1Up(ixDay, ixDay, iroom, sPlanCode, snewStat, 1)

                        End If

                    End If

                    ' An empty string means there is no message to send.
                    If sCRS <> "" Then
                        DeviceServer.sbSendWI(enFNCodesToWI.CRS_WS, sCRS)
                    End If

                    ' Update base availstatus table
                    WindSurfer.UpdateWIAvailStatus(ixDay, iroom, iDiscountCodeID, objOptions.Status)

                    ' After an OPEN request the stored status may come back as a different code,
                    ' so it is read back and shown in the cell.
                    If objOptions.Status = eTW_Status.OPEN Then
                        Dim minNightsForStatus As Integer = 1
                        Dim minNightsFilterRoomTypeID As Integer

                        ' With MinNightStayByRT set, the nights lookups are limited to this room
                        ' type; otherwise -1 is passed as the room type filter.
                        If TwoWay.MinNightStayByRT() Then
                            minNightsFilterRoomTypeID = iroom
                        Else
                            minNightsFilterRoomTypeID = -1
                        End If

                        Dim isOpen As Boolean
                        Dim newStatusCode As Integer
                        newStatusCode = WindSurfer.GetAvailStatusByDate(ixDay, iroom, iDiscountCodeID)
                        Me.grdRoomAva.Item(Me.grdRoomAva.Row, Me.grdRoomAva.Col) = newStatusCode
                        ' isOpen ends up True only for SOFT, MLOS and CTA. Those results send a
                        ' second CRS message with the minimum nights found: GetNumNightsSoftClose
                        ' for SOFT, GetNumNightsClose for MLOS, and a fixed 1 for CTA. OPEN, CLOSE
                        ' and HARD send nothing more.
                        Select Case newStatusCode

                            Case eTW_Status.OPEN
                                snewStat = "OPEN"
                                isOpen = False
                            Case eTW_Status.SOFT
                                snewStat = "SOFT_CLOSE"
                                minNightsForStatus = WindSurfer.GetNumNightsSoftClose(ixDay, minNightsFilterRoomTypeID, iDiscountCodeID)
                                isOpen = True
                            Case eTW_Status.CLOSE
                                snewStat = "CLOSE"
                                isOpen = False
                            Case eTW_Status.HARD
                                snewStat = "CLOSE"
                                minNightsForStatus = WindSurfer.GetNumNightsClose(ixDay, minNightsFilterRoomTypeID, iDiscountCodeID)
                                '********* 
                                'There is a difference between what you asked for and what TW derived. 
                                'this difference needs to be considered and altered, this difference may not always be different.  
                                'take the status code sent back from TW and use that as the status, but use the minimum nights closed from your request. 
                                'For example, OPEN for 7 to TW, 3 more dates come back as CLOSED and the Minnights for date is 2.  Status request is HARD. 
                                'A status request is sent for HARD for 3 days with minnights of 2.
                                ' item 1 sent as changed to CLOSED becasue the minights was lengthened
                                ' item 4 sent as changed to HARD because the minnights was lengthened
                                ' item 5 sent as changed to CTA the status was replaced
                                '**************
                                isOpen = False
                            Case eTW_Status.MLOS
                                snewStat = "MLOS"
                                minNightsForStatus = WindSurfer.GetNumNightsClose(ixDay, minNightsFilterRoomTypeID, iDiscountCodeID)
                                isOpen = True
                            Case eTW_Status.CTA
                                snewStat = "CTA"
                                minNightsForStatus = 1
                                isOpen = True
                        End Select

                        ' Uses RACK or sPlanCode as the first message did, but this second message
                        ' skips the UpdateCRSStatus check.
                        If isOpen = True Then
                            If iPlanCodeID = -1 Then
                                sCRS = WindSurfer.WI_PSTATUS_1Up(ixDay, ixDay, iroom, "RACK", snewStat, minNightsForStatus)
                            Else
                                sCRS = WindSurfer.WI_PSTATUS_1Up(ixDay, ixDay, iroom, sPlanCode, snewStat, minNightsForStatus)
                            End If

                            If sCRS <> "" Then
                                DeviceServer.sbSendWI(enFNCodesToWI.CRS_WS, sCRS)
                            End If
                        End If
                    End If

                Next

            End If

        End If

        End Using
    End Sub

    ''' <summary>
    ''' Only user-committed changes after Load refresh, and only when the ID actually changes. The
    ''' new ID is stored first because RefreshGridByPlanCode reads m_SelectedPCID.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPlanCode.SelectionChangeCommitted

        If Me.m_bFormLoaded Then

            If Me.m_SelectedPCID <> CInt(Me.cboPlanCode.SelectedValue) Then

                Me.m_SelectedPCID = CInt(Me.cboPlanCode.SelectedValue)

                If Me.m_SelectedPCID = -1 Then

                    Me.RefreshGrid()

                Else

                    Me.RefreshGridByPlanCode()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Every edit of the date box after Load refreshes as soon as the text parses to a date later
    ''' than gdatDefaultDate, so partial text that already parses as a date triggers a refresh too.
    ''' </summary>
    Private Sub txtSDDate_TextChanged(sender As Object, e As EventArgs) Handles txtSDDate.TextChanged

        If Me.m_bFormLoaded Then

            If IsDate(Trim(Me.txtSDDate.Text)) Then
                If CDate(Trim(Me.txtSDDate.Text)) > gdatDefaultDate Then

                    If Me.cboPlanCode.SelectedValue = -1 Then

                        Me.RefreshGrid()

                    Else

                        Me.RefreshGridByPlanCode()

                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens the range status dialog for the fourteen days shown, start date to start + 13 (for
    ''' example 3 to 16 January), together with the selected plan code. Whatever the dialog returns,
    ''' the current view is reloaded afterwards.
    ''' </summary>
    Private Sub pbApplyRange_Click(sender As Object, e As EventArgs) Handles pbApplyRange.Click

        Using objAvailStatus As New frm_WIAvailStatus

        ' An invalid date, or one not later than gdatDefaultDate, skips the dialog and the refresh
        ' entirely.
        If IsDate(Trim(Me.txtSDDate.Text)) Then
            If CDate(Trim(Me.txtSDDate.Text)) > gdatDefaultDate Then

                objAvailStatus.StartDate = CDate(Me.txtSDDate.Text)
                objAvailStatus.EndDate = CDate(Me.txtSDDate.Text).AddDays(13)
                objAvailStatus.StartingPlanCodeID = CInt(Me.cboPlanCode.SelectedValue)

                objAvailStatus.ShowDialog()

                If Me.cboPlanCode.SelectedValue = -1 Then

                    Me.RefreshGrid()

                Else

                    Me.RefreshGridByPlanCode()

                End If

            End If

        End If


        End Using
    End Sub
End Class
