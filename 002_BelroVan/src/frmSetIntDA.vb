' Loads one device-interface settings row into four text boxes, saves edits back through the
' shared SQL Server helper, and syncs reservations for a chosen date range while showing a
' progress bar. Load reads the audit date, fetches the settings table, fills the boxes and sets
' the default range: the first day of the previous month through the last day of the current
' month. One calendar control serves both date boxes, and iCalMode, set by whichever button opened
' it, decides which box a picked date goes into. The Leave handlers and the calendar handler check
' date format, start/end order and a one-year window either side of the audit date. Option Compare
' Text makes string comparisons in this file ignore case.
Option Compare Text

Imports BelroVan.Business

Public Class frmSetIntDA

    ''' <summary>
    ''' Message texts thrown as exception messages by the date checks below and shown to the user.
    ''' </summary>
    Public m_sMsg_Please_enter_valid_date As String = "Please enter valid date!"
    Public m_sMsg_To_Date_must_be_greater_than_From_Date As String = "To Date must be greater than From Date!"
    Public m_sMsg_From_Date_can_not_be_greater_than_To_Date As String = "From Date can not be greater than To Date!"
    Public m_sMsg_From_Date_can_only_go_back_one_year = "From Date can only go back 1 year!"
    Public m_sMsg_To_Date_can_only_go_ahead_one_year = "To Date can only go ahead 1 year!"

    ''' <summary>
    ''' Settings table from DeviceInterface; only row 0 is ever read or written.
    ''' </summary>
    Private mdtDevice_DA As New DataTable
    ''' <summary>
    ''' Which date box the shared calendar writes to; set by btnCal1 or btnCal2 before the calendar
    ''' is shown.
    ''' </summary>
    Private iCalMode As CalMode
    ''' <summary>
    ''' Audit date from Utility; the base for the default range and for the one-year window.
    ''' </summary>
    Private maDate As DateTime
    ''' <summary>
    ''' Bounds one year before and one year after maDate, used by the calendar limits and the Leave
    ''' checks.
    ''' </summary>
    Private mMinDate, mMaxDate As DateTime

    Private Sub frmSetIntDA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        lblProcessStatus.Text = ""

        maDate = Utility.GetAuditDate()

        mdtDevice_DA = DeviceInterface.GetDeviceInterface_DA().Tables(0)

        txtAuthID.Enabled = True
        txtAuthKey.Enabled = True
        txtURL.Enabled = True

        pbSave.Enabled = True
        txtEstablishmentID.Enabled = True

        ' sbFillScreen ignores its argument.
        sbFillScreen(-1)

        mMinDate = maDate.AddYears(-1)
        mMaxDate = maDate.AddYears(1)

        Cal1.MinDate = mMinDate
        Cal1.MaxDate = mMaxDate
        ' For January, Month - 1 would be 0, which DateTime rejects, so January wraps to December
        ' (1 + 11 = 12) of the previous year.
        If maDate.Month > 1 Then
            txtStartDate.Text = New DateTime(maDate.Year, maDate.Month - 1, 1).ToShortDateString
        Else
            txtStartDate.Text = New DateTime(maDate.Year - 1, maDate.Month + 11, 1).ToShortDateString
        End If
        ' DaysInMonth gives the last day of the audit month, e.g. 29 for February in a leap year.
        txtEndDate.Text = New DateTime(maDate.Year, maDate.Month, Date.DaysInMonth(maDate.Year, maDate.Month)).ToShortDateString
    End Sub

    Private Sub sbSaveData()
        ' Writes into the first row, so the table needs at least one row here; the URL is stored
        ' lower-cased.
        mdtDevice_DA.Rows(0)("ws_url") = txtURL.Text.ToLower
        mdtDevice_DA.Rows(0)("auth_id") = txtAuthID.Text
        mdtDevice_DA.Rows(0)("auth_key") = txtAuthKey.Text
        mdtDevice_DA.Rows(0)("establishment_id") = txtEstablishmentID.Text

        globals.SQLServer.UpdateByDataTable(mdtDevice_DA, "")

        ' Marks the row as unchanged once the update has run.
        mdtDevice_DA.AcceptChanges()

        ' Re-runs Load to re-read the table from the database and refill the boxes; this also
        ' resets both date boxes to the default range.
        frmSetIntDA_Load(Nothing, Nothing)
    End Sub

    Private Sub sbFillScreen(ByVal iVal As Integer)
        ' A missing or empty table leaves the boxes as they are.
        If IsNothing(mdtDevice_DA) = False AndAlso mdtDevice_DA.Rows.Count > 0 Then
            With mdtDevice_DA.Rows(0)
                ' DBNull columns show as empty text.
                If IsDBNull(.Item("ws_url")) = True Then
                    txtURL.Text = String.Empty
                Else
                    txtURL.Text = CType(.Item("ws_url"), String)
                End If

                If IsDBNull(.Item("auth_id")) = True Then
                    txtAuthID.Text = String.Empty
                Else
                    txtAuthID.Text = CType(.Item("auth_id"), String)
                End If

                If IsDBNull(.Item("auth_key")) = True Then
                    txtAuthKey.Text = String.Empty
                Else
                    txtAuthKey.Text = CType(.Item("auth_key"), String)
                End If

                If IsDBNull(.Item("establishment_id")) = True Then
                    txtEstablishmentID.Text = String.Empty
                Else
                    txtEstablishmentID.Text = CType(.Item("establishment_id"), String)
                End If
            End With
        End If
    End Sub

    Private Sub pbSave_MouseEnter(sender As Object, e As EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub

    Private Sub pbSave_MouseLeave(sender As Object, e As EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub

    Private Sub pbSave_Click(sender As Object, e As EventArgs) Handles pbSave.Click
        ' Only the employee with ID 1 can save; for anyone else the click does nothing and shows
        ' no message.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            sbSaveData()
        End If
    End Sub

    Private Sub pbProcess_MouseEnter(sender As Object, e As EventArgs) Handles pbProcess.MouseEnter
        pbProcess.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbProcess_C")
    End Sub

    Private Sub pbProcess_MouseLeave(sender As Object, e As EventArgs) Handles pbProcess.MouseLeave
        pbProcess.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbProcess_G")
    End Sub

    Private Enum CalMode
        startDate
        endDate
    End Enum

    Private Sub btnCal1_Click(sender As Object, e As EventArgs) Handles btnCal1.Click
        Try

            iCalMode = CalMode.startDate

            ' Places the calendar beside the start box; btnCal2 uses Top 86 to sit beside the end
            ' box.
            Cal1.Top = 61
            Cal1.Left = 155

            If IsDate(txtStartDate.Text) Then
                Cal1.SelectionStart = CType(txtStartDate.Text, DateTime)
                Cal1.SelectionEnd = CType(txtStartDate.Text, DateTime)
            Else
                ' If the box does not hold a date, the selection falls back to the first day of
                ' the previous month through the last day of the current month.
                Cal1.SelectionStart = New DateTime(maDate.Year, maDate.Month, 1).AddMonths(-1)
                Cal1.SelectionEnd = New DateTime(maDate.Year, maDate.Month, Date.DaysInMonth(maDate.Year, maDate.Month))
            End If

            ' The calendar's visibility toggles, so a second click hides it. Clicking the other
            ' date button while the calendar is showing also hides it, although the mode still
            ' switches.
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then Cal1.BringToFront()

        Catch ex As Exception
            MessageBox.Show(ex.Message, ex.GetType.ToString)
        End Try
    End Sub

    Private Sub btnCal2_Click(sender As Object, e As EventArgs) Handles btnCal2.Click
        Try

            iCalMode = CalMode.endDate

            Cal1.Top = 86
            Cal1.Left = 155

            If IsDate(txtEndDate.Text) Then
                Cal1.SelectionStart = CType(txtEndDate.Text, DateTime)
                Cal1.SelectionEnd = CType(txtEndDate.Text, DateTime)
            Else
                Cal1.SelectionStart = New DateTime(maDate.Year, maDate.Month, 1).AddMonths(-1)
                Cal1.SelectionEnd = New DateTime(maDate.Year, maDate.Month, Date.DaysInMonth(maDate.Year, maDate.Month))
            End If

            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then Cal1.BringToFront()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Cal1_DateSelected(sender As Object, e As DateRangeEventArgs) Handles Cal1.DateSelected
        ' Keeps the current texts so the catch can restore both boxes if a check throws.
        Dim sTxtStart As String = txtStartDate.Text
        Dim sTxtEnd As String = txtEndDate.Text

        Try
            Select Case iCalMode
                Case CalMode.startDate
                    ' AndAlso binds tighter than Or, so this reads (end set AndAlso pick <= end)
                    ' Or end empty. Example: the end box holds the 10th and the 12th is picked, so
                    ' this fails, the next branch sets both boxes to the 12th and focus moves to
                    ' the end box. End text that is not a date throws in CType and is restored by
                    ' the catch.
                    If txtEndDate.Text <> "" AndAlso e.Start <= CType(txtEndDate.Text, DateTime) Or txtEndDate.Text = "" Then
                        txtStartDate.Text = e.Start.ToShortDateString
                        txtStartDate.Focus()
                    ElseIf txtEndDate.Text <> "" AndAlso CType(txtEndDate.Text, DateTime) < e.Start Then
                        txtStartDate.Text = e.Start.ToShortDateString
                        txtEndDate.Text = e.Start.ToShortDateString
                        txtEndDate.Focus()
                    ElseIf txtStartDate.Text <> "" AndAlso IsDate(txtStartDate.Text) AndAlso CType(txtStartDate.Text, DateTime) < mMinDate Then
                        Throw New Exception(m_sMsg_From_Date_can_only_go_back_one_year)
                    End If

                Case CalMode.endDate
                    ' Same precedence as the start case: (start set AndAlso pick >= start) Or
                    ' start empty. A pick before the start date moves both boxes to the picked
                    ' date.
                    If txtStartDate.Text <> "" AndAlso e.End >= CType(txtStartDate.Text, DateTime) Or txtStartDate.Text = "" Then
                        txtEndDate.Text = e.End.ToShortDateString
                        txtEndDate.Focus()
                    ElseIf txtStartDate.Text <> "" AndAlso CType(txtStartDate.Text, DateTime) > e.Start Then
                        txtStartDate.Text = e.End.ToShortDateString
                        txtEndDate.Text = e.End.ToShortDateString
                        txtStartDate.Focus()
                    ElseIf txtEndDate.Text <> "" AndAlso IsDate(txtEndDate.Text) AndAlso CType(txtEndDate.Text, DateTime) > mMaxDate Then
                        Throw New Exception(m_sMsg_To_Date_can_only_go_ahead_one_year)
                    End If

            End Select
            ' Reached only without an exception, so after a failed check the calendar stays open.
            Cal1.Visible = False

        Catch ex As Exception
            MsgBox(ex.Message)
            txtStartDate.Text = sTxtStart
            txtEndDate.Text = sTxtEnd
        End Try
    End Sub

    Private Sub txtStartDate_Leave(sender As Object, e As EventArgs) Handles txtStartDate.Leave
        Try
            If txtStartDate.Text <> "" AndAlso IsDate(txtStartDate.Text) = False Then
                Throw New Exception(m_sMsg_Please_enter_valid_date)
            End If
            ' This order check only runs when the end box holds a valid date.
            If txtEndDate.Text <> "" AndAlso IsDate(txtEndDate.Text) AndAlso CType(txtEndDate.Text, DateTime) < CType(txtStartDate.Text, DateTime) Then
                Throw New Exception(m_sMsg_From_Date_can_not_be_greater_than_To_Date)
            End If
            If CType(txtStartDate.Text, DateTime) < mMinDate Then
                Throw New Exception(m_sMsg_From_Date_can_only_go_back_one_year)
            End If
        Catch ex As Exception
            ' Puts focus back on the start box before showing the message.
            txtStartDate.Focus()
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtEndDate_Leave(sender As Object, e As EventArgs) Handles txtEndDate.Leave
        Try
            If txtEndDate.Text <> "" AndAlso IsDate(txtEndDate.Text) = False Then
                Throw New Exception(m_sMsg_Please_enter_valid_date)
            End If
            If txtStartDate.Text <> "" AndAlso IsDate(txtStartDate.Text) AndAlso CType(txtEndDate.Text, DateTime) < CType(txtStartDate.Text, DateTime) Then
                Throw New Exception(m_sMsg_To_Date_must_be_greater_than_From_Date)
            End If
            ' The end date cannot pass mMaxDate, one year after the audit date.
            If CType(txtEndDate.Text, DateTime) > mMaxDate Then
                Throw New Exception(m_sMsg_To_Date_can_only_go_ahead_one_year)
            End If
        Catch ex As Exception
            txtEndDate.Focus()
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub pbProcess_Click(sender As Object, e As EventArgs) Handles pbProcess.Click
        Dim msgBoxText As String = "Sync Reservations"

        ' Both boxes must parse as dates before the confirmation prompt is shown.
        If Not IsDate(txtStartDate.Text) OrElse Not IsDate(txtEndDate.Text) Then
            MsgBox(m_sMsg_Please_enter_valid_date)
            Exit Sub
        End If

        ' vbDefaultButton2 makes No the default button, so pressing Enter cancels the sync.
        If MsgBox("Are you sure you wish to Sync all reservations from '" & txtStartDate.Text & "' to '" & txtEndDate.Text & "' to Digital Alchemy?", vbYesNo + vbDefaultButton2, msgBoxText) = MsgBoxResult.Yes Then
            lblProcessStatus.Text = "Processing ..."

            ' The round trip through the short date string drops any time of day, leaving
            ' midnight.
            Dim startDate As DateTime = CType(txtStartDate.Text, DateTime).ToShortDateString()
            Dim endDate As DateTime = CType(txtEndDate.Text, DateTime).ToShortDateString()
            ' Wraps the form's progress bar in a proxy so the sync can report progress through
            ' IProgressBar.
            Dim progressBar As [Shared].Contracts.IProgressBar = New ProgressBarProxy(prgSyncProcess)

            ' The completion message and the reset below run only after this call returns.
            DigitalAlchemy.SyncReservations(startDate, endDate, progressBar)

            MsgBox("Process Complete!", vbOKOnly, msgBoxText)

            lblProcessStatus.Text = ""
            ' Resets the bar to zero and repaints it so the cleared state shows at once.
            prgSyncProcess.Value = 0
            prgSyncProcess.Refresh()
        End If
    End Sub

End Class
