' Validates the departure date and the allocation-drop settings on the group form, and keeps the
' allocation-drop date box in step with them. The departure check compares the new date with
' mdatOrigDeparture and asks the business layer about active reservations and plan-code
' availability before it allows the change. The drop-code combo and the drop-days box both check
' their input against the audit date and the stay dates. Both then call Validating_DropDate, which
' writes the derived date to txtAllocationDrop. The form-level fields they share (original dates,
' audit date, group code, new-group and Fall 2013 flags) must be loaded before these handlers run.
Option Compare Text
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Winforms.SharedPresentationServices
Imports BelroVan.Shared.Contracts
Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region "   Constants"
#End Region

#Region "   Class Variables"
#End Region

    ''' <summary>
    ''' Accepts or denies a change of departure date for a group whose allocation rows are loaded; a
    ''' denied change puts the original date back and keeps focus in the box.
    ''' </summary>
    Private Sub txtDeparture_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDeparture.Validating

        ' Nothing is checked for blank or non-date text, or when no GroupAllocation rows exist
        ' yet, so new or unloaded groups pass freely.
        If txtDeparture.Text <> "" AndAlso IsDate(txtDeparture.Text) Then
            If Not mdsFroResGro Is Nothing Then
                If mdsFroResGro.Tables.Count <> 0 Then
                    If mdsFroResGro.Tables("GroupAllocation").Rows.Count <> 0 Then
                        Try
                            ' Shortening the stay frees the nights from the new departure up to
                            ' the night before the old one, so any active reservation in that
                            ' range blocks it.
                            If CDate(txtDeparture.Text).Date < mdatOrigDeparture Then
                                ' For example, an original departure of the 20th moved to the 17th
                                ' checks the 17th through the 19th.
                                If BelroVan.Business.Reservation.CheckActiveReservation(miGroupAllocationID, CDate(txtDeparture.Text).Date, mdatOrigDeparture.AddDays(-1).Date) Then
                                    txtDeparture.Text = mdatOrigDeparture
                                    e.Cancel = True
                                    ' The exception is caught by this method's own Catch, which
                                    ' shows the text; e.Cancel keeps the user in the box.
                                    Throw New Exception(m_sMsg_There_are_Active_Reservat + vbCrLf + m_sMsg_Change_request_denied)
                                End If
                            ElseIf CDate(txtDeparture.Text).Date > mdatOrigDeparture Then
                                ' Lengthening the stay is only checked under this license flag and
                                ' with a valid arrival date; otherwise it is accepted without
                                ' checks.
                                If Globals.LicenseKey.CRZalriTro2 AndAlso txtArrival.Text <> "" AndAlso IsDate(txtArrival.Text) Then
                                    If TwoWay.IsGroupPlanCodeAvail(miGroupAllocationID, CDate(txtArrival.Text).Date, CDate(txtDeparture.Text).Date) = False Then
                                        ' The plan code is missing for the new range, and
                                        ' reservations inside the current stay would be affected,
                                        ' so the change is refused outright.
                                        If BelroVan.Business.Reservation.CheckActiveReservation(miGroupAllocationID, CDate(txtArrival.Text).Date, mdatOrigDeparture) Then
                                            e.Cancel = True
                                            txtDeparture.Text = mdatOrigDeparture
                                            txtDeparture.Focus()
                                            txtDeparture.Select(0, txtDeparture.TextLength)
                                            Throw New Exception(m_sMsg_There_are_Active_Reservat + vbCrLf + m_sMsg_Change_request_denied)
                                        Else
                                            ' DefaultButton2 makes No the default answer, so
                                            ' pressing Enter denies the change.
                                            If MsgBox(m_sMsg_This_date_change_will_req, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                                ' Only set when the user accepts the change, marking
                                                ' that the whole allocation is to be dropped.
                                                mblnDropAll = True
                                                If MsgBox(m_sMsg_Do_you_want_to_change_the_arrival, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                                    ' Shifts arrival to keep the original stay length,
                                                    ' e.g. original 10th to 14th (4 days) with new
                                                    ' departure 20th gives arrival 16th.
                                                    txtArrival.Text = DateAdd(DateInterval.Day, -DateDiff(DateInterval.Day, mdatOrigArrival, mdatOrigDeparture), CDate(txtDeparture.Text))
                                                End If
                                            Else
                                                e.Cancel = True
                                                txtDeparture.Text = mdatOrigDeparture
                                                txtDeparture.Focus()
                                                txtDeparture.Select(0, txtDeparture.TextLength)
                                                Throw New Exception(m_sMsg_Group_Plan_Code_not_avail + vbCrLf + m_sMsg_Change_request_denied)
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        Catch ex As Exception
                            ' Runs for denials and for any error from the business calls; a
                            ' changed arrival is put back so both dates match the stored
                            ' allocation again.
                            If txtArrival.Text <> "" AndAlso CDate(txtArrival.Text) <> mdatOrigArrival Then
                                txtArrival.Text = mdatOrigArrival
                            End If
                            MsgBox(ex.Message)
                            mblnValidDates = False
                        End Try
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks a newly chosen drop code against the audit and stay dates, recomputes the drop date,
    ''' then shows or hides the days box and calendar button for that code.
    ''' </summary>
    Private Sub cboAllocDropCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAllocDropCode.SelectionChangeCommitted
        Dim intAllocDropDays As Integer
        ' The checks apply only to existing groups under the license flag with two valid dates;
        ' every other case goes straight to recomputing and the display rules.
        If mbNewGroup = False Then
            If Globals.LicenseKey.CRZalriTro2 Then
                If txtArrival.Text <> "" AndAlso txtDeparture.Text <> "" AndAlso IsDate(txtArrival.Text) AndAlso IsDate(txtDeparture.Text) Then
                    ' A blank days box counts as zero days.
                    If String.IsNullOrWhiteSpace(txtAllocDropDays.Text) = True Then
                        intAllocDropDays = 0
                    Else
                        intAllocDropDays = CInt(txtAllocDropDays.Text)
                    End If
                    If mblnIsFall2013Groups Then
                        ' For Fall 2013 groups with a 4-character or empty code, codes 0 and 1
                        ' clamp the days instead of rejecting the choice.
                        If (mstrGroupCode.Length = 4) OrElse (mstrGroupCode.Length = 0) Then
                            Select Case cboAllocDropCode.SelectedIndex
                                Case 0, 1
                                    ' A drop date before the audit date is reset to zero days.
                                    If CDate(txtArrival.Text).AddDays(-1 * intAllocDropDays).Date < mdatAuditDate.Date Then
                                        txtAllocDropDays.Text = "0"
                                    ElseIf CDate(txtArrival.Text).AddDays(-1 * intAllocDropDays).Date > CDate(txtDeparture.Text) Then
                                        txtAllocDropDays.Text = CStr(DateDiff(DateInterval.Day, CDate(txtDeparture.Text), CDate(txtArrival.Text)))
                                    Else
                                        txtAllocDropDays.Text = intAllocDropDays.ToString()
                                    End If
                            End Select

                            If txtAllocDropDays.Text = "" Then
                                txtAllocDropDays.Text = CStr(DateDiff(DateInterval.Day, CDate(txtDeparture.Text), CDate(txtArrival.Text)))
                            End If
                            ' Skips the rejection checks and the days-box rules below for these
                            ' groups.
                            GoTo skipvalidation
                        End If
                    End If


                    Select Case cboAllocDropCode.SelectedIndex
                        Case 0
                            ' Code 0 drops a number of days before arrival, so it is rejected when
                            ' that date is on or before the audit date, e.g. arrival 15th, 5 days,
                            ' audit 10th.
                            If mdatAuditDate >= CDate(txtArrival.Text).AddDays(-1 * intAllocDropDays).Date Then
                                MsgBox(m_sMsg_Alloc_Drop_Code_is_invali)
                                ' Setting SelectedIndex in code does not raise
                                ' SelectionChangeCommitted, so this revert does not run the
                                ' handler again.
                                cboAllocDropCode.SelectedIndex = intAllocDropCodeOrig
                            End If
                        Case 1
                            If mdatAuditDate = CDate(txtArrival.Text).Date Then
                                MsgBox(m_sMsg_Alloc_Drop_Code_is_invali)
                                cboAllocDropCode.SelectedIndex = intAllocDropCodeOrig
                            End If
                        Case 2
                            If mdatAuditDate = CDate(txtDeparture.Text).Date Then
                                MsgBox(m_sMsg_Alloc_Drop_Code_is_invali)
                                cboAllocDropCode.SelectedIndex = intAllocDropCodeOrig
                            End If
                        Case 3
                            ' Code 3 counts days forward from the audit date, so the result must
                            ' not fall after departure.
                            If mdatAuditDate.AddDays(intAllocDropDays).Date > CDate(txtDeparture.Text).Date Then
                                MsgBox(m_sMsg_Alloc_Drop_Code_is_invali)
                                cboAllocDropCode.SelectedIndex = intAllocDropCodeOrig
                            End If
                    End Select

                    ' Only codes 0 and 3 use a day count; the others force it to zero.
                    Select Case cboAllocDropCode.SelectedIndex
                        Case 0, 3
                            txtAllocDropDays.Enabled = True
                            If txtAllocDropDays.Text = "" Then
                                txtAllocDropDays.Text = "0"
                            End If
                        Case Else
                            txtAllocDropDays.Text = "0"
                            txtAllocDropDays.Enabled = False
                    End Select
                End If
            End If
        End If
skipvalidation:
        ' Runs on every path, so the shown drop date always follows the final code and days.
        Validating_DropDate()
        If mblnIsFall2013Groups Then
            ' New groups in the Fall 2013 set also take this lighter rule, where only codes 0 and
            ' 1 change the controls.
            If mbNewGroup OrElse (mstrGroupCode.Length = 4) OrElse (mstrGroupCode.Length = 0) Then
                Select Case cboAllocDropCode.SelectedIndex
                    Case 0, 1
                        txtAllocDropDays.Enabled = False
                        btnCalAllocDrop.Enabled = True
                    Case Else
                        'Do Nothing
                End Select
            Else
                Select Case cboAllocDropCode.SelectedIndex
                    Case 0
                        txtAllocDropDays.Enabled = False
                        btnCalAllocDrop.Enabled = True
                    Case 1
                        txtAllocDropDays.Text = "0"
                        txtAllocDropDays.Enabled = False
                        btnCalAllocDrop.Enabled = False
                    Case 2
                        txtAllocDropDays.Enabled = False
                        btnCalAllocDrop.Enabled = False
                    Case 3
                        txtAllocDropDays.Enabled = True
                        btnCalAllocDrop.Enabled = False
                    Case Else
                        'Do Nothing
                End Select
            End If

        Else
            Select Case cboAllocDropCode.SelectedIndex
                Case 0
                    txtAllocDropDays.Enabled = False
                    btnCalAllocDrop.Enabled = True
                Case 1
                    txtAllocDropDays.Text = "0"
                    txtAllocDropDays.Enabled = False
                    btnCalAllocDrop.Enabled = False
                Case 2
                    txtAllocDropDays.Enabled = False
                    btnCalAllocDrop.Enabled = False
                Case 3
                    txtAllocDropDays.Enabled = True
                    btnCalAllocDrop.Enabled = False
                Case Else
                    'Do Nothing
            End Select
        End If
        ' A disabled control is also hidden, so users only see the inputs the current code uses.
        txtAllocDropDays.Visible = txtAllocDropDays.Enabled
        btnCalAllocDrop.Visible = btnCalAllocDrop.Enabled

    End Sub

    ''' <summary>
    ''' Rechecks a typed day count when focus leaves the box, restores miOriginal_AllocDropDays if
    ''' the result is out of range, then recomputes the drop date.
    ''' </summary>
    Private Sub txtAllocDropDays_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAllocDropDays.Leave
        Try
            If mblnIsFall2013Groups Then
                If mbNewGroup OrElse (mstrGroupCode.Length = 4) OrElse (mstrGroupCode.Length = 0) Then
                    If txtAllocDropDays.Text = "" Then
                        txtAllocDropDays.Text = "0"
                    End If
                    ' Only the lower bound is checked here: arrival minus the days may not fall
                    ' before the audit date.
                    If DateAdd(DateInterval.Day, -1 * CInt(txtAllocDropDays.Text), CDate(txtArrival.Text)) < mdatAuditDate Then
                        MsgBox(Me.m_sMsg_Date_must_be_greater_than)
                        txtAllocDropDays.Text = miOriginal_AllocDropDays.ToString
                    End If
                    ' Skips the per-code checks, as the combo handler does for these groups.
                    GoTo skipvalidation
                End If
            End If


            If txtAllocDropDays.Text = "" Then
                txtAllocDropDays.Text = "0"
            End If
            Select Case cboAllocDropCode.SelectedIndex
                Case 0
                    txtAllocDropDays.Enabled = True
                    ' A drop date equal to the audit date passes here, since the test is strictly
                    ' before.
                    If DateAdd(DateInterval.Day, -1 * CInt(txtAllocDropDays.Text), CDate(txtArrival.Text)) < mdatAuditDate Then
                        MsgBox(Me.m_sMsg_Date_must_be_greater_than)
                        txtAllocDropDays.Text = miOriginal_AllocDropDays.ToString
                    End If
                Case 3
                    txtAllocDropDays.Enabled = True
                    ' Code 3 counts forward from the audit date; e.g. audit 10th plus 6 days with
                    ' departure 14th is rejected.
                    If DateAdd(DateInterval.Day, CInt(txtAllocDropDays.Text), mdatAuditDate) > CDate(txtDeparture.Text) Then
                        MsgBox(Me.m_sMsg_Invalid_Date)
                        txtAllocDropDays.Text = miOriginal_AllocDropDays.ToString
                    End If
                Case Else
                    txtAllocDropDays.Text = "0"
                    txtAllocDropDays.Enabled = False

            End Select
skipvalidation:
            Validating_DropDate()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Derives the allocation-drop date from the code, the day count and either arrival, departure
    ''' or the audit date, and writes it to txtAllocationDrop.
    ''' </summary>
    Private Sub Validating_DropDate()
        Dim dblAllocDropDays As Double
        Dim datAllocDrop As Date
        If txtArrival.Text <> "" AndAlso txtDeparture.Text <> "" Then
            Try
                If Trim(txtAllocDropDays.Text) = "" Then
                    dblAllocDropDays = 0
                Else
                    ' Non-numeric text throws and is reported by the Catch below, leaving
                    ' txtAllocationDrop unchanged.
                    dblAllocDropDays = CDbl(txtAllocDropDays.Text)
                End If


                If mblnIsFall2013Groups Then
                    ' In this branch code 1 counts from the audit date rather than using arrival,
                    ' and codes 2 and 3 set no date.
                    If mbNewGroup OrElse (mstrGroupCode.Length = 4) OrElse (mstrGroupCode.Length = 0) Then
                        Select Case cboAllocDropCode.SelectedIndex
                            Case 0
                                ' E.g. arrival 20th with 5 days gives the 15th.
                                datAllocDrop = DateAdd(DateInterval.Day, dblAllocDropDays * -1, CDate(txtArrival.Text))
                            Case 1
                                datAllocDrop = DateAdd(DateInterval.Day, dblAllocDropDays, mdatAuditDate)
                            Case Else
                                'Do Nothing
                        End Select
                        GoTo skipcondition
                    End If
                End If

                ' 0 is days before arrival, 1 is arrival, 2 is departure, 3 is days after the
                ' audit date.
                Select Case cboAllocDropCode.SelectedIndex
                    Case 0
                        datAllocDrop = DateAdd(DateInterval.Day, dblAllocDropDays * -1, CDate(txtArrival.Text))
                    Case 1
                        datAllocDrop = CDate(txtArrival.Text)
                    Case 2
                        datAllocDrop = CDate(txtDeparture.Text)
                    Case 3
                        datAllocDrop = DateAdd(DateInterval.Day, dblAllocDropDays, mdatAuditDate)
                    Case Else
                        'Do Nothing
                End Select
skipcondition:
                ' Shown in the current culture's short date format.
                txtAllocationDrop.Text = datAllocDrop.ToShortDateString

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub txtAllocDropDays_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAllocDropDays.KeyPress
        ' A result of 0 discards the key; 13 stands for Enter.
        Select Case Utility.ValKey(Utility.vKey.Letters, Asc(e.KeyChar), 0, txtAllocDropDays)
            Case 0
                e.Handled = True
            Case 13
                ' Enter moves focus on like Tab, which raises the Leave check above.
                SendKeys.Send("{TAB}")
        End Select
    End Sub

    ''' <summary>
    ''' Opens the event calendar for the group in edit mode; a blank group ID does nothing.
    ''' </summary>
    Private Sub pbEventCal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEventCal.Click
        Try
            If txtGroupID.Text = "" Then Exit Sub


            ' Using disposes the dialog once it closes.
            Using efrm As New frmEventCalendar
                efrm.ReadOnlyMode = False
                efrm.GroupID =
                    CInt(txtGroupID.Text)
                efrm.Arrival =
                    CDate(txtArrival.Text)
                efrm.Departure =
                    CDate(txtDeparture.Text)
                efrm.ShowDialog()
            End Using
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Keeps Enter and Tab from being entered into the box.
    ''' </summary>
    Private Sub txtHSPGroupID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHSPGroupID.KeyPress
        Try
            ' Chr(Keys.Enter) and Chr(Keys.Tab) are the carriage-return and tab characters.
            If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Then
                e.Handled = True
            ElseIf CStr(e.KeyChar) = "'" Then

            End If
        Catch por As NullReferenceException

            MsgBox(por.Message, MsgBoxStyle.Critical, "NullReferenceException")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
