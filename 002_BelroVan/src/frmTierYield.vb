' Shows a fourteen-day grid of yield tiers per room type, starting at a chosen date, lets the user
' change one room type's tier for one day, and prints the matching report. The start date lives in
' txtSDDate and the shared mdBeginDate. The arrow buttons, the calendar and the Enter key move it,
' fall back to the audit date when the result is not later than it, and call RefreshGrid.
' RefreshGrid reloads grdRoomAva from udf_VM_TierYield and then grdAdditional through
' RefreshGrid_Additional. GetRateCalc, the double-click handler and the tooltip all rebuild a
' cell's date from its column index minus 2 and read the room type from hidden column 0. Option
' Compare Text makes string = comparisons in this file case-insensitive, including the PEAK test.
Option Compare Text
Option Strict Off
Option Explicit On 

Imports BelroVan.Shared.Enums
Imports BelroVan.Business.Utility
Imports BelroVan.CommonData

Public Class frmTierYield

    Public Enum eCmdType
        PCLOSE = 0
        POPEN = 1
        POVERALL = 2
        PSPECIFIC = 3
        PGUARANTEE = 4
        PRATE = 5
        PSTATUS = 6
    End Enum

    Public Enum eTW_Status
        OPEN = 0
        SOFT = 1
        CLOSE = 2
        HARD = 3
        MLOS = 4
        CTA = 5
    End Enum
    Dim m_aCmdList As New ArrayList
    Dim mdtRoomAvaDisp As New DataTable
    Dim mdtRoomAvaDisp_Additional As New DataTable
    Dim rgSelectedRange As C1.Win.C1FlexGrid.CellRange
    Dim marrStatus As New ArrayList
    Dim marrPlanCode As New ArrayList
    Dim mttToolTip As ToolTip
    Dim mintMouseRow As Integer = -1
    Dim m_StartLoc As New System.Drawing.Point(0, 0)
    Dim m_SelectedPCID As Integer
    Dim m_SelectedDCID As Integer
    Dim m_SelectedPC As String
    ''' <summary>
    ''' These public display strings feed the report parameters, the grid's room-type header and the
    ''' PEAK test; m_sMsg_PEAK is compared against cell text in both GetRateCalc and
    ''' grdRoomAva_DoubleClick.
    ''' </summary>
    Public m_sMsg_0x52a7dc17_Manual_Yield_Report As String = "Manual Yield Report"
    Public m_sMsg_0xa5319521_MANAGEMENT As String = "MANAGEMENT"
    Public m_sMsg_0x6f945cd3_Date_invalid As String = "Date invalid"
    Public m_sMsg_0x56f51c45_RM_TYPE As String = "RM TYPE"
    Public m_sMsg_PEAK As String = "PEAK"
    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)

    ''' <summary>
    ''' Raises LoadMDIChild with this form as sender; derived forms can override it to change how
    ''' the event is raised.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub

    ''' <summary>
    ''' The setter writes the shared mdBeginDate and copies it into txtSDDate, so once the form has
    ''' loaded the text change also triggers txtSDDate_TextChanged and a grid refresh.
    ''' </summary>
    Public Property BeginDate() As Date
        Get

        End Get
        Set(ByVal Value As Date)
            mdBeginDate = Value
            txtSDDate.Text = CStr(mdBeginDate)
        End Set
    End Property

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' frmTierYield_Load moves the form to this point, so it must be set before the form is shown
    ''' to take effect.
    ''' </summary>
    Public Property StartingLoc() As Point
        Get
            Return (m_StartLoc)
        End Get
        Set(ByVal startLoc As Point)
            m_StartLoc = startLoc
        End Set
    End Property

    Private Sub btnRes_007_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order matters: the loaded flag is cleared before the date text is set, the adult count
    ''' is chosen before the grid is filled, and the flag is raised only at the end.
    ''' </summary>
    Private Sub frmTierYield_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        BelroVan.Business.Globals.Translate.TranslateForm(Me)
        Location = Me.m_StartLoc
        ' While this is False, setting BeginDate below changes txtSDDate without
        ' txtSDDate_TextChanged refreshing; the single explicit RefreshGrid call does the first
        ' load instead.
        m_bFormLoaded = False
        m_AuditDate = Business.Utility.AccountingTimeStamp.Date
        BeginDate = m_AuditDate
        txtSDDate.Text = Convert.ToString(mdBeginDate.ToShortDateString)
        ' Index 1 selects the combo's second entry; GetRateCalc reads the adult count from this
        ' combo, so it has to be set before any rate is looked up.
        cboNumAdults.SelectedIndex = 1
        RefreshGrid()
        ' The tooltip is created only after the grid is filled; a MouseMove that arrives earlier
        ' fails on the missing tooltip, and that handler swallows the error.
        m_ToolTip = New ToolTip
        m_ToolTip.AutoPopDelay = 5000
        m_ToolTip.AutomaticDelay = 5000
        m_ToolTip.InitialDelay = 500
        m_ToolTip.ReshowDelay = 500
        ' From here on, edits to txtSDDate refresh the grids through txtSDDate_TextChanged.
        m_bFormLoaded = True
    End Sub

    ''' <summary>
    ''' Returns one row per room type with VM_RoomTypeID, RoomType and Day1 to Day14, ordered by
    ''' RoomType; the date is formatted by VM_Date.ToSql and placed inside a quoted literal.
    ''' </summary>
    Private Function GetVM_RateChange(ByVal dStartDate As DateTime) As DataTable
        Dim sSQLCmd As String = ""
        Dim dt As New DataTable
        sSQLCmd = " SELECT * FROM udf_VM_TierYield (' " & Business.Globals.VM_Date.ToSql(dStartDate) & "') ORDER BY RoomType"
        Return Business.Globals.SQLServer.ExecSQLReturnDT(sSQLCmd, "VM_RoomType")
    End Function

    ''' <summary>
    ''' Returns rows of Descr plus Day1 to Day14 for the same start date; with no ORDER BY, the rows
    ''' appear in whatever order the function yields them.
    ''' </summary>
    Private Function GetVM_RateChange_Additional(ByVal dStartDate As DateTime) As DataTable
        Dim sSQLCmd As String = ""
        Dim dt As New DataTable
        sSQLCmd = " SELECT * FROM udf_VM_TierYield_Additional (' " & Business.Globals.VM_Date.ToSql(dStartDate) & "') "
        Return Business.Globals.SQLServer.ExecSQLReturnDT(sSQLCmd, "VM_RoomType_Additional")
    End Function

    ''' <summary>
    ''' Rebuilds grdRoomAva for the date in txtSDDate and then rebuilds grdAdditional; if the text
    ''' is not a date later than gdatDefaultDate, nothing happens and both grids keep their old
    ''' contents.
    ''' </summary>
    Sub RefreshGrid()
        Dim i As Integer
        Cursor.Current = Cursors.WaitCursor
        If IsDate(Trim(Me.txtSDDate.Text)) AndAlso CDate(Trim(txtSDDate.Text)) > Business.Globals.VM_Date.gdatDefaultDate Then
            Try
                mdBeginDate = CDate(Me.txtSDDate.Text)
                mdtRoomAvaDisp.Clear()
                grdRoomAva.Clear()
                mdtRoomAvaDisp = GetVM_RateChange(mdBeginDate)
                With Me.grdRoomAva
                    ' The layout is hidden column 0 for the room type ID, column 1 for the room
                    ' type name, and columns 2 to 15 for the fourteen days Day1 to Day14.
                    .Cols.Count = 16
                    ' There are two rows above the data: row 0 holds the day/month captions and
                    ' row 1 holds the weekday names, so data row i of the table lands in grid row
                    ' i + 2.
                    .Rows.Count = mdtRoomAvaDisp.Rows.Count + 2
                    .Cols(0).Visible = False
                    .Cols(1).Width = 80
                    Me.grdRoomAva.Item(1, 1) = Me.m_sMsg_0x56f51c45_RM_TYPE
                    .Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                    ' Row 1 is doubled in height to hold the weekday names under the captions.
                    .Rows(1).Height = 2 * .Rows.DefaultSize
                    .Rows(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                    .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                    .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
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

                    ' Column i shows the start date plus i - 2 days: column 2 is the start date
                    ' itself and column 15 is thirteen days later.
                    For i = 2 To .Cols.Count - 1
                        .Cols(i).Width = 56
                        .Cols(i).Caption = Business.Globals.VM_Date.FmtDayMonth(DateAdd(DateInterval.Day, i - 2, mdBeginDate))
                        Me.grdRoomAva.Item(1, i) = Format(DateAdd(DateInterval.Day, i - 2, mdBeginDate), "ddd")
                    Next i

                    For i = 0 To mdtRoomAvaDisp.Rows.Count - 1
                        ' Column 0 is hidden but keeps the room type ID, which the double-click
                        ' handler and GetRateCalc read back by row.
                        Me.grdRoomAva.Item(i + 2, 0) = CInt(mdtRoomAvaDisp.Rows(i)("VM_RoomTypeID"))
                        Me.grdRoomAva.Item(i + 2, 1) = CStr(mdtRoomAvaDisp.Rows(i)("RoomType"))
                        ' CStr on a DBNull cell throws, so any null day value ends the fill in the
                        ' Catch below.
                        Me.grdRoomAva.Item(i + 2, 2) = CStr(mdtRoomAvaDisp.Rows(i)("Day1"))
                        Me.grdRoomAva.Item(i + 2, 3) = CStr(mdtRoomAvaDisp.Rows(i)("Day2"))
                        Me.grdRoomAva.Item(i + 2, 4) = CStr(mdtRoomAvaDisp.Rows(i)("Day3"))
                        Me.grdRoomAva.Item(i + 2, 5) = CStr(mdtRoomAvaDisp.Rows(i)("Day4"))
                        Me.grdRoomAva.Item(i + 2, 6) = CStr(mdtRoomAvaDisp.Rows(i)("Day5"))
                        Me.grdRoomAva.Item(i + 2, 7) = CStr(mdtRoomAvaDisp.Rows(i)("Day6"))
                        Me.grdRoomAva.Item(i + 2, 8) = CStr(mdtRoomAvaDisp.Rows(i)("Day7"))
                        Me.grdRoomAva.Item(i + 2, 9) = CStr(mdtRoomAvaDisp.Rows(i)("Day8"))
                        Me.grdRoomAva.Item(i + 2, 10) = CStr(mdtRoomAvaDisp.Rows(i)("Day9"))
                        Me.grdRoomAva.Item(i + 2, 11) = CStr(mdtRoomAvaDisp.Rows(i)("Day10"))
                        Me.grdRoomAva.Item(i + 2, 12) = CStr(mdtRoomAvaDisp.Rows(i)("Day11"))
                        Me.grdRoomAva.Item(i + 2, 13) = CStr(mdtRoomAvaDisp.Rows(i)("Day12"))
                        Me.grdRoomAva.Item(i + 2, 14) = CStr(mdtRoomAvaDisp.Rows(i)("Day13"))
                        Me.grdRoomAva.Item(i + 2, 15) = CStr(mdtRoomAvaDisp.Rows(i)("Day14"))
                    Next i

                    ' Centering starts at row 2, so the header rows keep their left alignment.
                    For i = 2 To .Rows.Count - 1
                        .Rows(i).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    Next i
                End With
                ' This is called only after the main grid has been filled without error.
                RefreshGrid_Additional()
                Cursor.Current = Cursors.Default
            Catch exc As Exception
                MsgBox(exc.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Refills grdAdditional from udf_VM_TierYield_Additional for the date in txtSDDate, using the
    ''' same date test as RefreshGrid.
    ''' </summary>
    Sub RefreshGrid_Additional()
        If IsDate(Trim(Me.txtSDDate.Text)) AndAlso CDate(Trim(txtSDDate.Text)) > Business.Globals.VM_Date.gdatDefaultDate Then
            Try
                mdBeginDate = CDate(Me.txtSDDate.Text)
                mdtRoomAvaDisp_Additional.Clear()
                grdAdditional.Clear()
                mdtRoomAvaDisp_Additional = GetVM_RateChange_Additional(mdBeginDate)
                With Me.grdAdditional
                    ' Unlike the main grid, this grid has no hidden ID column and no header rows:
                    ' column 0 is Descr, columns 1 to 14 are Day1 to Day14, and table row i is
                    ' grid row i.
                    .Cols.Count = 15
                    ' An empty result gives a grid with zero rows.
                    .Rows.Count = mdtRoomAvaDisp_Additional.Rows.Count
                    .Cols(0).Width = 80
                    .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                    .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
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

                    Dim i As Integer
                    For i = 1 To .Cols.Count - 1
                        .Cols(i).Width = 56
                    Next i

                    ' Each data row is centered as it is filled.
                    For i = 0 To mdtRoomAvaDisp_Additional.Rows.Count - 1
                        Me.grdAdditional(i, 0) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Descr"))
                        Me.grdAdditional(i, 1) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day1"))
                        Me.grdAdditional(i, 2) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day2"))
                        Me.grdAdditional(i, 3) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day3"))
                        Me.grdAdditional(i, 4) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day4"))
                        Me.grdAdditional(i, 5) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day5"))
                        Me.grdAdditional(i, 6) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day6"))
                        Me.grdAdditional(i, 7) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day7"))
                        Me.grdAdditional(i, 8) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day8"))
                        Me.grdAdditional(i, 9) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day9"))
                        Me.grdAdditional(i, 10) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day10"))
                        Me.grdAdditional(i, 11) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day11"))
                        Me.grdAdditional(i, 12) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day12"))
                        Me.grdAdditional(i, 13) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day13"))
                        Me.grdAdditional(i, 14) = CStr(mdtRoomAvaDisp_Additional.Rows(i)("Day14"))

                        .Rows(i).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    Next i

                    .Cols(0).Width = 80
                    ' This runs after the loop, so the first data row ends up left-aligned even
                    ' though the loop centered it.
                    .Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                End With
            Catch exc As Exception
                MsgBox(exc.Message)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Gives the fixed header cells of both grids the shared header colors with centered text, and
    ''' sets the body colors for the rest.
    ''' </summary>
    Private Sub SetupGridStyles()
        With Me.grdRoomAva
            .Styles.Fixed.BackColor = GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = GridHeaderTextColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .BackColor = GridCellBkgrColor
            .ForeColor = GridTextColor
        End With
        With Me.grdAdditional
            .Styles.Fixed.BackColor = GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = GridHeaderTextColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .BackColor = GridCellBkgrColor
            .ForeColor = GridTextColor
        End With
    End Sub

    ''' <summary>
    ''' Only the Enter key (character 13) applies the typed date; other keys are left to the text
    ''' box.
    ''' </summary>
    Private Sub txtSDDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSDDate.KeyPress
        If e.KeyChar = Chr(13) Then
            ' A date that is not strictly later than the audit date is replaced by the audit date;
            ' for example, typing the day before the audit date shows the audit date again, and
            ' typing the audit date itself gives the same result.
            If IsDate(Trim(Me.txtSDDate.Text)) AndAlso CDate(Trim(Me.txtSDDate.Text)) > m_AuditDate Then
                mdBeginDate = CDate(Me.txtSDDate.Text)
            Else
                Me.txtSDDate.Text = m_AuditDate.ToShortDateString
                mdBeginDate = m_AuditDate
            End If
            RefreshGrid()
        End If
    End Sub

    ''' <summary>
    ''' Moves the start date back fourteen days, one full grid width; an empty box is first set to
    ''' the accounting timestamp without shifting it.
    ''' </summary>
    Private Sub pbArrowLL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrowLL.Click
        If txtSDDate.Text = "" Then
            txtSDDate.Text = AccountingTimeStamp.ToShortDateString
        Else
            ' CDate throws here if the box holds text that is not a date, and this handler has no
            ' Try block.
            txtSDDate.Text = DateAdd(DateInterval.Day, -14, CDate(txtSDDate.Text)).ToShortDateString
        End If
        ' A step back that lands on or before the audit date snaps to the audit date, so the grid
        ' never starts earlier than it.
        If IsDate(Trim(Me.txtSDDate.Text)) AndAlso CDate(Trim(Me.txtSDDate.Text)) > m_AuditDate Then
            mdBeginDate = CDate(Me.txtSDDate.Text)
        Else
            Me.txtSDDate.Text = m_AuditDate.ToShortDateString
            mdBeginDate = m_AuditDate
        End If
        RefreshGrid()
    End Sub

    ''' <summary>
    ''' Moves the start date back one day; an empty box takes the end date from
    ''' GetSysAccountingDates, with the time part dropped, before the audit-date check.
    ''' </summary>
    Private Sub pbArrowL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrowL.Click
        If txtSDDate.Text = "" Then
            Dim dtStartDate, dtEndDate As Date
            Call GetSysAccountingDates(dtStartDate, dtEndDate)
            dtEndDate = dtEndDate.Date
            txtSDDate.Text = dtEndDate.ToShortDateString
        Else
            txtSDDate.Text = DateAdd(DateInterval.Day, -1, CDate(txtSDDate.Text)).ToShortDateString
        End If
        If IsDate(Trim(Me.txtSDDate.Text)) AndAlso CDate(Trim(Me.txtSDDate.Text)) > m_AuditDate Then
            mdBeginDate = CDate(Me.txtSDDate.Text)
        Else
            Me.txtSDDate.Text = m_AuditDate.ToShortDateString
            mdBeginDate = m_AuditDate
        End If
        RefreshGrid()
    End Sub

    ''' <summary>
    ''' Moves the start date forward one day; an empty box is seeded from GetSysAccountingDates the
    ''' same way as the one-day back arrow.
    ''' </summary>
    Private Sub pbArrowR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrowR.Click
        If txtSDDate.Text = "" Then
            Dim dtStartDate, dtEndDate As Date
            Call GetSysAccountingDates(dtStartDate, dtEndDate)
            dtEndDate = dtEndDate.Date
            txtSDDate.Text = dtEndDate.ToShortDateString
        Else
            txtSDDate.Text = DateAdd(DateInterval.Day, 1, CDate(txtSDDate.Text)).ToShortDateString
        End If
        If IsDate(Trim(Me.txtSDDate.Text)) AndAlso CDate(Trim(Me.txtSDDate.Text)) > m_AuditDate Then
            mdBeginDate = CDate(Me.txtSDDate.Text)
        Else
            Me.txtSDDate.Text = m_AuditDate.ToShortDateString
            mdBeginDate = m_AuditDate
        End If
        RefreshGrid()
    End Sub

    ''' <summary>
    ''' Moves the start date forward fourteen days, one full grid width; an empty box is seeded from
    ''' GetSysAccountingDates and is not shifted.
    ''' </summary>
    Private Sub pbArrowRR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrowRR.Click
        If txtSDDate.Text = "" Then
            Dim dtStartDate, dtEndDate As Date
            Call GetSysAccountingDates(dtStartDate, dtEndDate)
            dtEndDate = dtEndDate.Date
            txtSDDate.Text = dtEndDate.ToShortDateString
        Else
            txtSDDate.Text = DateAdd(DateInterval.Day, 14, CDate(txtSDDate.Text)).ToShortDateString
        End If
        If IsDate(Trim(Me.txtSDDate.Text)) AndAlso CDate(Trim(Me.txtSDDate.Text)) > m_AuditDate Then
            mdBeginDate = CDate(Me.txtSDDate.Text)
        Else
            Me.txtSDDate.Text = m_AuditDate.ToShortDateString
            mdBeginDate = m_AuditDate
        End If
        RefreshGrid()
    End Sub

    ''' <summary>
    ''' Toggles the month calendar and, when the box holds a date, preselects that date so the
    ''' calendar opens on it.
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
        Catch exc As Exception
            MessageBox.Show(exc.Message, exc.GetType.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the picked day into txtSDDate, hides the calendar, applies the same audit-date floor
    ''' as the arrows, and reloads.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            txtSDDate.Text = e.Start.ToShortDateString
            Cal1.Visible = False
            If IsDate(Trim(Me.txtSDDate.Text)) AndAlso CDate(Trim(Me.txtSDDate.Text)) > m_AuditDate Then
                mdBeginDate = CDate(Me.txtSDDate.Text)
            Else
                Me.txtSDDate.Text = m_AuditDate.ToShortDateString
                mdBeginDate = m_AuditDate
            End If
            RefreshGrid()
        Catch exc As Exception
            MsgBox(exc.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The arrow cursor is restored only when printing succeeds; on error just the message is
    ''' shown.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            PrintTierYieldReport()
            Cursor.Current = Cursors.Arrow
        Catch exc As Exception
            MsgBox(exc.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The hover handlers swap the button image for its translated highlighted (_B) and normal (_G)
    ''' versions.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Business.Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    ''' <summary>
    ''' Both OK and btnRes_007_Click only close the form; nothing on it is saved, because tier
    ''' changes are sent as soon as the picker returns OK.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOK.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' These are shared across every instance of the form and public, so any open instance or other
    ''' code that sets mdBeginDate changes the date this form reloads with.
    ''' </summary>
    Public Shared mdBeginDate As DateTime = DateTime.Today
    Public Shared mdEndDate As DateTime = DateTime.Today
    Public Shared miRoomTypeID As Integer
    ''' <summary>
    ''' This stays False during frmTierYield_Load so that txtSDDate_TextChanged does not refresh
    ''' before setup is finished.
    ''' </summary>
    Dim m_bFormLoaded As Boolean
    ''' <summary>
    ''' This is the floor for the start date, taken from the accounting timestamp's date at load.
    ''' </summary>
    Dim m_AuditDate As Date
    Dim m_ToolTip As ToolTip
    ''' <summary>
    ''' Opens the tier picker for the double-clicked day cell, fills its nine rate labels with the
    ''' rate each tier would give, and on OK sends the chosen tier for that room type and date and
    ''' then reloads the grid.
    ''' </summary>
    Private Sub grdRoomAva_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRoomAva.DoubleClick
        Dim frm As New frmFroTWTierYieldLU
        Dim PeakClassify As String
        Try
            ' A cell holds either a tier number, the PEAK text or nothing.
            PeakClassify = grdRoomAva.Item(grdRoomAva.Row, grdRoomAva.Col)
            ' Header rows 0 and 1, the ID and name columns, and PEAK cells are ignored.
            If UCase(PeakClassify) = UCase(Me.m_sMsg_PEAK) Or grdRoomAva.Row() < 2 Or grdRoomAva.Col() < 2 Then
                Exit Sub
            End If
            If Not IsDate(Trim(Me.txtSDDate.Text)) Then
                MsgBox(Me.m_sMsg_0x6f945cd3_Date_invalid)
                Exit Sub
            End If

            ' An empty cell becomes tier 0 so the conversion below succeeds; any other non-numeric
            ' text throws and is reported by the Catch.
            If PeakClassify = "" Then PeakClassify = 0

            Dim lRoomTypeID As Integer = grdRoomAva.Item(grdRoomAva.Row, 0)
            frm.Tier = CType(PeakClassify, Integer)
            frm.lblRate0.Text = ""
            ' Labels 1 to 9 show the rate for tiers 1 to 9 at this cell's room type, date and
            ' adult count; each call runs its own query.
            frm.lblRate1.Text = GetRateCalc(grdRoomAva.Row(), grdRoomAva.Col(), "1")
            frm.lblRate2.Text = GetRateCalc(grdRoomAva.Row(), grdRoomAva.Col(), "2")
            frm.lblRate3.Text = GetRateCalc(grdRoomAva.Row(), grdRoomAva.Col(), "3")
            frm.lblRate4.Text = GetRateCalc(grdRoomAva.Row(), grdRoomAva.Col(), "4")
            frm.lblRate5.Text = GetRateCalc(grdRoomAva.Row(), grdRoomAva.Col(), "5")
            frm.lblRate6.Text = GetRateCalc(grdRoomAva.Row(), grdRoomAva.Col(), "6")
            frm.lblRate7.Text = GetRateCalc(grdRoomAva.Row(), grdRoomAva.Col(), "7")
            frm.lblRate8.Text = GetRateCalc(grdRoomAva.Row(), grdRoomAva.Col(), "8")
            frm.lblRate9.Text = GetRateCalc(grdRoomAva.Row(), grdRoomAva.Col(), "9")
            If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' The day comes from the column: column 5, for example, gives the start date plus
                ' 3 days.
                Dim date_ As DateTime = DateAdd(DateInterval.Day, (grdRoomAva.Col() - 2), CDate(Trim(Me.txtSDDate.Text)))
                Cursor.Current = Cursors.WaitCursor
                Business.RevMan.SendUpdateTier(date_, lRoomTypeID, frm.Tier)
                RefreshGrid()
                Cursor.Current = Cursors.Default
            End If
        Catch exc As Exception
            MsgBox(exc.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This only refreshes after load and only requires a date later than gdatDefaultDate, so a
    ''' typed date before the audit date is shown as entered until Enter or an arrow applies the
    ''' floor.
    ''' </summary>
    Private Sub txtSDDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDDate.TextChanged
        If m_bFormLoaded AndAlso IsDate(Trim(Me.txtSDDate.Text)) AndAlso CDate(Trim(Me.txtSDDate.Text)) > Business.Globals.VM_Date.gdatDefaultDate Then
            RefreshGrid()
        End If
    End Sub

    ''' <summary>
    ''' Opens the range editor over the grid's window, from the start date through thirteen days
    ''' later, then reloads to show whatever it changed.
    ''' </summary>
    Private Sub pbApplyRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbApplyRange.Click
        Dim frmAvailTWTierYield As New frmTWAvailTierYield
        If IsDate(Trim(Me.txtSDDate.Text)) AndAlso CDate(Trim(Me.txtSDDate.Text)) > Business.Globals.VM_Date.gdatDefaultDate Then
            frmAvailTWTierYield.StartDate = CType(txtSDDate.Text, Date)
            frmAvailTWTierYield.EndDate = CType(txtSDDate.Text, Date).AddDays(13)
            frmAvailTWTierYield.ShowDialog()
            RefreshGrid()
        End If
    End Sub

    ''' <summary>
    ''' Shows the rate for the tier in the data cell under the mouse; errors such as non-numeric
    ''' cell text are swallowed, so the tooltip simply stays as it was.
    ''' </summary>
    Private Sub grdRoomAva_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRoomAva.MouseMove
        Try
            Dim strToolTip As String
            ' Requiring both values above 1 skips the two header rows and the ID and name columns;
            ' anywhere else, the tooltips are cleared.
            If grdRoomAva.MouseRow > 1 And grdRoomAva.MouseCol > 1 Then
                Dim RMType As String = grdRoomAva.Item(grdRoomAva.MouseRow, grdRoomAva.MouseCol)
                strToolTip = GetRateCalc(grdRoomAva.MouseRow, grdRoomAva.MouseCol, RMType)
                m_ToolTip.SetToolTip(grdRoomAva, strToolTip)
            Else
                strToolTip = ""
                m_ToolTip.RemoveAll()
            End If
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Looks up one rate for the room type in iRow's hidden column, the date for iCol, and the
    ''' adult count in cboNumAdults, and returns the first cell of the query result.
    ''' </summary>
    Private Function GetRateCalc(ByVal iRow As Integer, ByVal iCol As Integer, sTier As String) As Decimal
        Dim sSQLCmd As String = ""
        Dim dt As New DataTable
        Dim Rate As Decimal
        Dim lRoomTypeID As Integer = grdRoomAva.Item(iRow, 0)
        ' The date is the start date plus iCol - 2 days, so column 2 is the start date.
        Dim dtStartDate As Date = CType(DateAdd(DateInterval.Day, iCol - 2, CDate(txtSDDate.Text)).ToShortDateString, Date)
        Dim numAdult As Integer = CInt(cboNumAdults.SelectedItem)
        Dim tier As Integer
        Dim bIsPeakRate As Integer
        ' The comparison is case-insensitive under Option Compare Text; a PEAK cell sets the flag
        ' but leaves tier at 0.
        If sTier = m_sMsg_PEAK Then
            bIsPeakRate = 1
        Else
            ' An empty tier counts as 0.
            tier = CType(IIf(sTier = "", 0, sTier), Integer)
            bIsPeakRate = 0
        End If
        ' Tier 0, including a PEAK cell, uses udf_RoomRate with a literal 0 and the tier; any
        ' other tier uses udf_RoomRateByTier with the tier and the peak flag.
        If tier = 0 Then
            sSQLCmd = " SELECT dbo.udf_RoomRate(' " & Business.Globals.VM_Date.ToSql(dtStartDate) & "', "
            sSQLCmd += CStr(lRoomTypeID) & "," & CStr(numAdult) & ", 0, " & CStr(tier) & ")"
        Else
            sSQLCmd = " SELECT dbo.udf_RoomRateByTier" & " (' " & Business.Globals.VM_Date.ToSql(dtStartDate) & "', "
            sSQLCmd += CStr(lRoomTypeID) & "," & CStr(numAdult) & "," & CStr(tier) & "," & CStr(bIsPeakRate) & ")"
        End If
        ' A query that returns no rows throws on Rows(0), and the caller's Catch or swallow
        ' handles it.
        Rate = CDec(Business.Globals.SQLServer.ExecSQLReturnDT(sSQLCmd, "GetRateCalc").Rows(0)(0))
        Return Rate
    End Function

    ''' <summary>
    ''' Prints the tier yield report for the fourteen days starting at the date in txtSDDate, asking
    ''' for a printer only when none can be resolved directly.
    ''' </summary>
    Public Sub PrintTierYieldReport()
        Dim objPrtDlg As New PrintDialog
        Dim sPrintToPrinter As String = ""
        Dim i As Integer = 0
        Dim data As DataTable
        Dim startDate As Date = CDate(txtSDDate.Text)

        Dim rptDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument = Business.ReportFactory.Get("TierYieldReport", False, False)

        ' The report data comes from usp_VM_TierYield_Report for the start date, not from the
        ' grid's tables.
        data = Business.Globals.SQLServer.ExecSQLReturnDT("Exec usp_VM_TierYield_Report '" & Business.Globals.VM_Date.ToSql(CDate(Me.txtSDDate.Text)) & "'", "NewTable")

        rptDoc.SetDataSource(data)
        rptDoc.SetParameterValue("HotelName", Business.Utility.GetHotelName() & " " & Business.Globals.VM_Date._Now)
        rptDoc.SetParameterValue("Clerk", Business.Globals.VM_EmpLogIn.EmpLogIn)
        rptDoc.SetParameterValue("ReportLocation", Me.m_sMsg_0xa5319521_MANAGEMENT)
        rptDoc.SetParameterValue("Title", Me.m_sMsg_0x52a7dc17_Manual_Yield_Report)
        rptDoc.SetParameterValue("DateFormat", Business.Globals.VM_Date.VM_DateInfo.dtShortFormat)
        rptDoc.SetParameterValue("StartDateParam", startDate.ToShortDateString)
        ' The range runs from the typed text through thirteen days later, matching the grid's
        ' fourteen columns.
        rptDoc.SetParameterValue("DateRange", Me.txtSDDate.Text & " - " & CDate(txtSDDate.Text).AddDays(13))

        objPrtDlg.Document = New System.Drawing.Printing.PrintDocument
        objPrtDlg.PrinterSettings = New System.Drawing.Printing.PrinterSettings
        If i <> 0 Then
            rptDoc.PrintOptions.PrinterName = Trim(sPrintToPrinter)
        Else
            ' With i left at 0, the printer name comes from a fresh PrinterSettings, which is the
            ' system default printer.
            rptDoc.PrintOptions.PrinterName = objPrtDlg.PrinterSettings.PrinterName
            sPrintToPrinter = objPrtDlg.PrinterSettings.PrinterName
        End If
        ' The print dialog is shown when no default printer name is found or when the report's
        ' printer name differs from it; otherwise one copy goes straight to the default printer.
        If i <> 0 Or rptDoc.PrintOptions.PrinterName <> sPrintToPrinter Or Trim(sPrintToPrinter) = String.Empty Then
            If objPrtDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                sPrintToPrinter = objPrtDlg.PrinterSettings.PrinterName
                Dim iCopies As Integer = objPrtDlg.PrinterSettings.Copies
                rptDoc.PrintOptions.PrinterName = sPrintToPrinter
                ' Prints the dialog's copy count, collated, for pages 1 through 999.
                rptDoc.PrintToPrinter(iCopies, True, 1, 999)
            End If
        Else
            rptDoc.PrintToPrinter(1, True, 1, 999)
        End If

    End Sub

    
End Class
