' Drives two grids on the reservation form: an activity-detail grid that pages through the stay by
' date, and a reservation-deposit grid. LoadActivityDetails reads the start date from txtSDDate,
' fetches rows through Activity.GetActivityDetails and captions one column per day. The four arrow
' handlers move txtSDDate, then call LoadActivityDetails(True) so that the date they chose is not
' reset. txtSDDate, mdBeginDate, maArrayDateCol and mdtLookupActivityDetails are shared between
' these methods. LoadDepositDetail masks card data in the deposit table, binds it, translates
' status codes and lays out the columns. Option Compare Text makes the string comparisons below
' case-insensitive, including the date-text checks and the status Select Case.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports ElectronicLocks.Common
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Shared.Contracts.InputModels
Imports C1.Win.C1FlexGrid

Partial Public Class frmFroRes
	Inherits System.Windows.Forms.Form

    '----------------------
    'ACTIVITY DETAIL TAB
    '----------------------
    '----------------------
    'RES DEPOSIT TAB
    '----------------------
    '----------------------
    'PRIVATE VARIABLES
    '----------------------
    'VM-MMR 152 Convert to View
    'VM-MMR 143 Remove Message MMR 143

    ''' <summary>
    ''' Fills the activity grid from the start date in txtSDDate up to departure. Pass True when
    ''' txtSDDate has already been set, as the arrow handlers do. Any exception is
    ''' swallowed and leaves the grid unbound.
    ''' </summary>
    Public Sub LoadActivityDetails(ByVal blnSkipSettingDate As Boolean)
        Try
            Dim iNumDayAdded, iCounter As Integer
            Dim dArrivalDate As Date
            iNumDayAdded = 0

            'VM-930 Activity: Activity Detail tab position is affected
            grdActivityDetails.DataSource = Nothing

            ' maDate is the accounting date, not the system clock, and it serves as "today" when
            ' choosing the first column.
            maDate = Utility.AccountingTimeStamp.Date

            ' With a blank start and arrival today or later, the grid starts at arrival. With
            ' arrival in the past, it starts at today even if txtSDDate already held a date:
            ' arrival the 3rd and today the 5th gives the 5th. A non-blank start with a future
            ' arrival is kept.
            If blnSkipSettingDate = False Then
                If (txtSDDate.Text.Trim = "") And DateDiff(DateInterval.Day, CDate(txtArrival.Text), maDate) <= 0 Then
                    'VM-MMR 12 Activity Detail First Column
                    txtSDDate.Text = txtArrival.Text
                ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), maDate) > 0 Then
                    txtSDDate.Text = maDate.ToShortDateString
                End If
            End If

            ' Despite its name, dArrivalDate is the start date from txtSDDate; a blank or
            ' unparsable value throws and ends the method through the outer Catch.
            dArrivalDate = CDate(txtSDDate.Text.Trim)
            mdBeginDate = dArrivalDate
            Try
                ' Days from start to departure, e.g. start the 10th and departure the 15th gives
                ' 5; if departure does not parse it stays 0. It bounds the fetch and later the
                ' visible columns.
                iNumDayAdded = DateDiff(DateInterval.Day, dArrivalDate, CDate(txtDeparture.Text))
            Catch ex As Exception
                'just do nothing
            End Try


            'VM-MMR 152 Convert to View
            'VM-MMR 143 Remove Message
            mdtLookupActivityDetails = Activity.GetActivityDetails(dArrivalDate, m_intActivityID, iNumDayAdded)
            Call SetupGridStyles()

            With grdActivityDetails
                'VM-506 Gridlines
                .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
                .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
                .Styles.Highlight.BackColor = Color.FromArgb(59, 136, 200)
                .Styles.Highlight.ForeColor = Color.White
                .Styles.Search.BackColor = Color.FromArgb(59, 136, 200)
                .Styles.Search.ForeColor = Color.White
                .Styles.EmptyArea.BackColor = Color.White
                .AllowSorting = AllowSortingEnum.None
                ' When no rows come back, the grid stays unbound from the earlier reset and no
                ' headers or columns are touched.
                If Not mdtLookupActivityDetails Is Nothing AndAlso mdtLookupActivityDetails.Rows.Count > 0 Then
                    .DataSource = mdtLookupActivityDetails

                    ' The first four columns get localized header text in row 0; the day columns
                    ' get theirs from the loop below.
                    grdActivityDetails.Item(0, 0) = m_sMsg_0x040bf094_ACTV_DETAIL_ID  '"Activity Detail ID"
                    grdActivityDetails.Item(0, 1) = m_sMsg_0x456144d4_ACTV_ID   '"Activity ID"
                    grdActivityDetails.Item(0, 2) = m_sMsg_0x476508f5_START_TIME   '"Start"
                    grdActivityDetails.Item(0, 3) = m_sMsg_0x1a650d91_END_TIME   '"End"
                    ' Sized to the column count so an index matches a grid column; slots below
                    ' miColBegin keep the default date.
                    ReDim maArrayDateCol(.Cols.Count - 1)
                    'VM-MMR 136 - Activity Detail - All columns are showing instead of first 14 day columns
                    For iCounter = miColBegin To .Cols.Count - 1
                        .Cols.Item(iCounter).Width = 70
                        ' Headers come from mdBeginDate, which is set to the date passed to
                        ' GetActivityDetails. Column miColBegin + n shows mdBeginDate + n days,
                        ' e.g. with miColBegin 4 and mdBeginDate the 10th, column 6 is the 12th.
                        .Cols.Item(iCounter).Caption = Globals.VM_Date.FmtDayMonth(DateAdd(DateInterval.Day, (iCounter - miColBegin), mdBeginDate))
                        maArrayDateCol(iCounter) = DateAdd(DateInterval.Day, (iCounter - miColBegin), mdBeginDate)
                    Next

                    For iCounter = miColBegin To .Cols.Count - 1
                        ' Row 1 of each day column gets the abbreviated weekday name for that
                        ' column's date, in the current culture.
                        grdActivityDetails.Item(1, iCounter) = Format(DateAdd(DateInterval.Day, (iCounter - miColBegin), mdBeginDate), "ddd")
                    Next

                    ' The two ID columns are hidden; the two time columns show hours, minutes and
                    ' AM/PM.
                    .Cols(0).Visible = False
                    .Cols(1).Visible = False
                    .Cols(2).Format = "hh:mm tt"
                    .Cols(2).Width = 78
                    .Cols(3).Format = "hh:mm tt"
                    .Cols(3).Width = 78

                    For iCounter = 0 To .Cols.Count - 1
                        .Cols(iCounter).AllowEditing = False
                        ' Columns past iNumDayAdded + 4 are hidden, so with iNumDayAdded 5 the
                        ' last visible column is 9.
                        If iCounter > iNumDayAdded + 4 Then
                            .Cols(iCounter).Visible = False
                        End If
                    Next
                    .Cols(2).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(3).TextAlign = TextAlignEnum.CenterCenter
                    For iCounter = miColBegin To .Cols.Count - 1
                        .Cols(iCounter).TextAlign = TextAlignEnum.CenterCenter
                        .Cols(iCounter).TextAlignFixed = TextAlignEnum.CenterCenter
                    Next
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves the start back seven days; it does nothing when the start text equals the arrival
    ''' text, or when the stay is seven days or less. If arrival or departure fails to parse, the
    ''' length check is skipped.
    ''' </summary>
    Private Sub pbArrowLL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbArrowLL.Click
        Dim DueDate As Date
        If txtSDDate.Text.Trim = txtArrival.Text.Trim Then
            Exit Sub
        Else
            Try
                If DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text)) <= 7 Then Exit Sub
            Catch ex As Exception
            End Try

            DueDate = Utility.AccountingTimeStamp.Date
            ' A blank start falls back to the same arrival-or-today rule as LoadActivityDetails.
            If txtSDDate.Text = "" Then
                If (txtSDDate.Text.Trim = "") And DateDiff(DateInterval.Day, CDate(txtArrival.Text), DueDate) <= 0 Then
                    'VM-MMR 12 Activity Detail First Column
                    txtSDDate.Text = txtArrival.Text
                ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), DueDate) > 0 Then
                    txtSDDate.Text = DueDate.ToShortDateString
                End If
            Else
                ' Steps back seven only if the result is still after arrival; otherwise it clamps
                ' to arrival, or to today when arrival is past. Arrival the 1st and start the 12th
                ' gives the 5th; start the 6th gives the 1st.
                If DateDiff(DateInterval.Day, CDate(txtArrival.Text), DateAdd(DateInterval.Day, -7, CDate(txtSDDate.Text))) > 0 Then
                    txtSDDate.Text = DateAdd(DateInterval.Day, -7, CDate(txtSDDate.Text)).ToShortDateString
                Else
                    If DateDiff(DateInterval.Day, CDate(txtArrival.Text), DueDate) <= 0 Then
                        'VM-MMR 12 Activity Detail First Column
                        txtSDDate.Text = txtArrival.Text
                    ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), DueDate) > 0 Then
                        txtSDDate.Text = DueDate.ToShortDateString
                    End If
                End If
            End If

            ' LoadActivityDetails also sets mdBeginDate from txtSDDate, so the two agree.
            mdBeginDate = CDate(txtSDDate.Text)
            Call LoadActivityDetails(True)
        End If
    End Sub

    ''' <summary>
    ''' Moves the start back one day; it does nothing for stays of thirteen days or less.
    ''' </summary>
    Private Sub pbArrowL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbArrowL.Click
        'VM-MMR 12 Activity Detail First Column

        Try
            If DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text)) <= 13 Then Exit Sub
        Catch ex As Exception
        End Try

        Dim dDueDate As Date
        dDueDate = Utility.AccountingTimeStamp.Date

        If txtSDDate.Text = "" Then
            If (txtSDDate.Text.Trim = "") And DateDiff(DateInterval.Day, CDate(txtArrival.Text), dDueDate) <= 0 Then
                'VM-MMR 12 Activity Detail First Column
                txtSDDate.Text = txtArrival.Text
            ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), dDueDate) > 0 Then
                txtSDDate.Text = dDueDate.ToShortDateString
            End If
        Else
            ' The new start is never earlier than the later of arrival and today. With today the
            ' 8th, arrival the 1st and start the 8th, the day before is past, so the start stays
            ' the 8th; with start the 12th it becomes the 11th.
            If DateDiff(DateInterval.Day, CDate(txtArrival.Text), DateAdd(DateInterval.Day, -1, CDate(txtSDDate.Text))) <= 0 Then
                'VM-MMR 12 Activity Detail First Column
                If DateDiff(DateInterval.Day, CDate(txtArrival.Text), dDueDate) <= 0 Then
                    txtSDDate.Text = txtArrival.Text
                ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), dDueDate) > 0 Then
                    txtSDDate.Text = dDueDate.ToShortDateString
                End If
            ElseIf DateDiff(DateInterval.Day, DateAdd(DateInterval.Day, -1, CDate(txtSDDate.Text)), dDueDate) <= 0 Then
                txtSDDate.Text = DateAdd(DateInterval.Day, -1, CDate(txtSDDate.Text)).ToShortDateString
            Else
                txtSDDate.Text = dDueDate.ToShortDateString
            End If
        End If

        mdBeginDate = CDate(txtSDDate.Text)
        Call LoadActivityDetails(True)
    End Sub

    ''' <summary>
    ''' Moves the start forward one day; it does nothing for stays of thirteen days or less.
    ''' </summary>
    Private Sub pbArrowR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbArrowR.Click
        Try
            If DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text)) <= 13 Then Exit Sub
        Catch ex As Exception
        End Try
        Dim DueDate As Date
        DueDate = Utility.AccountingTimeStamp.Date
        If txtSDDate.Text = "" Then
            If (txtSDDate.Text.Trim = "") And DateDiff(DateInterval.Day, CDate(txtArrival.Text), DueDate) <= 0 Then
                'VM-MMR 12 Activity Detail First Column
                txtSDDate.Text = txtArrival.Text
            ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), DueDate) > 0 Then
                txtSDDate.Text = DueDate.ToShortDateString
            End If
        Else
            ' If the next day reaches departure, the start becomes the departure text itself.
            ' Departure the 20th and start the 19th gives the 20th; start the 15th gives the 16th.
            If DateDiff(DateInterval.Day, DateAdd(DateInterval.Day, 1, CDate(txtSDDate.Text)), CDate(txtDeparture.Text)) <= 0 Then
                txtSDDate.Text = txtDeparture.Text
            ElseIf DateDiff(DateInterval.Day, DateAdd(DateInterval.Day, 1, CDate(txtSDDate.Text)), CDate(txtDeparture.Text)) > 0 Then
                txtSDDate.Text = DateAdd(DateInterval.Day, 1, CDate(txtSDDate.Text)).ToShortDateString
            Else
                txtSDDate.Text = txtDeparture.Text
            End If
        End If

        mdBeginDate = CDate(txtSDDate.Text)
        Call LoadActivityDetails(True)
    End Sub

    ''' <summary>
    ''' Moves the start forward seven days; it does nothing when the start text equals departure or
    ''' the stay is seven days or less.
    ''' </summary>
    Private Sub pbArrowRR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbArrowRR.Click
        If txtSDDate.Text.Trim = txtDeparture.Text.Trim Then
            Exit Sub
        Else
            Try
                If DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text)) <= 7 Then Exit Sub
            Catch ex As Exception
            End Try

            'VM-MMR 132 Activity Pressing Next button
            Dim DueDate As Date
            DueDate = Utility.AccountingTimeStamp.Date
            ' A blank start jumps straight to departure.
            If txtSDDate.Text = "" Then
                txtSDDate.Text = txtDeparture.Text
            ElseIf CInt(DateDiff(DateInterval.Day, DateAdd(DateInterval.Day, 7, CDate(txtSDDate.Text)), CDate(txtDeparture.Text))) > 0 Then
                txtSDDate.Text = DateAdd(DateInterval.Day, 7, CDate(txtSDDate.Text)).ToShortDateString
            End If
            mdBeginDate = CDate(txtSDDate.Text)
            Call LoadActivityDetails(True)
        End If
    End Sub

#Region "PopulateDetailsOnDeposit"
    ''' <summary>
    ''' Changes the rows of the shared deposit table in place before binding, so the dataset holds
    ''' the masked and translated values afterwards.
    ''' </summary>
    Public Sub LoadDepositDetail()
        Dim MyRowDeposit As DataRow
        With grdDeposit
            For Each MyRowDeposit In mdsFroRes.Tables("vw_VM_ResAdvDeposit").Rows
                'CREDIT CARD display only the last 4 digits.
                If CStr(MyRowDeposit.Item("Account Info")).IndexOf(" ") = -1 Then
                    If CStr(MyRowDeposit.Item("Account Info")).Length > 16 Then
                        MyRowDeposit.Item("Account Info") = Utility.GetCCMask(Globals.Crypto2011.DecryptData(CStr(MyRowDeposit.Item("Account Info"))), 4, "X", True, 4)
                    End If
                End If
            Next

            ' Binding comes after masking so the grid never gets the decrypted text.
            .DataSource = mdsFroRes.Tables("vw_VM_ResAdvDeposit")
            'change status to description
            With mdsFroRes.Tables("vw_VM_ResAdvDeposit")
                ' Only DEPOSIT, REFUND and FORFEIT are replaced with localized text; any other
                ' status stays unchanged.
                For i As Integer = 0 To mdsFroRes.Tables("vw_VM_ResAdvDeposit").Rows.Count - 1
                    Select Case .Rows(i).Item("Status")
                        Case "DEPOSIT"
                            .Rows(i).Item("Status") = m_sMsg_0x4004a7c4_DEPOSIT    'DEPOSIT
                        Case "REFUND"
                            .Rows(i).Item("Status") = m_sMsg_0x056131a4_REFUND   'REFUND
                        Case "FORFEIT"
                            .Rows(i).Item("Status") = m_sMsg_0x42a621c4_FORFEIT    'FORFEIT
                    End Select
                Next
            End With

            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter

            'VM-MMR 107 Reservation Deposit Tab
            .Cols(0).Width = 15
            ' The layout indexes columns 0 to 8 by position, so it depends on the view's column
            ' order. Column 1 takes the short date format, column 2 short time ("t"), column 6
            ' currency ("c"), and columns from 9 on are hidden.
            .Cols(1).Width = 85
            .Cols(1).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(2).Width = 70
            .Cols(2).Format = "t"
            .Cols(3).Width = 70
            .Cols(4).Width = 40
            .Cols(5).Width = 70
            .Cols(6).Width = 110
            .Cols(6).Format = "c"
            .Cols(7).Width = 157
            .Cols(8).Width = 168
            For i As Integer = 9 To .Cols.Count - 1
                .Cols(i).Visible = False
            Next

            .AllowEditing = False
        End With

        ' The button shows only when the license flag and the logged-in employee's Supervisor flag
        ' are both true.
        If Globals.LicenseKey.CRZalriTro2 AndAlso Globals.VM_EmpLogIn.Supervisor Then
            btnViewBWTransID.Visible = True
        Else
            btnViewBWTransID.Visible = False
        End If
    End Sub
#End Region


End Class
