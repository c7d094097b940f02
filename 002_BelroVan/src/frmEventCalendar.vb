' Shows and edits one day's events in a grid, reading the event calendar table through
' Globals.Tables and writing changes back to it. The caller sets GroupID, Arrival, Departure,
' ReadOnlyMode and the Arrival switch properties before the form loads. OnLoad loads every event
' row once and filters a DataView to the day in txtEventDate. When GroupID is positive or the form
' is read-only, it also filters to that group and keeps the day between Arrival and Departure.
' Every date change (buttons, text box, calendar) goes through RefreshGridEvents, which refilters
' the view and rebuilds the group drop-down. Pending edits are saved by pbSave or when the form
' closes.
Option Compare Text

Imports BelroVan.Business

Public Class frmEventCalendar
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Business.Globals.Translate.TranslateForm(Me)

    End Sub
#End Region

#Region " Constants "
    ''' <summary>
    ''' Public fields holding the user-facing captions and message text; handlers read them when
    ''' they run, so changing one before it is shown changes what appears.
    ''' </summary>
    Public m_sMsg_Enter_Time_Format As String = "Please Enter time in hh:mm am/pm format"
    Public m_sMsg_Invalid_Data As String = "Invalid Data"
    Public m_sMsg_Error As String = "Error"

    Public m_sMsg_After_Insert As String = "After Insert"
    Public m_sMsg_Only_Dates As String = "Only dates allowed"
    Public m_sMsg_Col_Update As String = "After_Col_Update"
    Public m_sMsg_Caught_Ex As String = "Caught exception"
    Public m_sMsg_Enter_Date As String = "Please enter valid Date"
    Public m_sMsg_Invalid_Date As String = "Event Date must be between Arrival and Departure, Please select another!"
    Public m_sMsg_Event_Cal As String = "Event Calendar"
    Public m_sMsg_Caption_Time As String = "TIME"
    Public m_sMsg_Caption_Event As String = "EVENT"
    Public m_sMsg_Caption_Group As String = "GROUP"

#End Region
    Private mdtEvents As DataTable
    Private mdvEvents As DataView
    Private m_dtGroup As DataTable
    Private m_dvGroup As DataView
    Private mblnReadOnly As Boolean = False
    ''' <summary>
    ''' Zero means all groups; a positive value restricts the filter, locks the group column and
    ''' stamps new rows with this group.
    ''' </summary>
    Private mintGroupID As Integer = 0
    Private mdArrival As Date
    Private mdDeparture As Date
    ''' <summary>
    ''' Together with mdArrivalDate_Switch this holds a pending arrival date that btnPrevDate_Click
    ''' copies into mdArrival once, then clears; other range checks use mdArrival as it stands until
    ''' that click.
    ''' </summary>
    Private mblnArrival_Switch As Boolean = False
    Private mdArrivalDate_Switch As Date
    ''' <summary>
    ''' The initializer copies the text once, when the instance is constructed; a later change to
    ''' m_sMsg_Invalid_Date does not reach this field.
    ''' </summary>
    Private mstrDateErr As String = m_sMsg_Invalid_Date
#Region " Properties "
    Public Property Arrival_Switch() As Boolean
        Get
            Return mblnArrival_Switch
        End Get
        Set(ByVal Value As Boolean)
            mblnArrival_Switch = Value
        End Set
    End Property

    Public Property ArrivalDate_Switch() As Date
        Get
            Return mdArrivalDate_Switch
        End Get
        Set(ByVal Value As Date)
            mdArrivalDate_Switch = Value
        End Set
    End Property


    Public Property ReadOnlyMode() As Boolean
        Get
            Return mblnReadOnly
        End Get
        Set(ByVal Value As Boolean)
            mblnReadOnly = Value
        End Set
    End Property

    Public Property GroupID() As Integer
        Get
            Return mintGroupID
        End Get
        Set(ByVal Value As Integer)
            mintGroupID = Value
        End Set
    End Property

    Public Property Arrival() As Date
        Get
            Return mdArrival
        End Get
        Set(ByVal Value As Date)
            mdArrival = Value
        End Set
    End Property

    Public Property Departure() As Date
        Get
            Return mdDeparture
        End Get
        Set(ByVal Value As Date)
            mdDeparture = Value
        End Set
    End Property
#End Region

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)

        'get data
        Me.Text = m_sMsg_Event_Cal
        ' Editing is allowed only for a supervisor or employee 1, and only when the form is not
        ' read-only; the Else branch leaves grdEvents.Enabled as the designer set it.
        If (Globals.VM_EmpLogIn.Supervisor Or Globals.VM_EmpLogIn.EmployeeID = 1) And Not Me.mblnReadOnly Then
            Me.pbSave.Visible = True
            Me.grdEvents.AllowAddNew = True
            Me.grdEvents.AllowUpdate = True
            Me.grdEvents.Enabled = True
            Me.grdEvents.AllowDelete = True
        Else
            Me.grdEvents.AllowAddNew = False
            Me.pbSave.Visible = False
            Me.grdEvents.AllowUpdate = False
            Me.grdEvents.AllowDelete = False
        End If

        If mblnReadOnly OrElse mintGroupID > 0 Then
            ' Implicit Date-to-String conversion; the filter below parses the text back with
            ' CDate, so both steps use the current culture.
            txtEventDate.Text = mdArrival
            ' The whole table is loaded once; changing days only changes the view's filter, so
            ' unsaved edits on other days stay in mdtEvents until saved.
            mdtEvents = Globals.Tables.EventCalendarInf(" ORDER BY EventDate, EventTime")
            mdvEvents = mdtEvents.DefaultView
            ' The date is written month/day/two-digit-year with the invariant culture, the form
            ' DataView expressions expect between # signs, whatever the user's culture.
            mdvEvents.RowFilter = "Eventdate = #" & CDate(txtEventDate.Text).ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture) & "# AND GroupID = " & mintGroupID
        Else
            txtEventDate.Text = Utility.AccountingTimeStamp.Date.ToShortDateString
            mdtEvents = Globals.Tables.EventCalendarInf(" ORDER BY EventDate, EventTime")
            mdvEvents = mdtEvents.DefaultView
            mdvEvents.RowFilter = "Eventdate = #" & CDate(txtEventDate.Text).ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture) & "#"
        End If
        ' Sorting by EventTime shows each day's events in time order.
        mdvEvents.Sort = "EventTime"
        SetUpGrid()
        ' Runs after both branches, so the save button starts hidden; pending edits are still
        ' written back in OnClosed.
        Me.pbSave.Visible = False
        MyBase.OnLoad(e)

    End Sub

    ''' <summary>
    ''' Columns are addressed by position: 2 is the time, 3 the event name and 4 the group. The
    ''' handlers below use the same indexes, so a change to the table's column order breaks them.
    ''' </summary>
    Private Sub SetUpGrid()
        If mdtEvents Is Nothing Then
            Exit Sub
        End If
        With grdEvents
            .DataSource = mdvEvents
            .RowHeight = 35  'set Row height for the grid to accomodate wordrap in EventName
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .BackColor = Utility.GridBkgrColor
            .Splits(0).ColumnCaptionHeight = 25
            .Splits(0).DisplayColumns(0).Visible = False ' GroupID
            .Splits(0).DisplayColumns(1).Visible = False ' EventDate
            .Splits(0).DisplayColumns(2).Width = 75
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Columns(2).Caption = m_sMsg_Caption_Time    'Event Time
            .Columns(2).NumberFormat = "hh:mm tt"
            .Columns(2).EnableDateTimeEditor = False
            .Splits(0).DisplayColumns(3).Width = 300
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
            .Splits(0).DisplayColumns(3).Style.WrapText = True
            .Columns(3).Caption = m_sMsg_Caption_Event   ' Event Name
            .Columns(3).DataWidth = 100
            .Splits(0).DisplayColumns(4).Width = 200
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

            ' With a fixed group the group column is locked and shown as plain text; otherwise it
            ' becomes a drop-down list of the groups Combo_Populate loads.
            If mblnReadOnly OrElse mintGroupID > 0 Then
                .Splits(0).DisplayColumns(4).Locked = True
                .Splits(0).DisplayColumns(4).DropDownList = False
                .Columns(4).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.Normal
            Else
                .Splits(0).DisplayColumns(4).DropDownList = True
                .Columns(4).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            End If
            ' Translate makes the cell show a ValueItem's DisplayValue (the group name) for the
            ' stored value.
            .Columns(4).ValueItems.Translate = True
            .Columns(4).Caption = m_sMsg_Caption_Group   ' Group ID
            .Columns(4).DataWidth = 100

            ' Combo_Populate parses txtEventDate, so the text box must already hold a valid date
            ' here.
            Combo_Populate()
        End With

    End Sub

    Private Sub RefreshGridEvents()
        Dim sFilter As String = "Eventdate = #" & CDate(txtEventDate.Text).ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture) & "#"
        If mblnReadOnly OrElse mintGroupID > 0 Then
            sFilter = "Eventdate = #" & CDate(txtEventDate.Text).ToString("MM/dd/yy", Globalization.CultureInfo.InvariantCulture) & "# AND GroupID = " & mintGroupID
        End If
        ' Clearing first means the next assignment always changes the value, even when sFilter
        ' matches the current filter.
        mdvEvents.RowFilter = ""
        mdvEvents.RowFilter = sFilter
        mdvEvents.Sort = "EventTime"
        grdEvents.Refresh()
        ' The drop-down is rebuilt because the set of groups staying on the shown day changes with
        ' the date.
        Combo_Populate()
    End Sub
    Private Sub grdEvents_AfterInsert(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEvents.AfterInsert
        Try
            ' A new row takes the shown date so it still passes the view's date filter; an
            ' unparsable date is reported instead.
            grdEvents.Columns("EventDate").Text = CDate(txtEventDate.Text).ToShortDateString
            grdEvents.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, m_sMsg_After_Insert)
        End Try
    End Sub
    Private Sub grdEvents_AfterColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdEvents.AfterColEdit

    End Sub
    Private Sub grdEvents_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdEvents.BeforeColUpdate

        Try

            ' Only the time column is checked. Non-empty text is parsed with CDate and rewritten
            ' as a short time; an empty time passes here and is rejected later in BeforeUpdate.
            Select Case e.ColIndex
                Case 2     ' Validate Time for Event Time cell
                    If grdEvents.Columns("EventTime").Text <> "" Then
                        grdEvents.Columns("EventTime").Text = FormatDateTime(CDate(grdEvents.Columns("EventTime").Text), DateFormat.ShortTime)
                        grdEvents.Columns("EventDate").Text = CDate(txtEventDate.Text).ToShortDateString
                    End If

            End Select
        Catch ex As Exception
            ' A parse failure cancels the cell update, so the user stays in the cell with the old
            ' value kept.
            e.Cancel = True
            MsgBox(m_sMsg_Enter_Time_Format, MsgBoxStyle.Information, m_sMsg_Invalid_Data)
        End Try

    End Sub
    Private Sub grdEvents_AfterColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdEvents.AfterColUpdate
        Try
            Select Case e.ColIndex
                Case 2, 3
                    ' With a fixed group, editing the time or name stamps the row with
                    ' mintGroupID, so new rows match the GroupID part of the filter.
                    If ((grdEvents.Columns(2).Text <> "") Or (grdEvents.Columns(3).Text <> "")) And mintGroupID > 0 Then
                        grdEvents.Columns(4).Text = mintGroupID
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, m_sMsg_Col_Update)
        End Try
    End Sub

    Private Sub btnNextDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNextDate.Click
        If mblnReadOnly OrElse mintGroupID > 0 Then
            ' In group or read-only mode the day cannot move past Departure; otherwise it moves
            ' freely.
            If CDate(txtEventDate.Text).AddDays(1) > mdDeparture Then
                MsgBox(mstrDateErr)
                Exit Sub
            End If
        End If
        txtEventDate.Text = CDate(txtEventDate.Text).AddDays(1)
        RefreshGridEvents()
    End Sub

    Private Sub btnPrevDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevDate.Click
        ' The pending arrival date is applied here, before the lower bound is checked.
        If mblnArrival_Switch Then
            mdArrival = mdArrivalDate_Switch
            mblnArrival_Switch = False
        End If
        If mblnReadOnly OrElse mintGroupID > 0 Then
            If CDate(txtEventDate.Text).AddDays(-1) < mdArrival Then
                MsgBox(mstrDateErr)
                Exit Sub
            End If
        End If
        txtEventDate.Text = CDate(txtEventDate.Text).AddDays(-1)
        RefreshGridEvents()
    End Sub

    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click
        Try
            ' UpdateData first commits the cell being edited, so GetChanges sees it.
            grdEvents.UpdateData()
            If Not mdtEvents.GetChanges Is Nothing Then
                Globals.Tables.Update(mdtEvents)
                ' AcceptChanges runs only after a successful Update, so saved rows are not sent
                ' again. If Update throws, the changes stay pending and are retried on the next
                ' save or on close.
                mdtEvents.AcceptChanges()
            End If
        Catch ex As Exception
            MsgBox(m_sMsg_Caught_Ex & ": " & ex.Message)
        End Try
    End Sub

    Private Sub pbSave_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        ' The hover image and the normal image are both looked up through the translation service.
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbcapSave_B")
    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbcapSave_G")
    End Sub

    Private Sub pbClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbcapClose_B")
    End Sub

    Private Sub pbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbcapClose_G")
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbClose.Click
        Me.Close()
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        Try
            ' Same save sequence as pbSave_Click, so leaving the form does not drop unsaved edits.
            grdEvents.UpdateData()
            If Not mdtEvents.GetChanges Is Nothing Then
                Globals.Tables.Update(mdtEvents)
                mdtEvents.AcceptChanges()
            End If
        Catch ex As Exception
            MsgBox(m_sMsg_Caught_Ex & ": " & ex.Message)
        End Try
        MyBase.OnClosed(e)
    End Sub

    Private Sub txtEventDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEventDate.Validated
        ' Runs only when Validating did not cancel; it normalizes the text to a short date and
        ' shows that day.
        txtEventDate.Text = CDate(txtEventDate.Text).ToShortDateString
        RefreshGridEvents()
    End Sub

    Private Sub txtEventDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEventDate.Validating
        Try
            ' Normalizing first means an unparsable entry throws into the Catch. In group or
            ' read-only mode the range check is inclusive: Arrival and Departure themselves are
            ' allowed.
            txtEventDate.Text = CDate(txtEventDate.Text).ToShortDateString
            If mblnReadOnly OrElse mintGroupID > 0 Then
                If (CDate(txtEventDate.Text) < mdArrival) OrElse (CDate(txtEventDate.Text) > mdDeparture) Then
                    MsgBox(mstrDateErr, MsgBoxStyle.Exclamation, Me.m_sMsg_Invalid_Data)
                    e.Cancel = True
                End If
            End If

        Catch ex As Exception
            MsgBox(m_sMsg_Enter_Date, MsgBoxStyle.Exclamation, m_sMsg_Invalid_Data)
            ' Cancelling keeps focus in the text box until a valid date is entered.
            e.Cancel = True
        End Try
    End Sub

    Private Sub txtEventDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEventDate.KeyDown
        ' Enter and Tab run the validation handler directly with a fresh CancelEventArgs. A cancel
        ' there only blocks the refresh; it does not hold focus.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Tab Then
            Dim oArgs As New System.ComponentModel.CancelEventArgs
            txtEventDate_Validating(txtEventDate, oArgs)
            If Not oArgs.Cancel Then RefreshGridEvents()
        End If
    End Sub

    Private Sub Combo_Populate()
        If mintGroupID > 0 Then
            ' The SQL condition keeps groups whose stay covers the shown date, and only
            ' mintGroupID when it is set. The date text comes from Globals.VM_Date.ToSql.
            m_dtGroup = Globals.Tables.GroupForEventsList(" where '" & Globals.VM_Date.ToSql(CDate(txtEventDate.Text)) & "' between ArrivalDate AND DepartureDate AND GroupID = " & mintGroupID & " ORDER By GroupID")
        Else
            m_dtGroup = Globals.Tables.GroupForEventsList(" where '" & Globals.VM_Date.ToSql(CDate(txtEventDate.Text)) & "' between ArrivalDate AND DepartureDate ORDER By GroupID")
        End If

        With grdEvents
            ' List rebuilt from scratch: a blank entry with value "0" comes first, so rows with
            ' group 0 show an empty cell. Each group then follows as its name over its ID held as
            ' text.
            .Columns(4).ValueItems.Values.Clear()
            Dim vi0 As New C1.Win.C1TrueDBGrid.ValueItem
            .Columns(4).ValueItems.Values.Add(vi0)
            vi0.DisplayValue = ""
            vi0.Value = CStr(0)

            Dim oRow As DataRow

            For Each oRow In m_dtGroup.Rows
                Dim vi As New C1.Win.C1TrueDBGrid.ValueItem
                .Columns(4).ValueItems.Values.Add(vi)
                vi.DisplayValue = CStr(oRow("GroupName"))
                vi.Value = CStr(CInt(oRow("GroupID")))
            Next
        End With
    End Sub

    Private Sub grdEvents_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdEvents.BeforeUpdate
        Try
            ' A row with no time is refused. The group cell is cleared, and throwing sends control
            ' into the Catch, which cancels the row update and shows the time-format message.
            If grdEvents.Columns(2).Text = "" Then
                grdEvents.Columns(4).Text = ""
                Throw New Exception(m_sMsg_Error)
            End If
        Catch ex As Exception
            e.Cancel = True
            MsgBox(m_sMsg_Enter_Time_Format, MsgBoxStyle.Information, m_sMsg_Invalid_Data)
        End Try
    End Sub

    Private Sub btnCal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal1.Click
        Try
            ' The calendar opens on the text box date, or on today when the text is not a date.
            If IsDate(txtEventDate.Text) Then
                Cal1.SelectionStart = CDate(txtEventDate.Text)
                Cal1.SelectionEnd = CDate(txtEventDate.Text)
            Else
                Cal1.SelectionStart = Date.Today
                Cal1.SelectionEnd = Date.Today
            End If
            ' The button toggles the calendar; Tag records which button opened it.
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.Tag = CType(sender, Button).Name
                Cal1.BringToFront()
            End If
        Catch ex As Exception
            MsgBox(ex.Message & ", " & ex.Source)
        End Try
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateChanged
        Try
            ' In group or read-only mode a day outside Arrival to Departure is refused: the
            ' calendar closes and the shown day stays the same.
            If mblnReadOnly OrElse mintGroupID > 0 Then
                If e.Start < mdArrival Then
                    MsgBox(mstrDateErr)
                    Cal1.Visible = False
                    Exit Sub
                End If
                If e.Start > mdDeparture Then
                    MsgBox(mstrDateErr)
                    Cal1.Visible = False
                    Exit Sub
                End If
            End If
            Cal1.Visible = False
            ' An accepted day goes through the same refresh path as the other date controls.
            txtEventDate.Text = e.Start.ToShortDateString
            RefreshGridEvents()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
