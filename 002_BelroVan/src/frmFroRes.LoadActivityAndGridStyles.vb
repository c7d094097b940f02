' Fills the activities grid for the arrival-to-departure range typed into the form, then turns the
' selected grid row into an activity ID and a readable summary. LoadActivity picks a start date,
' fetches the activity table, swaps known frequency values for message-field text, binds and
' formats the grid, and then calls SetActivityID and LoadActivityDetails while mblnSettingupGrid
' is True. SetActivityID reads the grid's display text by fixed column index, so it depends on the
' column order that LoadActivity labels. SetupGridStyles applies the shared header and cell
' colours to three grids. Option Compare Text makes every = string test here case-insensitive.
Option Compare Text

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' When blnSkipSettingDate is True, the start date box is left as it is, but it must still hold
    ''' a valid date, or the CDate below throws and the Catch shows the message.
    ''' </summary>
    Public Sub LoadActivity(ByVal blnSkipSettingDate As Boolean)
        Try

            ' Only the date part of the accounting time stamp is kept, so the day comparisons
            ' below ignore the time of day.
            maDate = BelroVan.Business.Utility.AccountingTimeStamp().Date

            ' A blank start date is filled from the arrival date when arrival is on or after the
            ' accounting date. Otherwise it is filled with the accounting date. For example, an
            ' arrival two days before the accounting date gives DateDiff = 2, so the start becomes
            ' the accounting date.
            If Not blnSkipSettingDate Then
                If txtSDDate.Text.Trim = "" Then
                    If txtSDDate.Text.Trim = "" And DateDiff(DateInterval.Day, CDate(txtArrival.Text), maDate) <= 0 Then
                        Me.txtSDDate.Text = Me.txtArrival.Text
                    ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), maDate) > 0 Then
                        Me.txtSDDate.Text = maDate.ToShortDateString
                    End If
                End If
            End If

            ' All three boxes must parse as dates. Bad text throws here and ends in the Catch
            ' before the grid is touched.
            Dim dtpFrom As Date = CDate(txtSDDate.Text.Trim)
            Dim dtpArrival As Date = CDate(txtArrival.Text.Trim)
            Dim dtpDepart As Date = CDate(txtDeparture.Text.Trim)

            Dim FREQUENCY As Object

            ' The lookup uses arrival and departure only. The start date is kept in mdBeginDate
            ' and is not passed to the lookup.
            mdtLookupActivities = BelroVan.Business.Activity.GetActivityHdr(dtpArrival, dtpDepart)

            Dim i As Integer
            ' Rewrites the Frequency column of the fetched table in place, so the grid shows the
            ' message-field text. Values other than the four listed are left unchanged. Under
            ' Option Compare Text, "daily" also matches "Daily".
            For i = 0 To mdtLookupActivities.Rows.Count - 1
                FREQUENCY = mdtLookupActivities.Rows(i)("Frequency")

                If FREQUENCY = "Daily" Then
                    mdtLookupActivities.Rows(i)("Frequency") = m_sMsg_0x00427fb9_Daily
                ElseIf FREQUENCY = "Open Times" Then
                    mdtLookupActivities.Rows(i)("Frequency") = m_sMsg_0x3c52ffa5_Open_Times
                ElseIf FREQUENCY = "Revolving" Then
                    mdtLookupActivities.Rows(i)("Frequency") = m_sMsg_0x209b0fd3_Revolving
                ElseIf FREQUENCY = "Set Times" Then
                    mdtLookupActivities.Rows(i)("Frequency") = m_sMsg_0x2652fb76_Set_Times
                End If
            Next

            mdBeginDate = dtpFrom

            ' Stays True through binding and the SetActivityID and LoadActivityDetails calls. It
            ' is cleared only after the Try.
            mblnSettingupGrid = True

            With grdActivities
                .DataSource = mdtLookupActivities
                .Styles.EmptyArea.BackColor = Color.White
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None

                ' Row 0 is the header row. These captions assume the table returns at least 19
                ' columns in this order, which SetActivityID also relies on.
                grdActivities(0, 0) = m_sMsg_0x456144d4_ACTV_ID
                grdActivities(0, 1) = m_sMsg_0x47b423b2_ACCT_CODE_ID
                grdActivities(0, 2) = m_sMsg_0x61447b40_ACTV_CODE
                grdActivities(0, 3) = m_sMsg_0x66c54db9_DESCRIPTION
                grdActivities(0, 4) = m_sMsg_0x60411a2a_FREQUENCY
                grdActivities(0, 5) = m_sMsg_0x47640165_START_DATE
                grdActivities(0, 6) = m_sMsg_0x1a640401_END_DATE
                grdActivities(0, 7) = m_sMsg_0x00051c45_TYPE
                grdActivities(0, 8) = m_sMsg_0x637b87d9_CHARGEITEM
                grdActivities(0, 9) = m_sMsg_0x37b16dd2_CHARGEADULT
                grdActivities(0, 10) = m_sMsg_0x37b3b1c2_CHARGECHILD
                grdActivities(0, 11) = m_sMsg_0x3e9de255_MIN_RENTAL_Mins
                grdActivities(0, 12) = m_sMsg_0xc47c42a8_MIN_CHARGE
                grdActivities(0, 13) = m_sMsg_0xfb6d9888_INCREMENTMins
                grdActivities(0, 14) = m_sMsg_0xbe1a5f2a_INCREMENT_CHARGE
                grdActivities(0, 15) = m_sMsg_0x047c4635_CHARGE
                grdActivities(0, 16) = m_sMsg_0xcb9fbeba_INTERNAL_COMMENTS
                grdActivities(0, 17) = m_sMsg_0x83cdefc6_REV_DURATION_Mins
                grdActivities(0, 18) = m_sMsg_0x527bb2bf_ALLOW_CASH_CUSTOMERS

                ' Every column is made read-only, so the grid is for selection only.
                For j As Integer = 0 To .Cols.Count - 1
                    .Cols(j).AllowEditing = False
                Next

                ' Hidden columns still hold their values, and SetActivityID reads IDs, charges and
                ' minutes from them through GetDataDisplay.
                .Cols(0).Visible = False
                .Cols(1).Visible = False
                .Cols(2).Visible = False
                .Cols(8).Visible = False
                .Cols(9).Visible = False
                .Cols(10).Visible = False
                .Cols(11).Visible = False
                .Cols(12).Visible = False
                .Cols(13).Visible = False
                .Cols(14).Visible = False
                .Cols(17).Visible = False
                .Cols(18).Visible = False

                .Cols(5).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtDateFormat
                .Cols(6).Format = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtDateFormat

                ' Charges display with thousands separators and two decimals, so 1234.5 shows as
                ' 1,234.50. Columns 11 and 13 (minutes) get no format.
                .Cols(8).Format = "#,##0.00"
                .Cols(9).Format = "#,##0.00"
                .Cols(10).Format = "#,##0.00"
                .Cols(12).Format = "#,##0.00"
                .Cols(14).Format = "#,##0.00"

                .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(5).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                .Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(10).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                .Cols(14).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(14).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                .Cols(15).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                .Cols(16).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

                ' Column 3 is only widened, never narrowed. The other widths are fixed.
                If .Cols(3).Width < 150 Then .Cols(3).Width = 150
                .Cols(4).Width = 80
                .Cols(5).Width = 90
                .Cols(6).Width = 90
                .Cols(7).Width = 50
                .Cols(15).Width = 160
                .Cols(16).Width = 245

                .Styles.Fixed.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
                .Styles.Fixed.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
                .Styles.Highlight.BackColor = Color.FromArgb(59, 136, 200)
                .Styles.Highlight.ForeColor = Color.White
                .Styles.Search.BackColor = Color.FromArgb(59, 136, 200)
                .Styles.Search.ForeColor = Color.White

                ' Computes the ID from whatever row is selected after rebinding, then loads that
                ' activity's details. The label text that SetActivityID builds is cleared straight
                ' after, so the summary appears only on a later call.
                SetActivityID()
                LoadActivityDetails(True)
                Me.lblSelectedActivity.Text = ""
            End With
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

        ' This is outside the Try, so the flag is cleared even when a bad date or a failed lookup
        ' ends in the Catch.
        mblnSettingupGrid = False
    End Sub

    ''' <summary>
    ''' Resets the ID and the label first, so every early exit or swallowed error leaves
    ''' m_intActivityID at 0 unless the CInt below has already succeeded. If a later step throws,
    ''' the ID stays set but the label stays empty, because the label is assigned only at the end.
    ''' </summary>
    Private Sub SetActivityID()
        Try
            Dim intRowSel As Integer = 0
            m_intActivityID = 0
            Me.lblSelectedActivity.Text = ""

            With Me.grdActivities
                ' Requires at least one data row below the header, and a selection that is not the
                ' header row.
                If .Rows.Count > 1 Then
                    If .RowSel > 0 Then
                        intRowSel = .RowSel

                        ' Moves the current row to the selected row before reading it.
                        .Row = .RowSel
                        If .GetDataDisplay(intRowSel, 0) IsNot String.Empty AndAlso .GetDataDisplay(intRowSel, 0) IsNot DBNull.Value AndAlso .GetDataDisplay(intRowSel, 0) IsNot Nothing Then
                            ' Column 0 holds the ID as display text. Non-numeric text throws here,
                            ' the empty Catch swallows it, and the ID stays 0.
                            m_intActivityID = CInt(.GetDataDisplay(intRowSel, 0))

                            Dim strSelectedActivity As String
                            strSelectedActivity = m_sMsg_0x4cd221f7_You_have_selected & " " & .GetDataDisplay(intRowSel, 3) & ", "
                            ' Column 4 holds the frequency text substituted in LoadActivity, so it
                            ' is compared with the open-times message field. The choice only picks
                            ' which joining message precedes it.
                            If .GetDataDisplay(intRowSel, 4).ToLower = m_sMsg_0x3c72fda5_open_times Then
                                strSelectedActivity = strSelectedActivity & m_sMsg_0x5a6e6791_which_is_an & " " & .GetDataDisplay(intRowSel, 4) & " " & m_sMsg_0x742e0e3f_activity & " "
                            Else
                                strSelectedActivity = strSelectedActivity & m_sMsg_0x1ef5a6e4_which_is & " " & .GetDataDisplay(intRowSel, 4) & " " & m_sMsg_0x742e0e3f_activity & " "
                            End If

                            ' Column 7 gives a lowercased "charged per" phrase ending in a full
                            ' stop. When column 7 is blank, the per-item message is used instead.
                            If .GetDataDisplay(intRowSel, 7).Trim <> "" Then
                                strSelectedActivity = strSelectedActivity & m_sMsg_0x413613c4_charged_per & " " & .GetDataDisplay(intRowSel, 7).ToLower & "."
                            Else
                                strSelectedActivity = strSelectedActivity & m_sMsg_0xc62f15ed_charged_per_item
                            End If

                            ' Column 11 (minutes) decides whether the minimum charge from column
                            ' 12 is added. Column 13 likewise gates the increment charge from
                            ' column 14.
                            If .GetDataDisplay(intRowSel, 11).Trim <> "" Then
                                strSelectedActivity = strSelectedActivity & " " & m_sMsg_0xa5d7b741_Min_rental_charge_is & " " & .GetDataDisplay(intRowSel, 12) & " " & m_sMsg_0x00006082_for & " " & .GetDataDisplay(intRowSel, 11) & m_sMsg_0x004bf91e_Mins
                            End If

                            If .GetDataDisplay(intRowSel, 13).Trim <> "" Then
                                strSelectedActivity = strSelectedActivity & " " & m_sMsg_0x472ac861_Additional_Rental_Charge_is & " " & .GetDataDisplay(intRowSel, 14) & " " & m_sMsg_0x00006082_for & " " & .GetDataDisplay(intRowSel, 13) & m_sMsg_0x004bf91e_Mins
                            End If

                            If .GetDataDisplay(intRowSel, 8).Trim <> "" Then
                                ' GetDataDisplay returns the "#,##0.00" formatted text, read as a
                                ' decimal, so a charge below one unit such as 0.40 is shown too.
                                If CDec(.GetDataDisplay(intRowSel, 8).Trim) <> 0 Then
                                    strSelectedActivity = strSelectedActivity & "  " & m_sMsg_0x17ba7d8e_ChargeItem & " " & .GetDataDisplay(intRowSel, 8)
                                End If
                            End If

                            ' The adult and item charges are joined with two spaces, and the child
                            ' charge with one. Zero amounts are omitted.
                            If .GetDataDisplay(intRowSel, 9).Trim <> "" Then
                                If CDec(.GetDataDisplay(intRowSel, 9).Trim) <> 0 Then
                                    strSelectedActivity = strSelectedActivity & "  " & m_sMsg_0x7b36dd3b_ChargeAdult & " " & .GetDataDisplay(intRowSel, 9)
                                End If
                            End If

                            If .GetDataDisplay(intRowSel, 10).Trim <> "" Then
                                If CDec(.GetDataDisplay(intRowSel, 10).Trim) <> 0 Then
                                    strSelectedActivity = strSelectedActivity & " " & m_sMsg_0xfd1b1c5c_and_ChargeChild & " " & .GetDataDisplay(intRowSel, 10)
                                End If
                            End If

                            ' Internal comments from column 16 are appended as the last part when
                            ' not blank.
                            If .GetDataDisplay(intRowSel, 16).Trim <> "" Then
                                strSelectedActivity = strSelectedActivity & " " & m_sMsg_0xb9fbe9b6_Internal_Comments & " " & .GetDataDisplay(intRowSel, 16)
                            End If

                            Me.lblSelectedActivity.Text = strSelectedActivity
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
    ''' Only colours and alignment are set here. Column layout for grdActivities is done in
    ''' LoadActivity, which also sets the same Fixed colours again.
    ''' </summary>
    Private Sub SetupGridStyles()
        With Me.grdActivities
            .Styles.Fixed.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .BackColor = BelroVan.Business.Utility.GridCellBkgrColor
            .ForeColor = BelroVan.Business.Utility.GridTextColor
        End With

        With Me.grdActivityDetails
            .Styles.Fixed.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' Only grdActivityDetails gets a Frozen style: white and centred, apart from its
            ' normal cells.
            .Styles.Frozen.BackColor = Color.White
            .Styles.Frozen.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .BackColor = BelroVan.Business.Utility.GridCellBkgrColor
            .ForeColor = BelroVan.Business.Utility.GridTextColor
        End With

        With Me.grdResActivityDetail
            .Styles.Fixed.BackColor = BelroVan.Business.Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = BelroVan.Business.Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .BackColor = BelroVan.Business.Utility.GridCellBkgrColor
            .ForeColor = BelroVan.Business.Utility.GridTextColor
        End With
    End Sub

End Class
