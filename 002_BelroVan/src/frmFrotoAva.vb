' Shows and edits a 14-day grid of availability statuses per room type, either for the rack view
' or for one plan code picked in the combo. Enter, the arrow buttons and the calendar keep the
' start date after the audit date, then reload the grid. The reload goes through RefreshGrid for
' the RACK entry (ID -1) and RefreshGridByPlanCode otherwise; both fill the same grid from a
' DataTable returned by TwoWay. Double-clicking a day cell opens a status lookup and writes the
' new status into the cell and its backing row. It then sends a status command through
' Globals.DeviceServer and stores the status with TwoWay.UpdateTWAvailStatus. m_bFormLoaded stays
' False during Load, so change events raised while controls are filled trigger no extra reloads.
Option Compare Text

Imports C1.Win.C1FlexGrid

Imports Microsoft.VisualBasic.ControlChars
Imports BelroVan.Business

Public Class frmFrotoAva
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raised only through ChildFormRaiseEvent, which always passes this form as the sender.
    ''' </summary>
    Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)

    ''' <summary>
    ''' Overridable so a derived form can wrap or replace how LoadMDIChild is raised; the event
    ''' arguments are passed through unchanged.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    ''' <summary>
    ''' Message and caption texts used by the handlers below; as public fields, a caller can replace
    ''' them before any message is shown.
    ''' </summary>
    Public m_sMsg_5_Error As String = "Error"
    Public m_sMsg_7_UC_RM_TYPE As String = "RM TYPE"
    Public m_sMsg_12_Date_invalid As String = "Date invalid"
    Public m_sMsg_45_Two_Way_Interface_not_active_Update_Ab As String = "Two Way Interface not active, Update Aborted!"
    Public m_sMsg_14_Update_Failed As String = "Update Failed!"

    Public Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum

    ''' <summary>
    ''' Status codes held in the grid's day cells and returned by the lookup dialog. The
    ''' double-click handler maps each one to the text sent to the interface, and CLOSE and HARD
    ''' both go out as "CLOSE".
    ''' </summary>
    Public Enum eTW_Status
        OPEN = 0
        SOFT = 1
        CLOSE = 2
        HARD = 3
        MLOS = 4
        CTA = 5
    End Enum

    Private m_aCmdList As New ArrayList()

    ''' <summary>
    ''' Shared, so one begin date serves every instance of this form rather than each window;
    ''' RefreshGrid and RefreshGridByPlanCode overwrite it from txtSDDate before loading.
    ''' </summary>
    Public Shared mdBeginDate As Date = Today
    Public Shared mdEndDate As Date = Today
    Public Shared miRoomTypeID As Integer

    ''' <summary>
    ''' Backing tables for the two modes: this one holds the rack data and mdtRoomAvaDispPC the plan
    ''' code data. Each refresh clears both and reloads only the one for the current mode, so the
    ''' double-click handler must pick the table that matches the combo's value.
    ''' </summary>
    Private mdtRoomAvaDisp As New System.Data.DataTable
    Private mdtRoomAvaDispPC As New System.Data.DataTable

    Private rgSelectedRange As CellRange
    Private marrStatus As New ArrayList
    Private marrPlanCode As New ArrayList
    Private mttToolTip As System.Windows.Forms.ToolTip
    Private mintMouseRow As Integer = -1
    Private m_StartLoc As Point = New Point(0, 0) '#217

    ''' <summary>
    ''' Plan code ID last acted on by the combo handlers, -1 meaning RACK; RefreshGridByPlanCode
    ''' loads with this value, not with the combo's current value.
    ''' </summary>
    Private m_SelectedPCID As Integer
    Private m_SelectedDCID As Integer
    Private m_SelectedPC As String
    ''' <summary>
    ''' Kept False while Load fills the controls, so TextChanged and the combo handlers skip their
    ''' reloads; set True only after the first RefreshGrid.
    ''' </summary>
    Private m_bFormLoaded As Boolean
    ''' <summary>
    ''' Accounting date captured at Load. The navigation handlers use it as the lower bound for the
    ''' start date and as the fallback for empty or invalid text.
    ''' </summary>
    Private m_AuditDate As Date

    ''' <summary>
    ''' Setting this also rewrites txtSDDate, which raises TextChanged; once the form is loaded that
    ''' event reloads the grid.
    ''' </summary>
    Property BeginDate() As Date
        Get
            Return mdBeginDate
        End Get
        Set(ByVal Value As Date)
            mdBeginDate = Value
            txtSDDate.Text = mdBeginDate
        End Set
    End Property

    ''' <summary>
    ''' Applied to Location only in Load, so it has effect only when set before the form is first
    ''' shown.
    ''' </summary>
    Public Property StartingLoc() As Point
        Get
            Return m_StartLoc
        End Get
        Set(ByVal Value As Point)
            m_StartLoc = Value
        End Set
    End Property

    ''' <summary>
    ''' Translation runs after InitializeComponent because it works on the title and controls that
    ''' call creates.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'Translate the Form Title and Buttons Names to Selected Language
        Globals.Translate.TranslateForm(Me)

    End Sub


    Private Sub btnRes_007_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Order matters: the audit date must exist before BeginDate is set, and the plan codes must be
    ''' bound with RACK selected before the first load. RefreshGrid is called directly because
    ''' m_SelectedPCID starts as -1.
    ''' </summary>
    Private Sub frmFrotoAva_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Location = m_StartLoc '#217

        m_bFormLoaded = False
        m_AuditDate = Utility.AccountingTimeStamp.Date
        BeginDate = m_AuditDate

        ' Replaces the text the BeginDate setter wrote with the short date form, without a time
        ' part.
        txtSDDate.Text = mdBeginDate.ToShortDateString

        SetupPlanCodes()
        ' -1 is the ID of the RACK entry that SetupPlanCodes inserts at index 0.
        cboPlanCode.SelectedValue = -1

        m_SelectedPCID = -1
        m_SelectedPC = "RACK"

        Me.RefreshGrid()

        m_bFormLoaded = True
    End Sub

    ''' <summary>
    ''' Lists TW_PlanCode rows with UpdateCRSStatus=1 and Active=1, then puts a RACK entry with ID
    ''' -1 first so the combo's top choice selects the rack view. The KeyDown handler is added on
    ''' every call, so a second call would attach it twice.
    ''' </summary>
    Private Sub SetupPlanCodes()
        marrPlanCode = Utility.BuildComboArray("TW_PlanCode", "PlanCode", "TW_PlanCodeID", "", "", "UpdateCRSStatus=1 and Active=1", "PlanCode", True)
        marrPlanCode.Insert(0, New ComboArray("RACK", -1))
        Me.cboPlanCode.DataSource = marrPlanCode
        Me.cboPlanCode.DisplayMember = "Description"
        Me.cboPlanCode.ValueMember = "ID"
        AddHandler cboPlanCode.KeyDown, AddressOf Utility.ComboKeyDown

    End Sub

    ''' <summary>
    ''' Builds one status ID-to-description map and sets it as the DataMap of each day column 3 to
    ''' 16, so cells hold integer IDs but show status text. A blank entry with ID 0 goes first. An
    ''' ID that repeats in the list, including a second 0, makes Hashtable.Add throw; the error box
    ''' appears and no column gets the map.
    ''' </summary>
    Private Sub SetupComboBoxes()
        Dim itm As Object
        Dim htbComboBox As New Hashtable

        Try
            marrStatus = Utility.BuildComboArray("TW_Status", "StatusDesc", "StatusID", "", "", "", "", True)
            marrStatus.Insert(0, New ComboArray("", 0))

            ' itm is Object, so ID and Description are resolved at run time on each list item.
            For Each itm In marrStatus
                htbComboBox.Add(CInt(itm.ID), CStr(itm.Description))
            Next

            grdRoomAva.Cols(3).DataMap = htbComboBox
            grdRoomAva.Cols(4).DataMap = htbComboBox
            grdRoomAva.Cols(5).DataMap = htbComboBox
            grdRoomAva.Cols(6).DataMap = htbComboBox
            grdRoomAva.Cols(7).DataMap = htbComboBox
            grdRoomAva.Cols(8).DataMap = htbComboBox
            grdRoomAva.Cols(9).DataMap = htbComboBox
            grdRoomAva.Cols(10).DataMap = htbComboBox
            grdRoomAva.Cols(11).DataMap = htbComboBox
            grdRoomAva.Cols(12).DataMap = htbComboBox
            grdRoomAva.Cols(13).DataMap = htbComboBox
            grdRoomAva.Cols(14).DataMap = htbComboBox
            grdRoomAva.Cols(15).DataMap = htbComboBox
            grdRoomAva.Cols(16).DataMap = htbComboBox

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, m_sMsg_5_Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same layout as RefreshGrid, but the rows come from GetAvailDisplayPlanCode for
    ''' m_SelectedPCID and go into mdtRoomAvaDispPC, which the double-click handler later filters by
    ''' DiscountCodeID. Text that is not a date, or not later than gdatDefaultDate, leaves the grid
    ''' untouched.
    ''' </summary>
    Public Sub RefreshGridByPlanCode()

        If IsDate(Trim(txtSDDate.Text)) Then
            If Trim(txtSDDate.Text) > Globals.VM_Date.gdatDefaultDate Then
                Try
                    ' The text is converted to a date here; the double-click handler reads the
                    ' start date back from txtSDDate, not from this field.
                    mdBeginDate = txtSDDate.Text

                    mdtRoomAvaDispPC.Clear()
                    mdtRoomAvaDisp.Clear()

                    mdtRoomAvaDispPC = TwoWay.GetAvailDisplayPlanCode(Me.mdBeginDate, m_SelectedPCID)

                    ' Layout: columns 0 and 1 hold VM_RoomTypeID and TW_RoomTypeID and are hidden,
                    ' column 2 is the room type name, and columns 3 to 16 are Day1 to Day14. Row 0
                    ' carries date captions and row 1 weekday names, so data starts at row 2.
                    With grdRoomAva
                        .Cols.Count = 17
                        ' Resizing on each load drops rows left from a longer earlier load; the
                        ' two extra rows are the header rows.
                        .Rows.Count = mdtRoomAvaDispPC.Rows.Count + 2
                        .Cols(0).Visible = False
                        .Cols(1).Visible = False
                        .Cols(2).Width = 80
                        grdRoomAva.Item(1, 2) = m_sMsg_7_UC_RM_TYPE
                        .Rows(0).TextAlign = TextAlignEnum.LeftCenter
                    End With

                    ' Called on every refresh, so the status maps are rebuilt from TW_Status each
                    ' time the grid loads.
                    SetupComboBoxes()

                    grdRoomAva.AllowSorting = AllowSortingEnum.None
                    grdRoomAva.ShowSortPosition = ShowSortPositionEnum.None

                    ' All cells stay read-only; in this form a status changes only through the
                    ' double-click dialog.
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

                    Dim i As Integer

                    ' Column i shows the start date plus i-3 days: for a start date D, column 3 is
                    ' D and column 16 is D plus 13 days.
                    For i = 3 To grdRoomAva.Cols.Count - 1
                        grdRoomAva.Cols(i).Width = 68
                        grdRoomAva.Cols(i).Caption = Globals.VM_Date.FmtDayMonth(DateAdd(DateInterval.Day, i - 3, Me.mdBeginDate))
                    Next

                    For i = 3 To grdRoomAva.Cols.Count - 1
                        ' Abbreviated weekday name of the same date, in the current culture's
                        ' format.
                        grdRoomAva.Item(1, i) = Format(DateAdd(DateInterval.Day, i - 3, mdBeginDate), "ddd")
                    Next

                    ' Table row i goes to grid row i+2 and DayN to column N+2. A DBNull in any of
                    ' these fields makes CInt or CStr throw; the Catch shows the message and the
                    ' rows after it stay unfilled.
                    For i = 0 To (mdtRoomAvaDispPC.Rows.Count - 1)
                        grdRoomAva.Item(i + 2, 0) = CInt(mdtRoomAvaDispPC.Rows(i).Item("VM_RoomTypeID"))
                        grdRoomAva.Item(i + 2, 1) = CInt(mdtRoomAvaDispPC.Rows(i).Item("TW_RoomTypeID"))
                        grdRoomAva.Item(i + 2, 2) = CStr(mdtRoomAvaDispPC.Rows(i).Item("RoomType"))
                        grdRoomAva.Item(i + 2, 3) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day1"))
                        grdRoomAva.Item(i + 2, 4) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day2"))
                        grdRoomAva.Item(i + 2, 5) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day3"))
                        grdRoomAva.Item(i + 2, 6) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day4"))
                        grdRoomAva.Item(i + 2, 7) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day5"))
                        grdRoomAva.Item(i + 2, 8) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day6"))
                        grdRoomAva.Item(i + 2, 9) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day7"))
                        grdRoomAva.Item(i + 2, 10) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day8"))
                        grdRoomAva.Item(i + 2, 11) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day9"))
                        grdRoomAva.Item(i + 2, 12) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day10"))
                        grdRoomAva.Item(i + 2, 13) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day11"))
                        grdRoomAva.Item(i + 2, 14) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day12"))
                        grdRoomAva.Item(i + 2, 15) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day13"))
                        grdRoomAva.Item(i + 2, 16) = CInt(mdtRoomAvaDispPC.Rows(i).Item("Day14"))
                    Next

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                End Try

            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the rack view from GetAvailDisplay into mdtRoomAvaDisp. The steps match
    ''' RefreshGridByPlanCode apart from the data source, including the silent return when the text
    ''' is not a valid date after gdatDefaultDate.
    ''' </summary>
    Public Sub RefreshGrid()

        If IsDate(Trim(txtSDDate.Text)) Then
            If Trim(txtSDDate.Text) > Globals.VM_Date.gdatDefaultDate Then
                Try
                    mdBeginDate = txtSDDate.Text

                    ' Both tables are cleared, so after this load only mdtRoomAvaDisp has rows for
                    ' the double-click handler.
                    mdtRoomAvaDisp.Clear()
                    mdtRoomAvaDispPC.Clear()

                    mdtRoomAvaDisp = TwoWay.GetAvailDisplay(Me.mdBeginDate)

                    With grdRoomAva
                        .Cols.Count = 17
                        .Rows.Count = mdtRoomAvaDisp.Rows.Count + 2
                        .Cols(0).Visible = False
                        .Cols(1).Visible = False
                        .Cols(2).Width = 80
                        grdRoomAva.Item(1, 2) = m_sMsg_7_UC_RM_TYPE
                        .Rows(0).TextAlign = TextAlignEnum.LeftCenter
                    End With

                    SetupComboBoxes()

                    grdRoomAva.AllowSorting = AllowSortingEnum.None
                    grdRoomAva.ShowSortPosition = ShowSortPositionEnum.None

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

                    Dim i As Integer

                    For i = 3 To grdRoomAva.Cols.Count - 1
                        grdRoomAva.Cols(i).Width = 68
                        grdRoomAva.Cols(i).Caption = Globals.VM_Date.FmtDayMonth(DateAdd(DateInterval.Day, i - 3, Me.mdBeginDate))
                    Next

                    For i = 3 To grdRoomAva.Cols.Count - 1
                        grdRoomAva.Item(1, i) = Format(DateAdd(DateInterval.Day, i - 3, mdBeginDate), "ddd")
                    Next

                    ' Same mapping as in RefreshGridByPlanCode: table row i to grid row i+2, DayN
                    ' to column N+2.
                    For i = 0 To (mdtRoomAvaDisp.Rows.Count - 1)
                        grdRoomAva.Item(i + 2, 0) = CInt(mdtRoomAvaDisp.Rows(i).Item("VM_RoomTypeID"))
                        grdRoomAva.Item(i + 2, 1) = CInt(mdtRoomAvaDisp.Rows(i).Item("TW_RoomTypeID"))
                        grdRoomAva.Item(i + 2, 2) = CStr(mdtRoomAvaDisp.Rows(i).Item("RoomType"))
                        grdRoomAva.Item(i + 2, 3) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day1"))
                        grdRoomAva.Item(i + 2, 4) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day2"))
                        grdRoomAva.Item(i + 2, 5) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day3"))
                        grdRoomAva.Item(i + 2, 6) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day4"))
                        grdRoomAva.Item(i + 2, 7) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day5"))
                        grdRoomAva.Item(i + 2, 8) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day6"))
                        grdRoomAva.Item(i + 2, 9) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day7"))
                        grdRoomAva.Item(i + 2, 10) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day8"))
                        grdRoomAva.Item(i + 2, 11) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day9"))
                        grdRoomAva.Item(i + 2, 12) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day10"))
                        grdRoomAva.Item(i + 2, 13) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day11"))
                        grdRoomAva.Item(i + 2, 14) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day12"))
                        grdRoomAva.Item(i + 2, 15) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day13"))
                        grdRoomAva.Item(i + 2, 16) = CInt(mdtRoomAvaDisp.Rows(i).Item("Day14"))
                    Next

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                End Try
            End If
        End If

    End Sub

    Private Sub SetupGridStyles()
        With grdRoomAva
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .BackColor = Utility.GridCellBkgrColor
            .ForeColor = Utility.GridTextColor
        End With
    End Sub

    ''' <summary>
    ''' Only Enter acts. A date later than m_AuditDate is kept; the audit date itself, an earlier
    ''' date or invalid text is replaced by the audit date before the reload.
    ''' </summary>
    Private Sub txtSDDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSDDate.KeyPress
        If e.KeyChar = CR Then
            If IsDate(Trim(txtSDDate.Text)) Then
                If Trim(txtSDDate.Text) > m_AuditDate Then
                    mdBeginDate = txtSDDate.Text
                Else
                    txtSDDate.Text = m_AuditDate.ToShortDateString
                    mdBeginDate = m_AuditDate
                End If
            Else
                txtSDDate.Text = m_AuditDate.ToShortDateString
                mdBeginDate = m_AuditDate
            End If

            ' SelectedValue -1 is the RACK entry; any other ID uses the plan code view.
            If cboPlanCode.SelectedValue = -1 Then
                Me.RefreshGrid()
            Else
                Me.RefreshGridByPlanCode()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Moves the start 14 days back, one full grid width, and empty text starts from
    ''' AccountingTimeStamp instead. The result is then clamped: with audit date A and a start of
    ''' A+5, the new start A-9 fails the test and the text becomes A.
    ''' </summary>
    Private Sub pbArrowLL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowLL.Click

        If txtSDDate.Text = "" Then

            txtSDDate.Text = Utility.AccountingTimeStamp.ToShortDateString

        ElseIf IsDate(Trim(txtSDDate.Text)) Then
            txtSDDate.Text = DateAdd(DateInterval.Day, -14, CDate(txtSDDate.Text)).ToShortDateString
        End If

        ' Each write to txtSDDate.Text also raises TextChanged, which reloads the grid by itself
        ' once the form is loaded, ahead of the reload at the end of this handler.
        If IsDate(Trim(txtSDDate.Text)) Then
            If Trim(txtSDDate.Text) > m_AuditDate Then
                mdBeginDate = txtSDDate.Text
            Else
                txtSDDate.Text = m_AuditDate.ToShortDateString
                mdBeginDate = m_AuditDate
            End If
        Else
            txtSDDate.Text = m_AuditDate.ToShortDateString
            mdBeginDate = m_AuditDate
        End If

        If cboPlanCode.SelectedValue = -1 Then
            Me.RefreshGrid()
        Else
            Me.RefreshGridByPlanCode()
        End If

    End Sub

    ''' <summary>
    ''' Moves the start one day back; empty text starts from the end date returned by
    ''' GetSysAccountingDates, cut to its date part. The same clamp applies, so this button never
    ''' sets a start before m_AuditDate.
    ''' </summary>
    Private Sub pbArrowL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowL.Click
        Dim datTodayBeginDate As Date
        Dim datTodayEndDate As Date

        If txtSDDate.Text = "" Then

            Utility.GetSysAccountingDates(datTodayBeginDate, datTodayEndDate)

            datTodayEndDate = datTodayEndDate.Date
            txtSDDate.Text = datTodayEndDate.ToShortDateString

        ElseIf IsDate(Trim(txtSDDate.Text)) Then
            txtSDDate.Text = DateAdd(DateInterval.Day, -1, CDate(txtSDDate.Text)).ToShortDateString
        End If

        If IsDate(Trim(txtSDDate.Text)) Then
            If Trim(txtSDDate.Text) > m_AuditDate Then
                mdBeginDate = txtSDDate.Text
            Else
                txtSDDate.Text = m_AuditDate.ToShortDateString
                mdBeginDate = m_AuditDate
            End If
        Else
            txtSDDate.Text = m_AuditDate.ToShortDateString
            mdBeginDate = m_AuditDate
        End If

        If cboPlanCode.SelectedValue = -1 Then
            Me.RefreshGrid()
        Else
            Me.RefreshGridByPlanCode()
        End If

    End Sub

    ''' <summary>
    ''' Moves the start one day forward, with the same empty-text and audit-date rules as
    ''' pbArrowL_Click.
    ''' </summary>
    Private Sub pbArrowR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowR.Click
        Dim datTodayBeginDate As Date
        Dim datTodayEndDate As Date
        If txtSDDate.Text = "" Then

            Utility.GetSysAccountingDates(datTodayBeginDate, datTodayEndDate)

            datTodayEndDate = datTodayEndDate.Date
            txtSDDate.Text = datTodayEndDate.ToShortDateString

        ElseIf IsDate(Trim(txtSDDate.Text)) Then
            txtSDDate.Text = DateAdd(DateInterval.Day, 1, CDate(txtSDDate.Text)).ToShortDateString
        End If

        If IsDate(Trim(txtSDDate.Text)) Then
            If Trim(txtSDDate.Text) > m_AuditDate Then
                mdBeginDate = txtSDDate.Text
            Else
                txtSDDate.Text = m_AuditDate.ToShortDateString
                mdBeginDate = m_AuditDate
            End If
        Else
            txtSDDate.Text = m_AuditDate.ToShortDateString
            mdBeginDate = m_AuditDate
        End If

        If cboPlanCode.SelectedValue = -1 Then
            Me.RefreshGrid()
        Else
            Me.RefreshGridByPlanCode()
        End If

    End Sub

    ''' <summary>
    ''' Moves the start 14 days forward, so the new grid begins the day after the current last
    ''' column.
    ''' </summary>
    Private Sub pbArrowRR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowRR.Click
        Dim datTodayBeginDate As Date
        Dim datTodayEndDate As Date
        If txtSDDate.Text = "" Then

            Utility.GetSysAccountingDates(datTodayBeginDate, datTodayEndDate)

            datTodayEndDate = datTodayEndDate.Date
            txtSDDate.Text = datTodayEndDate.ToShortDateString

        ElseIf IsDate(Trim(txtSDDate.Text)) Then
            txtSDDate.Text = DateAdd(DateInterval.Day, 14, CDate(txtSDDate.Text)).ToShortDateString
        End If

        If IsDate(Trim(txtSDDate.Text)) Then
            If Trim(txtSDDate.Text) > m_AuditDate Then
                mdBeginDate = txtSDDate.Text
            Else
                txtSDDate.Text = m_AuditDate.ToShortDateString
                mdBeginDate = m_AuditDate
            End If
        Else
            txtSDDate.Text = m_AuditDate.ToShortDateString
            mdBeginDate = m_AuditDate
        End If

        If cboPlanCode.SelectedValue = -1 Then
            Me.RefreshGrid()
        Else
            Me.RefreshGridByPlanCode()
        End If

    End Sub

    ''' <summary>
    ''' Toggles the calendar; when the text is a valid date, the calendar opens on it.
    ''' </summary>
    Private Sub btnCal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal1.Click
        Try
            If (IsDate(txtSDDate.Text)) Then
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
    ''' A picked date goes through the same clamp as the arrow buttons, so picking the audit date or
    ''' an earlier day shows the audit date instead.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try

            txtSDDate.Text = e.Start.ToShortDateString

            Cal1.Visible = False

            If IsDate(Trim(txtSDDate.Text)) Then
                If Trim(txtSDDate.Text) > m_AuditDate Then
                    mdBeginDate = txtSDDate.Text
                Else
                    txtSDDate.Text = m_AuditDate.ToShortDateString
                    mdBeginDate = m_AuditDate
                End If
            Else
                txtSDDate.Text = m_AuditDate.ToShortDateString
                mdBeginDate = m_AuditDate
            End If

            If cboPlanCode.SelectedValue = -1 Then
                Me.RefreshGrid()
            Else
                Me.RefreshGridByPlanCode()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try

    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Hover feedback: the _B image shows while the pointer is over the button and the _G image
    ''' after it leaves; pbOK does the same.
    ''' </summary>
    Private Sub pbCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")

    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")

    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies a status picked in frmFroTWSTatusLU to one room type and day. It updates the cell
    ''' and the backing row, sends a status command, and stores the status. After an OPEN it reads
    ''' back the stored status and may send a follow-up command.
    ''' </summary>
    Private Sub grdRoomAva_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRoomAva.DoubleClick
        Using frmTWStatusLU As frmFroTWSTatusLU = New frmFroTWSTatusLU
            ' -1 means RACK; the plan code text is trimmed and upper-cased for the interface
            ' command.
            Dim iPCID As Integer = cboPlanCode.SelectedValue
            Dim strVMPlanCode = UCase(Trim(cboPlanCode.Text))

            Dim strDayColumn As String
            Dim strTW As String
            Dim strTWStatus As String
            Dim strVMRoomTypeID As Integer
            Dim datBeginDate As Date
            Dim drvRoom As DataView
            Dim iMinNights As Integer
            Dim blnSendCommand As Boolean

            '216
            Dim iDCIDAva As Integer = TwoWay.GetDiscountCodeIDByPlanCodeID(iPCID)

            ' Header rows 0 and 1 and columns 0 to 2 are ignored; leaving through Exit Sub still
            ' disposes the dialog via Using.
            If grdRoomAva.Row < 2 OrElse grdRoomAva.Col < 3 Then
                Exit Sub
            End If

            ' Hidden column 0 holds VM_RoomTypeID, used in the commands and status calls below;
            ' column 1's TW_RoomTypeID serves only to find the backing row.
            strVMRoomTypeID = grdRoomAva.Item(grdRoomAva.Row, 0)

            ' The lookup dialog opens on the cell's current status. Only day cells of data rows
            ' reach this point.
            frmTWStatusLU.Status = grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col)

            ' Checked after the dialog is primed but before it is shown, so an invalid date
            ' changes nothing.
            If Not IsDate(Trim(txtSDDate.Text)) Then
                MsgBox(m_sMsg_12_Date_invalid) '"Date invalid"
                Exit Sub
            End If

            If frmTWStatusLU.ShowDialog = DialogResult.OK Then
                ' With CRZalriTro2 set, the change is refused unless isDevActive, called with
                ' "CR2" and 15000, returns True; the cell keeps its old status.
                If Globals.LicenseKey.CRZalriTro2 AndAlso Not Globals.DeviceServer.isDevActive("CR2", 15000) Then
                    MsgBox(m_sMsg_45_Two_Way_Interface_not_active_Update_Ab, , m_sMsg_14_Update_Failed) 'Process Aborted 'Update Failed
                    Exit Sub
                End If
                ' Picking the status already in the cell changes nothing and sends nothing.
                If frmTWStatusLU.Status <> CInt(grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col)) Then
                    grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col) = frmTWStatusLU.Status

                    strTW = ""

                    strTWStatus = ""

                    ' A status outside eTW_Status leaves strTWStatus empty.
                    Select Case frmTWStatusLU.Status
                        Case eTW_Status.OPEN
                            strTWStatus = "OPEN"

                        Case eTW_Status.SOFT
                            strTWStatus = "SOFT_CLOSE"

                        Case eTW_Status.CLOSE
                            strTWStatus = "CLOSE"

                        Case eTW_Status.HARD
                            strTWStatus = "CLOSE"

                        Case eTW_Status.MLOS
                            strTWStatus = "MLOS"

                        Case eTW_Status.CTA
                            strTWStatus = "CTA"

                    End Select

                    ' Picks the table for the current mode. In plan code mode the filter also
                    ' matches DiscountCodeID, so only rows of that plan code's discount code are
                    ' touched.
                    If iPCID = -1 Then
                        drvRoom = New DataView(mdtRoomAvaDisp, "TW_RoomTypeID=" & CInt(grdRoomAva.Item(grdRoomAva.Row, 1)), "TW_RoomTypeID", DataViewRowState.CurrentRows)
                    Else

                        drvRoom = New DataView(mdtRoomAvaDispPC, "TW_RoomTypeID=" & CInt(grdRoomAva.Item(grdRoomAva.Row, 1)) & " AND DiscountCodeID=" & iDCIDAva, "TW_RoomTypeID", DataViewRowState.CurrentRows) '216

                    End If


                    ' Each matching row gets the new status and the Changed flag, and produces its
                    ' own command and stored status.
                    For Each drvr As DataRowView In drvRoom

                        Dim iCol As Integer

                        ' Grid column to day number: column 3 is Day1, so column 5 gives iCol 3,
                        ' field Day3, and a date two days after the start.
                        iCol = grdRoomAva.Col - 2

                        strDayColumn = "Day" & iCol

                        drvr.BeginEdit()

                        drvr.Item(strDayColumn) = CInt(grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col))

                        drvr.Item("Changed") = True

                        drvr.EndEdit()

                        ' The date comes from the text box, not mdBeginDate: for a start date D
                        ' and iCol 3 it is D plus 2 days.
                        datBeginDate = Trim(txtSDDate.Text)
                        datBeginDate = datBeginDate.AddDays(iCol - 1)

                        ' RACK always builds a command; a plan code builds one only when
                        ' UpdateCRSStatus accepts it. The minimum nights sent here are 1, and an
                        ' empty result is not sent.
                        If iPCID = -1 Then
                            strTW = TwoWay.TW_PSTATUS_1Up(datBeginDate, datBeginDate, strVMRoomTypeID, "RACK", strTWStatus, 1, False)
                        Else
                            If TwoWay.UpdateCRSStatus(strVMPlanCode) Then
                                strTW = TwoWay.TW_PSTATUS_1Up(datBeginDate, datBeginDate, strVMRoomTypeID, strVMPlanCode, strTWStatus, 1, False)
                            End If
                        End If
                        If strTW <> "" Then
                            Globals.DeviceServer.sbSend(enFNCodesToTW.eCRS_PlanCode_Status, strTW)
                        End If

                        ' Stores the new status for this date, room type and discount code whether
                        ' or not a command went out.
                        TwoWay.UpdateTWAvailStatus(datBeginDate, strVMRoomTypeID, iDCIDAva, frmTWStatusLU.Status) 'Shouldn't happen in DCGrid

                        '216 end...

                        If frmTWStatusLU.Status = eTW_Status.OPEN Then

                            '208
                            iMinNights = 1

                            ' The nights lookups receive the room type only when MinNightStayByRT
                            ' is on, and -1 otherwise.
                            Dim iMinNightRoomTypeID As Integer

                            If TwoWay.MinNightStayByRT() Then
                                iMinNightRoomTypeID = strVMRoomTypeID
                            Else
                                iMinNightRoomTypeID = -1
                            End If

                            ' After an OPEN the stored status is read back and replaces the cell,
                            ' so the grid can end up showing a status other than the OPEN just
                            ' picked.
                            Dim iStatusDB As Integer = TwoWay.GetAvailStatusByDate(datBeginDate, strVMRoomTypeID, iDCIDAva)
                            grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col) = iStatusDB

                            ' Only SOFT, MLOS and CTA send a follow-up. SOFT takes its nights from
                            ' GetNumNightsSoftClose, MLOS from GetNumNightsClose, and CTA uses 1;
                            ' OPEN, CLOSE and HARD send nothing more.
                            Select Case iStatusDB
                                Case eTW_Status.OPEN
                                    strTWStatus = "OPEN"
                                    blnSendCommand = False
                                Case eTW_Status.SOFT
                                    strTWStatus = "SOFT_CLOSE"
                                    iMinNights = TwoWay.GetNumNightsSoftClose(datBeginDate, iMinNightRoomTypeID, iDCIDAva, False)
                                    blnSendCommand = True
                                Case eTW_Status.CLOSE
                                    strTWStatus = "CLOSE"
                                    blnSendCommand = False
                                Case eTW_Status.HARD
                                    strTWStatus = "CLOSE"
                                    iMinNights = TwoWay.GetNumNightsClose(datBeginDate, iMinNightRoomTypeID, iDCIDAva, False)
                                    blnSendCommand = False
                                Case eTW_Status.MLOS
                                    strTWStatus = "MLOS"
                                    iMinNights = TwoWay.GetNumNightsClose(datBeginDate, iMinNightRoomTypeID, iDCIDAva, False)
                                    blnSendCommand = True
                                Case eTW_Status.CTA
                                    strTWStatus = "CTA"
                                    iMinNights = 1
                                    blnSendCommand = True
                            End Select

                            If blnSendCommand Then

                                ' Same RACK/plan code split as the first command, but without the
                                ' UpdateCRSStatus check.
                                If iPCID = -1 Then
                                    strTW = TwoWay.TW_PSTATUS_1Up(datBeginDate, datBeginDate, strVMRoomTypeID, "RACK", strTWStatus, iMinNights, False)
                                Else
                                    strTW = TwoWay.TW_PSTATUS_1Up(datBeginDate, datBeginDate, strVMRoomTypeID, strVMPlanCode, strTWStatus, iMinNights, False)
                                End If

                                If strTW <> "" Then
                                    Globals.DeviceServer.sbSend(enFNCodesToTW.eCRS_PlanCode_Status, strTW)
                                End If

                            End If

                        End If

                    Next

                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' This handler and SelectionChangeCommitted can both fire for one pick; comparing with
    ''' m_SelectedPCID lets only the first one reload. RACK (-1) clears m_SelectedDCID and loads the
    ''' rack view; any other plan code looks up its discount code ID before loading.
    ''' </summary>
    Private Sub cboPlanCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectedIndexChanged
        If m_bFormLoaded Then
            If m_SelectedPCID <> CInt(cboPlanCode.SelectedValue) Then

                m_SelectedPCID = cboPlanCode.SelectedValue
                m_SelectedPC = Trim(UCase(cboPlanCode.Text))

                If m_SelectedPCID = -1 Then
                    m_SelectedDCID = -1
                    Me.RefreshGrid()
                    Exit Sub
                End If

                m_SelectedDCID = TwoWay.GetDiscountCodeIDByPlanCodeID(m_SelectedPCID)

                Me.RefreshGridByPlanCode()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of cboPlanCode_SelectedIndexChanged, with the same guard and steps.
    ''' </summary>
    Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
        If m_bFormLoaded Then
            If m_SelectedPCID <> CInt(cboPlanCode.SelectedValue) Then

                m_SelectedPCID = cboPlanCode.SelectedValue
                m_SelectedPC = Trim(UCase(cboPlanCode.Text))

                If m_SelectedPCID = -1 Then
                    m_SelectedDCID = -1
                    Me.RefreshGrid()
                    Exit Sub
                End If

                m_SelectedDCID = TwoWay.GetDiscountCodeIDByPlanCodeID(m_SelectedPCID)

                Me.RefreshGridByPlanCode()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Reloads on any valid date after gdatDefaultDate without the audit-date clamp, which is
    ''' applied only by Enter, the arrows and the calendar.
    ''' </summary>
    Private Sub txtSDDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDDate.TextChanged
        If m_bFormLoaded Then
            If IsDate(Trim(txtSDDate.Text)) Then
                If CDate(Trim(txtSDDate.Text)) > Globals.VM_Date.gdatDefaultDate Then

                    If cboPlanCode.SelectedValue = -1 Then
                        Me.RefreshGrid()
                    Else
                        Me.RefreshGridByPlanCode()
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the range dialog on the days shown and the current plan code, then reloads the grid
    ''' after the dialog closes, whatever its result.
    ''' </summary>
    Private Sub pbApplyRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbApplyRange.Click
        Using frmStatus As New frmTWAvailStatus

            If IsDate(Trim(txtSDDate.Text)) Then
                If CDate(Trim(Me.txtSDDate.Text)) > Globals.VM_Date.gdatDefaultDate Then
                    frmStatus.StartDate = CDate(txtSDDate.Text)

                    ' AddDays(13) gives the last of the 14 grid days: for a start D, the range
                    ' ends on D plus 13 days, the date in column 16.
                    frmStatus.EndDate = CDate(txtSDDate.Text).AddDays(13)
                    frmStatus.StartingPlanCodeID = cboPlanCode.SelectedValue

                    frmStatus.ShowDialog()

                    If cboPlanCode.SelectedValue = -1 Then
                        Me.RefreshGrid()
                    Else
                        Me.RefreshGridByPlanCode()
                    End If

                End If
            End If
        End Using
    End Sub


End Class
