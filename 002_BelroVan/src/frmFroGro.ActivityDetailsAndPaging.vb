' Builds the selected-activity summary and a day-by-day activity detail grid, and pages that grid
' through the stay. SetActivityID reads the chosen row of grdActivities into m_intActivityID.
' LoadActivityDetails passes that id to Activity.GetActivityDetails, along with the start date in
' txtSDDate and the number of days from it to txtDeparture. The three arrow handlers move
' txtSDDate within the arrival, departure and accounting-date limits. They then copy it into
' mdBeginDate and reload with the date defaulting skipped, so the chosen page is kept. With Option
' Compare Text, every = and <> on strings here ignores case.
Option Compare Text
#Region " Imports "
Imports IdParser.IdScan
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Shared.Entities
Imports BelroVan.Shared.EntityCollections

#End Region

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region " Methods "
    ''' <summary>
    ''' To set activity index
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetActivityID()
        ' Any exception ends the method silently, so a failure before column 0 is read leaves no
        ' activity selected.
        Try
            Dim iIndex As Integer = 0
            Dim strActivity As String

            ' Both are cleared before any check, so with no data rows or no selected row the
            ' method ends with nothing selected.
            m_intActivityID = 0
            lblSelectedActivity.Text = ""

            With grdActivities
                ' Row 0 is the header, so more than one row means at least one activity row, and
                ' RowSel 0 would point at the header.
                If .Rows.Count > 1 Then
                    If .RowSel > 0 Then
                        iIndex = .RowSel
                        .Row = .RowSel
                        ' Column 0 holds the activity id and must have a value to count as a
                        ' selection; otherwise the Else resets the id.
                        If Not .GetDataDisplay(iIndex, 0) Is String.Empty AndAlso Not .GetDataDisplay(iIndex, 0) Is DBNull.Value AndAlso Not .GetDataDisplay(iIndex, 0) Is Nothing Then
                            m_intActivityID = .GetDataDisplay(iIndex, 0)
                            strActivity = m_sMsg_0xd4cd221c_You_have_selected & ": " & .GetDataDisplay(iIndex, 3) & ", "
                            ' The open times type gets m_sMsg_0x5a6e6791_which_is_an and every
                            ' other type gets m_sMsg_0x1ef5a6e4_which_is; under Option Compare
                            ' Text the match ignores case even without ToLower.
                            If .GetDataDisplay(iIndex, 4).ToLower = "open times" Then
                                strActivity += m_sMsg_0x5a6e6791_which_is_an & " " & .GetDataDisplay(iIndex, 4) & " " & m_sMsg_0x742e0e3f_activity & " "
                            Else
                                strActivity += m_sMsg_0x1ef5a6e4_which_is & " " & .GetDataDisplay(iIndex, 4) & " " & m_sMsg_0x742e0e3f_activity & " "
                            End If
                            ' Column 7 gives the charging unit in lower case; a blank unit falls
                            ' back to the per-item wording.
                            If Not .GetDataDisplay(iIndex, 7).Trim = "" Then
                                strActivity += m_sMsg_0x413613c4_charged_per & " " & .GetDataDisplay(iIndex, 7).ToLower & "."
                            Else
                                strActivity += m_sMsg_0xc62f15ed_charged_per_item
                            End If
                            ' Column 11 decides whether the minimum line appears; it shows column
                            ' 12, the for text, then column 11 and the Mins text. Columns 13 and
                            ' 14 follow the same pattern for the additional charge.
                            If Not .GetDataDisplay(iIndex, 11).Trim = "" Then
                                strActivity += " " & m_sMsg_0xa5d7b741_Min_rental_charge_is & " " & .GetDataDisplay(iIndex, 12) & " " & m_sMsg_0x00006082_for & " " & .GetDataDisplay(iIndex, 11) & m_sMsg_0x004bf91e_Mins
                            End If
                            If Not .GetDataDisplay(iIndex, 13).Trim = "" Then
                                strActivity += " " & m_sMsg_0x472ac861_Additional_Rental_Charge_is & " " & .GetDataDisplay(iIndex, 14) & " " & m_sMsg_0x00006082_for & " " & .GetDataDisplay(iIndex, 13) & m_sMsg_0x004bf91e_Mins
                            End If
                            ' CDec throws on a non-numeric charge. The Catch below swallows it,
                            ' which leaves the label blank while m_intActivityID keeps the id set
                            ' above.
                            If Not .GetDataDisplay(iIndex, 8).Trim = "" AndAlso Not CDec(.GetDataDisplay(iIndex, 8).Trim) = 0 Then
                                ' Item, adult and child charges are added only when non-blank and
                                ' non-zero; the child part is joined with one space and the
                                ' and-message instead of two spaces.
                                strActivity += "  " & m_sMsg_0x417ba7db_ChargeItem & ": " & .GetDataDisplay(iIndex, 8)
                            End If
                            If Not .GetDataDisplay(iIndex, 9).Trim = "" AndAlso Not CDec(.GetDataDisplay(iIndex, 9).Trim) = 0 Then
                                strActivity += "  " & m_sMsg_0x17b36dd0_ChargeAdult & ": " & .GetDataDisplay(iIndex, 9)
                            End If
                            If Not .GetDataDisplay(iIndex, 10).Trim = "" AndAlso Not CDec(.GetDataDisplay(iIndex, 10).Trim) = 0 Then
                                strActivity += " " & m_sMsg_0x6fd1b1c6_and_ChargeChild & ": " & .GetDataDisplay(iIndex, 10)
                            End If
                            ' Internal comments from column 16 always come last in the text.
                            If Not .GetDataDisplay(iIndex, 16).Trim = "" Then
                                strActivity += " " & m_sMsg_0xcb9fbe98_Internal_Comments & ": " & .GetDataDisplay(iIndex, 16)
                            End If
                            lblSelectedActivity.Text = strActivity
                        Else
                            m_intActivityID = 0
                        End If
                    End If
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' This sets the header display presentation of the grid control.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetupGridStyles()
        ' The header rows and cells of all three grids get the shared Utility colours.
        ' LoadActivityDetails calls this after rebinding, so the look holds after each reload.
        With Me.grdActivities
            .Styles.Fixed.BackColor = Business.Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Business.Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .BackColor = Business.Utility.GridCellBkgrColor
            .ForeColor = Business.Utility.GridTextColor
        End With
        With Me.grdActivityDetails
            .Styles.Fixed.BackColor = Business.Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Business.Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .BackColor = Business.Utility.GridCellBkgrColor
            .ForeColor = Business.Utility.GridTextColor
            ' Only the details grid styles frozen cells, in white and centred.
            .Styles.Frozen.BackColor = Color.White
            .Styles.Frozen.TextAlign = TextAlignEnum.CenterCenter
        End With
        With Me.grdResActivityDetail
            .Styles.Fixed.BackColor = Business.Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Business.Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .BackColor = Business.Utility.GridCellBkgrColor
            .ForeColor = Business.Utility.GridTextColor
        End With
    End Sub
    ''' <summary>
    ''' To load activity details
    ''' </summary>
    ''' <param name="blnSkipSettingDate"></param>
    ''' <remarks></remarks>
    Public Sub LoadActivityDetails(blnSkipSettingDate As Boolean)
        Try
            Dim intLength As Integer = 0
            Dim sdDate As Date
            Dim ColIndex As Integer

            ' Unbinding first means that if anything below throws, the Catch leaves the grid empty
            ' instead of showing the previous page.
            grdActivityDetails.DataSource = Nothing

            ' The accounting date is the earliest start allowed once arrival is already past.
            mdatAuditDate = Utility.AccountingTimeStamp.Date

            ' A blank start takes the arrival date when arrival is not before the accounting date.
            ' When arrival is before it, the start becomes the accounting date even if one was
            ' typed. Example: arrival day 10 and accounting day 12 give DateDiff 2, so the start
            ' is day 12.
            If blnSkipSettingDate = False Then

                If txtSDDate.Text.Trim = "" And DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) <= 0 Then
                    txtSDDate.Text = txtArrival.Text
                ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) > 0 Then
                    txtSDDate.Text = mdatAuditDate.ToShortDateString
                End If
            End If

            ' A blank or unparseable start makes CDate throw here, and the outer Catch ends the
            ' load with the grid unbound.
            sdDate = CDate(txtSDDate.Text.Trim)
            mdBeginDate = sdDate
            Try
                ' intLength counts the days from start to departure; for example, start day 5 and
                ' departure day 9 give 4. An unreadable departure leaves it 0.
                intLength = DateDiff(DateInterval.Day, sdDate, CDate(txtDeparture.Text))
            Catch ex As Exception
            End Try

            mdtLookupActivityDetails = Activity.GetActivityDetails(sdDate, m_intActivityID, intLength)

            With Me.grdActivityDetails
                .DataSource = mdtLookupActivityDetails
                .Styles.EmptyArea.BackColor = Color.White
                .AllowSorting = AllowSortingEnum.None

                grdActivityDetails(0, 0) = m_sMsg_0x040bf094_ACTV_DETAIL_ID
                grdActivityDetails(0, 1) = m_sMsg_0x456144d4_ACTV_ID
                grdActivityDetails(0, 2) = m_sMsg_0x476508f5_START_TIME
                grdActivityDetails(0, 3) = m_sMsg_0x1a650d91_END_TIME

                ' maArrayDateCol is indexed by grid column, so entries below miColBegin stay unset
                ' and each later entry holds that column's date.
                ReDim maArrayDateCol(.Cols.Count - 1)
                For ColIndex = miColBegin To .Cols.Count - 1
                    .Cols(ColIndex).Width = 70
                    ' Column ColIndex stands for mdBeginDate plus (ColIndex - miColBegin) days.
                    ' The header dates come from mdBeginDate, which is set to sdDate above.
                    .Cols(ColIndex).Caption = Globals.VM_Date.FmtDayMonth(DateAdd(DateInterval.Day, ColIndex - miColBegin, CDate(mdBeginDate)))
                    maArrayDateCol(ColIndex) = DateAdd(DateInterval.Day, ColIndex - miColBegin, CDate(mdBeginDate))
                Next
                For ColIndex = miColBegin To .Cols.Count - 1
                    ' Row 1, under the date captions, shows the weekday abbreviation for the same
                    ' date.
                    grdActivityDetails(1, ColIndex) = Format(DateAdd(DateInterval.Day, ColIndex - miColBegin, CDate(mdBeginDate)), "ddd")
                Next
                ' Columns 0 and 1 carry the detail and activity ids and are hidden; columns 2 and
                ' 3 show the start and end times.
                .Cols(0).Visible = False
                .Cols(1).Visible = False
                .Cols(2).Format = "hh:mm tt"
                .Cols(2).Width = 78
                .Cols(3).Format = "hh:mm tt"
                .Cols(3).Width = 78
                ' Every column is read-only, and columns past intLength + 4 are hidden so the grid
                ' stops at the stay. Example: intLength 4 keeps columns 0 to 8 and hides column 9
                ' onward.
                For ColIndex = 0 To .Cols.Count - 1
                    .Cols(ColIndex).AllowEditing = False
                    If ColIndex > intLength + 4 Then
                        .Cols(ColIndex).Visible = False
                    End If
                Next

                .Cols(2).TextAlign = TextAlignEnum.CenterCenter
                .Cols(3).TextAlign = TextAlignEnum.CenterCenter

                For ColIndex = miColBegin To .Cols.Count - 1
                    .Cols(ColIndex).TextAlign = TextAlignEnum.CenterCenter
                    .Cols(ColIndex).TextAlignFixed = TextAlignEnum.CenterCenter
                Next
                SetupGridStyles()

            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Puts the form into edit mode for an existing group. When the reserved-activity grid has no
    ''' data rows, it brings the group panel forward with the reserve button live, and reloads
    ''' activities if none are listed or blnAddNewActv is True. It does nothing when gGroupID is
    ''' zero or less, and swallows any exception.
    ''' </summary>
    Private Sub SetExistingActvTab(ByVal blnAddNewActv As Boolean)
        Try
            If gGroupID <= 0 Then Exit Sub
            mblnEditMode = True
            btnShowExistingActv.Visible = False
            btnShowExistingActv1.Visible = False

            ' Rows.Count below 2 means only the header row is present.
            If grdResActivityDetail.Rows.Count < 2 Then
                grpGroupActvdetails.BringToFront()
                btnShowExistingActv.Visible = False
                btnReserveNewActv.Visible = True
                btnReserveNewActv.Enabled = True
                If grdActivities.Rows.Count < 2 OrElse blnAddNewActv = True Then
                    LoadActivity(False)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Event routines "
    ''' <summary>
    ''' Steps back seven days, but only when the start differs from arrival and the stay is longer
    ''' than seven days. A failure parsing arrival or departure skips the length check.
    ''' </summary>
    Private Sub pbArrowLL_Click(sender As Object, e As EventArgs) Handles pbArrowLL.Click
        If txtSDDate.Text.Trim <> txtArrival.Text.Trim Then
            Try 'Go back 7 days
                If DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text)) <= 7 Then
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            ' A blank start gets the same default as LoadActivityDetails applies.
            If txtSDDate.Text = "" Then

                If txtSDDate.Text.Trim = "" And DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) <= 0 Then
                    txtSDDate.Text = txtArrival.Text
                ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) > 0 Then
                    txtSDDate.Text = mdatAuditDate.ToShortDateString
                End If

            ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), DateAdd(DateInterval.Day, -7, CDate(txtSDDate.Text))) > 0 AndAlso DateDiff(DateInterval.Day, DateAdd(DateInterval.Day, -7, CDate(txtSDDate.Text)), mdatAuditDate) <= 0 Then
                ' The seven-day step is taken only when the new start is still after arrival and
                ' not before the accounting date. Otherwise the start snaps to arrival, or to the
                ' accounting date if arrival is earlier. Example: arrival day 1, accounting day 3
                ' and start day 12 give day 5; a second click would fall before arrival, so the
                ' start lands on day 3.
                txtSDDate.Text = DateAdd(DateInterval.Day, -7, CDate(txtSDDate.Text)).ToShortDateString
            ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) <= 0 Then
                txtSDDate.Text = txtArrival.Text
            ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) > 0 Then
                txtSDDate.Text = mdatAuditDate.ToShortDateString
            End If

            mdBeginDate = CDate(txtSDDate.Text)
            ' Passing True keeps LoadActivityDetails from redefaulting the start, which for a past
            ' arrival would reset it to the accounting date and undo the step.
            LoadActivityDetails(True)
        End If
    End Sub
    ''' <summary>
    ''' Steps back one day, only for stays longer than 13 days.
    ''' </summary>
    Private Sub pbArrowL_Click(sender As Object, e As EventArgs) Handles pbArrowL.Click
        Try
            If DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text)) <= 13 Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        If txtSDDate.Text = "" Then

            If txtSDDate.Text.Trim = "" And DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) <= 0 Then
                txtSDDate.Text = txtArrival.Text
            ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) > 0 Then
                txtSDDate.Text = mdatAuditDate.ToShortDateString
            End If

        ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), DateAdd(DateInterval.Day, -1, CDate(txtSDDate.Text))) <= 0 Then

            ' Stepping to or before arrival snaps the start to arrival, or to the accounting date
            ' when arrival is earlier.
            If DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) <= 0 Then
                txtSDDate.Text = txtArrival.Text
            ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) > 0 Then
                txtSDDate.Text = mdatAuditDate.ToShortDateString
            End If

        ElseIf DateDiff(DateInterval.Day, DateAdd(DateInterval.Day, -1, CDate(txtSDDate.Text)), mdatAuditDate) <= 0 Then
            ' Otherwise the step is taken if the new start is not before the accounting date; if
            ' it is, the start sits on that date. Example: arrival day 1, accounting day 3 and
            ' start day 4 move to day 3; the next click finds day 2 before day 3 and keeps day 3.
            txtSDDate.Text = DateAdd(DateInterval.Day, -1, CDate(txtSDDate.Text)).ToShortDateString
        Else
            txtSDDate.Text = mdatAuditDate.ToShortDateString
        End If

        mdBeginDate = CDate(txtSDDate.Text)
        LoadActivityDetails(True)
    End Sub
    ''' <summary>
    ''' Steps forward one day for stays longer than 13 days, never past departure; the accounting
    ''' date is not checked in this direction.
    ''' </summary>
    Private Sub pbArrowR_Click(sender As Object, e As EventArgs) Handles pbArrowR.Click
        Try
            If DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text)) <= 13 Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        If txtSDDate.Text = "" Then

            If txtSDDate.Text.Trim = "" And DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) <= 0 Then
                txtSDDate.Text = txtArrival.Text
            ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) > 0 Then
                txtSDDate.Text = mdatAuditDate.ToShortDateString
            End If

        ElseIf DateDiff(DateInterval.Day, DateAdd(DateInterval.Day, 1, CDate(txtSDDate.Text)), CDate(txtDeparture.Text)) <= 0 Then
            ' When the next day reaches or passes departure, the start becomes the departure date.
            ' Example: departure day 20 and start day 19 give day 20, after which
            ' LoadActivityDetails gets intLength 0.
            txtSDDate.Text = txtDeparture.Text
        ElseIf DateDiff(DateInterval.Day, DateAdd(DateInterval.Day, 1, CDate(txtSDDate.Text)), CDate(txtDeparture.Text)) > 0 Then
            txtSDDate.Text = DateAdd(DateInterval.Day, 1, CDate(txtSDDate.Text)).ToShortDateString
        Else
            txtSDDate.Text = txtDeparture.Text
        End If

        mdBeginDate = CDate(txtSDDate.Text)
        LoadActivityDetails(True)
    End Sub
#End Region

End Class
