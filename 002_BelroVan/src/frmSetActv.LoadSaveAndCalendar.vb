Option Compare Text

Imports BelroVan.Business
Imports C1.Win.C1FlexGrid

Partial Public Class frmSetActv
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        RaiseEvent LoadMDIChild(Me, e)
    End Sub
#End Region

#Region " Module-Level Variables"

    'the calendar controls can be called from different places in this form, 
    'because of this, a indicator switch is used to determine which calendar control is pop-uped

#End Region

#Region "Form Events"

    Private Sub frmSetActv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        mblnFormLoad = True
        Try
            ' Going through the short date string drops the time part, so maDate is midnight of
            ' the accounting date.
            maDate = CDate(Utility.AccountingTimeStamp.ToShortDateString())

            Call LoadComboBoxes() 'load all necessary lookup items

            Call SetupActvGrid()

            'check if there is no activity
            If mdtActivities.Rows.Count = 0 Then
                'just put a disabled message 
                EnableControls(False)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' The Catch above handles every error, so this always runs and the load flag never stays
        ' set after loading.
        mblnFormLoad = False
    End Sub

    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click

        Try
            'first, validate data enterd on the right hand side of the form
            Call ValidateData()
            If mblnValidated Then
                sbSaveData()
                'refresh the grid with just saved data and safe edit here.
                If mblnRecordSaved Then
                    SetupActvGrid()
                    mblnRecordSaved = False
                    grdActivities.Enabled = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

#End Region

#Region " Initialization Methods"
    Private Sub LoadComboBoxes()

        Try
            'load the combo for account codes
            marrAcctCodes = Utility.BuildComboArray("AccountingCode", "Description", _
                "AcctCodeID", "AcctCode", "", "GuestLedger = 1 And AcctTypeID = 1 And IsDebit = 1 And Active = 1", "AcctCode", True)
            ' A blank first entry with ID -1 stands for no selection; the other combos use the
            ' same convention.
            marrAcctCodes.Insert(0, New ComboArray("", -1))
            cboAccountingCode.DataSource = marrAcctCodes
            cboAccountingCode.ValueMember = "ID"
            cboAccountingCode.DisplayMember = "Description"
            AddHandler cboAccountingCode.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

            'build the arraylist for charge type
            marrChargeType = Utility.BuildComboArray("ActivityChargeType", "Description", _
                    "ActivityChargeTypeID", "", "", "", "Description", True)
            marrChargeType.Insert(0, New ComboArray("", -1))
            cboChargeType.DataSource = marrChargeType
            cboChargeType.ValueMember = "ID"
            cboChargeType.DisplayMember = "Description"
            AddHandler cboChargeType.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

            'build the araylist for frequency
            marrFrequency = Utility.BuildComboArray("ActivityFrequency", "Description", _
                    "ActivityFrequencyID", "", "", "", "Description", True)
            marrFrequency.Insert(0, New ComboArray("", -1))
            cboFrequency.DataSource = marrFrequency
            cboFrequency.ValueMember = "ID"
            cboFrequency.DisplayMember = "Description"

            'load the comboboxes for time of day
            Dim itHourIndex, itMinuteIndex As Integer
            'starting with a blank line
            marrActvTime = New ArrayList
            marrActvTime.Insert(0, New ComboArray("", -1))

            'for 12 AM then 1 AM to 11 AM
            For itHourIndex = 12 To 12 Step 1
                For itMinuteIndex = 0 To 55 Step 5
                    marrActvTime.Add(itHourIndex.ToString("00") & ":" & itMinuteIndex.ToString("00") & " AM")
                Next
            Next
            For itHourIndex = 1 To 11 Step 1
                For itMinuteIndex = 0 To 55 Step 5
                    marrActvTime.Add(itHourIndex.ToString("00") & ":" & itMinuteIndex.ToString("00") & " AM")
                Next
            Next
            'then 12 PM to 11 PM
            For itHourIndex = 12 To 12 Step 1
                For itMinuteIndex = 0 To 55 Step 5
                    marrActvTime.Add(itHourIndex.ToString("00") & ":" & itMinuteIndex.ToString("00") & " PM")
                Next
            Next
            For itHourIndex = 1 To 11 Step 1
                For itMinuteIndex = 0 To 55 Step 5
                    marrActvTime.Add(itHourIndex.ToString("00") & ":" & itMinuteIndex.ToString("00") & " PM")
                Next
            Next
            'fill in the comboBoxes with
            If Not marrActvTime Is Nothing AndAlso marrActvTime.Count > 0 Then
                ' Each combo gets its own copy of the array, so all ten time lists hold the same
                ' entries.
                cboStartTime.Items.AddRange(marrActvTime.ToArray())
                cboStartTime2.Items.AddRange(marrActvTime.ToArray())
                cboStartTime3.Items.AddRange(marrActvTime.ToArray())
                cboStartTime4.Items.AddRange(marrActvTime.ToArray())
                cboStartTime5.Items.AddRange(marrActvTime.ToArray())

                cboEndTime.Items.AddRange(marrActvTime.ToArray())
                cboEndTime2.Items.AddRange(marrActvTime.ToArray())
                cboEndTime3.Items.AddRange(marrActvTime.ToArray())
                cboEndTime4.Items.AddRange(marrActvTime.ToArray())
                cboEndTime5.Items.AddRange(marrActvTime.ToArray())
            End If

            'set up key functions for these combos
            AddHandler cboFrequency.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
            AddHandler cboStartTime2.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
            AddHandler cboStartTime3.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
            AddHandler cboStartTime4.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
            AddHandler cboStartTime5.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
            AddHandler cboEndTime.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
            AddHandler cboEndTime2.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
            AddHandler cboEndTime3.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
            AddHandler cboEndTime4.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
            AddHandler cboEndTime5.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
            'fill in the duration combo
            For itMinuteIndex = 1 To 60
                ' Durations are two-digit strings from 01 to 60, not numbers.
                cboRevDuration.Items.Add(itMinuteIndex.ToString("00"))
            Next
            AddHandler cboRevDuration.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

            ' The unit texts are copied into the lists at this moment, so they must already be
            ' set; changing the fields later does not change the lists.
            cboMinRentalPeriod.Items.AddRange(New Object() {"", m_sMsg_Mins, m_sMsg_UC_HR})
            cboAddlIncrement.Items.AddRange(New Object() {"", m_sMsg_Mins, m_sMsg_UC_HR})

            'set the key down for each combo
            AddHandler cboMinRentalPeriod.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
            AddHandler cboAddlIncrement.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
#End Region

#Region " Calendar "

    Private Sub btnCal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal1.Click
        Try
            'keep original date value if user changes mind and press esc
            mstrOrgStartDate = txtStartDate.Text
            iCalMode = CalMode.StartDate
            'positionate the calendar
            Using objCalendarPositionCalculator As New CalendarPositionCalculator(CType(sender, Control), Cal1)
                Cal1.Top = CInt(objCalendarPositionCalculator.GetTop)
                Cal1.Left = CInt(objCalendarPositionCalculator.GetLeft)
            End Using
            If Trim(txtStartDate.Text) <> "" AndAlso IsDate(txtStartDate.Text) Then
                Cal1.SetDate(CDate(txtStartDate.Text))
            Else
                Cal1.SetDate(maDate.Date)
            End If
            ' A second click on the same button hides the calendar again.
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.BringToFront()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnCal2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal2.Click
        Try
            'keep original date value if user changes mind and press esc
            mstrOrgEndDate = txtEndDate.Text
            iCalMode = CalMode.EndDate
            'positionate the calendar
            Using objCalendarPositionCalculator As New CalendarPositionCalculator(CType(sender, Control), Cal1)
                Cal1.Top = CInt(objCalendarPositionCalculator.GetTop)
                Cal1.Left = CInt(objCalendarPositionCalculator.GetLeft)
            End Using
            If Trim(txtEndDate.Text) <> "" AndAlso IsDate(txtEndDate.Text) Then
                Cal1.SetDate(CDate(txtEndDate.Text))
            Else
                ' With no valid end date the calendar opens on tomorrow, one day after the start
                ' default, matching the rule that the end must follow the start.
                Cal1.SetDate(maDate.Date.AddDays(1))
            End If
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.BringToFront()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Cal1_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

        Dim date_Now As Date = Utility.AccountingTimeStamp.Date

        Try
            Select Case iCalMode
                Case CalMode.StartDate
                    ' A range selection sets both boxes from one pick, whichever button opened the
                    ' calendar; the two modes differ only for a single day.
                    If e.Start <> e.End Then
                        'if date selected is actually a weekend / holiday / multi-day range
                        'to display the first day of selection
                        If Not mblnAddNew AndAlso e.Start < date_Now Then 'in update mode, start date can not be earlier than current
                            txtStartDate.Text = date_Now.ToShortDateString()
                        Else
                            ' In add mode, and in update mode when the pick is not in the past,
                            ' the start text is left alone if the box is read-only; the clamp to
                            ' today above writes it either way.
                            If Not txtStartDate.ReadOnly Then
                                txtStartDate.Text = e.Start.ToShortDateString()
                            End If
                        End If
                        If Not mblnAddNew AndAlso e.End <= date_Now Then 'in update mode, end date can not be earlier than tomorrow
                            txtEndDate.Text = DateAdd(DateInterval.Day, 1, date_Now).ToShortDateString()
                        Else
                            txtEndDate.Text = e.End.ToShortDateString()
                        End If
                    Else
                        ' A single click in update mode on today or any earlier day puts today in
                        ' the start box.
                        If Not mblnAddNew AndAlso e.Start <= date_Now Then 'in update mode, startdate can not be earlier than current
                            txtStartDate.Text = date_Now.ToShortDateString()
                        Else
                            txtStartDate.Text = e.Start.ToShortDateString()
                        End If
                    End If
                Case CalMode.EndDate

                    If e.Start <> e.End Then
                        'if date selected is actually a weekend / holiday / multi-day range
                        'to display the first day of selection
                        If Not mblnAddNew AndAlso e.Start < date_Now Then 'in update mode, start date can not be earlier than current
                            txtStartDate.Text = date_Now.ToShortDateString()
                        Else
                            If Not txtStartDate.ReadOnly Then
                                txtStartDate.Text = e.Start.ToShortDateString()
                            End If
                        End If
                        If Not mblnAddNew AndAlso e.End <= date_Now Then 'in update mode, end date can not be earlier than tomorrow
                            txtEndDate.Text = DateAdd(DateInterval.Day, 1, date_Now).ToShortDateString()
                        Else
                            txtEndDate.Text = e.End.ToShortDateString()
                        End If
                    Else
                        ' A single click in update mode on today or earlier puts tomorrow in the
                        ' end box, so the end stays after a start of today.
                        If Not mblnAddNew AndAlso e.End <= date_Now Then 'in update mode, end date can not be earlier than tomorrow
                            txtEndDate.Text = DateAdd(DateInterval.Day, 1, date_Now).ToShortDateString()
                        Else
                            txtEndDate.Text = e.End.ToShortDateString()
                        End If
                    End If

            End Select

            'validate the dates input
            ValidateDates(True)

        Catch ex As Exception

            'set the dates back
            If iCalMode = CalMode.StartDate Then
                ' On a failed pick the stored activity row wins over the text saved when the
                ' calendar opened; that saved text is used only when the row is missing or has no
                ' date.
                If mdtActivity.Rows.Count > 0 AndAlso Not IsDBNull(mdtActivity.Rows(0)("startdate")) Then
                    txtStartDate.Text = CDate(mdtActivity.Rows(0)("startdate")).ToShortDateString()
                Else
                    txtStartDate.Text = Me.mstrOrgStartDate
                End If
            End If
            If iCalMode = CalMode.EndDate Then
                If mdtActivity.Rows.Count > 0 AndAlso Not IsDBNull(mdtActivity.Rows(0)("endDate")) Then
                    txtEndDate.Text = CDate(mdtActivity.Rows(0)("endDate")).ToShortDateString()
                Else
                    txtEndDate.Text = Me.mstrOrgEndDate
                End If
            End If

            MsgBox(ex.Message)
        Finally
            ' Runs on success and failure alike, so the calendar never stays open after a pick and
            ' focus goes back to the box being edited.
            Cal1.Visible = False
            Select Case iCalMode
                Case CalMode.StartDate
                    txtStartDate.Focus()
                Case CalMode.EndDate
                    txtEndDate.Focus()
            End Select
        End Try

    End Sub

    Private Sub ValidateDates(Optional ByVal blnNoMsgBox As Boolean = False)

        ' Today comes from the accounting timestamp, not the machine clock, so every date rule
        ' follows the accounting day.
        Dim date_Now As Date = Utility.AccountingTimeStamp.Date
        Dim intMaxReservedCount As Integer

        'check if this is an update mode, in update mode, need to find out if any resevation exists
        'if exist, can NOT change dates
        If Not mblnAddNew Then
            'retrieve again the max reserved count, which may have been updated by user action in on-site tab
            intMaxReservedCount = Activity.GetMaxReservedCountForActv(m_intActivityID)
        End If

        ' An empty box skips every check for that date; only text that is present must parse as a
        ' date.
        If txtStartDate.Text <> "" Then
            If Not IsDate(txtStartDate.Text) Then
                Throw New Exception(Me.m_sMsg_Invalid_startdate_Date)
            Else
                'check if start date is >= date_Now
                If mblnAddNew Then
                    ' Only new activities are held to start today or later; an existing one may
                    ' keep a start in the past.
                    If CDate(txtStartDate.Text).Date < date_Now.Date Then
                        Throw New Exception(Me.m_sMsg_startdate_Date_can_not_be_less_than_Today)
                    End If
                End If
                ' With reservations on file the start date may move earlier but never later:
                ' DateDiff returns old start minus new start in days, so new 05/12 against old
                ' 05/10 gives -2 and is rejected.
                If Not mblnAddNew AndAlso mdtActivity.Rows.Count > 0 AndAlso DateDiff(DateInterval.Day, CDate(txtStartDate.Text), CDate(mdtActivity.Rows(0)("startDate"))) < 0 AndAlso intMaxReservedCount > 0 Then
                    Throw New Exception(Me.m_sMsg_Can_not_change_the_dates_as_active_reserva)
                End If
            End If
        End If

        If txtEndDate.Text <> "" Then
            If Not IsDate(txtEndDate.Text) Then
                Throw New Exception(Me.m_sMsg_Invalid_enddate_Date)
            Else
                If mblnAddNew Then
                    ' A new activity may not end before today; an end of today still fails the
                    ' check against the start below.
                    If CDate(txtEndDate.Text).Date < date_Now Then
                        Throw New Exception(Me.m_sMsg_enddate_Date_must_be_greater_than_or_equal)
                    End If
                End If
                If txtStartDate.Text <> "" Then
                    If CDate(txtStartDate.Text).Date >= CDate(txtEndDate.Text).Date Then
                        Throw New Exception(Me.m_sMsg_enddate_Date_must_be_greater_than_the_star)
                    End If
                End If

                ' The end date may move later but never earlier once reservations exist: new 05/18
                ' against old 05/20 gives DateDiff 2, which is rejected, so a booked range can
                ' only widen.
                If Not mblnAddNew AndAlso mdtActivity.Rows.Count > 0 AndAlso DateDiff(DateInterval.Day, CDate(txtEndDate.Text), CDate(mdtActivity.Rows(0)("EndDate"))) > 0 AndAlso intMaxReservedCount > 0 Then
                    Throw New Exception(Me.m_sMsg_Can_not_change_the_dates_as_active_reserva)
                End If
            End If
        End If

        ' Equal start and end dates are rejected here too, so the end must be at least one day
        ' after the start.
        If txtStartDate.Text <> "" AndAlso txtEndDate.Text <> "" Then
            If CDate(txtEndDate.Text) <= CDate(txtStartDate.Text) Then
                Throw New Exception(Me.m_sMsg_startdate_Date_must_be_less_than_the_endda)
            End If
        End If

    End Sub

#End Region


End Class
