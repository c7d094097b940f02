' Shows a 14-day grid of availability statuses per room type for one rate level and lets the user
' change a single day's status. The start date lives in txtSDDate. Typing, the calendar and the
' arrow buttons clamp it so it is no earlier than the accounting date captured at load, then
' reload the grid through RefreshGridByRateLevel. Double-clicking a day cell opens a status
' dialog. A confirmed change is written to the grid and the backing DataTable, sent as device
' commands when the license flag allows, saved through UpdateTWAvailStatusRL and passed to the
' third-party interfaces. m_bFormLoaded stays False during Load so the combo and text-change
' handlers do not reload while Load sets up the controls.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.TwoWay
Imports C1.Win.C1FlexGrid

Public Class frmFroRLAva

    ''' <summary>
    ''' Texts used by the message boxes and by the header cell above the room-type names.
    ''' </summary>
    Public m_sMsg_Date_invalid As String = "Date invalid"
    Public m_sMsg_Two_Way_Interface_not_active_Update_Abort As String = "Two Way Interface not active, Update Aborted!"
    Public m_sMsg_Update_Failed As String = "Update Failed!"
    Public m_sMsg_Error As String = "Error"
    Public m_sMsg_Description As String = "Description"
    Public m_sMsg_RM_TYPE As String = "RM TYPE"

    Public Enum eCmdType As Integer
        PCLOSE
        POPEN
        POVERALL
        PSPECIFIC
        PGUARANTEE
        PRATE
        PSTATUS
    End Enum

    ''' <summary>
    ''' Values 0 to 5 are the integer statuses held in the grid's day cells and matched by the
    ''' numeric Case labels in grdRoomAva_DoubleClick. The DataMap built in SetupComboBoxes turns
    ''' each into its description for display.
    ''' </summary>
    Public Enum eTW_Status As Integer
        OPEN
        SOFT
        CLOSE
        HARD
        MLOS
        CTA
    End Enum

    Private m_aCmdList As ArrayList = New ArrayList

    ''' <summary>
    ''' RefreshGrid fills mdtRoomAvaDisp and RefreshGridByRateLevel fills mdtRoomAvaDispRL. The
    ''' double-click handler filters only mdtRoomAvaDispRL, so status edits land in that table.
    ''' </summary>
    Private mdtRoomAvaDisp As DataTable = New DataTable
    Private mdtRoomAvaDispRL As DataTable = New DataTable
    ''' <summary>
    ''' Shared, so every instance of the form reads and writes the same start and end dates. Each
    ''' refresh and each navigation step overwrites mdBeginDate.
    ''' </summary>
    Public Shared mdBeginDate As Date = Today
    Public Shared mdEndDate As Date = Today
    Public Shared miRoomTypeID As Integer
    Private rgSelectedRange As C1.Win.C1FlexGrid.CellRange

    Private marrStatus As ArrayList = New ArrayList
    Private marrRateLevel As ArrayList = New ArrayList

    Private mttToolTip As ToolTip
    Private mintMouseRow As Integer = -1
    Private m_StartLoc As New Point(0, 0)
    ''' <summary>
    ''' Rate level ID passed to GetAvailDisplayRateLevel. The combo handlers compare it with the
    ''' combo's value, so they reload only when the selection really changes.
    ''' </summary>
    Private m_SelectedRLID As Integer
    Private m_SelectedRLID_Code As Integer
    Private m_SelectedRL As String
    ''' <summary>
    ''' Stays False for all of Load. Binding the combo and setting the date text raise events during
    ''' Load, and their handlers ignore them until this becomes True.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    ''' <summary>
    ''' Accounting date read once in Load. Every date-entry path treats it as the earliest start
    ''' date the grid may show.
    ''' </summary>
    Private m_AuditDate As Date

    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)
    ''' <summary>
    ''' Raises LoadMDIChild with this form as sender; derived forms can override it to add behaviour
    ''' around the raise.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

#Region "PROPERTIES"
    ''' <summary>
    ''' The setter updates the shared start date and the text box together. The text change this
    ''' raises is ignored during Load because m_bFormLoaded is still False.
    ''' </summary>
    Public Property BeginDate() As Date
        Get
        End Get
        Set(ByVal Value As Date)
            mdBeginDate = Value
            txtSDDate.Text = CType(mdBeginDate, String)
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Load copies this into Location, so it only takes effect if set before the form is shown.
    ''' </summary>
    Property StartingLoc() As Point
        Get
            Return m_StartLoc
        End Get
        Set(ByVal Value As Point)
            m_StartLoc = Value
        End Set
    End Property

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnRes_007_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order matters. m_bFormLoaded is cleared before the combo is bound and the date is set,
    ''' so those steps do not trigger reloads. The grid is loaded once explicitly, and only then
    ''' does the flag let later user changes through.
    ''' </summary>
    Private Sub frmFroRLAva_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        Me.Location = m_StartLoc
        Me.m_bFormLoaded = False
        m_AuditDate = Utility.AccountingTimeStamp.Date
        BeginDate = m_AuditDate
        ' Replaces the text written by the BeginDate setter with the short date format, so the box
        ' shows no time part.
        Me.txtSDDate.Text = CType(mdBeginDate.ToShortDateString, String)

        SetupcboRateLevel()
        ' Selecting a value while m_bFormLoaded is False does not run the combo handlers, so
        ' m_SelectedRLID and m_SelectedRL are set by hand to match before the first load.
        Me.cboRateLevel.SelectedValue = 1
        m_SelectedRLID = 1
        m_SelectedRL = "LVLA"
        RefreshGridByRateLevel()
        Me.m_bFormLoaded = True
    End Sub

    ''' <summary>
    ''' Binds the combo to the item list: it shows each item's Description, and its SelectedValue
    ''' returns the item's ID.
    ''' </summary>
    Private Sub SetupcboRateLevel()
        marrRateLevel = Utility.BuildComboArray("RateLevel", "CodeTW", "RateLevelID", "", "", "Active=1", "CodeTW", True)
        Me.cboRateLevel.DataSource = marrRateLevel
        Me.cboRateLevel.DisplayMember = "Description"
        Me.cboRateLevel.ValueMember = "ID"
        AddHandler Me.cboRateLevel.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>
    ''' Builds one status-ID-to-description Hashtable and attaches it as the DataMap of every day
    ''' column (3 to 16). Each cell then stores an integer status but shows its text. A blank entry
    ''' for ID 0 is put at the front of the list before the table is filled.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Dim objItem As Object
        Dim htTW_Status As Hashtable

        Try
            htTW_Status = New Hashtable
            marrStatus = Utility.BuildComboArray("TW_Status", "StatusDesc", "StatusID", "", "", "", "", True)
            marrStatus.Insert(0, New ComboArray("", 0))

            ' objItem is typed Object, so ID and Description are resolved at run time.
            ' Hashtable.Add throws on a repeated ID; the catch then shows the message and the map
            ' assignments below are skipped.
            For Each objItem In marrStatus
                htTW_Status.Add(CType(objItem.ID, Integer), CType(objItem.Description, String))
            Next

            Me.grdRoomAva.Cols(3).DataMap = htTW_Status
            Me.grdRoomAva.Cols(4).DataMap = htTW_Status
            Me.grdRoomAva.Cols(5).DataMap = htTW_Status
            Me.grdRoomAva.Cols(6).DataMap = htTW_Status
            Me.grdRoomAva.Cols(7).DataMap = htTW_Status
            Me.grdRoomAva.Cols(8).DataMap = htTW_Status
            Me.grdRoomAva.Cols(9).DataMap = htTW_Status
            Me.grdRoomAva.Cols(10).DataMap = htTW_Status
            Me.grdRoomAva.Cols(11).DataMap = htTW_Status
            Me.grdRoomAva.Cols(12).DataMap = htTW_Status
            Me.grdRoomAva.Cols(13).DataMap = htTW_Status
            Me.grdRoomAva.Cols(14).DataMap = htTW_Status
            Me.grdRoomAva.Cols(15).DataMap = htTW_Status
            Me.grdRoomAva.Cols(16).DataMap = htTW_Status

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, m_sMsg_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid for mdBeginDate and the selected rate level. It exits quietly if the box
    ''' does not hold a date after the default date. Rows 0 and 1 are headers: column captions and
    ''' weekday names. Data starts at row 2. Hidden columns 0 and 1 hold the two room type IDs,
    ''' column 2 the name, and columns 3 to 16 the statuses for Day1 to Day14.
    ''' </summary>
    Public Sub RefreshGridByRateLevel()
        With Me
            If IsDate(Trim$(.txtSDDate.Text)) Then
                If CType(Trim$(.txtSDDate.Text), Date) <= Globals.VM_Date.gdatDefaultDate Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
            Dim wgGrid As C1.Win.C1FlexGrid.C1FlexGrid
            Try
                mdBeginDate = CType(.txtSDDate.Text, Date)

                ' Both cached tables are emptied before the new rate-level table replaces
                ' mdtRoomAvaDispRL, so mdtRoomAvaDisp stays empty after this refresh.
                mdtRoomAvaDispRL.Clear()
                mdtRoomAvaDisp.Clear()

                mdtRoomAvaDispRL = GetAvailDisplayRateLevel(mdBeginDate, m_SelectedRLID)

                wgGrid = .grdRoomAva
                With wgGrid
                    .Cols.Count = 17
                    ' The extra two rows are the caption row and the weekday row above the data
                    ' rows.
                    .Rows.Count = mdtRoomAvaDispRL.Rows.Count + 2
                    .Cols(0).Visible = False
                    .Cols(1).Visible = False
                    .Cols(2).Width = 80
                    Me.grdRoomAva.Item(1, 2) = m_sMsg_RM_TYPE
                    .Rows(0).TextAlign = TextAlignEnum.LeftCenter
                    ' Re-read on every refresh, so the status descriptions follow any change in
                    ' the lookup list.
                    SetupComboBoxes()
                    Me.grdRoomAva.AllowSorting = AllowSortingEnum.None
                    Me.grdRoomAva.ShowSortPosition = ShowSortPositionEnum.None
                    ' All columns are read-only, so statuses change only through the dialog opened
                    ' by double-click.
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

                    ' Column c shows the start date plus c-3 days. For a start of the 10th, column
                    ' 3 is the 10th and column 16 is the 23rd.
                    For intCtr As Integer = 3 To .Cols.Count - 1
                        .Cols(intCtr).Width = 68
                        .Cols(intCtr).Caption = Globals.VM_Date.FmtDayMonth(DateAdd(DateInterval.Day, intCtr - 3, mdBeginDate))
                    Next
                    For intCtr As Integer = 3 To .Cols.Count - 1
                        Me.grdRoomAva.Item(1, intCtr) = Format$(DateAdd(DateInterval.Day, intCtr - 3, mdBeginDate), "ddd")
                    Next
                    For intCtr As Integer = 0 To mdtRoomAvaDispRL.Rows.Count - 1
                        ' CType throws on a null field. The outer catch then shows the message,
                        ' and rows not yet reached keep whatever the grid held before.
                        Me.grdRoomAva.Item(intCtr + 2, 0) = CType(mdtRoomAvaDispRL.Rows(intCtr)("VM_RoomTypeID"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 1) = CType(mdtRoomAvaDispRL.Rows(intCtr)("TW_RoomTypeID"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 2) = CType(mdtRoomAvaDispRL.Rows(intCtr)("RoomType"), String)

                        Me.grdRoomAva.Item(intCtr + 2, 3) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day1"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 4) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day2"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 5) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day3"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 6) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day4"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 7) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day5"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 8) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day6"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 9) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day7"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 10) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day8"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 11) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day9"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 12) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day10"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 13) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day11"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 14) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day12"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 15) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day13"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 16) = CType(mdtRoomAvaDispRL.Rows(intCtr)("Day14"), Integer)

                    Next
                End With
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Same layout as RefreshGridByRateLevel, but the rows come from GetAvailDisplayRL with no rate
    ''' level and go into mdtRoomAvaDisp. It empties mdtRoomAvaDispRL, which is the table the
    ''' double-click handler filters.
    ''' </summary>
    Public Sub RefreshGrid()
        With Me
            If IsDate(Trim$(.txtSDDate.Text)) Then
                If CType(Trim$(.txtSDDate.Text), Date) <= Globals.VM_Date.gdatDefaultDate Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
            Dim wgGrid As C1.Win.C1FlexGrid.C1FlexGrid
            Try
                mdBeginDate = CType(.txtSDDate.Text, Date)
                mdtRoomAvaDisp.Clear()
                mdtRoomAvaDispRL.Clear()

                mdtRoomAvaDisp = GetAvailDisplayRL(mdBeginDate)

                wgGrid = .grdRoomAva
                With wgGrid
                    .Cols.Count = 17
                    .Rows.Count = mdtRoomAvaDisp.Rows.Count + 2
                    .Cols(0).Visible = False
                    .Cols(1).Visible = False
                    .Cols(2).Width = 80
                    Me.grdRoomAva.Item(1, 2) = m_sMsg_RM_TYPE
                    .Rows(0).TextAlign = TextAlignEnum.LeftCenter
                    SetupComboBoxes()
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

                    For intCtr As Integer = 3 To .Cols.Count - 1
                        .Cols(intCtr).Width = 68
                        .Cols(intCtr).Caption = Globals.VM_Date.FmtDayMonth(DateAdd(DateInterval.Day, intCtr - 3, mdBeginDate))
                    Next
                    For intCtr As Integer = 3 To .Cols.Count - 1
                        Me.grdRoomAva.Item(1, intCtr) = Format$(DateAdd(DateInterval.Day, intCtr - 3, mdBeginDate), "ddd")
                    Next
                    For intCtr As Integer = 0 To mdtRoomAvaDisp.Rows.Count - 1
                        Me.grdRoomAva.Item(intCtr + 2, 0) = CType(mdtRoomAvaDisp.Rows(intCtr)("VM_RoomTypeID"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 1) = CType(mdtRoomAvaDisp.Rows(intCtr)("TW_RoomTypeID"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 2) = CType(mdtRoomAvaDisp.Rows(intCtr)("RoomType"), String)

                        Me.grdRoomAva.Item(intCtr + 2, 3) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day1"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 4) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day2"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 5) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day3"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 6) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day4"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 7) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day5"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 8) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day6"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 9) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day7"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 10) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day8"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 11) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day9"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 12) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day10"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 13) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day11"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 14) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day12"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 15) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day13"), Integer)
                        Me.grdRoomAva.Item(intCtr + 2, 16) = CType(mdtRoomAvaDisp.Rows(intCtr)("Day14"), Integer)

                    Next
                End With
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Sets header (fixed) cell colours and alignment and the body colours from Utility's shared
    ''' grid settings.
    ''' </summary>
    Private Sub SetupGridStyles()
        With Me.grdRoomAva
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .BackColor = Utility.GridCellBkgrColor
            .ForeColor = Utility.GridTextColor
        End With
    End Sub

#End Region

#Region " Calendar Controls "

    ''' <summary>
    ''' Enter applies the typed date only if it is after the audit date. An earlier or invalid entry
    ''' is replaced by the audit date, so the grid never starts before it. Example: audit date 5th,
    ''' typed 3rd, the box becomes the 5th.
    ''' </summary>
    Private Sub txtSDDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSDDate.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            If IsDate(Trim(txtSDDate.Text)) Then
                If CType(Trim(txtSDDate.Text), Date) > m_AuditDate Then
                    mdBeginDate = CType(txtSDDate.Text, Date)
                Else
                    txtSDDate.Text = m_AuditDate.ToShortDateString
                    mdBeginDate = m_AuditDate
                End If
            Else
                txtSDDate.Text = m_AuditDate.ToShortDateString
                mdBeginDate = m_AuditDate
            End If
            RefreshGridByRateLevel()
        End If
    End Sub

    ''' <summary>
    ''' Moves the start back 14 days; an empty box starts from the accounting timestamp. The result
    ''' is then clamped to the audit date. Example: audit date 1st, box on the 10th; 14 days back is
    ''' not after the 1st, so the box resets to the 1st.
    ''' </summary>
    Private Sub pbArrowLL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowLL.Click
        If Me.txtSDDate.Text = "" Then
            txtSDDate.Text = Utility.AccountingTimeStamp().ToShortDateString
        ElseIf IsDate(txtSDDate.Text) Then
            txtSDDate.Text = DateAdd(DateInterval.Day, -14, CType(txtSDDate.Text, Date)).ToShortDateString
        End If

        ' Text that is not a date skips both branches above and falls through to here, where it is
        ' replaced by the audit date.
        If IsDate(Trim(txtSDDate.Text)) AndAlso CType(Trim(txtSDDate.Text), Date) > (m_AuditDate) Then
            mdBeginDate = CType(txtSDDate.Text, Date)
        Else
            txtSDDate.Text = m_AuditDate.ToShortDateString
            mdBeginDate = m_AuditDate
        End If

        RefreshGridByRateLevel()
    End Sub

    ''' <summary>
    ''' Moves the start back one day. An empty box takes the end date from GetSysAccountingDates
    ''' with the time removed. The result then gets the same clamp to the audit date.
    ''' </summary>
    Private Sub pbArrowL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowL.Click
        If Me.txtSDDate.Text = "" Then
            Dim StartDate As Date
            Dim EndDate As Date

            Utility.GetSysAccountingDates(StartDate, EndDate)

            EndDate = EndDate.Date
            txtSDDate.Text = EndDate.ToShortDateString()
        ElseIf IsDate(txtSDDate.Text) Then

            txtSDDate.Text = DateAdd(DateInterval.Day, -1, CType(txtSDDate.Text, Date)).ToShortDateString
        End If

        If IsDate(Trim(txtSDDate.Text)) AndAlso CType(Trim(txtSDDate.Text), Date) > (m_AuditDate) Then
            mdBeginDate = CType(txtSDDate.Text, Date)
        Else
            txtSDDate.Text = m_AuditDate.ToShortDateString
            mdBeginDate = m_AuditDate
        End If

        RefreshGridByRateLevel()
    End Sub

    ''' <summary>
    ''' Moves the start forward one day, filling an empty box the same way as the left arrow before
    ''' clamping.
    ''' </summary>
    Private Sub pbArrowR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowR.Click
        If Me.txtSDDate.Text = "" Then
            Dim StartDate As Date
            Dim EndDate As Date

            Utility.GetSysAccountingDates(StartDate, EndDate)

            EndDate = EndDate.Date
            txtSDDate.Text = EndDate.ToShortDateString()
        ElseIf IsDate(txtSDDate.Text) Then
            txtSDDate.Text = DateAdd(DateInterval.Day, 1, CType(txtSDDate.Text, Date)).ToShortDateString
        End If
        If IsDate(Trim(txtSDDate.Text)) AndAlso CType(Trim(txtSDDate.Text), Date) > (m_AuditDate) Then
            mdBeginDate = CType(txtSDDate.Text, Date)
        Else
            txtSDDate.Text = m_AuditDate.ToShortDateString
            mdBeginDate = m_AuditDate
        End If

        RefreshGridByRateLevel()
    End Sub

    ''' <summary>
    ''' Moves the start forward 14 days, one full grid page; for example the 10th becomes the 24th,
    ''' then the usual clamp applies.
    ''' </summary>
    Private Sub pbArrowRR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowRR.Click
        If Me.txtSDDate.Text = "" Then
            Dim StartDate As Date
            Dim EndDate As Date

            Utility.GetSysAccountingDates(StartDate, EndDate)

            EndDate = EndDate.Date
            txtSDDate.Text = EndDate.ToShortDateString()
        ElseIf IsDate(txtSDDate.Text) Then

            txtSDDate.Text = DateAdd(DateInterval.Day, 14, CType(txtSDDate.Text, Date)).ToShortDateString
        End If
        If IsDate(Trim(txtSDDate.Text)) AndAlso CType(Trim(txtSDDate.Text), Date) > (m_AuditDate) Then
            mdBeginDate = CType(txtSDDate.Text, Date)
        Else
            txtSDDate.Text = m_AuditDate.ToShortDateString
            mdBeginDate = m_AuditDate
        End If

        RefreshGridByRateLevel()
    End Sub

    ''' <summary>
    ''' Toggles the calendar and brings it to the front. When the box holds a date, the calendar
    ''' opens on that date.
    ''' </summary>
    Private Sub btnCal1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCal1.Click
        Try
            If IsDate(txtSDDate.Text) Then
                Me.Cal1.SelectionStart = CType(txtSDDate.Text, Date)
            End If
            Me.Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible = True Then
                Cal1.BringToFront()
            End If
        Catch Excpt As Exception
            MessageBox.Show(Excpt.Message, Excpt.GetType.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A picked date is hidden behind the same audit-date clamp as the arrows; picking the audit
    ''' date itself or earlier resets the box to the audit date.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Me.txtSDDate.Text = e.Start.ToShortDateString
            Cal1.Visible = False

            If IsDate(Trim(txtSDDate.Text)) AndAlso CType(Trim(txtSDDate.Text), Date) > m_AuditDate Then
                mdBeginDate = (CType(txtSDDate.Text, Date))
            Else
                txtSDDate.Text = m_AuditDate.ToShortDateString
                mdBeginDate = m_AuditDate
            End If

            RefreshGridByRateLevel()
        Catch Excpt As Exception
            MsgBox(Excpt.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Only closes the form. Status changes are saved as each double-click edit is confirmed, so
    ''' there is nothing left to commit here.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hovering swaps between the two translated image variants of the button; leaving restores the
    ''' other one.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    ''' <summary>
    ''' Closes the form just like Cancel; edits were already saved by the double-click handler.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Edits one day's status for the room type in the clicked row at the selected rate level. Any
    ''' change is mirrored in the grid, in mdtRoomAvaDispRL, on the device link when licensed, in
    ''' the stored status and in the third-party interfaces.
    ''' </summary>
    Private Sub grdRoomAva_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles grdRoomAva.DoubleClick
        Dim rs As DataView
        Dim lRateLevelID As Integer
        Dim sRateLevel As String
        Dim lVMCode As Integer
        Dim lCtr As Integer
        Dim lCnt As Integer
        Dim dtGridDate As DateTime
        Dim ex As Exception
        Dim Days As Integer
        Dim sDayColID As String
        Dim frmTWS As New frmFroTWSTatusLU_RL
        Dim BL_TW_Status As String
        Dim sCMD As String
        Dim iSaveStatus As Integer
        Dim iCurrentStatusTW As Integer
        Dim bStatusCloseState As Boolean

        ' Only day columns respond; columns 0 to 2 are the hidden IDs and the room type name.
        If Me.grdRoomAva.Col >= 3 Then
            lRateLevelID = CType(Me.cboRateLevel.SelectedValue, Integer)
            sRateLevel = UCase$(Trim$(Me.cboRateLevel.Text))
            lVMCode = CType(Me.grdRoomAva.Item(Me.grdRoomAva.Row, 0), Integer)
            ' A row with room type ID 0 is looked up and saved as -1. The code is turned back to 0
            ' just before the third-party call.
            If lVMCode = 0 Then
                lVMCode = -1
            End If
            lCnt = 0
            ' A failed night-count lookup is swallowed: lCnt stays 0 and the dialog's night box is
            ' left as it is.
            Try
                dtGridDate = CType(Trim$(Me.txtSDDate.Text), Date)
                ' Column to date: column 3 is the start date, so with a start of the 10th, column
                ' 7 is the 14th.
                dtGridDate = dtGridDate.AddDays(Me.grdRoomAva.Col - 3)
                lCnt = GetNumNightsCloseRL(dtGridDate, lVMCode, lRateLevelID)
            Catch ex
            End Try
            If lCnt > 0 Then
                frmTWS.txtNumNights.Text = CType(lCnt, String)
            End If
            frmTWS.Status = CType(Me.grdRoomAva.Item(Me.grdRoomAva.Row, Me.grdRoomAva.Col), Integer)
            ' The date is checked after the dialog is prepared but before it is shown; a start
            ' before the audit date disposes the dialog and stops.
            If Not IsDate(Trim$(Me.txtSDDate.Text)) OrElse CType(Trim$(Me.txtSDDate.Text), Date) < m_AuditDate Then
                MsgBox(m_sMsg_Date_invalid, MsgBoxStyle.OkOnly)
                frmTWS.Dispose()
                Exit Sub
            End If

            If frmTWS.ShowDialog() = DialogResult.OK Then
                ' Proceeds if the status changed, or if it stays SOFT or MLOS with a different
                ' night count. Example: a cell in MLOS loaded with 3 nights and confirmed as MLOS
                ' with 5 nights goes ahead; OPEN confirmed as OPEN does nothing.
                If frmTWS.Status <> CType(Me.grdRoomAva.Item(Me.grdRoomAva.Row, Me.grdRoomAva.Col), Integer) OrElse _
                    ((frmTWS.Status = eTW_Status.SOFT Or frmTWS.Status = eTW_Status.MLOS) _
                     AndAlso lCnt <> frmTWS.iNumNights) Then

                    ' When the license flag is on, the device must report active before anything
                    ' is touched. An abort leaves the grid and the data unchanged.
                    If Globals.LicenseKey.CRZalriTro2 Then
                        If Not Globals.DeviceServer.isDevActive("CR2", 15000) Then
                            MsgBox(m_sMsg_Two_Way_Interface_not_active_Update_Abort, MsgBoxStyle.OkOnly, m_sMsg_Update_Failed)
                            frmTWS.Dispose()
                            Exit Sub
                        End If
                    End If
                    ' The old status is kept to decide whether an MLOS command must be sent first
                    ' and to pass to the third-party interfaces.
                    iSaveStatus = CType(Me.grdRoomAva.Item(Me.grdRoomAva.Row, Me.grdRoomAva.Col), Integer)
                    Me.grdRoomAva.Item(Me.grdRoomAva.Row, Me.grdRoomAva.Col) = frmTWS.Status
                    BL_TW_Status = ""

                    ' Maps the status to the command text sent to the device. HARD and CLOSE both
                    ' send "CLOSE"; a status outside 0 to 5 leaves the text empty.
                    Select Case frmTWS.Status
                        Case 0                              '     OPEN
                            BL_TW_Status = "OPEN"
                        Case 1                              '     SOFT CLOSE
                            BL_TW_Status = "SOFT_CLOSE"
                        Case 2                              '     CLOSE
                            BL_TW_Status = "CLOSE"
                        Case 3                              '     HARD CLOSE
                            BL_TW_Status = "CLOSE"
                        Case 4                              '     MLOS
                            BL_TW_Status = "MLOS"
                        Case 5                              '     CTA
                            BL_TW_Status = "CTA"
                    End Select

                    ' Selects the cached rows for this row's TW room type (hidden column 1) and
                    ' the chosen rate level. The send, save and third-party steps below run once
                    ' per matching row, all for the same date.
                    rs = New DataView(mdtRoomAvaDispRL, "TW_RoomTypeID=" & CType(Me.grdRoomAva.Item(Me.grdRoomAva.Row, 1), Integer) & _
                             " AND RateLevelID=" & lRateLevelID, "TW_RoomTypeID", DataViewRowState.CurrentRows)

                    For Each dvRow As DataRowView In rs
                        ' Grid column to Day field and date: column 5 gives Day3 and the start
                        ' date plus 2 days, the same offset as the column captions.
                        lCtr = Me.grdRoomAva.Col - 2
                        sDayColID = "Day" & CType(lCtr, String)

                        dvRow.BeginEdit()
                        dvRow(sDayColID) = CType(Me.grdRoomAva.Item(Me.grdRoomAva.Row, Me.grdRoomAva.Col), Integer)
                        dvRow("Changed") = True
                        dvRow.EndEdit()

                        dtGridDate = CType(Trim$(Me.txtSDDate.Text), Date)
                        dtGridDate = dtGridDate.AddDays(lCtr - 1)

                        If Globals.LicenseKey.CRZalriTro2 Then

                            ' When a day leaves MLOS, an MLOS command with one night is sent
                            ' first, followed by the command for the new status.
                            If iSaveStatus = eTW_Status.MLOS AndAlso frmTWS.Status <> eTW_Status.MLOS Then
                                sCMD = TW_PSTATUS_1Up(dtGridDate, dtGridDate, lVMCode, sRateLevel, "MLOS", 1, False)
                                If sCMD <> "" Then
                                    Globals.DeviceServer.sbSend(enFNCodesToTW.CMD_PSTATUS, sCMD)
                                End If
                            End If
                            sCMD = TW_PSTATUS_1Up(dtGridDate, dtGridDate, lVMCode, sRateLevel, BL_TW_Status, frmTWS.iNumNights, False)
                            If sCMD <> "" Then
                                Globals.DeviceServer.sbSend(enFNCodesToTW.CMD_PSTATUS, sCMD)
                                ' Pauses through MySleep after each command so consecutive sends
                                ' are spaced apart.
                                Globals.DeviceServer.MySleep(100.0!)
                            End If
                        End If

                        ' Saves the new status and night count for this date, room type and rate
                        ' level whether or not the license flag is on.
                        UpdateTWAvailStatusRL(dtGridDate, lVMCode, lRateLevelID, frmTWS.Status, frmTWS.iNumNights)

                        ' Reset grid to reflect hotel current Status
                        Days = 1
                        ' After an open, the stored status is read back and shown in the cell,
                        ' since it may not be OPEN. If it is SOFT, MLOS or CTA, that status is
                        ' sent again so the device matches. SOFT and MLOS use the night count
                        ' loaded before the dialog; for example a stored MLOS with lCnt of 4
                        ' resends MLOS for 4 nights.
                        If frmTWS.Status = eTW_Status.OPEN Then
                            iCurrentStatusTW = GetAvailStatusByDateRL(dtGridDate, lVMCode, lRateLevelID)
                            Me.grdRoomAva.Item(Me.grdRoomAva.Row, Me.grdRoomAva.Col) = iCurrentStatusTW

                            If frmTWS.Status = iCurrentStatusTW Then
                                lCnt = frmTWS.iNumNights
                            End If

                            Select Case iCurrentStatusTW
                                Case eTW_Status.OPEN                              '     OPEN
                                    BL_TW_Status = "OPEN"
                                    Days = 1
                                    bStatusCloseState = False
                                Case eTW_Status.SOFT                              '     SOFT CLOSE
                                    BL_TW_Status = "SOFT_CLOSE"
                                    Days = lCnt
                                    bStatusCloseState = True
                                Case eTW_Status.CLOSE                               '     CLOSE
                                    BL_TW_Status = "CLOSE"
                                    Days = 1
                                    bStatusCloseState = False
                                Case eTW_Status.HARD                                '     HARD CLOSE
                                    BL_TW_Status = "CLOSE"
                                    Days = 1
                                    bStatusCloseState = False
                                Case eTW_Status.MLOS                               '     MLOS
                                    BL_TW_Status = "MLOS"
                                    Days = lCnt
                                    bStatusCloseState = True
                                Case eTW_Status.CTA                             '     CTA
                                    BL_TW_Status = "CTA"
                                    Days = 1
                                    bStatusCloseState = True
                            End Select

                            If bStatusCloseState AndAlso Globals.LicenseKey.CRZalriTro2 Then
                                sCMD = TW_PSTATUS_1Up(dtGridDate, dtGridDate, lVMCode, sRateLevel, BL_TW_Status, Days, False)
                                If sCMD <> "" Then
                                    Globals.DeviceServer.sbSend(enFNCodesToTW.CMD_PSTATUS, sCMD)
                                    Globals.DeviceServer.MySleep(100.0!)
                                End If
                            End If

                        End If
                        ' Turns the -1 used for the lookups back into 0 for the third-party call;
                        ' the new value stays in lVMCode after that.
                        If lVMCode < 1 Then lVMCode = 0

                        ' The third-party interfaces receive the new status and nights together
                        ' with the status the cell held before the edit.
                        Call RevMan.Call3rdPartyInterfaces(dtGridDate, lVMCode, lRateLevelID, frmTWS.Status, frmTWS.iNumNights, iSaveStatus)

                    Next
                End If
            End If

        End If
        ' Reached after every path that does not exit early, including clicks outside the day
        ' columns.
        frmTWS.Dispose()

    End Sub

#Region "Ratelevel change"

    ''' <summary>
    ''' Ignored during Load. On a real change it records the new rate level, takes the discount code
    ''' ID from TwoWay and reloads the grid.
    ''' </summary>
    Private Sub cboRateLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRateLevel.SelectedIndexChanged
        If m_bFormLoaded Then
            If m_SelectedRLID <> CInt(Me.cboRateLevel.SelectedValue) Then
                m_SelectedRLID = CInt(Me.cboRateLevel.SelectedValue)
                m_SelectedRL = Trim(UCase(Me.cboRateLevel.Text))
                m_SelectedRLID_Code = TwoWay.GetDiscountCodeIDByPlanCodeID(m_SelectedRLID)
                RefreshGridByRateLevel()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same as the handler above except the code is set to the rate level ID itself. Whichever
    ''' handler sees the change first does the reload; the other finds the IDs equal and does
    ''' nothing.
    ''' </summary>
    Private Sub cboRateLevel_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRateLevel.SelectionChangeCommitted
        If m_bFormLoaded Then
            If m_SelectedRLID <> CInt(Me.cboRateLevel.SelectedValue) Then
                m_SelectedRLID = CInt(Me.cboRateLevel.SelectedValue)
                m_SelectedRL = Trim(UCase(Me.cboRateLevel.Text))
                m_SelectedRLID_Code = m_SelectedRLID
                RefreshGridByRateLevel()
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Setting txtSDDate.Text in code also raises this event after Load. The arrow buttons first
    ''' write an unclamped date, which is loaded here if it is valid and not before the audit
    ''' date. They then write the clamped date, which loads again, and then they call the refresh
    ''' themselves.
    ''' </summary>
    Private Sub txtSDDate_TextChanged(sender As Object, e As EventArgs) Handles txtSDDate.TextChanged
        ' Unlike RefreshGridByRateLevel's own guard, this also rejects dates before the audit
        ' date, so an unclamped date typed or stepped below it never loads.
        If m_bFormLoaded Then
            If IsDate(Trim$(Me.txtSDDate.Text)) Then
                If CType(Trim$(Me.txtSDDate.Text), Date) <= Globals.VM_Date.gdatDefaultDate OrElse CType(Trim$(Me.txtSDDate.Text), Date) < m_AuditDate Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
            RefreshGridByRateLevel()
        End If
    End Sub

    ''' <summary>
    ''' Opens the range dialog for the 14 days now shown (start to start plus 13) with the current
    ''' rate level preselected. The grid reloads after the dialog closes whatever its result,
    ''' because the dialog may have changed statuses.
    ''' </summary>
    Private Sub pbApplyRange_Click(sender As Object, e As EventArgs) Handles pbApplyRange.Click
        Dim fTWStatusRL As New frmTWAvailStatusRL

        If IsDate(Trim$(Me.txtSDDate.Text)) Then
            If CType(Trim$(Me.txtSDDate.Text), Date) <= Globals.VM_Date.gdatDefaultDate Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        fTWStatusRL.StartDate = CType(Me.txtSDDate.Text, Date)
        fTWStatusRL.EndDate = (CType(Me.txtSDDate.Text, Date)).AddDays(13)
        fTWStatusRL.StartingRateLevelID = CType(Me.cboRateLevel.SelectedValue, Integer)
        fTWStatusRL.ShowDialog()
        RefreshGridByRateLevel()

    End Sub
End Class
