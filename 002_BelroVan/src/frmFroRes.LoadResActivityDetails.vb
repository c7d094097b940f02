' Loads the activity bookings for the current reservation into the activity grid and lays the grid
' out for display. It clears edit mode, re-enables both show-existing buttons, defaults the
' start-date box from the arrival date or the accounting date, then fetches the ResActivityDetail
' table for gResID and gResGroupID and binds it. It then sets headers, hidden columns, formats,
' widths, alignment and colours before calling CalculateActivityTotal. mblnSettingupGrid is True
' while the grid is configured and is reset after the Try block on both paths, and any exception
' is shown in a message box titled with the form's caption.
Option Compare Text
Imports BelroVan.Business
Imports BelroVan.Business.Globals.Constants
Imports BelroVan.Business.ResStatusCodes
Imports BelroVan.Business.Globals.CodeMsgMapping
Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' blnShowActivity only decides whether the activity group box is brought to the front and
    ''' SetExistingActvTab(False) is called. The grid is rebuilt either way.
    ''' </summary>
    Public Sub LoadResActivityDetails(ByVal blnShowActivity As Boolean)

        Try
            mblnEditMode = False
            btnShowExistingActv.Enabled = True
            btnShowExistingActv.Visible = True
            btnShowExistingActv1.Enabled = True
            btnShowExistingActv1.Visible = True

            maDate = Utility.AccountingTimeStamp().Date
            ' DateDiff returns accounting date minus arrival in days. If arrival is day 15 and the
            ' accounting date is day 12 (-3), a blank start date takes the arrival date. If
            ' arrival was day 10 (+2), the start date becomes day 12 even when already filled. A
            ' filled box with a future arrival is left alone. Because And does not short-circuit,
            ' CDate always runs, so an unparsable arrival text ends in the Catch.
            If txtSDDate.Text.Trim = "" And DateDiff(DateInterval.Day, CDate(txtArrival.Text), maDate) <= 0 Then
                txtSDDate.Text = txtArrival.Text
            ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), maDate) > 0 Then
                txtSDDate.Text = maDate.ToShortDateString
            End If
            mdsResActvDetails = Activity.GetResActivityDetails(gResID, gResGroupID)
            ' When the lookup returns Nothing, mdtResActivityDetails keeps whatever table it held
            ' before, and the grid is rebound to that.
            If Not mdsResActvDetails Is Nothing Then
                mdtResActivityDetails = mdsResActvDetails.Tables("ResActivityDetail")
            End If
            mblnSettingupGrid = True
            With Me.grdResActivityDetail
                .DataSource = mdtResActivityDetails

                ' Row 0 is the header row that receives captions below, so more than one row means
                ' at least one booked activity. Each branch hides a different one of the two
                ' show-existing buttons and shows its matching reserve-new button.
                If .Rows.Count > 1 Then
                    btnShowExistingActv.Visible = False
                    btnReserveNewActv.Visible = True
                    If blnShowActivity Then
                        Me.grpresactvdetails.BringToFront()
                        Call SetExistingActvTab(False)
                    End If
                Else
                    btnShowExistingActv1.Visible = False
                    btnReserveNewActv1.Visible = True
                    If blnShowActivity Then
                        Me.grpresactvdetails.BringToFront()
                        Call SetExistingActvTab(False)
                    End If
                End If

                .Styles.EmptyArea.BackColor = Color.White
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None

                ' Captions go into header row 0 by fixed column position 0 to 22. The hiding,
                ' formatting, width and alignment steps below use the same positions, so they all
                ' assume the table's column order.
                Me.grdResActivityDetail.Item(0, 0) = Me.m_sMsg_0x140bf5f4_RES_ACTV_DETAIL_ID
                Me.grdResActivityDetail.Item(0, 1) = Me.m_sMsg_0x056014d4_RES_ID
                Me.grdResActivityDetail.Item(0, 2) = Me.m_sMsg_0x456144d4_ACTV_ID
                Me.grdResActivityDetail.Item(0, 3) = Me.m_sMsg_0x47b423b2_ACCT_CODE_ID
                Me.grdResActivityDetail.Item(0, 4) = Me.m_sMsg_0x66c54db9_DESCRIPTION
                Me.grdResActivityDetail.Item(0, 5) = Me.m_sMsg_0x76647b40_ACCT_CODE
                Me.grdResActivityDetail.Item(0, 6) = Me.m_sMsg_0x47640165_START_DATE
                Me.grdResActivityDetail.Item(0, 7) = Me.m_sMsg_0x1a640401_END_DATE
                Me.grdResActivityDetail.Item(0, 8) = Me.m_sMsg_0x476508f5_START_TIME
                Me.grdResActivityDetail.Item(0, 9) = Me.m_sMsg_0x1a650d91_END_TIME
                Me.grdResActivityDetail.Item(0, 10) = Me.m_sMsg_0x004c0183_ITEMS
                Me.grdResActivityDetail.Item(0, 11) = Me.m_sMsg_0x04511913_ADULTS
                Me.grdResActivityDetail.Item(0, 12) = Me.m_sMsg_0x0047cd84_CHILD
                Me.grdResActivityDetail.Item(0, 13) = Me.m_sMsg_0x637b87d9_CHARGEITEM
                Me.grdResActivityDetail.Item(0, 14) = Me.m_sMsg_0x37b16dd2_CHARGEADULT
                Me.grdResActivityDetail.Item(0, 15) = Me.m_sMsg_0x37b3b1c2_CHARGECHILD
                Me.grdResActivityDetail.Item(0, 16) = Me.m_sMsg_0x6170a059_SUBTOTAL
                Me.grdResActivityDetail.Item(0, 17) = Me.m_sMsg_0x00005048_TAX
                Me.grdResActivityDetail.Item(0, 18) = Me.m_sMsg_0x0050a05c_TOTAL
                Me.grdResActivityDetail.Item(0, 19) = Me.m_sMsg_0x7b991b17_COMMENTS
                Me.grdResActivityDetail.Item(0, 20) = Me.m_sMsg_0x016450a3_POSTED_DATE
                Me.grdResActivityDetail.Item(0, 21) = Me.m_sMsg_0x61c532e6_CASH_TRANS_LOG
                Me.grdResActivityDetail.Item(0, 22) = Me.m_sMsg_0x26a024d0_GROUP_ID
                ' Every column is locked first; the loop after CalculateActivityTotal reopens the
                ' few that may be edited.
                For i As Integer = 0 To .Cols.Count - 1
                    .Cols(i).AllowEditing = False
                Next

                ' Identifier, code, end date, unit charge, posted date, cash log and group columns
                ' stay bound but hidden.
                .Cols(0).Visible = False
                .Cols(1).Visible = False
                .Cols(2).Visible = False
                .Cols(3).Visible = False
                .Cols(5).Visible = False
                .Cols(7).Visible = False
                .Cols(13).Visible = False
                .Cols(14).Visible = False
                .Cols(15).Visible = False
                .Cols(20).Visible = False
                .Cols(21).Visible = False
                .Cols(22).Visible = False

                ' Date columns use the shared application date format and time columns a 12-hour
                ' clock. Count columns show grouped whole numbers and money columns two decimals;
                ' for example, 1234.5 shows as 1,234.50.
                .Cols(6).Format = Globals.VM_Date.VM_DateInfo.dtDateFormat
                .Cols(7).Format = Globals.VM_Date.VM_DateInfo.dtDateFormat
                .Cols(8).Format = "hh:mm tt"
                .Cols(9).Format = "hh:mm tt"
                .Cols(10).Format = "#,##0"
                .Cols(11).Format = "#,##0"
                .Cols(12).Format = "#,##0"
                .Cols(13).Format = "#,##0.00"
                .Cols(14).Format = "#,##0.00"
                .Cols(15).Format = "#,##0.00"
                .Cols(16).Format = "#,##0.00"
                .Cols(17).Format = "#,##0.00"
                .Cols(18).Format = "#,##0.00"

                .Cols(4).Width = 120
                .Cols(6).Width = 85
                .Cols(8).Width = 75
                .Cols(9).Width = 75
                .Cols(10).Width = 60
                .Cols(11).Width = 60
                .Cols(12).Width = 60
                .Cols(16).Width = 65
                .Cols(17).Width = 60
                .Cols(18).Width = 75
                .Cols(19).Width = 120

                .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(6).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(7).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(8).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(9).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(10).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(11).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(11).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(12).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(12).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(20).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                .Cols(20).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                ' Header colours come from the shared Utility settings. Highlight and search
                ' colours are fixed to the same blue with white text.
                .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
                .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor

                .Styles.Highlight.BackColor = System.Drawing.Color.FromArgb(59, 136, 200)
                .Styles.Highlight.ForeColor = System.Drawing.Color.White
                .Styles.Search.BackColor = System.Drawing.Color.FromArgb(59, 136, 200)
                .Styles.Search.ForeColor = System.Drawing.Color.White

                ' Totals are recalculated only after the table is bound and formatted.
                Call CalculateActivityTotal()
                For i As Integer = 0 To .Cols.Count - 1
                    ' Only columns 10, 11, 12 and 19 (items, adults, child and comments by their
                    ' captions) become editable; all others remain read-only.
                    If i = 10 Or i = 11 Or i = 12 Or i = 19 Then
                        .Cols(i).AllowEditing = True
                    Else
                        .Cols(i).AllowEditing = False
                    End If
                Next
                ' A 40-pixel header with word wrap lets long captions break onto a second line
                ' instead of being cut off.
                .Rows(0).Height = 40
                .Rows(0).StyleDisplay.WordWrap = True
            End With
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
        ' This sits after End Try so the flag is cleared whether setup finished or failed.
        mblnSettingupGrid = False
    End Sub

End Class
