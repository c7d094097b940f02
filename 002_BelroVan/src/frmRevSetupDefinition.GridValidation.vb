' Checks values typed into four grids and one forecast box on a setup form, and rejects bad input
' with a message box. Each grid's BeforeColUpdate handler switches on the edited column index. It
' first tries a conversion whose exception jumps to an On Error label, which cancels the edit and
' names the expected type. It then applies range or uniqueness rules and sets e.Cancel so the new
' value is not committed. Cross-row checks scan the form's data tables and treat the table row
' whose index equals the grid's current Row as the row being edited. Option Compare Text makes
' every string = and <> here case-insensitive, including the empty checks, the
' duplicate-competitor test and the rate-column comparisons.
Option Compare Text

Partial Public Class frmRevSetupDefinition
    Inherits System.Windows.Forms.Form


#Region "Form Level Declarations"

#End Region

#Region "High Occupancy Alerts"

    ''' <summary>
    ''' Columns 3 and 4 hold a period start and end typed without a year; every check appends a
    ''' slash and the current year before parsing. All periods are therefore compared inside one
    ''' calendar year, and a start later than its end is refused, so no period can run across the
    ''' year end. Columns 5 and 6 are decimals limited to 1 through 100.
    ''' </summary>
    Private Sub grdHighOccAlerts_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdHighOccAlerts.BeforeColUpdate
        '------------------------------------------------------------------------------------------------------------------------------------------
        ' Name : Sub grdHighOccAlerts_BeforeColUpdate
        ' Called By : When the High Occupancy Alerts grid data is entered or changed
        ' Arguments : (Sender, Event info)
        ' Returns : Nothing
        ' Purpose : Performs data validation on the High Occupancy Alerts grid
        '--------------------------------------------------------------------------------------------------------------------------------------------
        Select Case e.ColIndex
            ' Start-date edit: checks that the date parses, that it is not after this row's end,
            ' and that it does not fall inside another row's period.
            Case 3
                'validate period start
                Dim sSDate As Date
                Dim iCnt As Integer

                ' Any failed date conversion from here on jumps to dateError, which cancels the
                ' edit and shows the dates-only message.
                On Error GoTo dateError

                If grdHighOccAlerts.Columns(e.ColIndex).Value <> "" Then
                    If grdHighOccAlerts.Columns(e.ColIndex).Value <> "" Then
                        ' When IsDate rejects the text, Convert.ToDateTime throws for the same
                        ' text, and that exception is what routes the entry to dateError.
                        If Not IsDate(grdHighOccAlerts.Columns(3).Value & "/" & System.DateTime.Now.Year.ToString) Then
                            Dim dNewDate As Date
                            dNewDate = Convert.ToDateTime(grdHighOccAlerts.Columns(e.ColIndex).Value & "/" & System.DateTime.Now.Year.ToString)
                        End If
                    End If

                    ' With no end date yet the start cannot be out of order, so only the overlap
                    ' scan applies.
                    If grdHighOccAlerts.Columns(4).Value Is System.DBNull.Value Then
                        'Leave
                    Else
                        ' Cancels but does not leave, so the overlap scan below still runs and can
                        ' show a second message for the same edit.
                        If CDate(grdHighOccAlerts.Columns(e.ColIndex).Value & "/" & CStr(System.DateTime.Now.Year.ToString)) > CDate(grdHighOccAlerts.Columns(4).Value & "/" & System.DateTime.Now.Year.ToString) Then
                            MsgBox(m_sMsg_Start_Before_End)
                            e.Cancel = True
                        End If
                    End If

                    ' For every row with both dates set, the new start is refused if it lies
                    ' inside that row's period with both bounds inclusive; a start equal to
                    ' another row's end date counts as in use.
                    For iCnt = 0 To (dtHighOccAlerts.Rows.Count - 1)
                        If IsDBNull(dtHighOccAlerts.Rows(iCnt).Item(e.ColIndex)) = False Then
                            If IsDBNull(dtHighOccAlerts.Rows(iCnt).Item((e.ColIndex + 1))) = False Then
                                sSDate = CDate(CDate(grdHighOccAlerts.Columns(e.ColIndex).Value & "/" & System.DateTime.Now.Year.ToString))
                                If sSDate >= dtHighOccAlerts.Rows(iCnt).Item(e.ColIndex) & "/" & System.DateTime.Now.Year.ToString Then
                                    If sSDate <= dtHighOccAlerts.Rows(iCnt).Item(e.ColIndex + 1) & "/" & System.DateTime.Now.Year.ToString Then
                                        'check that the date is in use but ignore comparison to itself
                                        If iCnt <> grdHighOccAlerts.Row Then
                                            ' Leaving at the first clash keeps it to one message
                                            ' per edit.
                                            MsgBox(m_sMsg_Date_In_Use, , m_sMsg_Data_Entry_Error)
                                            e.Cancel = True
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next iCnt
                Else
                    'DE1794: Don't display error if other date is undefined.
                    If grdHighOccAlerts.Columns(4).Text = "" Then
                        ' Both dates empty is allowed, so a row may have no period; a blank start
                        ' is refused only when an end is already present.
                        Exit Sub
                    End If
                    MsgBox(m_sMsg_Enter_Start_Hi_Occ, vbOKOnly + vbInformation)
                    e.Cancel = True
                End If

                Exit Sub

            ' End-date edit: the same parse and order checks as the start, plus an overlap scan
            ' that also catches a new period enclosing an existing one.
            Case 4
                'validate period end
                Dim sEDate As Date
                Dim iCnt As Integer

                On Error GoTo dateError

                If grdHighOccAlerts.Columns(e.ColIndex).Value <> "" Then
                    If grdHighOccAlerts.Columns(e.ColIndex).Value <> "" Then
                        If Not IsDate(grdHighOccAlerts.Columns(e.ColIndex).Value & "/" & System.DateTime.Now.Year.ToString) Then
                            Dim dNewDate As Date
                            dNewDate = Convert.ToDateTime(grdHighOccAlerts.Columns(e.ColIndex).Value & "/" & System.DateTime.Now.Year.ToString)
                        End If
                    End If

                    ' Parses the end date again, so a value that is not a date throws into
                    ' dateError before any comparison uses it.
                    If Not grdHighOccAlerts.Columns(e.ColIndex).Value Is System.DBNull.Value Then
                        Dim dNewDate As Date
                        dNewDate = Convert.ToDateTime(grdHighOccAlerts.Columns(e.ColIndex).Value & "/" & System.DateTime.Now.Year.ToString)
                    End If

                    If CStr(grdHighOccAlerts.Columns(e.ColIndex).Value) <> "" Then
                        ' An end earlier than this row's own start in column 3 is cancelled,
                        ' though the scan below still runs.
                        If CDate(grdHighOccAlerts.Columns(e.ColIndex).Value & "/" & System.DateTime.Now.Year.ToString) < CDate(grdHighOccAlerts.Columns(3).Value & "/" & System.DateTime.Now.Year.ToString) Then
                            MsgBox(m_sMsg_End_After_Start)
                            e.Cancel = True
                        End If
                    End If

                    'check if date is within the period of any other period
                    For iCnt = 0 To (dtHighOccAlerts.Rows.Count - 1)

                        ' Each row with both dates set is tested two ways: whether the new end
                        ' falls inside its period, and whether the edited row would swallow it
                        ' whole.
                        If IsDBNull(dtHighOccAlerts.Rows(iCnt).Item(e.ColIndex)) = False Then
                            If IsDBNull(dtHighOccAlerts.Rows(iCnt).Item((e.ColIndex - 1))) = False Then

                                sEDate = CDate(CDate(grdHighOccAlerts.Columns(e.ColIndex).Value & "/" & System.DateTime.Now.Year.ToString))
                                If sEDate >= CDate(dtHighOccAlerts.Rows(iCnt).Item((e.ColIndex - 1)) & "/" & System.DateTime.Now.Year.ToString) Then
                                    If sEDate <= CDate(dtHighOccAlerts.Rows(iCnt).Item(e.ColIndex) & "/" & System.DateTime.Now.Year.ToString) Then
                                        'check that the date is in use but ignore comparison to itself
                                        If iCnt <> grdHighOccAlerts.Row Then
                                            MsgBox(m_sMsg_Date_In_Use, vbOKOnly, m_sMsg_Data_Entry_Error)
                                            e.Cancel = True
                                            Exit Sub
                                        End If
                                    End If
                                End If

                                ' Catches enclosure that the endpoint test misses: if another row
                                ' runs from the 10th to the 20th of a month and the edited row
                                ' starts on the 5th and ends on the 25th, the end is past that
                                ' row's end and the grid's start is before its start, so the edit
                                ' is refused.
                                If sEDate > CDate(dtHighOccAlerts.Rows(iCnt).Item(e.ColIndex) & "/" & System.DateTime.Now.Year.ToString) Then
                                    'check if it is in the use range
                                    If CDate(grdHighOccAlerts.Columns((e.ColIndex - 1)).Value & "/" & System.DateTime.Now.Year.ToString) < CDate(dtHighOccAlerts.Rows(iCnt).Item((e.ColIndex - 1)) & "/" & System.DateTime.Now.Year.ToString) Then
                                        If iCnt <> grdHighOccAlerts.Row Then
                                            MsgBox(m_sMsg_Date_In_Use, vbOKOnly, m_sMsg_Data_Entry_Error)
                                            e.Cancel = True
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                Else
                    'DE1794: Don't display error if other date is undefined.
                    If grdHighOccAlerts.Columns(3).Text = "" Then
                        Exit Sub
                    End If
                    MsgBox(m_sMsg_Enter_End_Hi_Occ, vbOKOnly + vbInformation)
                    e.Cancel = True
                End If

                Exit Sub

            Case 5
                'validate
                On Error GoTo basvError
                ' Convert.ToDecimal throws for text that is not a number, sending the edit to
                ' basvError and the decimals-only message; the converted result is discarded.
                If Not grdHighOccAlerts.Columns(e.ColIndex).Value Is DBNull.Value Then
                    Convert.ToDecimal(grdHighOccAlerts.Columns(e.ColIndex).Value)
                End If

                ' The late-bound comparison accepts 1 through 100 inclusive, so 0.5 and 100.5 are
                ' both refused.
                If grdHighOccAlerts.Columns(e.ColIndex).Value < 1 Or grdHighOccAlerts.Columns(e.ColIndex).Value > 100 Then
                    MsgBox(m_sMsg_Value_1to100)
                    e.Cancel = True
                    Exit Sub
                End If

            ' Same decimal and 1-to-100 rule as column 5.
            Case 6
                'validate
                On Error GoTo basvError
                If Not grdHighOccAlerts.Columns(e.ColIndex).Value Is DBNull.Value Then
                    Convert.ToDecimal(grdHighOccAlerts.Columns(e.ColIndex).Value)
                End If

                If grdHighOccAlerts.Columns(e.ColIndex).Value < 1 Or grdHighOccAlerts.Columns(e.ColIndex).Value > 100 Then
                    MsgBox(m_sMsg_Value_1to100)
                    e.Cancel = True
                    Exit Sub
                End If

        End Select

        ' Ends the normal path before the labels below, which would otherwise run and cancel every
        ' edit.
        Exit Sub

' Reached only through On Error; cancels the edit and tells the user which kind of value is
' expected.
basvError:
        e.Cancel = True
        MsgBox(m_sMsg_Only_Decimals)
        e.Cancel = True
        Exit Sub

dateError:
        e.Cancel = True
        MsgBox(m_sMsg_Only_Dates)
        e.Cancel = True
        Exit Sub

    End Sub

#End Region

#Region "Pacing Threshold Alerts"

    Private Sub grdPacingThresholdAlerts_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdPacingThresholdAlerts.BeforeColUpdate
        '------------------------------------------------------------------------------------------------------------------------------------------
        ' Name : Sub grdPacingThresholdAlerts_BeforeColUpdate
        ' Called By : When the Pacing Threshold Alerts grid data is entered or changed
        ' Arguments : (Sender, Event info)
        ' Returns : Nothing
        ' Purpose : Performs data validation on the Pacing Threshold Alerts grid
        '--------------------------------------------------------------------------------------------------------------------------------------------
        Select Case e.ColIndex
            ' Column 1 must convert to an integer and has no range rule.
            Case 1
                'validate
                On Error GoTo intError
                If Not grdPacingThresholdAlerts.Columns(e.ColIndex).Value Is DBNull.Value Then
                    ' Convert.ToInt32 on a string throws for anything but a whole number, so text
                    ' such as 2.5 goes to intError.
                    Convert.ToInt32(grdPacingThresholdAlerts.Columns(e.ColIndex).Value)
                End If

            Case 2
                'validate
                On Error GoTo decError
                If Not grdPacingThresholdAlerts.Columns(e.ColIndex).Value Is DBNull.Value Then
                    Convert.ToDecimal(grdPacingThresholdAlerts.Columns(e.ColIndex).Value)
                End If

                ' This column accepts 0 through 100 inclusive.
                If grdPacingThresholdAlerts.Columns(e.ColIndex).Value < 0 Or grdPacingThresholdAlerts.Columns(e.ColIndex).Value > 100 Then
                    MsgBox(m_sMsg_Value_1to100)
                    e.Cancel = True
                    Exit Sub
                End If

        End Select

        Exit Sub

intError:
        e.Cancel = True
        MsgBox(m_sMsg_Only_Ints)
        e.Cancel = True
        Exit Sub

decError:
        e.Cancel = True
        MsgBox(m_sMsg_Only_Decimals)
        e.Cancel = True
        Exit Sub

    End Sub

#End Region

#Region "Rate Level Tiering"

    Private Sub grdRateLevelTiering_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdRateLevelTiering.BeforeColUpdate
        '------------------------------------------------------------------------------------------------------------------------------------------
        ' Name : Sub grdRateLevelTiering_BeforeColUpdate
        ' Called By : When the Rate Level Tiering grid data is entered or changed
        ' Arguments : (Sender, Event info)
        ' Returns : Nothing
        ' Purpose : Performs data validation on the Rate Level Tiering grid
        '--------------------------------------------------------------------------------------------------------------------------------------------
        Select Case e.ColIndex
            ' Columns 1 and 2 each take a decimal from 1 through 100, with non-numbers sent to
            ' decError.
            Case 1
                'validate
                On Error GoTo decError
                If Not grdRateLevelTiering.Columns(e.ColIndex).Value Is DBNull.Value Then
                    Convert.ToDecimal(grdRateLevelTiering.Columns(e.ColIndex).Value)
                End If

                If grdRateLevelTiering.Columns(e.ColIndex).Value < 1 Or grdRateLevelTiering.Columns(e.ColIndex).Value > 100 Then
                    MsgBox(m_sMsg_Value_1to100)
                    e.Cancel = True
                    Exit Sub
                End If

            Case 2
                'validate
                On Error GoTo decError
                If Not grdRateLevelTiering.Columns(e.ColIndex).Value Is DBNull.Value Then
                    Convert.ToDecimal(grdRateLevelTiering.Columns(e.ColIndex).Value)
                End If

                If grdRateLevelTiering.Columns(e.ColIndex).Value < 1 Or grdRateLevelTiering.Columns(e.ColIndex).Value > 100 Then
                    MsgBox(m_sMsg_Value_1to100)
                    e.Cancel = True
                    Exit Sub
                End If

            ' Columns 10 through 14 hold five entries that must all differ. An empty cell always
            ' passes, and the nested tests reach Exit Sub only when the edited text differs from
            ' all four others. If column 10 matches column 12, the second If fails, the Exit Sub
            ' is skipped and the edit is cancelled.
            Case 10
                ' validate
                If grdRateLevelTiering.Columns(10).Text = "" Then
                    Exit Sub
                ElseIf grdRateLevelTiering.Columns(10).Text <> grdRateLevelTiering.Columns(11).Text Then
                    If grdRateLevelTiering.Columns(10).Text <> grdRateLevelTiering.Columns(12).Text Then
                        If grdRateLevelTiering.Columns(10).Text <> grdRateLevelTiering.Columns(13).Text Then
                            If grdRateLevelTiering.Columns(10).Text <> grdRateLevelTiering.Columns(14).Text Then Exit Sub
                        End If
                    End If
                End If


                ' Reached on any match, compared without regard to case.
                MsgBox(m_sMsg_Only_Unselected_Rates, vbOKOnly)
                e.Cancel = True

            ' Same rule as column 10, comparing column 11 with the other four.
            Case 11
                ' validate
                If grdRateLevelTiering.Columns(11).Text = "" Then
                    Exit Sub
                ElseIf grdRateLevelTiering.Columns(11).Text <> grdRateLevelTiering.Columns(10).Text Then
                    If grdRateLevelTiering.Columns(11).Text <> grdRateLevelTiering.Columns(12).Text Then
                        If grdRateLevelTiering.Columns(11).Text <> grdRateLevelTiering.Columns(13).Text Then
                            If grdRateLevelTiering.Columns(11).Text <> grdRateLevelTiering.Columns(14).Text Then Exit Sub
                        End If
                    End If
                End If


                MsgBox(m_sMsg_Only_Unselected_Rates, vbOKOnly)
                e.Cancel = True

            ' Same rule, comparing column 12 with the other four.
            Case 12
                ' validate
                If grdRateLevelTiering.Columns(12).Text = "" Then
                    Exit Sub
                ElseIf grdRateLevelTiering.Columns(12).Text <> grdRateLevelTiering.Columns(10).Text Then
                    If grdRateLevelTiering.Columns(12).Text <> grdRateLevelTiering.Columns(11).Text Then
                        If grdRateLevelTiering.Columns(12).Text <> grdRateLevelTiering.Columns(13).Text Then
                            If grdRateLevelTiering.Columns(12).Text <> grdRateLevelTiering.Columns(14).Text Then Exit Sub
                        End If
                    End If
                End If


                MsgBox(m_sMsg_Only_Unselected_Rates, vbOKOnly)
                e.Cancel = True

            ' Same rule, comparing column 13 with the other four.
            Case 13
                ' validate
                If grdRateLevelTiering.Columns(13).Text = "" Then
                    Exit Sub
                ElseIf grdRateLevelTiering.Columns(13).Text <> grdRateLevelTiering.Columns(10).Text Then
                    If grdRateLevelTiering.Columns(13).Text <> grdRateLevelTiering.Columns(11).Text Then
                        If grdRateLevelTiering.Columns(13).Text <> grdRateLevelTiering.Columns(12).Text Then
                            If grdRateLevelTiering.Columns(13).Text <> grdRateLevelTiering.Columns(14).Text Then Exit Sub
                        End If
                    End If
                End If


                MsgBox(m_sMsg_Only_Unselected_Rates, vbOKOnly)
                e.Cancel = True

            ' Same rule, comparing column 14 with the other four.
            Case 14
                ' validate
                If grdRateLevelTiering.Columns(14).Text = "" Then
                    Exit Sub
                ElseIf grdRateLevelTiering.Columns(14).Text <> grdRateLevelTiering.Columns(10).Text Then
                    If grdRateLevelTiering.Columns(14).Text <> grdRateLevelTiering.Columns(11).Text Then
                        If grdRateLevelTiering.Columns(14).Text <> grdRateLevelTiering.Columns(12).Text Then
                            If grdRateLevelTiering.Columns(14).Text <> grdRateLevelTiering.Columns(13).Text Then Exit Sub
                        End If
                    End If
                End If


                MsgBox(m_sMsg_Only_Unselected_Rates, vbOKOnly)
                e.Cancel = True

            ' Editing column 15 re-checks the value in column 16, so this edit can be refused
            ' because of that neighbouring value. The check is skipped when status reads none in
            ' any letter case or column 16 is blank. No On Error is active in this branch, so a
            ' non-numeric column 16 makes CInt raise an exception out of the handler rather than
            ' show a message.
            Case 15
                If (grdRateLevelTiering.Columns("status").Text.ToLower() <> "none") Then
                    If Not grdRateLevelTiering.Columns(16).Value Is DBNull.Value Then
                        If Len(grdRateLevelTiering.Columns(16).Value) > 0 Then
                            If CInt(grdRateLevelTiering.Columns(16).Value) >= 2 And CInt(grdRateLevelTiering.Columns(16).Value) <= 9 Then

                            Else
                                MsgBox(m_sMsg_Nts_2to9, vbOKOnly)
                                e.Cancel = True
                            End If
                        End If
                    End If
                End If

            Case 16
                'validate
                On Error GoTo bsvError
                If (grdRateLevelTiering.Columns("status").Text.ToLower() <> "none") Then
                    ' CInt rounds before the range test, so 9.4 becomes 9 and passes while 9.6
                    ' becomes 10 and is refused; blank or non-numeric text throws into bsvError
                    ' and the integers-only message.
                    If CInt(grdRateLevelTiering.Columns(e.ColIndex).Value) >= 2 And CInt(grdRateLevelTiering.Columns(e.ColIndex).Value) <= 9 Then

                    Else
                        MsgBox(m_sMsg_Val_2to9, vbOKOnly)
                        e.Cancel = True
                    End If
                End If
        End Select
        Exit Sub
' Error labels for integer and decimal conversion failures in this grid.
bsvError:
        e.Cancel = True
        MsgBox(m_sMsg_Only_Ints)
        e.Cancel = True
        Exit Sub
decError:
        e.Cancel = True
        MsgBox(m_sMsg_Only_Decimals)
        e.Cancel = True
        Exit Sub
    End Sub

#End Region

#Region "Competitors"

    Private Sub grdCompetitors_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdCompetitors.BeforeColUpdate
        '------------------------------------------------------------------------------------------------------------------------------------------
        ' Name : Sub grdCompetitors_BeforeColUpdate
        ' Called By : When the Competitors grid data is entered or changed
        ' Arguments : (Sender, Event info)
        ' Returns : Nothing
        ' Purpose : Performs data validation on the Competitors grid
        '--------------------------------------------------------------------------------------------------------------------------------------------
        Select Case e.ColIndex
            Case 1
                ' Disallow duplicates.
                On Error GoTo intError
                Dim iCnt As Integer
                ' Compares the new column 1 value as text against every stored row, skipping the
                ' row at the grid's current Row index, so each competitor can appear once
                ' regardless of letter case.
                For iCnt = 0 To (dtCompetitors.Rows.Count - 1)
                    If IsDBNull(dtCompetitors.Rows(iCnt).Item(1)) = False Then
                        If CStr(grdCompetitors.Columns(1).Value) = CStr(dtCompetitors.Rows(iCnt).Item(1)) AndAlso iCnt <> grdCompetitors.Row Then
                            MsgBox(m_sMsg_Comp_Allowed_Once, vbOKOnly, m_sMsg_Data_Entry_Error)
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                Next iCnt
            Case 5
                'VMS_ADVANCED project
                On Error GoTo intError
                ' Priority uniqueness applies only when this row's column 2 is True. Every other
                ' row with a priority set is compared, whatever its own column 2 holds.
                If grdCompetitors.Columns(2).Value = True Then
                    Dim iCnt As Integer
                    For iCnt = 0 To (dtCompetitors.Rows.Count - 1)
                        If IsDBNull(dtCompetitors.Rows(iCnt).Item(5)) = False Then
                            ' CInt on the typed text sends non-numeric input to intError; the
                            ' comparison with each stored priority is numeric.
                            If CInt(grdCompetitors.Columns(5).Text) = dtCompetitors.Rows(iCnt).Item(5) AndAlso iCnt <> grdCompetitors.Row Then
                                MsgBox(m_sMsg_Priority_Allowed_Once, vbOKOnly, m_sMsg_Data_Entry_Error)
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    Next iCnt
                End If
        End Select
        Exit Sub
intError:
        e.Cancel = True
        MsgBox(m_sMsg_Only_Ints)
        e.Cancel = True
        Exit Sub
    End Sub

#End Region



    ''' <summary>
    ''' This handles Leave and is also called from txtForecast_TextChanged, so the check runs on
    ''' every keystroke as well as on exit. A cleared box is checked only on exit, where it fails
    ''' TryParse and puts back 14.
    ''' </summary>
    Private Sub txtForecast_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForecast.TextChanged
        If txtForecast.Text.Trim() = "" Then Return
        txtForecast_Leave(sender, e)
    End Sub

    ''' <summary>
    ''' Runs on leaving the box and, through TextChanged, on every non-blank keystroke. It corrects
    ''' the text rather than cancelling, so the user is held in the box only by the Focus calls.
    ''' </summary>
    Private Sub txtForecast_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForecast.Leave
        Dim iForValue As Integer = 0
        ' A failed parse puts back 14 before the message. Setting Text fires TextChanged, so a
        ' nested pass parses 14 and returns silently before the message appears.
        If Not Int32.TryParse(txtForecast.Text.Trim(), iForValue) Then
            txtForecast.Text = "14"
            MsgBox(m_sMsg_Only_Ints)
            txtForecast.Focus()
            Return
        End If
        ' Only values above 360 are corrected. While typing 400, the keystrokes for 4 and 40 pass,
        ' and the third shows the message and replaces the text with 360, whose own TextChanged
        ' pass then succeeds.
        If iForValue > 360 Then
            MsgBox(m_sMsg_For_Val_120to360, vbOKOnly, m_sMsg_Data_Entry_Error)
            txtForecast.Text = "360"
            txtForecast.Focus()
        End If

    End Sub

End Class
