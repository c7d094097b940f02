' Runs a supervisor screen with two panels, one listing early checkouts and one listing
' reservation regrets, each with its own date range, refresh button, calendar popup and print
' button. On load, employee and regret-reason tables are fetched once and reused as lookup lists,
' so the grids can show logins and reason text in place of stored IDs. Each refresh or print
' queries Supervisor again, rebinds the grid through the matching Setup method and, for printing,
' copies the result with ID columns resolved to text before handing it to SupLOBReport. Each
' calendar popup is shared by two date fields, and its Left position records which field it was
' opened for. Option Compare Text makes every string comparison here, including the checks against
' "", case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports C1.Win.C1TrueDBGrid
Public Class frmFroSupResLos

    ''' <summary>
    ''' Early-checkout rows for the current start/end range; replaced on every refresh or print and
    ''' bound directly to grdEarlyCO.
    ''' </summary>
    Private mdtEarlyCO As DataTable
    ''' <summary>
    ''' Regret rows for the current range and reason filter; stays Nothing until the regret panel is
    ''' first refreshed.
    ''' </summary>
    Private mdtResRegret As DataTable

    ''' <summary>
    ''' Regret reason table loaded once on load; it feeds the reason lookup in grdRegrets, and
    ''' pbAddNew appends to it and saves it.
    ''' </summary>
    Private mdtReasons As DataTable
    ''' <summary>
    ''' Employee table loaded once on load; both grids map stored EmployeeID values to EmpLogIn
    ''' through it.
    ''' </summary>
    Private mdtEmployee As DataTable
    ''' <summary>
    ''' Reason list for cboReason with an extra "All" entry; the initial empty list is replaced in
    ''' SetupComboBoxes.
    ''' </summary>
    Private marrRegretReason As New ArrayList
    ''' <summary>
    ''' Reason list for lstRegretReasons, built separately so it never contains the "All" entry.
    ''' </summary>
    Private marrReasonsList As New ArrayList

#Region "Message"
    ''' <summary>
    ''' Captions and messages are kept in public fields rather than literals; the grid setup and
    ''' message boxes read them when they run.
    ''' </summary>
    Public m_sMsg_Cannot_Select_All_without As String = "Cannot Select All without a Date Range!"
    Public m_sMsg_Please_select_a_history_d As String = "Please select a history date."
    Public m_sMsg_Invalid_start_date As String = "Invalid start date"
    Public m_sMsg_Date_Error As String = "Date Error"
    Public m_sMsg_Invalid_end_date As String = "Invalid end date"
    Public m_sMsg_Caught_exception As String = "Caught exception"
    Public m_sMsg_POSTED_DATE As String = "POSTED DATE"
    Public m_sMsg_REASON As String = "REASON"
    Public m_sMsg_GUEST_NAME As String = "GUEST NAME"
    Public m_sMsg_PHONE_NUMBER As String = "PHONE NUMBER"
    Public m_sMsg_ROOM_NUMBER As String = "ROOM NUMBER"
    Public m_sMsg_CLERK As String = "CLERK"
    Public m_sMsg_POSTED_TIME As String = "POSTED TIME"
    Public m_sMsg_ENTERED_DATE As String = "ENTERED DATE"
    Public m_sMsg_ENTERED_TIME As String = "ENTERED TIME"
    Public m_sMsg_All As String = "All"
#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Globals.Translate.TranslateForm(Me)

    End Sub

    Private Sub frmFroSupResLos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.grpEarlyCO.BringToFront()

        ' Both early-checkout dates default to the single current accounting day, so the first
        ' query covers just that day.
        txtStartDate.Text = Utility.AccountingTimeStamp.ToShortDateString
        txtEndDate.Text = txtStartDate.Text
        mdtEarlyCO = Supervisor.GetEarlyCO(CDate(txtStartDate.Text), CDate(txtEndDate.Text))

        ' The regret range gets the same one-day default, but no regret query runs until the
        ' regret panel is opened.
        txtStartDateRegret.Text = Utility.AccountingTimeStamp.ToShortDateString
        txtEndDateRegret.Text = txtStartDateRegret.Text
        ' The employee and reason tables must be loaded before SetupgrdEarlyCO and SetupComboBoxes
        ' run, since both read them.
        mdtEmployee = Supervisor.GetSecEmployee
        mdtReasons = Supervisor.GetRegretReason

        Call SetupgrdEarlyCO()
        Call SetupComboBoxes()

    End Sub

    ''' <summary>
    ''' Styles and captions are set by column index, so the query must return columns in this order:
    ''' posted date, reason, guest name, phone, room, clerk, posted time. It is called again after
    ''' every early-checkout query.
    ''' </summary>
    Private Sub SetupgrdEarlyCO()

        Dim dr As DataRow
        Dim vi As ValueItem
        With grdEarlyCO
            .DataSource = mdtEarlyCO
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .Splits(0).DisplayColumns(0).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(1).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(2).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(3).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(4).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(5).Style.BackColor = Utility.GridCellBkgrColor
            .Splits(0).DisplayColumns(6).Style.BackColor = Utility.GridCellBkgrColor
            .BackColor = Utility.GridBkgrColor
            .Splits(0).ColumnCaptionHeight = 30
            .Splits(0).DisplayColumns(0).Width = 75
            .Splits(0).DisplayColumns(1).Width = 195
            .Splits(0).DisplayColumns(2).Width = 202
            .Splits(0).DisplayColumns(3).Width = 150
            .Splits(0).DisplayColumns(4).Width = 70
            .Splits(0).DisplayColumns(5).Width = 80
            .Splits(0).DisplayColumns(6).Width = 75
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Columns(0).Caption = m_sMsg_POSTED_DATE
            .Columns(1).Caption = m_sMsg_REASON
            .Columns(2).Caption = m_sMsg_GUEST_NAME
            .Columns(3).Caption = m_sMsg_PHONE_NUMBER
            .Columns(4).Caption = m_sMsg_ROOM_NUMBER
            .Columns(5).Caption = m_sMsg_CLERK
            .Columns(6).Caption = m_sMsg_POSTED_TIME
            .Columns(0).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat
            ' With Translate on, the clerk column stores EmployeeID but shows the matching
            ' EmpLogIn; an ID with no matching employee row shows its raw value.
            .Columns(5).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(5).ValueItems.Translate = True
            For Each dr In mdtEmployee.Rows
                vi = New ValueItem
                Me.grdEarlyCO.Columns(5).ValueItems.Values.Add(vi)
                vi.DisplayValue = dr("EmpLogIn")
                vi.Value = dr("EmployeeID")
            Next
        End With

    End Sub

    ''' <summary>
    ''' Cancelling every edit keeps the grid read-only while still allowing selection and scrolling.
    ''' </summary>
    Private Sub grdEarlyCO_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdEarlyCO.BeforeColEdit

        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Sets up the four regret columns (entered date, entered time, reason, clerk) by index after
    ''' each regret query; mdtResRegret must already be filled.
    ''' </summary>
    Private Sub SetupgrdRegrets()

        Dim dr As DataRow, drReason As DataRow
        Dim vi As ValueItem
        With grdRegrets
            .DataSource = mdtResRegret
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .Splits(0).DisplayColumns(0).Style.BackColor = Utility.GridBkgrColor
            .Splits(0).DisplayColumns(1).Style.BackColor = Utility.GridBkgrColor
            .Splits(0).DisplayColumns(2).Style.BackColor = Utility.GridBkgrColor
            .Splits(0).DisplayColumns(3).Style.BackColor = Utility.GridBkgrColor
            .BackColor = Utility.GridBkgrColor
            .Splits(0).ColumnCaptionHeight = 30
            .Splits(0).DisplayColumns(0).Width = 75
            .Splits(0).DisplayColumns(1).Width = 75
            .Splits(0).DisplayColumns(2).Width = 214
            .Splits(0).DisplayColumns(3).Width = 80
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            .Columns(0).Caption = m_sMsg_ENTERED_DATE
            .Columns(1).Caption = m_sMsg_ENTERED_TIME
            .Columns(2).Caption = m_sMsg_REASON
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = AlignHorzEnum.Near
            .Columns(3).Caption = m_sMsg_CLERK
            .Columns(0).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat

            ' The reason column holds RegretReasonID and shows the reason text from mdtReasons, so
            ' a reason added with pbAddNew shows up after the next setup.
            .Columns(2).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(2).ValueItems.Translate = True
            For Each drReason In mdtReasons.Rows
                vi = New ValueItem
                Me.grdRegrets.Columns(2).ValueItems.Values.Add(vi)
                vi.DisplayValue = drReason("RegretReason")
                vi.Value = drReason("RegretReasonID")
            Next

            .Columns(3).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(3).ValueItems.Translate = True
            For Each dr In mdtEmployee.Rows
                vi = New ValueItem
                Me.grdRegrets.Columns(3).ValueItems.Values.Add(vi)
                vi.DisplayValue = dr("EmpLogIn")
                vi.Value = dr("EmployeeID")
            Next

        End With

    End Sub

    ''' <summary>
    ''' Same read-only rule as the early-checkout grid.
    ''' </summary>
    Private Sub grdRegrets_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdRegrets.BeforeColEdit

        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Rebuilds both reason lists from the RegretReason source; it runs on load and again after a
    ''' new reason is saved so the new entry appears.
    ''' </summary>
    Private Sub SetupComboBoxes()

        marrRegretReason = Utility.BuildComboArray("RegretReason", "RegretReason", "RegretReasonID", "", "", "", "", True)

        ' "All" is placed first with ID -1, the value the refresh and print handlers treat as no
        ' reason filter.
        marrRegretReason.Insert(0, New ComboArray(m_sMsg_All, -1))
        With cboReason
            .DataSource = marrRegretReason
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

        marrReasonsList = Utility.BuildComboArray("RegretReason", "RegretReason", "RegretReasonID", "", "", "", "", True)

        ' With no reasons on file the list box is disabled instead of bound to an empty list.
        If marrReasonsList.Count > 0 Then
            With lstRegretReasons
                .DataSource = marrReasonsList
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .Enabled = True
            End With
        Else
            lstRegretReasons.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Switching panels swaps each button image between its _B (selected) and _G variant and brings
    ''' the chosen group box forward.
    ''' </summary>
    Private Sub pbEarlyCO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEarlyCO.Click

        Me.pbEarlyCO.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbEarlyCO_B")
        Me.pbRegret.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbRegret_G")
        Me.grpEarlyCO.BringToFront()

    End Sub

    Private Sub pbRegret_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRegret.Click

        Me.pbRegret.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbRegret_B")
        Me.pbEarlyCO.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbEarlyCO_G")
        Me.grpRegret.BringToFront()

        ' Opening the regret panel triggers a refresh at once, so the grid is filled the first
        ' time the panel is shown.
        pbRefreshRegret_Click(sender, e)

    End Sub

    ''' <summary>
    ''' If either date does not parse, nothing happens and the grid keeps its previous rows.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click

        If IsDate(txtStartDate.Text) AndAlso IsDate(txtEndDate.Text) Then
            mdtEarlyCO = Supervisor.GetEarlyCO(CDate(txtStartDate.Text), CDate(txtEndDate.Text))
            SetupgrdEarlyCO()
        End If

    End Sub

    ''' <summary>
    ''' An empty date box becomes gdatDefaultDate; a filled one is converted implicitly from its
    ''' text, which the Validating handlers restrict to parseable dates or empty.
    ''' </summary>
    Private Sub pbRefreshRegret_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefreshRegret.Click

        Dim dtStart As Date
        Dim dtEnd As Date

        If txtStartDateRegret.Text = "" Then
            dtStart = Globals.VM_Date.gdatDefaultDate
        Else
            dtStart = txtStartDateRegret.Text
        End If

        If txtEndDateRegret.Text = "" Then
            dtEnd = Globals.VM_Date.gdatDefaultDate
        Else
            dtEnd = txtEndDateRegret.Text
        End If

        ' A query runs when a specific reason is chosen or both dates are filled. Example: "All"
        ' (-1) with an empty start date shows the message instead of querying.
        If cboReason.SelectedValue <> -1 OrElse (txtStartDateRegret.Text <> "" AndAlso txtEndDateRegret.Text <> "") Then
            mdtResRegret = Supervisor.GetResRegret(dtStart, dtEnd, cboReason.SelectedValue)
            SetupgrdRegrets()
        Else
            MsgBox(m_sMsg_Cannot_Select_All_without)
        End If

    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter

        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")

    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave

        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")

    End Sub

    Private Sub pbRefreshRegret_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefreshRegret.MouseEnter

        Me.pbRefreshRegret.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")

    End Sub

    Private Sub pbRefreshRegret_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefreshRegret.MouseLeave

        Me.pbRefreshRegret.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")

    End Sub


    ''' <summary>
    ''' Left doubles as a marker: 130 means the start field and 265 the end field, and
    ''' Cal1_DateSelected branches on it. Each click toggles the popup and resets its selection to
    ''' the accounting date.
    ''' </summary>
    Private Sub pbCalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalStart.Click

        Try

            Cal1.Left = 130
            Cal1.Visible = Not Cal1.Visible
            Cal1.SelectionStart = Utility.AccountingTimeStamp.ToShortDateString
            Cal1.SelectionEnd = Utility.AccountingTimeStamp.ToShortDateString

            If Cal1.Visible Then Cal1.BringToFront()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub pbCalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalEnd.Click

        Try

            Cal1.Left = 265
            Cal1.Visible = Not Cal1.Visible
            Cal1.SelectionStart = Utility.AccountingTimeStamp.ToShortDateString
            Cal1.SelectionEnd = Utility.AccountingTimeStamp.ToShortDateString

            If Cal1.Visible Then Cal1.BringToFront()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

        Try

            ' Days after the accounting date are rejected and the popup closes. Only e.Start is
            ' checked, so a dragged range that begins on or before today passes.
            If e.Start > Utility.AccountingTimeStamp.Date Then
                MsgBox(m_sMsg_Please_select_a_history_d)
                Cal1.Visible = False
                Exit Sub
            End If

            Select Case Cal1.Left
                Case 130
                    ' A dragged range fills both fields. A single day replaces the start date only
                    ' if the end date is empty or it is not after the end date. Otherwise nothing
                    ' changes and the calendar just closes.
                    If e.Start <> e.End Then
                        txtStartDate.Text = e.Start
                        txtEndDate.Text = e.End
                    ElseIf txtEndDate.Text = "" OrElse e.Start <= CDate(txtEndDate.Text) Then
                        txtStartDate.Text = e.Start
                    End If
                    Cal1.Visible = False
                ' A dragged range fills both fields. A single day becomes the end date if the
                ' start is empty or the day is on or after the start.
                Case 265
                    If e.Start <> e.End Then
                        txtStartDate.Text = e.Start
                        txtEndDate.Text = e.End
                    ElseIf txtStartDate.Text = "" OrElse e.Start >= CDate(txtStartDate.Text) Then
                        txtEndDate.Text = e.Start
                    Else
                        txtEndDate.Text = e.Start
                        txtStartDate.Text = e.Start
                    End If
                    Cal1.Visible = False
            End Select

        Catch ex As Exception
            'no action
        End Try

    End Sub

    ''' <summary>
    ''' Empty or parseable text passes; anything else shows an error and cancels validation, which
    ''' keeps focus in the box.
    ''' </summary>
    Private Sub txtStartDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStartDate.Validating

        If Not (IsDate(txtStartDate.Text) Or txtStartDate.Text = "") Then
            MsgBox(m_sMsg_Invalid_start_date, MsgBoxStyle.OkOnly, m_sMsg_Date_Error)
            e.Cancel = True
        End If

    End Sub

    Private Sub txtEndDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEndDate.Validating

        If Not (IsDate(txtEndDate.Text) Or txtEndDate.Text = "") Then
            MsgBox(m_sMsg_Invalid_end_date, MsgBoxStyle.OkOnly, m_sMsg_Date_Error)
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' The regret calendar uses Left 0 for the start field and 250 for the end field. Unlike Cal1,
    ''' it does not reset its selection and does not reject future days.
    ''' </summary>
    Private Sub pbCalStartRegret_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalStartRegret.Click

        Try

            cal1Regret.Left = 0
            cal1Regret.Visible = Not cal1Regret.Visible

            If cal1Regret.Visible Then cal1Regret.BringToFront()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub pbCalEndRegret_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalEndRegret.Click

        Try

            cal1Regret.Left = 250
            cal1Regret.Visible = Not cal1Regret.Visible

            If cal1Regret.Visible Then cal1Regret.BringToFront()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A dragged range fills both regret fields. A single day sets only the field the popup was
    ''' opened for, with no check that start stays before end.
    ''' </summary>
    Private Sub Cal1Regret_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles cal1Regret.DateSelected

        Try

            Select Case cal1Regret.Left
                Case 0
                    If e.Start <> e.End Then
                        txtStartDateRegret.Text = e.Start
                        txtEndDateRegret.Text = e.End
                    Else
                        txtStartDateRegret.Text = e.Start
                    End If
                    cal1Regret.Visible = False
                Case 250
                    If e.Start <> e.End Then
                        txtStartDateRegret.Text = e.Start
                        txtEndDateRegret.Text = e.End
                    Else
                        txtEndDateRegret.Text = e.End
                    End If
                    cal1Regret.Visible = False
            End Select

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtStartDateRegret_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStartDateRegret.Validating

        If Not (IsDate(txtStartDateRegret.Text) Or txtStartDateRegret.Text = "") Then
            MsgBox(m_sMsg_Invalid_start_date, MsgBoxStyle.OkOnly, m_sMsg_Date_Error)
            e.Cancel = True
        End If

    End Sub

    Private Sub txtEndDateRegret_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEndDateRegret.Validating

        If Not (IsDate(txtEndDateRegret.Text) Or txtEndDateRegret.Text = "") Then
            MsgBox(m_sMsg_Invalid_end_date, MsgBoxStyle.OkOnly, m_sMsg_Date_Error)
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Whitespace-only input is ignored. The new row is added to mdtReasons and the whole table is
    ''' saved; AcceptChanges runs only after a save that succeeds.
    ''' </summary>
    Private Sub pbAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbAddNew.Click

        Dim dr As DataRow

        If Trim(txtReason.Text) <> "" Then

            dr = mdtReasons.NewRow
            dr("RegretReason") = txtReason.Text
            mdtReasons.Rows.Add(dr)

            Try
                Supervisor.UpdateDataTable(mdtReasons)
                mdtReasons.AcceptChanges()
                txtReason.Text = ""
                Call SetupComboBoxes()

            Catch ex As Exception
                MsgBox(m_sMsg_Caught_exception & ": " & ex.Message)
            End Try

        End If

    End Sub

    Private Sub grpRegret_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpRegret.Enter

    End Sub

    Private Sub pbPrintRegret_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrintRegret.MouseEnter

        Me.pbPrintRegret.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")

    End Sub

    Private Sub pbPrintRegret_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrintRegret.MouseLeave

        Me.pbPrintRegret.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")

    End Sub

    Private Sub pbPrintECO_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrintECO.MouseEnter

        Me.pbPrintECO.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")

    End Sub

    Private Sub pbPrintECO_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrintECO.MouseLeave

        Me.pbPrintECO.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")

    End Sub

    ''' <summary>
    ''' Uses the same empty-date defaults and the same reason/date condition as pbRefreshRegret,
    ''' then queries again and rebinds the grid, so the grid matches what is printed.
    ''' </summary>
    Private Sub pbPrintRegret_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrintRegret.Click

        Dim dtStart As Date
        Dim dtEnd As Date

        If txtStartDateRegret.Text = "" Then
            dtStart = Globals.VM_Date.gdatDefaultDate
        Else
            dtStart = txtStartDateRegret.Text
        End If

        If txtEndDateRegret.Text = "" Then
            dtEnd = Globals.VM_Date.gdatDefaultDate
        Else
            dtEnd = txtEndDateRegret.Text
        End If

        If cboReason.SelectedValue <> -1 OrElse (txtStartDateRegret.Text <> "" AndAlso txtEndDateRegret.Text <> "") Then
            Dim dt As New DataTable
            mdtResRegret = Supervisor.GetResRegret(dtStart, dtEnd, cboReason.SelectedValue)
            SetupgrdRegrets()
            ' The report works on a copy so the text columns added below never appear in the
            ' grid's bound table.
            dt = mdtResRegret.Copy()
            dt.Columns.Add("RegretReason", GetType(String))
            dt.Columns.Add("EnteredBy", GetType(String))
            ' Each row needs two lookup calls, one to turn RegretReasonID into text and one to
            ' turn EnteredByID into a login, so the cost grows with the number of rows.
            For Each dr As DataRow In dt.Rows
                dr("RegretReason") = Reservation.GetRegretReason(dr("RegretReasonID"))
                dr("EnteredBy") = Supervisor.GetEmployeeLogin(dr("EnteredByID"))
            Next
            dt.AcceptChanges()
            Dim SupLOB As New SupLOBReport
            SupLOB.ReportType = SupLOBReport.eReport.Regret
            SupLOB.DataSource = dt
            SupLOB.StartDate = dtStart
            SupLOB.EndDate = dtEnd
            SupLOB.ShowPrintDialog = True
            Cursor.Current = Cursors.WaitCursor
            ' The range and type for the report come from the properties set above; the arguments
            ' passed here are the default date twice and NotSet.
            SupLOB.GenerateReport(Globals.VM_Date.gdatDefaultDate, Globals.VM_Date.gdatDefaultDate, Nothing, SupLOBReport.eReport.NotSet)
            Cursor.Current = Cursors.Arrow
        Else
            MsgBox(m_sMsg_Cannot_Select_All_without)
        End If
    End Sub


    ''' <summary>
    ''' Printing runs only when both dates parse; otherwise the click does nothing and no message is
    ''' shown.
    ''' </summary>
    Private Sub pbPrintECO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrintECO.Click

        Dim dt As New DataTable
        If IsDate(txtStartDate.Text) AndAlso IsDate(txtEndDate.Text) Then
            mdtEarlyCO = Supervisor.GetEarlyCO(CDate(txtStartDate.Text), CDate(txtEndDate.Text))
            SetupgrdEarlyCO()
            ' As with regrets, a copy gets the extra CheckedOutBy column resolved from
            ' CheckedOutByID, one lookup per row, so the grid's table is left unchanged.
            dt = mdtEarlyCO.Copy()
            dt.Columns.Add("CheckedOutBy", GetType(String))
            For Each dr As DataRow In dt.Rows
                dr("CheckedOutBy") = Supervisor.GetEmployeeLogin(dr("CheckedOutByID"))
            Next
            dt.AcceptChanges()
            Dim SupLOB As New SupLOBReport
            SupLOB.ReportType = SupLOBReport.eReport.EarlyCO
            SupLOB.DataSource = dt
            ' The dates are assigned from the text boxes through implicit conversion; the IsDate
            ' check above guarantees both parse.
            SupLOB.StartDate = txtStartDate.Text
            SupLOB.EndDate = txtEndDate.Text
            SupLOB.ShowPrintDialog = True
            Cursor.Current = Cursors.WaitCursor
            SupLOB.GenerateReport(Globals.VM_Date.gdatDefaultDate, Globals.VM_Date.gdatDefaultDate, Nothing, SupLOBReport.eReport.NotSet)
            Cursor.Current = Cursors.Arrow
        End If
    End Sub

End Class
