' Fills the form's two activity grids: one shows the activities already reserved for the current
' group, the other lists the activities available between the arrival and departure dates. Both
' methods first derive a default start date from the arrival date and the accounting date. Each
' then fetches a table from the Activity business class, binds it to a C1FlexGrid, and sets
' captions, hidden columns, formats, widths and alignment by fixed column index. The shared flag
' mblnSettingupGrid is raised while a grid is being rebuilt and lowered after the Try block, even
' when an error was shown. LoadActivity ends by calling SetActivityID and LoadActivityDetails, so
' those run against the freshly bound list.
Option Compare Text

Imports C1.Win.C1FlexGrid.Util
Imports C1.Win.C1FlexGrid
Imports VM.Common.EnumsConstants
Imports VM.Common.Helper

Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports C1.Win.C1FlexGrid.Classic
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports BelroVan.Shared.Services
Imports VM.Common
Imports VM.Common.Utils
Imports VM.Common.User

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region "Sub LoadResActivityDetails to get the reserved activity from the database"

    ''' <summary>
    ''' Rebuilds grdResActivityDetail from the group's reserved activities and chooses which of the
    ''' two button pairs is shown. When blnShowActivity is True, it also brings the detail group box
    ''' forward and calls SetExistingActvTab(False). Any exception is shown in a message box titled
    ''' with the form caption rather than passed to the caller.
    ''' </summary>
    Public Sub LoadResActivityDetails(ByVal blnShowActivity As Boolean)
        Try
            ' Each load leaves the form out of edit mode and re-enables both "show existing"
            ' buttons; the row-count branch below then hides one of them.
            mblnEditMode = False
            btnShowExistingActv.Enabled = True
            btnShowExistingActv.Visible = True
            btnShowExistingActv1.Enabled = True
            btnShowExistingActv1.Visible = True
            ' Only the date part of the accounting timestamp is kept, so the day comparisons below
            ' ignore the time of day.
            mdatAuditDate = Utility.AccountingTimeStamp().Date
            'EN-310
            If txtSDDate.Text.Trim = "" And DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) <= 0 Then
                ' DateDiff returns the audit date minus the arrival date in days, so zero or less
                ' means arrival is today or later. For example, arrival 10 Mar with audit 8 Mar
                ' gives -2, and an empty start date takes the arrival date. A non-date arrival
                ' text makes CDate throw, which lands in the Catch.
                txtSDDate.Text = txtArrival.Text
            ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) > 0 Then
                ' Arrival is already past: arrival 5 Mar with audit 8 Mar gives 3, so the start
                ' date becomes the audit date. This branch does not test whether txtSDDate is
                ' empty, so a date already entered is replaced.
                txtSDDate.Text = mdatAuditDate.ToShortDateString
            End If


            ' The first argument is passed as 0, and the group comes from the global gGroupID.
            mdsGroupActvDetails = Activity.GetResActivityDetails(0, gGroupID)
            ' When no dataset comes back, mdtResActivityDetails keeps the table it already held,
            ' and the grid is rebound to that earlier data.
            If Not mdsGroupActvDetails Is Nothing Then
                mdtResActivityDetails = mdsGroupActvDetails.Tables("ResActivityDetail")
            End If
            mblnSettingupGrid = True
            With Me.grdResActivityDetail
                .DataSource = mdtResActivityDetails
                ' Rows.Count includes the fixed caption row, so a value above 1 means at least one
                ' reserved activity; two reservations give 3 rows.
                If .Rows.Count > 1 Then
                    ' With reservations present, the upper button pair switches to "reserve new";
                    ' with none, the lower pair does the same.
                    btnShowExistingActv.Visible = False
                    btnReserveNewActv.Visible = True

                    If blnShowActivity = True Then
                        grpGroupActvdetails.BringToFront()

                        SetExistingActvTab(False)
                    End If
                Else
                    btnShowExistingActv1.Visible = False
                    btnReserveNewActv1.Visible = True

                    If blnShowActivity = True Then
                        grpGroupActvdetails.BringToFront()

                        SetExistingActvTab(False)
                    End If
                End If
                'set the empty area color
                .Styles.EmptyArea.BackColor = Color.White
                'prevent user sort
                .AllowSorting = AllowSortingEnum.None
                ' set the header names.
                grdResActivityDetail(0, 0) = m_sMsg_GRP_ACTV_DETAIL_ID 'UB-2777
                ' Captions are assigned by column index, so they rely on the ResActivityDetail
                ' table returning its columns in exactly this order; a reordered result would
                ' mislabel every column.
                grdResActivityDetail(0, 1) = m_sMsg_RES_ID
                grdResActivityDetail(0, 2) = m_sMsg_ACTV_ID
                grdResActivityDetail(0, 3) = m_sMsg_ACCT_CODE_ID
                grdResActivityDetail(0, 4) = m_sMsg_DESCRIPTION
                grdResActivityDetail(0, 5) = m_sMsg_ACCT_CODE 'UB-2841 
                grdResActivityDetail(0, 6) = m_sMsg_START_DATE
                grdResActivityDetail(0, 7) = m_sMsg_END_DATE
                grdResActivityDetail(0, 8) = m_sMsg_START_TIME
                grdResActivityDetail(0, 9) = m_sMsg_END_TIME
                grdResActivityDetail(0, 10) = m_sMsg_ITEMS
                grdResActivityDetail(0, 11) = m_sMsg_ADULTS
                grdResActivityDetail(0, 12) = m_sMsg_CHILD
                grdResActivityDetail(0, 13) = m_sMsg_CHARGE_Per_ITEM
                grdResActivityDetail(0, 14) = m_sMsg_CHARGE_Per_ADULT
                grdResActivityDetail(0, 15) = m_sMsg_CHARGE_Per_CHILD
                grdResActivityDetail(0, 16) = m_sMsg_SUBTOTAL
                grdResActivityDetail(0, 17) = m_sMsg_TAX
                grdResActivityDetail(0, 18) = m_sMsg_TOTAL
                grdResActivityDetail(0, 19) = m_sMsg_COMMENTS
                grdResActivityDetail(0, 20) = m_sMsg_POSTED_DATE
                grdResActivityDetail(0, 21) = m_sMsg_CASH_TRANS_LOG
                grdResActivityDetail(0, 22) = m_sMsg_GROUP_ID



                ' Every column is locked first; editability is applied again per column after the
                ' totals are calculated.
                For i As Integer = 0 To .Cols.Count - 1
                    .Cols(i).AllowEditing = False
                Next

                ' Hidden columns still carry their values (IDs, end date, per-unit charges, posted
                ' date, cash log, group ID), so code can read them from a row even though the user
                ' cannot see them.
                .Cols(0).Visible = False
                .Cols(1).Visible = False
                .Cols(2).Visible = False
                .Cols(3).Visible = False
                .Cols(5).Visible = False 'UB-2841
                .Cols(7).Visible = False
                .Cols(13).Visible = False
                .Cols(14).Visible = False
                .Cols(15).Visible = False
                .Cols(20).Visible = False
                .Cols(21).Visible = False
                .Cols(22).Visible = False

                'UB-9622
                .Cols(6).Format = VM_Date.VM_DateInfo.dtDateFormat    'Start Date
                .Cols(7).Format = VM_Date.VM_DateInfo.dtDateFormat    'End Date
                ' These are .NET custom formats: 14:05 shows as 02:05 PM, counts under #,##0 show
                ' 1234 as 1,234, and money columns under #,##0.00 show 1234.5 as 1,234.50.
                .Cols(8).Format = "hh:mm tt"    'Start time
                .Cols(9).Format = "hh:mm tt"    'End Time
                .Cols(10).Format = "#,##0"    'Items
                .Cols(11).Format = "#,##0"    'Adults
                .Cols(12).Format = "#,##0"    'Child
                .Cols(13).Format = "#,##0.00"    'Charge per Item
                .Cols(14).Format = "#,##0.00"    'Charge per Adult
                .Cols(15).Format = "#,##0.00"   'Charge per Child
                .Cols(16).Format = "#,##0.00"    'Substotal
                .Cols(17).Format = "#,##0.00"    'Tax
                .Cols(18).Format = "#,##0.00"    'Charge


                .Cols(4).Width = 105 'Activity Description
                ' Columns 5, 19 and 21 are only ever widened, never narrowed, so a larger width
                ' the grid already has is kept; the other columns get fixed widths.
                If .Cols(5).Width < 150 Then
                    .Cols(5).Width = 150 'Account Code UB-2841 
                End If
                .Cols(6).Width = 85 'Start Date
                .Cols(7).Width = 85 'End Date
                .Cols(8).Width = 75 'Start time
                .Cols(9).Width = 75 'End Time
                .Cols(10).Width = 45 'Items
                .Cols(11).Width = 50 'Adults
                .Cols(12).Width = 45 'Child
                .Cols(13).Width = 100 'Charge per Item
                .Cols(14).Width = 100 'Charge per Adult
                .Cols(15).Width = 100 'Charge per Child
                .Cols(16).Width = 75 'Substotal
                .Cols(17).Width = 60 'Tax
                .Cols(18).Width = 90 'Charge
                If .Cols(19).Width < 122 Then
                .Cols(19).Width = 122 'Comments
                End If
                .Cols(20).Width = 100 'Posted Date
                If .Cols(21).Width < 125 Then
                .Cols(21).Width = 125 'Cash Trans Log
                End If

                'align grid columns
                .Cols(6).TextAlign = TextAlignEnum.CenterCenter    'START DATE
                ' TextAlignFixed sets the caption cell and TextAlign sets the data cells, so both
                ' are set to keep header and values aligned together.
                .Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter    'START DATE
                .Cols(7).TextAlign = TextAlignEnum.CenterCenter    'END DATE
                .Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter    'END DATE
                .Cols(8).TextAlign = TextAlignEnum.CenterCenter    'START TIME
                .Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter    'START TIME
                .Cols(9).TextAlign = TextAlignEnum.CenterCenter    'END TIME
                .Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter    'END TIME
                .Cols(10).TextAlign = TextAlignEnum.CenterCenter    'ITEMS
                .Cols(10).TextAlignFixed = TextAlignEnum.CenterCenter    'ITEMS
                .Cols(11).TextAlign = TextAlignEnum.CenterCenter    'ADULTS
                .Cols(11).TextAlignFixed = TextAlignEnum.CenterCenter    'ADULTS
                .Cols(12).TextAlign = TextAlignEnum.CenterCenter    'CHILD
                .Cols(12).TextAlignFixed = TextAlignEnum.CenterCenter    'CHILD
                .Cols(20).TextAlign = TextAlignEnum.CenterCenter    'POSTED DATE
                .Cols(20).TextAlignFixed = TextAlignEnum.CenterCenter    'POSTED DATE

                ' Totals are calculated after the new rows are bound and while mblnSettingupGrid
                ' is still True.
                CalculateActivityTotal()
                'allow editing for the items, adults, child and comments columns
                For i As Integer = 0 To .Cols.Count - 1
                    ' Only Items, Adults, Child (10 to 12) and Comments (19) become editable; the
                    ' charge, tax and total columns stay read-only.
                    If i = 10 Or i = 11 Or i = 12 Or i = 19 Then
                        .Cols(i).AllowEditing = True
                    Else
                        .Cols(i).AllowEditing = False
                    End If
                Next
            End With
        Catch ex As Exception
            ' Errors from the fetch or from indexing a column that is not there end here, and the
            ' rest of the grid setup is skipped.
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
        ' Cleared outside the Try, so the flag is lowered after a failed load as well as a
        ' successful one.
        mblnSettingupGrid = False
    End Sub

#End Region


#Region "Sub LoadActivity to get the Active Activity list for this group from the Activity table "

    ''' <summary>
    ''' Rebinds grdActivities to the activities available for the stay, then refreshes the dependent
    ''' detail view. When blnSkipSettingDate is True, txtSDDate is left exactly as typed.
    ''' </summary>
    Public Sub LoadActivity(blnSkipSettingDate As Boolean)
        Dim i As Integer
        Try
            'UB-9373
            mdatAuditDate = Utility.AccountingTimeStamp().Date
            ' Unlike LoadResActivityDetails, a default is applied here only when the start date is
            ' empty, so an entered date survives even when arrival is already past.
            If blnSkipSettingDate = False AndAlso txtSDDate.Text.Trim = "" Then
                If txtSDDate.Text.Trim = "" And DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) <= 0 Then
                    txtSDDate.Text = txtArrival.Text
                ElseIf DateDiff(DateInterval.Day, CDate(txtArrival.Text), mdatAuditDate) > 0 Then
                    txtSDDate.Text = mdatAuditDate.ToShortDateString
                End If
            End If
            ' With blnSkipSettingDate True and an empty start date, CDate("") throws, the Catch
            ' shows its message, and the grid is not rebound.
            Dim dSDate As DateTime = CDate(txtSDDate.Text.Trim)
            ' All three dates are parsed from the form's text; a non-date in any of them throws
            ' and skips the rest of the load.
            Dim dArrivalDate As DateTime = CDate(txtArrival.Text.Trim)
            Dim dDepartureDate As DateTime = CDate(txtDeparture.Text.Trim)

            ' The lookup depends only on arrival and departure; the start date is not passed to
            ' the query but is kept in mdBeginDate.
            mdtLookupActivities = Activity.GetActivityHdr(dArrivalDate, dDepartureDate)
            mdBeginDate = dSDate

            mblnSettingupGrid = True
            With Me.grdActivities
                .DataSource = mdtLookupActivities
                'set the empty area color
                .Styles.EmptyArea.BackColor = Color.White
                'prevent user sort
                .AllowSorting = AllowSortingEnum.None

                ' set the header names.
                grdActivities(0, 0) = m_sMsg_0x456144d4_ACTV_ID
                ' Captions are set by position, so they rely on GetActivityHdr returning its
                ' columns in this order.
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

                For i = 0 To .Cols.Count - 1
                    .Cols(i).AllowEditing = False
                Next

                ' ID, code, per-unit charge, minimum rental, increment, duration and cash-customer
                ' columns are hidden but keep their values in the bound rows.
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

                ''''''''''''''''''Then we'll set a special format for DateTime
                .Cols(5).Format = VM_Date.VM_DateInfo.dtDateFormat    'Start Date
                .Cols(6).Format = VM_Date.VM_DateInfo.dtDateFormat    'End Date
                ' Money columns show two decimals with grouping, so 1500 displays as 1,500.00.
                .Cols(8).Format = "#,##0.00"    'CHARGE
                .Cols(9).Format = "#,##0.00"    'ADULT
                .Cols(10).Format = "#,##0.00"   'CHILD

                .Cols(12).Format = "#,##0.00"    'MIN CHARGE
                .Cols(14).Format = "#,##0.00"    'INCREMENT CHARGE

                'align grid columns
                .Cols(5).TextAlign = TextAlignEnum.CenterCenter    'START DATE
                .Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter    'START DATE
                .Cols(6).TextAlign = TextAlignEnum.CenterCenter    'END DATE
                .Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter    'END DATE
                .Cols(10).TextAlign = TextAlignEnum.CenterCenter    'CHILD
                .Cols(10).TextAlignFixed = TextAlignEnum.CenterCenter    'CHILD
                .Cols(14).TextAlign = TextAlignEnum.CenterCenter    'INCREMENT CHARGE
                ' The increment charge values are centered while its header is left aligned,
                ' matching the charge and comments headers set next.
                .Cols(14).TextAlignFixed = TextAlignEnum.LeftCenter    'INCREMENT CHARGE

                .Cols(15).TextAlignFixed = TextAlignEnum.LeftCenter    'CHARGE
                .Cols(16).TextAlignFixed = TextAlignEnum.LeftCenter    'INTERNAL COMMENT

                ' The description column is only widened, so a wider existing width is kept.
                If .Cols(3).Width < 150 Then
                    .Cols(3).Width = 150 'DESCRIPTION
                End If
                .Cols(4).Width = 80 'FREQUENCY
                .Cols(5).Width = 90 'START DATE
                .Cols(6).Width = 90 'END DATE
                .Cols(7).Width = 50 'TYPE

                .Cols(15).Width = 160 'CHARGE
                .Cols(16).Width = 185 'INTERNAL COMMENTS

            End With
            ' These calls run only after grdActivities holds the new list, and both are skipped
            ' when any earlier step throws; LoadActivityDetails is passed True.
            SetActivityID()
            LoadActivityDetails(True)

            ' The selected-activity label is cleared after each successful reload, because the
            ' list it referred to has been replaced.
            lblSelectedActivity.Text = ""
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
        ' Lowered outside the Try so the flag never stays raised after a failed load.
        mblnSettingupGrid = False
    End Sub


#End Region


End Class
