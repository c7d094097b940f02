' Handles the events of the sales source form: year-to-date room revenue and night totals for each
' source and accounting period, period navigation, duplicate source-name checks, hover images,
' dirty tracking and address lookup by zip or postal code. Nearly every edit handler sets m_bDirty
' and then calls UpdateSaveCancelButtons, so the Save and Cancel state follows user edits. Most
' combo handlers also wait for mFormLoaded, so loading the form does not mark it dirty.
' m_bFormHasFocus is kept by the form's activation and focus events and gates txtSource_Leave and
' the state handlers. The period buttons change mAcctPeriodID, which the year-to-date queries
' read. Option Compare Text makes string = and <> comparisons here case-insensitive.
Option Compare Text

Imports BelroVan.Business.Globals
Imports System.Data.SqlClient
Imports BelroVan.Business
Imports System.ComponentModel

Partial Public Class frmSAMSource
    Inherits System.Windows.Forms.Form
    '*********************************************************************************************
    '*
    '* Module:           frmSAMSource.frm
    '*
    '* Description:      SAM Source frmMain component
    '*
    '* Modification history:
    '*
    '* 03/04/09  Added txtSource_Leave() to check for duplicate source name
    '*           Added change events for txtAddr1, txtAddr2
    '*
    '* 07/17/16  Added support for the new CRS Weekday/Weekend discount fields
    '* 10/08/17  Added support for Taiwan Customers whether to demote actuals
    '*           Updates CRS or not and to change the status to "Prospect" when No is selected
    '*********************************************************************************************

#Region " Fields and Declarations "

#End Region

#Region "Class Functions"
    ''' <summary>
    ''' Runs usp_VM_GetRoomTotalsYTD for the current mSourceCodeID and mAcctPeriodID and reads only
    ''' the first row of the first returned table, choosing the current-year or last-year revenue
    ''' column by bThisYear. An empty result set makes Rows(0) throw, so the procedure must return a
    ''' row for every source and period. The value is formatted with the "C" currency format of the
    ''' current culture; for example, 1234.5 becomes "$1,234.50" under en-US.
    ''' </summary>
    Private Function CalcRevenue_YTD(ByVal bThisYear As Boolean) As String
        Dim sSQLStr As String = ""
        Dim SQLParameter(1) As SqlParameter
        Dim TotalRev As String
        Dim ds As DataSet

        sSQLStr = "usp_VM_GetRoomTotalsYTD"   'New stored procedure with inputs one SalesSource, AcctPeriod.
        SQLParameter(0) = New SqlParameter("@SourceCodeID", mSourceCodeID)
        SQLParameter(1) = New SqlParameter("@AcctPeriod", mAcctPeriodID)

        ' Each call makes a fresh database round trip, so asking for both years runs the procedure
        ' twice.
        ds = SQLServer.ExecSPReturnDS(sSQLStr, SQLParameter, "SalesSourceTotal")

        If bThisYear Then 'Which year to return YTD CurrYTDRoomRev
            TotalRev = ds.Tables(0).Rows(0).Item("CurrYTDRoomRev")
        Else 'Last Year Revenue
            TotalRev = ds.Tables(0).Rows(0).Item("LastYTDRoomRev")
        End If

        CalcRevenue_YTD = Format(CDec(TotalRev), "C")

    End Function

    Private Function GetSourceCodeRecordCount(ByVal iSourceCodeID As Integer) As Integer
        Dim sSQLStr As String = ""
        Dim SQLParameter(1) As SqlParameter
        Dim TotalSourceCodeCount As Integer

        sSQLStr = "usp_VM_GetSourceCodeCount"
        SQLParameter(0) = New SqlParameter("@SourceCodeID", iSourceCodeID)
        SQLParameter(1) = New SqlParameter("@Total", TotalSourceCodeCount)
        ' Without the Output direction the value would only be sent in, and SQLParameter(1).Value
        ' would still hold 0 after the call.
        SQLParameter(1).Direction = ParameterDirection.Output

        SQLServer.ExecSPReturnValue(sSQLStr, SQLParameter)

        Return CInt(SQLParameter(1).Value)
    End Function

    ''' <summary>
    ''' Uses the same query and the same first-row rule as CalcRevenue_YTD, but returns the chosen
    ''' nights column as plain text with no number formatting.
    ''' </summary>
    Private Function CalcNights_YTD(ByVal bThisYear As Boolean) As String
        Dim sSQLStr As String = ""
        Dim SQLParameter(1) As SqlParameter
        Dim TotalNights As String
        Dim ds As DataSet

        sSQLStr = "usp_VM_GetRoomTotalsYTD"   'New stored procedure with inputs one SalesSource, AcctPeriod.
        SQLParameter(0) = New SqlParameter("@SourceCodeID", mSourceCodeID)
        SQLParameter(1) = New SqlParameter("@AcctPeriod", mAcctPeriodID)

        ds = SQLServer.ExecSPReturnDS(sSQLStr, SQLParameter, "SalesSourceTotal")

        If bThisYear Then 'Which year to return YTD CurrYTDNights
            TotalNights = ds.Tables(0).Rows(0).Item("CurrYTDNights")
        Else 'Last Year Nights
            TotalNights = ds.Tables(0).Rows(0).Item("LastYTDNights")
        End If

        CalcNights_YTD = TotalNights

    End Function


#End Region '---------------------------------- Class Function End --------------------------------

    ''' <summary>
    ''' Position 0 is the first accounting period, so the guard stops before moving below it and the
    ''' click is simply ignored there. The period ID comes from column 0 of the row at the new
    ''' position, which requires mdtAccountingPeriod rows to be in the same order as the currency
    ''' manager's list.
    ''' </summary>
    Private Sub btnPrevPeriod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevPeriod.Click
        If mcmAccountingPeriod.Position <> 0 Then
            mcmAccountingPeriod.Position -= 1
            mAcctPeriodID = CInt(mdtAccountingPeriod.Rows(mcmAccountingPeriod.Position).Item(0))
            ' mAcctPeriodID is updated before the refresh calls, so any later call to
            ' CalcRevenue_YTD or CalcNights_YTD uses the newly selected period.
            MoveSalesSourceTotals()
            SetNullPeriodWarning()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors btnPrevPeriod_Click: Count - 1 is the last position, so the click does nothing once
    ''' the final period is shown.
    ''' </summary>
    Private Sub btnNextPeriod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNextPeriod.Click
        If mcmAccountingPeriod.Position <> mcmAccountingPeriod.Count - 1 Then
            mcmAccountingPeriod.Position += 1
            mAcctPeriodID = CInt(mdtAccountingPeriod.Rows(mcmAccountingPeriod.Position).Item(0))
            MoveSalesSourceTotals()
            SetNullPeriodWarning()
        End If 'Position <> count-1
    End Sub

    ''' <summary>
    ''' Rejects a source name that another entry in cboSource already uses. The check runs only
    ''' while this form has focus, so switching to another window or closing the form does not raise
    ''' the message. The text is trimmed and upper-cased in place, then compared with each item's
    ''' trimmed, upper-cased description. A match whose ID differs from the selected value is a
    ''' duplicate, while matching the selected entry itself is allowed. Example: " north " becomes
    ''' "NORTH"; if an item with ID 7 has the description "North" while SelectedValue is 3, the
    ''' message appears.
    ''' </summary>
    Private Sub txtSource_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSource.Leave
        If txtSource.Text <> "" Then
            If m_bFormHasFocus OrElse Me.Focused Then
                txtSource.Text = UCase(Trim(txtSource.Text))
                For Each sa As ComboArray In cboSource.Items
                    If Trim(UCase(sa.Description)) = txtSource.Text Then
                        If sa.ID <> cboSource.SelectedValue Then
                            MsgBox(txtSource.Text & m_sMsg_is_already_in_use, MsgBoxStyle.Information, m_sMsg_Data_Entry_Error)
                            ' On a duplicate, the text reverts to the selected entry's name and
                            ' focus returns to the box with the caret at the end. DoEvents lets
                            ' the pending focus change be processed before the handler goes on.
                            txtSource.Text = Trim(cboSource.Text)
                            txtSource.Focus()
                            txtSource.SelectionStart = txtSource.Text.Length
                            txtSource.SelectionLength = 0
                            System.Windows.Forms.Application.DoEvents()
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Activated and Enter set m_bFormHasFocus to True, while Deactivate, Leave and FormClosing set
    ''' it to False. The Leave and state handlers read this flag to ignore events raised while the
    ''' form is not in use.
    ''' </summary>
    Private Sub frmSAMSource_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSAMSource_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSAMSource_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Deactivate
        m_bFormHasFocus = False
    End Sub

    'Used to track the mouse doing a click on a toolbar button or menu item
    Private Sub frmSAMSource_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSAMSource_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        m_bFormHasFocus = False
    End Sub

    ''' <summary>
    ''' Used as a statement, Mid overwrites the first character in place, so "smith" becomes "Smith"
    ''' and the rest of the text is unchanged. The trimmed-length test skips empty or blank boxes,
    ''' and a leading space stays as it is because upper-casing it changes nothing.
    ''' </summary>
    Private Sub txtContactFName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContactFName.Leave
        If Len(Trim(txtContactFName.Text)) > 0 Then Mid(txtContactFName.Text, 1, 1) = UCase(Mid(txtContactFName.Text, 1, 1))
    End Sub


    ''' <summary>
    ''' Applies the same first-letter capitalisation as txtContactFName_Leave.
    ''' </summary>
    Private Sub txtContactLName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContactLName.Leave
        If Len(Trim(txtContactLName.Text)) > 0 Then Mid(txtContactLName.Text, 1, 1) = UCase(Mid(txtContactLName.Text, 1, 1))
    End Sub


    ''' <summary>
    ''' The same picture box acts as Add in New_DataMode and as Delete otherwise, so m_FormState
    ''' chooses the hover image. MouseLeave then restores the matching resting image from the same
    ''' translated image sets.
    ''' </summary>
    Private Sub pbNew_Delete_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbNew_Delete.MouseEnter
        If m_FormState <> eFormMode.New_DataMode Then
            pbNew_Delete.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_Blue")
        Else
            pbNew_Delete.Image = Translate.GetTranslatedImage("frmPics", "pbAdd_C")
        End If
    End Sub

    Private Sub pbNew_Delete_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbNew_Delete.MouseLeave
        If m_FormState <> eFormMode.New_DataMode Then
            pbNew_Delete.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
        Else
            pbNew_Delete.Image = Translate.GetTranslatedImage("frmPics", "pbAdd_G")
        End If
    End Sub

#Region "Text Box Key Up Events"
    ''' <summary>
    ''' Each key-up handler in this region follows one pattern: IsModKey decides whether the key
    ''' counts as an edit, and only then is the form marked dirty and the Save and Cancel buttons
    ''' refreshed.
    ''' </summary>
    Private Sub txtCity_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCity.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtAddr1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddr1.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtAddr2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddr2.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtCompany_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCompany.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtContactFName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactFName.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtContactLName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContactLName.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtEmail_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmail.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtFaxExt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFaxExt.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    ''' <summary>
    ''' The override text boxes take part in dirty tracking like the other fields, but the discount
    ''' combos and the override radio buttons below can also clear and disable them.
    ''' </summary>
    Private Sub txtOverrideWkDay_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOverrideWkDay.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtOverrideWkEnd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOverrideWkEnd.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub txtPhoneExt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPhoneExt.KeyUp
        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted fires only for a user's selection, not when SelectedValue is set in
    ''' code. The mFormLoaded guard also keeps selections made before loading finishes from marking
    ''' the form dirty.
    ''' </summary>
    Private Sub cboCategoryCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategoryCode.SelectionChangeCommitted
        If mFormLoaded Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    ''' <summary>
    ''' A weekday discount above 0 and a typed override exclude each other. Choosing a discount, for
    ''' example value 2, clears and disables txtOverrideWkDay, while choosing a value of 0 or less
    ''' enables it again.
    ''' </summary>
    Private Sub cboDiscountWkDay_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDiscountWkDay.SelectionChangeCommitted
        If mFormLoaded Then
            m_bDirty = True
            UpdateSaveCancelButtons()

            If cboDiscountWkDay.SelectedValue > 0 Then
                txtOverrideWkDay.Text = ""
                txtOverrideWkDay.Enabled = False
            Else
                txtOverrideWkDay.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Weekend counterpart of cboDiscountWkDay_SelectionChangeCommitted, applying the same rule to
    ''' txtOverrideWkEnd.
    ''' </summary>
    Private Sub cboDiscountWkEnd_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDiscountWkEnd.SelectionChangeCommitted
        If mFormLoaded Then
            m_bDirty = True
            UpdateSaveCancelButtons()

            If cboDiscountWkEnd.SelectedValue > 0 Then
                txtOverrideWkEnd.Text = ""
                txtOverrideWkEnd.Enabled = False
            Else
                txtOverrideWkEnd.Enabled = True
            End If
        End If
    End Sub

    Private Sub cboMarket_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectionChangeCommitted
        If mFormLoaded Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub cboReferal_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReferal.SelectionChangeCommitted
        If mFormLoaded Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    Private Sub cboStatus_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStatus.SelectionChangeCommitted
        If mFormLoaded Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Acts only when rdoOverrideNo is the active control, which separates a user's click from
    ''' changes made in code. With Yes checked, all four override inputs are enabled. Otherwise both
    ''' override texts are cleared, both discount combos reset to their first item, and all four
    ''' inputs are disabled.
    ''' </summary>
    Private Sub rdoOverrideNo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoOverrideNo.CheckedChanged
        If Not (Me.ActiveControl Is Nothing) Then
            If Me.ActiveControl.Name = "rdoOverrideNo" Then
                m_bDirty = True
                If rdoOverrideYes.Checked = True Then
                    txtOverrideWkDay.Enabled = True
                    txtOverrideWkEnd.Enabled = True
                    cboDiscountWkDay.Enabled = True
                    cboDiscountWkEnd.Enabled = True
                Else
                    txtOverrideWkDay.Text = ""
                    txtOverrideWkEnd.Text = ""
                    txtOverrideWkDay.Enabled = False
                    txtOverrideWkEnd.Enabled = False
                    ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so
                    ' the discount handlers above do not run for this reset.
                    cboDiscountWkDay.SelectedIndex = 0
                    cboDiscountWkEnd.SelectedIndex = 0
                    cboDiscountWkDay.Enabled = False
                    cboDiscountWkEnd.Enabled = False
                End If
                UpdateSaveCancelButtons()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other combo handlers, this one has no mFormLoaded guard and always marks the form
    ''' dirty.
    ''' </summary>
    Private Sub cboCountry_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCountry.SelectionChangeCommitted
        m_bDirty = True
        UpdateSaveCancelButtons()
    End Sub

    ''' <summary>
    ''' Infers the country from the address. Country ID 31 is set when a 7-character txtZip passes
    ''' Utility.IsValidCanadianZip, or when txtState passes Utility.IsValidCanadianState. Otherwise
    ''' ID 1 is applied only when SelectedValue is 0 or less, so an existing choice is kept. Nothing
    ''' happens while the form lacks focus or txtState is blank.
    ''' </summary>
    Private Sub cboState_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_bFormHasFocus Then
            If Trim(txtState.Text) <> "" Then

                If txtZip.Text.Length = 7 AndAlso Utility.IsValidCanadianZip(txtZip.Text) Then
                    cboCountry.SelectedValue = 31
                ElseIf Utility.IsValidCanadianState(txtState.Text) Then
                    cboCountry.SelectedValue = 31
                ElseIf cboCountry.SelectedValue <= 0 Then
                    ' Set this to United States.
                    cboCountry.SelectedValue = 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same country inference as cboState_SelectionChangeCommitted, but on
    ''' SelectedIndexChanged, which is also raised by index changes made in code.
    ''' </summary>
    Private Sub cboState_SelectedIndexChanged(sender As Object, e As EventArgs)
        If m_bFormHasFocus Then
            If Trim(txtState.Text) <> "" Then

                If txtZip.Text.Length = 7 AndAlso Utility.IsValidCanadianZip(txtZip.Text) Then
                    cboCountry.SelectedValue = 31
                ElseIf Utility.IsValidCanadianState(txtState.Text) Then
                    cboCountry.SelectedValue = 31
                ElseIf cboCountry.SelectedValue <= 0 Then
                    ' Set this to United States.
                    cboCountry.SelectedValue = 1
                End If
            End If
        End If
    End Sub

#Region "Phone and Fax Number Key Up Events"
    ''' <summary>
    ''' Auto-advances once three digits are typed: GetNextControl with True returns the next control
    ''' in tab order, which gets focus if it can take it. The dirty check still runs afterwards for
    ''' the key that completed the code.
    ''' </summary>
    Private Sub txtCountryCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCountryCode.KeyUp
        If Len(Trim(txtCountryCode.Text)) = 3 AndAlso IsNumeric(Trim(txtCountryCode.Text)) Then
            Dim ctl As Control = GetNextControl(txtCountryCode, True)
            If ctl.CanFocus Then ctl.Focus()
        End If

        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same auto-advance, with the length taken from VM_App.iTelephonePart1 instead of a
    ''' fixed 3.
    ''' </summary>
    Private Sub txtAreaCode_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtAreaCode.KeyUp
        If Len(Trim(txtAreaCode.Text)) = VM_App.iTelephonePart1 AndAlso IsNumeric(Trim(txtAreaCode.Text)) Then
            Dim ctl As Control = GetNextControl(txtAreaCode, True)
            If ctl.CanFocus Then ctl.Focus()
        End If

        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If

    End Sub

    ''' <summary>
    ''' Inserts the separator automatically. Once the trimmed text is exactly iTelephonePart2
    ''' digits, SendKeys types "-" into the focused box, and the hyphen makes the text longer and
    ''' non-numeric, so it is not sent again. When Backspace or Delete brings the text back to that
    ''' length, one more character is removed first; otherwise the digits would match again and a
    ''' hyphen would be re-inserted at once. Example with a length of 3: "555-" backspaced to "555"
    ''' becomes "55", so the user can keep deleting.
    ''' </summary>
    Private Sub txtPhone_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPhone.KeyUp
        If ((e.KeyValue = 8 Or e.KeyValue = 46) AndAlso Len(Trim(txtPhone.Text)) = VM_App.iTelephonePart2) Then 'Backspace, Delete
            txtPhone.Text = Microsoft.VisualBasic.Left(txtPhone.Text, Len(txtPhone.Text) - 1)
            txtPhone.Select(txtPhone.TextLength, 0)
        End If

        If Len(Trim(txtPhone.Text)) = VM_App.iTelephonePart2 AndAlso IsNumeric(Trim(txtPhone.Text)) Then
            System.Windows.Forms.SendKeys.Send("-")

        End If

        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If

    End Sub


    ''' <summary>
    ''' Moves to the next control after the fax area code, exactly as txtAreaCode_KeyUp does.
    ''' </summary>
    Private Sub txtFaxAreaCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFaxAreaCode.KeyUp
        If Len(Trim(txtFaxAreaCode.Text)) = VM_App.iTelephonePart1 AndAlso IsNumeric(Trim(txtFaxAreaCode.Text)) Then
            Dim ctl As Control = GetNextControl(txtFaxAreaCode, True)
            If ctl.CanFocus Then ctl.Focus()
        End If

        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If

    End Sub

    ''' <summary>
    ''' Uses the same hyphen insertion and backspace handling for the fax number as txtPhone_KeyUp.
    ''' </summary>
    Private Sub txtFax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFax.KeyUp

        If ((e.KeyValue = 8 Or e.KeyValue = 46) AndAlso Len(Trim(txtFax.Text)) = VM_App.iTelephonePart2) Then 'Backspace, Delete
            txtFax.Text = Microsoft.VisualBasic.Left(txtFax.Text, Len(txtFax.Text) - 1)
            txtFax.Select(txtFax.TextLength, 0)
        End If

        If Len(Trim(txtFax.Text)) = VM_App.iTelephonePart2 AndAlso IsNumeric(Trim(txtFax.Text)) Then
            System.Windows.Forms.SendKeys.Send("-")

        End If

        If IsModKey(e) Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If

    End Sub
#End Region

#Region "Zip Leave Event"
    ''' <summary>
    ''' Handles retrieving the city, state or province, and country based on the zip or postal code.
    ''' </summary>
    ''' <param name="sender">IS NOT USED</param>
    ''' <param name="e">IS NOT USED</param>
    Private Sub txtZip_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZip.Leave
        ' Blank zips are ignored. Text that Utility.IsValidUKZip accepts goes to the street
        ' lookup, which fills Addr1, Addr2 and City and clears the state. Any other text goes to
        ' the city, state and country lookup. In both branches a single match is applied directly,
        ' and several matches open frmSelectZipCityCountry, where a negative RowNumber leaves the
        ' fields unchanged.
        If txtZip.TextLength > 0 Then

            If Utility.IsValidUKZip(txtZip.Text) Then
                'Get the city, street1, and street2 for the UK Zip
                Dim dtAddresses As DataTable = BelroVan.Business.Utility.GetCityStreetByUKZip(txtZip.Text)

                ' Clear the State IN THE UI.
                txtState.Text = ""

                ' With no rows, only the cleared state remains and focus is not moved to Addr1.
                If dtAddresses IsNot Nothing AndAlso dtAddresses.Rows.Count <> 0 Then

                    ' Single match...fill in all other fields and clear the StateProv
                    If dtAddresses.Rows.Count = 1 Then

                        txtAddr1.Text = IIf(CStr(dtAddresses.Rows(0)("Addr1")) = "", "", CStr(dtAddresses.Rows(0)("Addr1")))
                        txtCity.Text = IIf(CStr(dtAddresses.Rows(0)("City")) = "", "", CStr(dtAddresses.Rows(0)("City")))
                        txtAddr2.Text = IIf(CStr(dtAddresses.Rows(0)("Addr2")) = "", "", CStr(dtAddresses.Rows(0)("Addr2")))

                        ' Both UK match paths set the country to the fixed ID 159 rather than
                        ' reading it from the row.
                        cboCountry.SelectedValue = 159

                    ElseIf dtAddresses.Rows.Count > 1 Then
                        ' Any error in the picker is reported, leaving the fields as they were.
                        Dim oSelectZipCityCountry As BelroVan.Controls.frmSelectZipCityCountry = Nothing
                        Try
                            oSelectZipCityCountry = New BelroVan.Controls.frmSelectZipCityCountry
                            oSelectZipCityCountry.DT = dtAddresses
                            oSelectZipCityCountry.ShowDialog()
                            If oSelectZipCityCountry.RowNumber >= 0 Then
                                Dim sAddr1 As String = CStr(dtAddresses.Rows(oSelectZipCityCountry.RowNumber)("Addr1"))
                                Dim sCity As String = CStr(dtAddresses.Rows(oSelectZipCityCountry.RowNumber)("City"))
                                Dim sAddr2 As String = CStr(dtAddresses.Rows(oSelectZipCityCountry.RowNumber)("Addr2"))
                                txtAddr1.Text = sAddr1
                                txtCity.Text = sCity
                                txtAddr2.Text = sAddr2

                                cboCountry.SelectedValue = 159

                            End If
                        Catch Ex As Exception
                            MsgBox(Ex.Message, MsgBoxStyle.Exclamation)
                        Finally
                            If oSelectZipCityCountry IsNot Nothing Then oSelectZipCityCountry.Dispose()
                        End Try
                    End If

                    ' Runs after both the single-match path and the picker path, even when the
                    ' picker returned no row, and puts the caret at the start of Addr1.
                    txtAddr1.Focus()
                    txtAddr1.SelectionStart = 0

                End If

            Else ' International Zip Codes.
                'Get the city, state/province, country, and scd for the USA Zip
                Dim dtAddresses As DataTable = BelroVan.Business.Utility.GetCityStateCountryByZip(txtZip.Text)

                ' Unlike the UK branch, there is no Nothing check here, so
                ' GetCityStateCountryByZip must return a table. A CountryID of 0 or less is passed
                ' on as 0; for example, -1 selects value 0.
                If dtAddresses.Rows.Count = 1 Then
                    txtCity.Text = IIf(CStr(dtAddresses.Rows(0)("City")) = "", "", CStr(dtAddresses.Rows(0)("City")))
                    txtState.Text = IIf(CStr(dtAddresses.Rows(0)("State")) = "", "", CStr(dtAddresses.Rows(0)("State")))
                    cboCountry.SelectedValue = IIf(CInt(dtAddresses.Rows(0)("CountryID")) > 0, CInt(dtAddresses.Rows(0)("CountryID")), 0)

                ElseIf dtAddresses.Rows.Count > 1 Then
                    Try
                        ' The Using block disposes the picker on every exit, just as the Finally
                        ' block does in the UK branch.
                        Using oSelectZipCityCountry As BelroVan.Controls.frmSelectZipCityCountry = New BelroVan.Controls.frmSelectZipCityCountry
                        oSelectZipCityCountry.DT = dtAddresses
                        oSelectZipCityCountry.ShowDialog()
                        If oSelectZipCityCountry.RowNumber >= 0 Then
                            txtCity.Text = IIf(CStr(dtAddresses.Rows(oSelectZipCityCountry.RowNumber)("City")) = "", "", CStr(dtAddresses.Rows(oSelectZipCityCountry.RowNumber)("City")))
                            txtState.Text = IIf(CStr(dtAddresses.Rows(oSelectZipCityCountry.RowNumber)("State")) = "", "", CStr(dtAddresses.Rows(oSelectZipCityCountry.RowNumber)("State")))
                            cboCountry.SelectedValue = IIf(CInt(dtAddresses.Rows(oSelectZipCityCountry.RowNumber)("CountryID")) > 0, CInt(dtAddresses.Rows(oSelectZipCityCountry.RowNumber)("CountryID")), 0)
                        End If
                        End Using
                    Catch Ex As Exception
                        MsgBox(Ex.Message, MsgBoxStyle.Exclamation)
                    End Try
                End If

            End If

        End If
    End Sub
#End Region

    ''' <summary>
    ''' Applies the update-CRS choice to the status combo, acting only when the active control is
    ''' one of the two update-CRS radio buttons. Clicking No unchecks Yes, so this handler then sees
    ''' rdoTW_UpdateCRS_No as the active control. Yes forces status 1 and leaves the combo editable
    ''' only for employee ID 1. No enables the combo and sets status 1 when mblnActiveOrg is set, or
    ''' 0 otherwise.
    ''' </summary>
    Private Sub rdoTW_UpdateCRS_Yes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoTW_UpdateCRS_Yes.CheckedChanged, rdoOverrideNo.CheckedChanged

        If Not (Me.ActiveControl Is Nothing) Then
            If Me.ActiveControl.Name = "rdoTW_UpdateCRS_Yes" OrElse Me.ActiveControl.Name = "rdoTW_UpdateCRS_No" Then
                m_bDirty = True

                If rdoTW_UpdateCRS_Yes.Checked = True Then
                    cboStatus.SelectedValue = 1
                    cboStatus.Enabled = If(VM_EmpLogIn.EmployeeID = 1, True, False)
                Else
                    cboStatus.Enabled = True

                    If mblnActiveOrg Then
                        cboStatus.SelectedValue = 1
                    Else
                        ' Set the status to Prospect (0)
                        cboStatus.SelectedValue = 0
                    End If
                End If

                UpdateSaveCancelButtons()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tax selection follows the same guarded dirty-tracking pattern as the other combos.
    ''' </summary>
    Private Sub cboTax_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTax.SelectionChangeCommitted
        If mFormLoaded Then
            m_bDirty = True
            UpdateSaveCancelButtons()
        End If
    End Sub
End Class
