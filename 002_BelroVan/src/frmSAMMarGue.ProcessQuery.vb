' Builds a SQL WHERE clause from the guest filter controls, runs the guest query with it and opens
' the matching rows in a new list window. A condition is added only for a control pair whose
' m_lCtrlsModified flag is set and whose value is neither the "all" message nor empty. When
' GetFilterCount reports more than one filter, frmFilter1orAll decides whether the conditions are
' joined with AND or with OR. The finished clause is kept in m_sFilter and passed to
' DataGlobals.Views.vw_VM_SAMGuest. The table that comes back is stored in mdtGuestHistory and
' handed to a frmSAMMarGueLis MDI child. SqlText and SqlNumber turn user text into SQL literals
' for the clause. Option Compare Text makes the VB string comparisons below, such as the checks
' against m_sMsg_All and m_sMsg_YES and the State ordering, case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports BelroVan.Data
Imports BelroVan.Business


Partial Public Class frmSAMMarGue
	Inherits System.Windows.Forms.Form
#Region "Enums"
#End Region
#Region "Constants"
#End Region
#Region "Member Variables"
#End Region
#Region "Methods"


    Private Sub pbProcess_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles pbProcess.Click

        ' Holds the connector to put in front of the next condition. It starts empty, so the first
        ' condition added gets no leading connector, and it becomes " AND " or " OR " once any
        ' condition has been written.
        Dim bUseAnd As String = ""
        Dim sFilterWhere As String = ""
        sFilterWhere = ""
        ' Runs validation for the control that has focus so that its pending edit is committed
        ' before any Text property below is read.
        Me.Validate()
        Dim doAnd As Boolean = True

        Dim filterCount As Integer = 0
        ' The count is used twice: to decide whether to ask AND-or-OR, and, together with an empty
        ' clause, to decide whether to warn before an unfiltered query.
        filterCount = GetFilterCount()

        ' The previous result table is cleared and released only when it has rows. An empty one is
        ' left as is and simply replaced by the new query result further down.
        If Not mdtGuestHistory Is Nothing Then
            If mdtGuestHistory.Rows.Count > 0 Then
                mdtGuestHistory.Clear()
                mdtGuestHistory.Dispose()
                mdtGuestHistory = Nothing
            End If
        End If

        ' With zero or one filter the connector is never placed between two conditions, so the
        ' choice only matters above one. Cancelling the dialog leaves the handler before anything
        ' is queried. m_bAll being true selects AND.
        If filterCount > 1 Then
            Using frm As New frmFilter1orAll
                If frm.ShowDialog <> DialogResult.OK Then
                    Exit Sub
                End If
                doAnd = frm.m_bAll
            End Using

        Else
            doAnd = True
        End If

        ' One mailing value is matched against all four mailing columns, and the ORs are wrapped
        ' in parentheses so that they stay together when this condition is joined to the others.
        ' For example "Spring" gives "( ML1 = 'Spring' OR ML2 = 'Spring' OR ML3 = 'Spring' OR ML4
        ' = 'Spring')". As the first block, it adds no leading connector.
        If m_lCtrlsModified(0) Then
            If VB.Trim(cboMailing.Text) <> m_sMsg_All Then
                sFilterWhere = "( ML1 = '" & SqlText(VB.Trim(cboMailing.Text)) & "'"
                sFilterWhere = sFilterWhere & " OR ML2 = '" & SqlText(VB.Trim(cboMailing.Text)) & "'"
                sFilterWhere = sFilterWhere & " OR ML3 = '" & SqlText(VB.Trim(cboMailing.Text)) & "'"
                sFilterWhere = sFilterWhere & " OR ML4 = '" & SqlText(VB.Trim(cboMailing.Text)) & "')"
                If doAnd Then
                    bUseAnd = " AND "
                Else
                    bUseAnd = " OR "
                End If

            End If
        End If


        ' A single-value filter: the trimmed combo text, with quotes doubled, is compared for
        ' equality with GuestType.
        If m_lCtrlsModified(1) Then
            If VB.Trim(cboGuestType.Text) <> m_sMsg_All Then
                sFilterWhere = sFilterWhere & bUseAnd & "GuestType = '" & SqlText(VB.Trim(cboGuestType.Text)) & "'"

                If doAnd Then
                    bUseAnd = " AND "
                Else
                    bUseAnd = " OR "
                End If

            End If
        End If

        ' From/to pair pattern, used by the range blocks that follow. Either flag of the pair
        ' enables the filter, and the first box decides whether it applies. An empty second box,
        ' or one equal to the first, gives an equality test. Otherwise the two values become an
        ' inclusive BETWEEN in the order entered, so Source1 "A" and Source2 "C" give "(SourceCode
        ' BETWEEN 'A' AND 'C')".
        If m_lCtrlsModified(2) Or m_lCtrlsModified(3) Then
            If VB.Trim(cboSource1.Text) <> m_sMsg_All Then

                If VB.Trim(cboSource2.Text) = "" Or VB.Trim(cboSource1.Text) = VB.Trim(cboSource2.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "SourceCode = '" & SqlText(VB.Trim(cboSource1.Text)) & "'"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else

                    sFilterWhere = sFilterWhere & bUseAnd & "(SourceCode BETWEEN '" & SqlText(VB.Trim(cboSource1.Text)) & "' AND '" & SqlText(VB.Trim(cboSource2.Text)) & "')"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' Market segment uses the same from/to pattern as the source code.
        If m_lCtrlsModified(4) Or m_lCtrlsModified(5) Then
            If VB.Trim(cboMarket1.Text) <> m_sMsg_All Then

                If VB.Trim(cboMarket2.Text) = "" Or VB.Trim(cboMarket1.Text) = VB.Trim(cboMarket2.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "MarketSegment = '" & SqlText(VB.Trim(cboMarket1.Text)) & "'"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else

                    sFilterWhere = sFilterWhere & bUseAnd & "(MarketSegment BETWEEN '" & SqlText(VB.Trim(cboMarket1.Text)) & "' AND '" & SqlText(VB.Trim(cboMarket2.Text)) & "')"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' Referral code uses the same from/to pattern.
        If m_lCtrlsModified(6) Or m_lCtrlsModified(7) Then
            If VB.Trim(cboReferral1.Text) <> m_sMsg_All Then

                If VB.Trim(cboReferral2.Text) = "" Or VB.Trim(cboReferral1.Text) = VB.Trim(cboReferral2.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "ReferralCode = '" & SqlText(VB.Trim(cboReferral1.Text)) & "'"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "(ReferralCode BETWEEN '" & SqlText(VB.Trim(cboReferral1.Text)) & "' AND '" & SqlText(VB.Trim(cboReferral2.Text)) & "')"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' Reason code uses the same from/to pattern.
        If m_lCtrlsModified(8) Or m_lCtrlsModified(9) Then
            If VB.Trim(cboReason1.Text) <> m_sMsg_All Then

                If VB.Trim(cboReason2.Text) = "" Or VB.Trim(cboReason1.Text) = VB.Trim(cboReason2.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "ReasonCode = '" & SqlText(VB.Trim(cboReason1.Text)) & "'"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "(ReasonCode BETWEEN '" & SqlText(VB.Trim(cboReason1.Text)) & "' AND '" & SqlText(VB.Trim(cboReason2.Text)) & "')"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' Discount code uses the same from/to pattern.
        If m_lCtrlsModified(10) Or m_lCtrlsModified(11) Then
            If VB.Trim(cboDiscount1.Text) <> m_sMsg_All Then

                If VB.Trim(cboDiscount2.Text) = "" Or VB.Trim(cboDiscount1.Text) = VB.Trim(cboDiscount2.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "DiscountCode = '" & SqlText(VB.Trim(cboDiscount1.Text)) & "'"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "(DiscountCode BETWEEN '" & SqlText(VB.Trim(cboDiscount1.Text)) & "' AND '" & SqlText(VB.Trim(cboDiscount2.Text)) & "')"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' The zip pair is made of text boxes, so an empty first box, rather than the "all"
        ' message, means no zip filter.
        If m_lCtrlsModified(12) Or m_lCtrlsModified(13) Then
            If VB.Trim(txtZip1.Text) <> "" Then

                If VB.Trim(txtZip2.Text) = "" Or VB.Trim(txtZip1.Text) = VB.Trim(txtZip2.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "Zip = '" & SqlText(VB.Trim(txtZip1.Text)) & "'"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "(Zip BETWEEN '" & SqlText(VB.Trim(txtZip1.Text)) & "' AND '" & SqlText(VB.Trim(txtZip2.Text)) & "')"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        If m_lCtrlsModified(14) Or m_lCtrlsModified(15) Then
            ' The state filter needs the first box to be neither the "all" message nor empty.
            If VB.Trim(txtState.Text) <> m_sMsg_All AndAlso VB.Trim(txtState.Text) <> "" Then

                If VB.Trim(txtState1.Text) = "" Or VB.Trim(txtState.Text) = VB.Trim(txtState1.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "State = '" & SqlText(VB.Trim(txtState.Text)) & "'"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    ' The bounds are put in order before the BETWEEN is written, and Option
                    ' Compare Text makes this a case-insensitive text comparison. For example "TX"
                    ' and "CA" give "(State BETWEEN 'CA' AND 'TX')". No other range block swaps
                    ' its bounds.
                    If VB.Trim(txtState.Text) > VB.Trim(txtState1.Text) Then
                        sFilterWhere = sFilterWhere & bUseAnd & "(State BETWEEN '" & SqlText(VB.Trim(txtState1.Text)) & "' AND '" & SqlText(VB.Trim(txtState.Text)) & "')"
                    Else
                        sFilterWhere = sFilterWhere & bUseAnd & "(State BETWEEN '" & SqlText(VB.Trim(txtState.Text)) & "' AND '" & SqlText(VB.Trim(txtState1.Text)) & "')"
                    End If

                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' Country name uses the same from/to pattern as the code combos.
        If m_lCtrlsModified(16) Or m_lCtrlsModified(17) Then
            If VB.Trim(cboCountry1.Text) <> m_sMsg_All Then

                If VB.Trim(cboCountry2.Text) = "" Or VB.Trim(cboCountry1.Text) = VB.Trim(cboCountry2.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "CountryName = '" & SqlText(VB.Trim(cboCountry1.Text)) & "'"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "(CountryName BETWEEN '" & SqlText(VB.Trim(cboCountry1.Text)) & "' AND '" & SqlText(VB.Trim(cboCountry2.Text)) & "')"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' "Has fax" is judged by whether the last four characters of Fax, with trailing spaces
        ' trimmed, are numeric. For example '555-1234' ends in '1234' and is counted as having a
        ' fax.
        If m_lCtrlsModified(18) Then
            If VB.Trim(cboFax.Text) <> m_sMsg_All Then
                ' Only the All check trims the text. Any value other than the yes message,
                ' including the no message, takes the "no fax" branch, which also names NULL
                ' explicitly.
                If cboFax.Text = m_sMsg_YES Then

                    sFilterWhere = sFilterWhere & bUseAnd & "( ISNUMERIC(RTRIM(RIGHT(fax,4))) = 1 )"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "( Fax IS NULL or ISNUMERIC(RTRIM(RIGHT(Fax,4))) <> 1 )"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' An e-mail counts as present only when it is not NULL and is not blank after trailing
        ' spaces are trimmed. The no branch is the exact complement of this.
        If m_lCtrlsModified(19) Then
            If VB.Trim(cboEmail.Text) <> m_sMsg_All Then
                If cboEmail.Text = m_sMsg_YES Then

                    sFilterWhere = sFilterWhere & bUseAnd & "( EMail IS NOT NULL AND RTRIM(EMail) <> '' )"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "( EMail IS NULL OR RTRIM(EMail) = '' )"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' Each of the five status messages maps to a fixed ResStatusID from 1 to 5. Text that
        ' matches none of them adds no condition and leaves the connector unchanged.
        If m_lCtrlsModified(42) Then
            If VB.Trim(cboResStatus.Text) <> m_sMsg_All Then
                If cboResStatus.Text = m_sMsg_CheckedIn Then

                    sFilterWhere = sFilterWhere & bUseAnd & "( ResStatusID = 1 )"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If
                ElseIf cboResStatus.Text = m_sMsg_Checked_Out Then

                    sFilterWhere = sFilterWhere & bUseAnd & "( ResStatusID = 2 )"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If
                ElseIf cboResStatus.Text = m_sMsg_Guaranteed Then

                    sFilterWhere = sFilterWhere & bUseAnd & "( ResStatusID = 3 )"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If
                ElseIf cboResStatus.Text = m_sMsg_NonGuaranteed Then

                    sFilterWhere = sFilterWhere & bUseAnd & "( ResStatusID = 4 )"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If
                ElseIf cboResStatus.Text = m_sMsg_Cancelled Then

                    sFilterWhere = sFilterWhere & bUseAnd & "( ResStatusID = 5 )"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' Club membership is judged the same way as e-mail, by whether FranchiseMemberCode is
        ' non-null and non-blank.
        If m_lCtrlsModified(43) Then
            If VB.Trim(cboClubMember.Text) <> m_sMsg_All Then
                If cboClubMember.Text = m_sMsg_YES Then

                    sFilterWhere = sFilterWhere & bUseAnd & "( FranchiseMemberCode IS NOT NULL AND RTRIM(FranchiseMemberCode) <> '' )"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "( FranchiseMemberCode IS NULL OR RTRIM(FranchiseMemberCode) = '' )"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' The Try covers the blocks that convert text with CDate. A bad date ends the handler
        ' before the query, and any conditions built so far are discarded.
        Try
        If m_lCtrlsModified(40) Or m_lCtrlsModified(41) Then
            If VB.Trim(txtBirthday1.Text) <> "" Then

                If VB.Trim(txtBirthday2.Text) = "" Or VB.Trim(txtBirthday1.Text) = VB.Trim(txtBirthday2.Text) Then
                    ' CDate reads the text using the current culture. Text it cannot read raises
                    ' InvalidCastException, which the Try around the date filters reports.
                    sFilterWhere = sFilterWhere & bUseAnd & "Birthday = '" & Business.Globals.VM_Date.ToSQL(CDate(VB.Trim(txtBirthday1.Text))) & "'"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    ' The date range uses the dates in the order entered. Each date passes through
                    ' VM_Date.ToSQL before it is quoted.
                    sFilterWhere = sFilterWhere & bUseAnd & "(Birthday BETWEEN '" & Business.Globals.VM_Date.ToSQL(CDate(VB.Trim(txtBirthday1.Text))) & "' and" & " '" & Business.Globals.VM_Date.ToSQL(CDate(VB.Trim(txtBirthday2.Text))) & "')"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' Arrival date follows the same single-date or range pattern as birthday.
        If m_lCtrlsModified(20) Or m_lCtrlsModified(21) Then
            If VB.Trim(txtResArrival1.Text) <> "" Then

                If VB.Trim(txtResArrival2.Text) = "" Or VB.Trim(txtResArrival1.Text) = VB.Trim(txtResArrival2.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "ArrivalDate = '" & Business.Globals.VM_Date.ToSQL(CDate(VB.Trim(txtResArrival1.Text))) & "'"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "(ArrivalDate BETWEEN '" & Business.Globals.VM_Date.ToSQL(CDate(VB.Trim(txtResArrival1.Text))) & "' and" & " '" & Business.Globals.VM_Date.ToSQL(CDate(VB.Trim(txtResArrival2.Text))) & "')"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If


        If m_lCtrlsModified(22) Or m_lCtrlsModified(23) Then
            If VB.Trim(txtResMade1.Text) <> "" Then

                If VB.Trim(txtResMade2.Text) = "" Or VB.Trim(txtResMade1.Text) = VB.Trim(txtResMade2.Text) Then
                    ' DateMade is compared with a time of day, so a single date is widened to the
                    ' span from " 00:00:00" to " 23:59:59" appended to the text that ToSQL
                    ' returns. This covers every row made on that day rather than only the stroke
                    ' of midnight.
                    sFilterWhere = sFilterWhere & bUseAnd & "( DateMade BETWEEN '" & Business.Globals.VM_Date.ToSQL(CDate(VB.Trim(txtResMade1.Text))) & " 00:00:00' AND '" & Business.Globals.VM_Date.ToSQL(CDate(VB.Trim(txtResMade1.Text))) & " 23:59:59' )"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    ' The range runs from the start of the first day to the last second of the
                    ' second day, so both end days are included in full.
                    sFilterWhere = sFilterWhere & bUseAnd & "( DateMade BETWEEN '" & Business.Globals.VM_Date.ToSQL(CDate(VB.Trim(txtResMade1.Text))) & " 00:00:00' AND '" & Business.Globals.VM_Date.ToSQL(CDate(VB.Trim(txtResMade2.Text))) & " 23:59:59')"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' These incentive boxes are tested without trimming, so text made only of spaces still
        ' adds a condition, GID = ''. Equal from and to values are not special-cased and give a
        ' BETWEEN over one value, which matches the same rows as equality.
        If m_lCtrlsModified(24) Or m_lCtrlsModified(25) Then
            If txtIncentiveNumber1.Text <> "" Then
                If txtIncentiveNumber2.Text = "" Then
                    sFilterWhere = sFilterWhere & bUseAnd & "GID = '" & SqlText(VB.Trim(txtIncentiveNumber1.Text)) & "'"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "(GID BETWEEN '" & SqlText(VB.Trim(txtIncentiveNumber1.Text)) & "' and" & " '" & SqlText(VB.Trim(txtIncentiveNumber2.Text)) & "')"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' Effective date follows the same single-date or range pattern as birthday.
        If m_lCtrlsModified(26) Or m_lCtrlsModified(27) Then
            If VB.Trim(txtEffDate1.Text) <> "" Then

                If VB.Trim(txtEffDate2.Text) = "" Or VB.Trim(txtEffDate1.Text) = VB.Trim(txtEffDate2.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "EffDate = '" & Business.Globals.VM_Date.ToSQL(CDate(VB.Trim(txtEffDate1.Text))) & "'"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "(EffDate BETWEEN '" & Business.Globals.VM_Date.ToSQL(CDate(VB.Trim(txtEffDate1.Text))) & "' and" & " '" & Business.Globals.VM_Date.ToSQL(CDate(VB.Trim(txtEffDate2.Text))) & "')"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If
        Catch ex As InvalidCastException
            MsgBox(ex.Message, , m_sMsg_Can_not_retrieve_data)
            Exit Sub
        End Try

        ' Numeric filters are written unquoted through SqlNumber. YTDRev has no equal-values
        ' shortcut, so equal bounds give ">= x and <= x", which matches the same rows as "= x".
        ' For example 100 and 500 give "(YTDRev >= 100 and YTDRev <= 500)".
        If m_lCtrlsModified(28) Or m_lCtrlsModified(29) Then
            If VB.Trim(txtYTDRev1.Text) <> "" Then

                If VB.Trim(txtYTDRev2.Text) = "" Then
                    sFilterWhere = sFilterWhere & bUseAnd & "YTDRev = " & SqlNumber(VB.Trim(txtYTDRev1.Text))
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "(YTDRev >= " & SqlNumber(VB.Trim(txtYTDRev1.Text)) & " and" & " YTDRev <= " & SqlNumber(VB.Trim(txtYTDRev2.Text)) & ")"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        If m_lCtrlsModified(30) Or m_lCtrlsModified(31) Then
            If VB.Trim(txtYTDNights1.Text) <> "" Then

                If VB.Trim(txtYTDNights2.Text) = "" Or VB.Trim(txtYTDNights1.Text) = VB.Trim(txtYTDNights2.Text) Then
                    ' The nights boxes are trimmed for the emptiness tests, but their raw text is
                    ' what goes to SqlNumber.
                    sFilterWhere = sFilterWhere & bUseAnd & "YTDNights = " & SqlNumber(txtYTDNights1.Text)
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    ' BETWEEN is inclusive at both ends, so it matches the same rows as the >= and
                    ' <= form used for the revenue ranges.
                    sFilterWhere = sFilterWhere & bUseAnd & "(YTDNights between " & SqlNumber(txtYTDNights1.Text) & " and" & " " & SqlNumber(txtYTDNights2.Text) & ")"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' Total revenue follows the numeric pattern, with an equality test for a single value or
        ' equal values.
        If m_lCtrlsModified(32) Or m_lCtrlsModified(33) Then
            If VB.Trim(txtOverRev1.Text) <> "" Then

                If VB.Trim(txtOverRev2.Text) = "" Or VB.Trim(txtOverRev1.Text) = VB.Trim(txtOverRev2.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "TotalRev = " & SqlNumber(txtOverRev1.Text)
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else

                    sFilterWhere = sFilterWhere & bUseAnd & "(TotalRev >= " & SqlNumber(VB.Trim(txtOverRev1.Text)) & " and" & " TotalRev <= " & SqlNumber(VB.Trim(txtOverRev2.Text)) & ")"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' Total nights follows the same numeric pattern, using trimmed text.
        If m_lCtrlsModified(34) Or m_lCtrlsModified(35) Then
            If VB.Trim(txtOverNights1.Text) <> "" Then

                If VB.Trim(txtOverNights2.Text) = "" Or VB.Trim(txtOverNights1.Text) = VB.Trim(txtOverNights2.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "TotalNights = " & SqlNumber(VB.Trim(txtOverNights1.Text))
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "(TotalNights >= " & SqlNumber(VB.Trim(txtOverNights1.Text)) & " and" & " TotalNights <= " & SqlNumber(VB.Trim(txtOverNights2.Text)) & ")"
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        If m_lCtrlsModified(36) Or m_lCtrlsModified(37) Then
            If VB.Trim(txtIncentiveRev1.Text) <> "" Then

                If VB.Trim(txtIncentiveRev2.Text) = "" Or VB.Trim(txtIncentiveRev1.Text) = VB.Trim(txtIncentiveRev2.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "IRev = " & SqlNumber(txtIncentiveRev1.Text)
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    ' This range is not wrapped in parentheses. Because SQL evaluates AND before
                    ' OR, it still groups as one condition when the chosen connector is OR.
                    sFilterWhere = sFilterWhere & bUseAnd & "IRev >= " & SqlNumber(txtIncentiveRev1.Text) & " and" & " IRev <= " & SqlNumber(txtIncentiveRev2.Text)
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' Incentive nights follows the same numeric pattern. Like incentive revenue, its range is
        ' written without parentheses.
        If m_lCtrlsModified(38) Or m_lCtrlsModified(39) Then
            If VB.Trim(txtIncentiveNights1.Text) <> "" Then

                If VB.Trim(txtIncentiveNights2.Text) = "" Or VB.Trim(txtIncentiveNights1.Text) = VB.Trim(txtIncentiveNights2.Text) Then
                    sFilterWhere = sFilterWhere & bUseAnd & "INights = " & SqlNumber(VB.Trim(txtIncentiveNights1.Text))
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                Else
                    sFilterWhere = sFilterWhere & bUseAnd & "INights >= " & SqlNumber(VB.Trim(txtIncentiveNights1.Text)) & " and" & " INights <= " & SqlNumber(VB.Trim(txtIncentiveNights2.Text))
                    If doAnd Then
                        bUseAnd = " AND "
                    Else
                        bUseAnd = " OR "
                    End If

                End If

            End If
        End If

        ' WHERE is added only when at least one condition was built. m_sFilter is overwritten on
        ' every run, so a filter left from an earlier click does not carry over.
        If sFilterWhere <> "" Then
            sFilterWhere = " WHERE " & sFilterWhere
            m_sFilter = sFilterWhere

        Else
            m_sFilter = sFilterWhere
        End If

        'Display all guests
        If filterCount = 0 AndAlso m_sFilter = "" Then
            ' The prompt is shown only when no filter was counted and no condition was built. The
            ' record count is read without a filter, and any answer other than Yes stops the
            ' query.
            Dim RecordCount As Long = Reservation.GetGuestHistoryRecordCount("")
            If MsgBox(m_sMsg_No_filters_have_been_selected_and_there_are & " " & RecordCount & m_sMsg_guests & m_sMsg_This_query_may_take_awhile_Do_you_wish_to_continue, MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If

        Try
            ' The wait cursor is set and DoEvents lets the window repaint before the query, which
            ' may take a long time and blocks the UI thread.
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()
            ' The same text stored in m_sFilter, either empty or starting with " WHERE ", goes to
            ' the view query.
            mdtGuestHistory = DataGlobals.Views.vw_VM_SAMGuest(sFilterWhere)
        Catch ex As Exception
            ' On failure the error is logged through ExceptionHandler and its message is shown.
            ' The cursor is then restored here because this path leaves before the restore at the
            ' end.
            Call ExceptionHandler.CatchError(ex, "populate datasets", True)
            MsgBox(ExceptionHandler.Message, , m_sMsg_Can_not_retrieve_data)
            Cursor.Current = Cursors.Arrow
            Exit Sub
        End Try

        If mdtGuestHistory.Rows.Count > 0 Then
            ' The result window is kept in frmNewMDI and receives both the table and the filter
            ' text before it is shown as a child of this form's MDI parent.
            frmNewMDI = New frmSAMMarGueLis
            CType(frmNewMDI, frmSAMMarGueLis).ReportTable = mdtGuestHistory
            CType(frmNewMDI, frmSAMMarGueLis).Filter = m_sFilter
            With frmNewMDI
                .MdiParent = Me.ParentForm
                .Top = 1000
                .Left = 1000
                .Show()
                ' Docking fills the parent after the form is shown, which overrides the Top and
                ' Left positions set just above.
                .Dock = DockStyle.Fill
                .BringToFront()
            End With
        Else
            VB.MsgBox(m_sMsg_No_Guests_match_your_search_criteria, MsgBoxStyle.Information)
        End If

        ' Both the results path and the no-match path reach this line, so the normal cursor comes
        ' back either way.
        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Doubles each single quote so that the value stays inside its quoted SQL literal. For example
    ''' O'Brien becomes O''Brien.
    ''' </summary>
    Private Function SqlText(ByVal sValue As String) As String
        Return VB.Replace(sValue, "'", "''")
    End Function

    ''' <summary>
    ''' Numeric text is written as an invariant-culture number, and anything else, including empty text, becomes
    ''' the literal NULL. For example, "12.5" gives 12.5 and "abc" gives NULL. A comparison with
    ''' NULL such as "YTDRev = NULL" matches no rows under standard SQL null rules.
    ''' </summary>
    Private Function SqlNumber(ByVal sValue As String) As String
        ' IsNumeric and CDbl read the text using the current culture, and the value is then
        ' written with the invariant culture. For example, under a culture that uses a decimal
        ' comma, "12,5" is written as 12.5.
        If IsNumeric(sValue) Then
            Return CDbl(sValue).ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function

#End Region

End Class
