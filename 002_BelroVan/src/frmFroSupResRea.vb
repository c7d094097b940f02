' Lists reservations' reasons for stay over a date range in a read-only grid, and prints the same
' rows as a report. On load both date boxes default to the accounting date, the rows and the
' employee list are fetched, and setupgrdReason binds and styles the grid. Refresh and Print fetch
' again with the typed dates and rebind through that same routine. One calendar control serves
' both date buttons: the button that opened it is kept in _lastSelectedCalendarButton, so
' DateSelected knows which box to fill.
Option Compare Text
Imports BelroVan.Business
Imports System.ComponentModel

Public Class frmFroSupResRea
    ''' <summary>
    ''' Captions and messages are held in public fields, not literals. setupgrdReason and the
    ''' message boxes read them each time they run, so a value set after construction shows on the
    ''' next grid setup or message.
    ''' </summary>
    Public m_sMsg_ENTERED_DATE As String = "ENTERED DATE"
    Public m_sMsg_REASON As String = "REASON"
    Public m_sMsg_ARRIVAL_DATE As String = "ARRIVAL DATE"
    Public m_sMsg_GUEST_NAME As String = "GUEST NAME"
    Public m_sMsg_PHONE_NUMBER As String = "PHONE NUMBER"
    Public m_sMsg_STATUS As String = "STATUS"
    Public m_sMsg_ROOM_Num As String = "ROOM #"
    Public m_sMsg_CLERK As String = "CLERK"
    Public m_sMsg_Please_select_a_history_d As String = "Please select a history date."
    Public m_sMsg_Invalid_start_date As String = "Invalid start date"
    Public m_sMsg_Invalid_end_date As String = "Invalid end date"
    Public m_sMsg_Date_Error As String = "Date Error"
    Public m_sMsg_This_section_will_show_an As String = "This section will show any user defined reasons for stay if OTHER was selected as the reason for stay on the reservation. If OTHER was not selected, then nothing will show."
    Public m_sMsg_To_view_all_reasons_for_s As String = "To view all reasons for stay go to Sales and Marketing | Reports | History | and select Reasons for Stay."
    ''' <summary>
    ''' Holds the rows currently bound to the grid. Each fetch replaces it, and Print also hands it
    ''' to the report.
    ''' </summary>
    Private mdtResReasons As DataTable
    ''' <summary>
    ''' Loaded once in Load. setupgrdReason uses it to build the clerk column's lookup list on every
    ''' call.
    ''' </summary>
    Private mdtEmployee As DataTable
    ''' <summary>
    ''' Ensures the info message shows once per form instance. It only ever moves from 0 to 1.
    ''' </summary>
    Private counter As Integer = 0

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub frmFroSupResRea_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Both boxes start at the accounting date, so the first fetch covers that one day.
        txtStartDate.Text = Utility.AccountingTimeStamp().ToShortDateString
        txtEndDate.Text = txtStartDate.Text     'Set default to the same date 
        ' The text was just written with ToShortDateString, so CDate reads it back under the same
        ' culture.
        mdtResReasons = Supervisor.GetResReasonForStay(CDate(txtStartDate.Text), CDate(txtEndDate.Text))
        mdtEmployee = Supervisor.GetSecEmployee()
        setupgrdReason()
    End Sub
    ''' <summary>
    ''' Column indexes 0 to 7 are fixed, so the fetched table must supply at least eight columns in
    ''' the order the captions name. The routine is called after each fetch so styling, captions and
    ''' the clerk list apply to the new binding.
    ''' </summary>
    Private Sub setupgrdReason()
        With grdReason
            .DataSource = mdtResReasons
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
            .Splits(0).DisplayColumns(7).Style.BackColor = Utility.GridCellBkgrColor

            .BackColor = Utility.GridBkgrColor

            .Splits(0).ColumnCaptionHeight = 30
            'set widths of columns
            .Splits(0).DisplayColumns(0).Width = 75 'Date
            .Splits(0).DisplayColumns(1).Width = 260 'reason
            .Splits(0).DisplayColumns(2).Width = 75 'arrival
            .Splits(0).DisplayColumns(3).Width = 140 'guest name
            .Splits(0).DisplayColumns(4).Width = 120 'phone #
            .Splits(0).DisplayColumns(5).Width = 70 'status
            .Splits(0).DisplayColumns(6).Width = 60 ' room#
            .Splits(0).DisplayColumns(7).Width = 80 ' clerk

            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(0).Caption = m_sMsg_ENTERED_DATE
            .Columns(1).Caption = m_sMsg_REASON
            .Columns(2).Caption = m_sMsg_ARRIVAL_DATE
            .Columns(3).Caption = m_sMsg_GUEST_NAME
            .Columns(4).Caption = m_sMsg_PHONE_NUMBER
            .Columns(5).Caption = m_sMsg_STATUS
            .Columns(6).Caption = m_sMsg_ROOM_Num
            .Columns(7).Caption = m_sMsg_CLERK
            ' Both date columns use the application's date format instead of the grid default.
            .Columns(0).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Columns(2).NumberFormat = Globals.VM_Date.VM_DateInfo.dtDateFormat
            ' The clerk column stores an employee ID but shows the login name. With Translate on,
            ' a cell whose value equals an item's Value displays that item's DisplayValue.
            .Columns(7).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns(7).ValueItems.Translate = True
            ' The list is cleared first so repeated calls from Refresh and Print don't pile up
            ' duplicate entries.
            .Columns(7).ValueItems.Values.Clear()
            For Each row As DataRow In mdtEmployee.Rows
                Dim newItem As New C1.Win.C1TrueDBGrid.ValueItem
                ' The item is added before its fields are filled in. It is the same object, so the
                ' values set next still apply to the entry in the list.
                grdReason.Columns(7).ValueItems.Values.Add(newItem)
                newItem.DisplayValue = row.Item("EmpLogIn")
                ' The ID is stored as text, so a cell's value must match this string for the login
                ' to appear.
                newItem.Value = CStr(row.Item("EmployeeID"))
            Next
        End With
    End Sub

    Private Sub grdReason_BeforeColEdit(sender As Object, e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdReason.BeforeColEdit
        ' Cancelling every edit makes the grid view-only.
        e.Cancel = True
    End Sub

    Private Sub pbRefresh_Click(sender As System.Object, e As System.EventArgs) Handles pbRefresh.Click
        ' If either box doesn't parse as a date, nothing happens and no message is shown.
        If IsDate(Trim(txtStartDate.Text)) AndAlso IsDate(Trim(txtEndDate.Text)) Then
            mdtResReasons = Supervisor.GetResReasonForStay(CDate(txtStartDate.Text), CDate(txtEndDate.Text))
            setupgrdReason()
            'show message box only the first time the list is refreshed
            If counter < 1 Then
                MsgBox(m_sMsg_This_section_will_show_an + m_sMsg_To_view_all_reasons_for_s)
                counter += 1
            End If
        End If
    End Sub

    Private Sub pbRefresh_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Hovering swaps in one translated image, and leaving swaps in the other.
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    '//////////////////////// CALENDAR HANDLERS ///////////////////////////
    Private _lastSelectedCalendarButton

    ''' <summary>
    ''' Remembers which button opened the calendar, places Cal1 beside that button, and toggles it:
    ''' a second click on the same button hides it again. The selection is reset to the accounting
    ''' date on every click. Any exception is swallowed, so a failure leaves the calendar as it was.
    ''' </summary>
    Private Sub pbCalStart_Click(sender As System.Object, e As System.EventArgs) Handles pbCalStart.Click
        _lastSelectedCalendarButton = sender

        Try
            Using calculator = New CalendarPositionCalculator(CType(sender, Control), Cal1)
                Cal1.Left = calculator.GetLeft()
                Cal1.Top = calculator.GetTop()
            End Using

            Cal1.Visible = Not Cal1.Visible
            Cal1.SelectionStart = CDate(Utility.AccountingTimeStamp.ToShortDateString)
            Cal1.SelectionEnd = CDate(Utility.AccountingTimeStamp.ToShortDateString)
            If Cal1.Visible = True Then Cal1.BringToFront()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does the same as the start handler. Only the remembered button differs, which steers
    ''' DateSelected to the end-date rules.
    ''' </summary>
    Private Sub pbCalEnd_Click(sender As System.Object, e As System.EventArgs) Handles pbCalEnd.Click
        _lastSelectedCalendarButton = sender

        Try
            Using calculator = New CalendarPositionCalculator(CType(sender, Control), Cal1)
                Cal1.Left = calculator.GetLeft()
                Cal1.Top = calculator.GetTop()
            End Using

            Cal1.Visible = Not Cal1.Visible
            Cal1.SelectionStart = CDate(Utility.AccountingTimeStamp.ToShortDateString)
            Cal1.SelectionEnd = CDate(Utility.AccountingTimeStamp.ToShortDateString)
            If Cal1.Visible = True Then Cal1.BringToFront()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cal1_DateSelected(sender As System.Object, e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

        Try
            'If a date later than today was selected, show a message and exit
            If e.Start > Utility.AccountingTimeStamp.Date Then
                MsgBox(m_sMsg_Please_select_a_history_d)
                Cal1.Visible = False
                Exit Sub
            End If

            ' Select Case True runs the first Case whose expression is True, which here is the
            ' branch for the button that opened the calendar.
            Select Case True
                Case _lastSelectedCalendarButton.Equals(pbCalStart)
                    ' A dragged range fills both boxes, whichever button was used.
                    If e.Start <> e.End Then
                        txtStartDate.Text = e.Start.ToShortDateString
                        txtEndDate.Text = e.End.ToShortDateString
                    ElseIf Not IsDate(txtEndDate.Text) OrElse e.Start <= CDate(txtEndDate.Text) Then
                        txtStartDate.Text = e.Start.ToShortDateString
                    End If

                    Cal1.Visible = False

                Case _lastSelectedCalendarButton.Equals(pbCalEnd)
                    If e.Start <> e.End Then
                        txtStartDate.Text = e.Start.ToShortDateString
                        txtEndDate.Text = e.End.ToShortDateString
                    ElseIf e.End >= CDate(txtStartDate.Text) Then
                        txtEndDate.Text = e.Start.ToShortDateString
                    Else
                        txtEndDate.Text = e.Start
                        txtStartDate.Text = e.Start
                    End If
                    Cal1.Visible = False

            End Select

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtStartDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtStartDate.Validating
        ' An empty box passes, but any other non-date text keeps focus in the box until it is
        ' corrected. An empty box then makes Refresh and Print do nothing.
        If Not (IsDate(txtStartDate.Text) Or txtStartDate.Text = "") Then
            MsgBox(m_sMsg_Invalid_start_date, , m_sMsg_Date_Error)
            e.Cancel = True
        End If
    End Sub

    Private Sub txtEndDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtEndDate.Validating
        ' Applies the same rule as the start box: empty or a valid date lets focus move on.
        If Not (IsDate(txtEndDate.Text) Or txtEndDate.Text = "") Then
            MsgBox(m_sMsg_Invalid_end_date, , m_sMsg_Date_Error)
            e.Cancel = True
        End If
    End Sub

    Private Sub pbPrint_MouseEnter(sender As System.Object, e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(sender As System.Object, e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    ''' <summary>
    ''' Fetches again with the current dates before printing, so the report and the grid show the
    ''' same rows. The report's range comes from StartDate and EndDate, while GenerateReport
    ''' receives the global default date for both of its date arguments.
    ''' </summary>
    Private Sub pbPrint_Click(sender As System.Object, e As System.EventArgs) Handles pbPrint.Click
        If IsDate(Trim(txtStartDate.Text)) AndAlso IsDate(Trim(txtEndDate.Text)) Then
            mdtResReasons = Supervisor.GetResReasonForStay(CDate(txtStartDate.Text), CDate(txtEndDate.Text))
            setupgrdReason()
            'print 
            Dim obj As New ReasonForStayRep
            obj.StartDate = CDate(Trim(txtStartDate.Text))
            obj.EndDate = CDate(Trim(txtEndDate.Text))
            obj.DataSource = mdtResReasons
            obj.ShowPrintDialog = True
            ' Shows the wait cursor only while the report is being generated.
            Cursor.Current = Cursors.WaitCursor
            obj.GenerateReport(Globals.VM_Date.gdatDefaultDate, Globals.VM_Date.gdatDefaultDate, Nothing)
            Cursor.Current = Cursors.Arrow
        End If
    End Sub

End Class
