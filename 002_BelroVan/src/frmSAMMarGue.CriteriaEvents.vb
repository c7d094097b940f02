' Handles the criteria fields on this form, where most fields come as a lower ("1") and an upper
' ("2") bound. One calendar, Cal1, is shared by eight date buttons, and its Top position records
' which text box the picked date goes to. Combo and text handlers set entries in m_lCtrlsModified
' to mark the criteria the user changed, and they enable the upper-bound control once the lower
' one has a value. Most handlers act only when m_bLoaded is set, so selections made while loading
' are not counted. ClearControls restores the defaults and then clears every flag. Option Compare
' Text makes string "=" tests in this file case-insensitive.
Option Compare Text

Imports BelroVan.Business.Globals
Imports BelroVan.Business

Partial Public Class frmSAMMarGue
    Inherits System.Windows.Forms.Form

#Region "Popup Calendars"

    ''' <summary>
    ''' The Top value doubles as a key. Cal1_DateChanged reads Cal1.Top back to decide which text
    ''' box gets the date, so 100 here must match a Case there, and moving the calendar means
    ''' changing both places.
    ''' </summary>
    Private Sub pbBirthdayStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbBirthdayStart.Click
        Try
            Cal1.Top = 100
            Cal1.Left = 488

            ' Toggles rather than shows. If Cal1 is already open from another button, this click
            ' moves it and then hides it, so the user has to click once more to open it.
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                ' Each opening resets the calendar to Business.Utility.AccountingTimeStamp, not to
                ' the date already typed in the box. Any exception in this handler is swallowed.
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Top 101 sits one pixel below the start button's 100, so the two sides of the birthday range
    ''' get distinct routing keys in Cal1_DateChanged.
    ''' </summary>
    Private Sub pbBirthdayEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbBirthdayEnd.Click
        Try
            Cal1.Top = 101
            Cal1.Left = 614

            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Top 390 routes the picked date to txtEffDate1.
    ''' </summary>
    Private Sub pbEffectiveStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEffectiveStart.Click
        Try
            Cal1.Top = 390
            Cal1.Left = 488

            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Top 391 routes the picked date to txtEffDate2.
    ''' </summary>
    Private Sub pbEffectiveEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbEffectiveEnd.Click
        Try
            Cal1.Top = 391
            Cal1.Left = 614

            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Top 128 routes the picked date to txtResArrival1.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 128
            Cal1.Left = 488

            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Top 129 routes the picked date to txtResArrival2.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 129
            Cal1.Left = 614

            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Top 158 routes the picked date to txtResMade1.
    ''' </summary>
    Private Sub pbMadeStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMadeStart.Click
        Try
            Cal1.Top = 158
            Cal1.Left = 488

            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Top 159 routes the picked date to txtResMade2.
    ''' </summary>
    Private Sub pbMadeEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMadeEnd.Click
        Try
            Cal1.Top = 159
            Cal1.Left = 614

            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.SetDate(Business.Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs on DateSelected and uses the calendar's Top to decide where e.Start goes. A start case
    ''' fills the lower box, enables the upper box and its button, and sets the even flag. An end
    ''' case fills only the upper box and sets the next flag. For example, after
    ''' pbArrivalStart_Click Top is 128, so picking a date fills txtResArrival1 and sets flag 20. A
    ''' Top that matches no case writes nothing.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' Declared here so that the Catch clause below reuses this variable.
        Dim ex As Exception

        ' assign values to either the start or end labels on the form
        Try
            Select Case Cal1.Top
                Case 100
                    ' ToShortDateString formats the date in the current culture. That is the same
                    ' text form a user would type into these boxes.
                    txtBirthday1.Text = e.Start.ToShortDateString
                    txtBirthday2.Enabled = True
                    pbBirthdayEnd.Enabled = True
                    ' These flag indices are shared with the KeyUp handlers for the same boxes:
                    ' 40/41, 20/21, 22/23 and 26/27. A date picked from the calendar and a date
                    ' typed by hand therefore mark the same criterion.
                    m_lCtrlsModified(40) = True

                Case 101
                    txtBirthday2.Text = e.Start.ToShortDateString
                    m_lCtrlsModified(41) = True
                Case 128
                    txtResArrival1.Text = e.Start.ToShortDateString
                    txtResArrival2.Enabled = True
                    pbArrivalEnd.Enabled = True
                    m_lCtrlsModified(20) = True

                Case 129
                    txtResArrival2.Text = e.Start.ToShortDateString
                    m_lCtrlsModified(21) = True

                Case 158
                    txtResMade1.Text = e.Start.ToShortDateString
                    txtResMade2.Enabled = True
                    pbMadeEnd.Enabled = True
                    m_lCtrlsModified(22) = True

                Case 159
                    txtResMade2.Text = e.Start.ToShortDateString
                    m_lCtrlsModified(23) = True

                Case 390
                    txtEffDate1.Text = e.Start.ToShortDateString
                    txtEffDate2.Enabled = True
                    pbEffectiveEnd.Enabled = True
                    m_lCtrlsModified(26) = True

                Case 391
                    txtEffDate2.Text = e.Start.ToShortDateString
                    m_lCtrlsModified(27) = True
            End Select
        Catch ex
        Finally
            ' In Finally, so the calendar closes after every selection, even one that throws or
            ' matches no case.
            Cal1.Visible = False
        End Try

    End Sub

#End Region

#Region "Process & End Buttons"
    ''' <summary>
    ''' Hover feedback. The "_B" image from the "frmSAM_pics" set is shown on enter, and MouseLeave
    ''' restores "_G".
    ''' </summary>
    Private Sub pbProcess_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbProcess.MouseEnter
        pbProcess.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_B")
    End Sub

    Private Sub pbProcess_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbProcess.MouseLeave
        pbProcess.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_G")
    End Sub

    ''' <summary>
    ''' Same hover swap for the cancel button.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

#End Region

#Region "Combo Boxes"
    ''' <summary>
    ''' Flag 19 is set only when the chosen text differs from m_sMsg_All, compared
    ''' case-insensitively. Choosing m_sMsg_All again clears the flag, so that choice means no
    ''' criterion.
    ''' </summary>
    Private Sub cboEmail_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEmail.SelectedIndexChanged
        If m_bLoaded Then
            If Not cboEmail.Text = m_sMsg_All Then
                m_lCtrlsModified(19) = True
            Else
                m_lCtrlsModified(19) = False
            End If
        End If
    End Sub

    Private Sub cboFax_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFax.SelectedIndexChanged
        If m_bLoaded Then
            If Not cboFax.Text = m_sMsg_All Then
                m_lCtrlsModified(18) = True
            Else
                m_lCtrlsModified(18) = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index 0 means no choice. Any other index sets flag 16, enables cboCountry2 and copies the
    ''' index into it, so the range starts as a single value. That copy raises
    ''' cboCountry2_SelectedIndexChanged, which also sets flag 17: picking index 3 here sets both 16
    ''' and 17.
    ''' </summary>
    Private Sub cboCountry1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCountry1.SelectedIndexChanged
        If m_bLoaded Then
            If cboCountry1.SelectedIndex <> 0 Then
                m_lCtrlsModified(16) = True
                cboCountry2.Enabled = True
                cboCountry2.SelectedIndex = cboCountry1.SelectedIndex
            Else
                ' Going back to index 0 clears both flags and locks the upper combo. This is the
                ' only place flag 17 is cleared outside ClearControls.
                m_lCtrlsModified(16) = False
                cboCountry2.SelectedIndex = 0
                cboCountry2.Enabled = False
                m_lCtrlsModified(17) = False
            End If
        End If
    End Sub

    Private Sub cboCountry2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCountry2.SelectedIndexChanged

        If m_bLoaded Then
            ' "Not <= 0" rejects both index 0 and -1 (no selection). The handler only ever sets
            ' flag 17.
            If Not cboCountry2.SelectedIndex <= 0 Then
                m_lCtrlsModified(17) = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' The tests read txtState and txtZip2, not txtState1. When txtState has text, cboCountry2 gets
    ''' value 31 if txtZip2 is 7 characters and passes IsValidCanadianZip, or if txtState passes
    ''' IsValidCanadianState. Otherwise it gets 1, but only when its current value is 0 or less.
    ''' </summary>
    Private Sub txtState1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState1.Leave
        If m_bLoaded Then
            If Not Trim(txtState.Text) = "" Then
                If Me.txtZip2.Text.Length = 7 Then
                    If Utility.IsValidCanadianZip(txtZip2.Text) Then
                        cboCountry2.SelectedValue = 31
                        ' A matching zip wins, so the state test is skipped.
                        Exit Sub
                    End If
                End If

                If Utility.IsValidCanadianState(txtState.Text) Then
                    cboCountry2.SelectedValue = 31
                Else
                    If cboCountry2.SelectedValue <= 0 Then
                        cboCountry2.SelectedValue = 1
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same country inference as txtState1_Leave, except the fallback to 1 applies when the current
    ''' value is 1 or less. Any change to cboCountry2.SelectedValue raises its handler, which can
    ''' set flag 17.
    ''' </summary>
    Private Sub txtState_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState.Leave
        If m_bLoaded Then
            If Not (Trim(txtState.Text) = "") Then
                If Me.txtZip2.Text.Length = 7 Then
                    If Utility.IsValidCanadianZip(txtZip2.Text) Then
                        cboCountry2.SelectedValue = 31
                        Exit Sub
                    End If
                End If

                If Utility.IsValidCanadianState(txtState.Text) Then
                    cboCountry2.SelectedValue = 31
                    Exit Sub
                Else
                    If cboCountry2.SelectedValue <= 1 Then
                        cboCountry2.SelectedValue = 1
                        Exit Sub
                    End If
                End If
            Else
                ' An empty lower state disables the upper state box and clears it, so an upper
                ' bound never stays without a lower one.
                txtState1.Enabled = False
                txtState1.Text = ""
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same start/end pattern as the country combos, using flags 2 and 3.
    ''' </summary>
    Private Sub cboSource1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSource1.SelectedIndexChanged
        If m_bLoaded Then
            If cboSource1.SelectedIndex <> 0 Then
                m_lCtrlsModified(2) = True
                cboSource2.Enabled = True
                cboSource2.SelectedIndex = cboSource1.SelectedIndex
            Else
                m_lCtrlsModified(2) = False
                cboSource2.SelectedIndex = 0
                m_lCtrlsModified(3) = False
                cboSource2.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets flag 3 for any real selection. It is cleared only through cboSource1 going back to
    ''' index 0, or through ClearControls.
    ''' </summary>
    Private Sub cboSource2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSource2.SelectedIndexChanged
        If m_bLoaded Then
            If Not cboSource2.SelectedIndex <= 0 Then
                m_lCtrlsModified(3) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Start/end pattern using flags 4 and 5.
    ''' </summary>
    Private Sub cboMarket1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket1.SelectedIndexChanged
        If m_bLoaded Then
            If cboMarket1.SelectedIndex <> 0 Then
                m_lCtrlsModified(4) = True
                cboMarket2.Enabled = True
                cboMarket2.SelectedIndex = cboMarket1.SelectedIndex
            Else
                m_lCtrlsModified(4) = False
                cboMarket2.SelectedIndex = 0
                m_lCtrlsModified(5) = False
                cboMarket2.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike its siblings, this handler does not test m_bLoaded, so any positive index sets flag
    ''' 5, including one set while the form loads.
    ''' </summary>
    Private Sub cboMarket2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket2.SelectedIndexChanged
        If Not cboMarket2.SelectedIndex <= 0 Then
            m_lCtrlsModified(5) = True
        End If
    End Sub

    ''' <summary>
    ''' Start/end pattern using flags 6 and 7.
    ''' </summary>
    Private Sub cboReferral1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReferral1.SelectedIndexChanged
        If m_bLoaded Then
            If cboReferral1.SelectedIndex <> 0 Then
                m_lCtrlsModified(6) = True
                cboReferral2.Enabled = True
                cboReferral2.SelectedIndex = cboReferral1.SelectedIndex
            Else
                m_lCtrlsModified(6) = False
                cboReferral2.SelectedIndex = 0
                m_lCtrlsModified(7) = False
                cboReferral2.Enabled = False
            End If
        End If
    End Sub

    Private Sub cboReferral2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReferral2.SelectedIndexChanged
        If m_bLoaded Then
            If Not cboReferral2.SelectedIndex <= 0 Then
                m_lCtrlsModified(7) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Start/end pattern using flags 10 and 11.
    ''' </summary>
    Private Sub cboDiscount1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDiscount1.SelectedIndexChanged
        If m_bLoaded Then
            If cboDiscount1.SelectedIndex <> 0 Then
                m_lCtrlsModified(10) = True
                cboDiscount2.Enabled = True
                cboDiscount2.SelectedIndex = cboDiscount1.SelectedIndex
            Else
                m_lCtrlsModified(10) = False
                cboDiscount2.SelectedIndex = 0
                m_lCtrlsModified(11) = False
                cboDiscount2.Enabled = False
            End If
        End If
    End Sub

    Private Sub cboDiscount2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDiscount2.SelectedIndexChanged
        If m_bLoaded Then
            If Not cboDiscount2.SelectedIndex <= 0 Then
                m_lCtrlsModified(11) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Start/end pattern using flags 8 and 9.
    ''' </summary>
    Private Sub cboReason1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReason1.SelectedIndexChanged
        If m_bLoaded Then
            If cboReason1.SelectedIndex <> 0 Then
                m_lCtrlsModified(8) = True
                cboReason2.Enabled = True
                cboReason2.SelectedIndex = cboReason1.SelectedIndex
            Else
                m_lCtrlsModified(8) = False
                cboReason2.SelectedIndex = 0
                m_lCtrlsModified(9) = False
                cboReason2.Enabled = False
            End If
        End If
    End Sub

    Private Sub cboReason2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReason2.SelectedIndexChanged
        If m_bLoaded Then
            If Not cboReason2.SelectedIndex <= 0 Then
                m_lCtrlsModified(9) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Single-value combo. Flag 1 is set for any index above 0 and is not cleared here, even if
    ''' index 0 is chosen again; only ClearControls resets it.
    ''' </summary>
    Private Sub cboGuestType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGuestType.SelectedIndexChanged
        If m_bLoaded Then
            If Not cboGuestType.SelectedIndex <= 0 Then
                m_lCtrlsModified(1) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Single-value combo on flag 0. It behaves like cboGuestType: set on a positive index, never
    ''' cleared here.
    ''' </summary>
    Private Sub cboMailing_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMailing.SelectedIndexChanged
        If m_bLoaded Then
            If Not cboMailing.SelectedIndex <= 0 Then
                m_lCtrlsModified(0) = True
            End If
        End If
    End Sub

#End Region

#Region "Text Boxes"

    ''' <summary>
    ''' IsModKey skips keys that change no text, such as Shift, so only editing keys count. Once the
    ''' box holds non-blank text, flag 24 is set and the upper box is enabled. Erasing the text
    ''' later leaves the flag set and the upper box enabled.
    ''' </summary>
    Private Sub txtIncentiveNumber1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIncentiveNumber1.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtIncentiveNumber1.Text) = "" Then
                m_lCtrlsModified(24) = True
                txtIncentiveNumber2.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The upper box only sets its own flag, 25. It enables nothing.
    ''' </summary>
    Private Sub txtIncentiveNumber2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIncentiveNumber2.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtIncentiveNumber2.Text) = "" Then
                m_lCtrlsModified(25) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lower/upper pair on flags 36 and 37.
    ''' </summary>
    Private Sub txtIncentiveRev1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIncentiveRev1.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtIncentiveRev1.Text) = "" Then
                m_lCtrlsModified(36) = True
                txtIncentiveRev2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtIncentiveRev2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIncentiveRev2.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtIncentiveRev2.Text) = "" Then
                m_lCtrlsModified(37) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lower/upper pair on flags 38 and 39.
    ''' </summary>
    Private Sub txtIncentiveNights1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIncentiveNights1.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtIncentiveNights1.Text) = "" Then
                m_lCtrlsModified(38) = True
                txtIncentiveNights2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtIncentiveNights2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIncentiveNights2.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtIncentiveNights2.Text) = "" Then
                m_lCtrlsModified(39) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lower/upper pair on flags 28 and 29.
    ''' </summary>
    Private Sub txtYTDRev1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYTDRev1.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtYTDRev1.Text) = "" Then
                m_lCtrlsModified(28) = True
                txtYTDRev2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtYTDRev2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYTDRev2.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtYTDRev2.Text) = "" Then
                m_lCtrlsModified(29) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lower/upper pair on flags 30 and 31.
    ''' </summary>
    Private Sub txtYTDNights1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYTDNights1.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtYTDNights1.Text) = "" Then
                m_lCtrlsModified(30) = True
                txtYTDNights2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtYTDNights2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYTDNights2.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtYTDNights2.Text) = "" Then
                m_lCtrlsModified(31) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lower/upper pair on flags 32 and 33.
    ''' </summary>
    Private Sub txtOverRev1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOverRev1.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtOverRev1.Text) = "" Then
                m_lCtrlsModified(32) = True
                txtOverRev2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtOverRev2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOverRev2.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtOverRev2.Text) = "" Then
                m_lCtrlsModified(33) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lower/upper pair on flags 34 and 35.
    ''' </summary>
    Private Sub txtOverNights1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOverNights1.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtOverNights1.Text) = "" Then
                m_lCtrlsModified(34) = True
                txtOverNights2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtOverNights2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOverNights2.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtOverNights2.Text) = "" Then
                m_lCtrlsModified(35) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Typed birthdays share flags 40 and 41 with the calendar path in Cal1_DateChanged.
    ''' </summary>
    Private Sub txtBirthday1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBirthday1.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtBirthday1.Text) = "" Then
                m_lCtrlsModified(40) = True
                txtBirthday2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtBirthday2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBirthday2.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtBirthday2.Text) = "" Then
                m_lCtrlsModified(41) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Typed arrival dates share flags 20 and 21 with the calendar path.
    ''' </summary>
    Private Sub txtResArrival1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResArrival1.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtResArrival1.Text) = "" Then
                m_lCtrlsModified(20) = True
                txtResArrival2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtResArrival2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResArrival2.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtResArrival2.Text) = "" Then
                m_lCtrlsModified(21) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Typed booking dates share flags 22 and 23 with the calendar path.
    ''' </summary>
    Private Sub txtResMade1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResMade1.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtResMade1.Text) = "" Then
                m_lCtrlsModified(22) = True
                txtResMade2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtResMade2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResMade2.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtResMade2.Text) = "" Then
                m_lCtrlsModified(23) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Typed effective dates share flags 26 and 27 with the calendar path.
    ''' </summary>
    Private Sub txtEffDate1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEffDate1.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtEffDate1.Text) = "" Then
                m_lCtrlsModified(26) = True
                txtEffDate2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtEffDate2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEffDate2.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtEffDate2.Text) = "" Then
                m_lCtrlsModified(27) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lower/upper pair on flags 12 and 13. txtZip2 is also read by the state Leave handlers.
    ''' </summary>
    Private Sub txtZip1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZip1.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtZip1.Text) = "" Then
                m_lCtrlsModified(12) = True
                txtZip2.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtZip2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZip2.KeyUp
        If IsModKey(e) Then
            If Not Trim(txtZip2.Text) = "" Then
                m_lCtrlsModified(13) = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Treats the key code as a character through ChrW and accepts letters, digits, punctuation,
    ''' white space and symbols. For example, Keys.D5 (53) becomes '5', a digit, so the result is
    ''' True. Keys.ShiftKey (16) is a control character and is neither Back nor Delete, so the
    ''' result is False. Keys.Back (8) is also a control character and is only accepted by the
    ''' Select Case.
    ''' </summary>
    Private Function IsModKey(ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        Dim bHandle As Boolean = False

        'Determine whether the keystroke is a letter or a digit.
        If Char.IsLetterOrDigit(ChrW(e.KeyValue)) Then
            bHandle = True
        ElseIf Char.IsPunctuation(ChrW(e.KeyValue)) Then
            bHandle = True
        ElseIf Char.IsWhiteSpace(ChrW(e.KeyValue)) Then
            bHandle = True
        ElseIf Char.IsSymbol(ChrW(e.KeyValue)) Then
            bHandle = True
        Else
            'Determine whether the keystroke is a backspace or delete.
            Select Case e.KeyCode
                Case Keys.Back
                    bHandle = True

                Case Keys.Delete
                    bHandle = True

            End Select
        End If

        Return bHandle

    End Function

#End Region

#Region "Utility  Methods"

    ''' <summary>
    ''' Clears every criterion and flag, then returns focus to the first combo.
    ''' </summary>
    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Call Me.ClearControls()
        cboMailing.Focus()
    End Sub

    ''' <summary>
    ''' Order matters. The combo and country assignments below raise SelectedIndexChanged handlers,
    ''' which can set flags or enable upper controls while m_bLoaded is true. The flag-reset loop
    ''' therefore has to come last.
    ''' </summary>
    Private Sub ClearControls()
        'resets the combo boxes and removes all text from the text boxes.

        cboCountry1.SelectedValue = IIf(BelroVan.Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country") Is DBNull.Value, -1, BelroVan.Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country"))
        ' Both country combos default to the "Country" column of the first row of the first table
        ' from GetPropertyInfo, or -1 when that column is DBNull. IIf evaluates all its arguments,
        ' so each line calls GetPropertyInfo twice. The table must have at least one row, or this
        ' throws.
        cboCountry2.SelectedValue = IIf(BelroVan.Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country") Is DBNull.Value, -1, BelroVan.Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country"))

        cboDiscount1.SelectedIndex = 0
        cboDiscount2.SelectedIndex = 0
        cboEmail.SelectedIndex = 0
        cboResStatus.SelectedIndex = 0
        cboClubMember.SelectedIndex = 0
        cboFax.SelectedIndex = 0
        cboGuestType.SelectedIndex = 0
        cboMailing.SelectedIndex = 0
        cboMarket1.SelectedIndex = 0
        cboMarket2.SelectedIndex = 0
        cboReason1.SelectedIndex = 0
        cboReason2.SelectedIndex = 0
        cboReferral1.SelectedIndex = 0
        cboReferral2.SelectedIndex = 0
        cboSource1.SelectedIndex = 0
        cboSource2.SelectedIndex = 0

        txtState.Text = ""
        txtState1.Text = ""
        txtBirthday1.Text = ""
        txtBirthday2.Text = ""
        txtEffDate1.Text = ""
        txtEffDate2.Text = ""

        txtIncentiveNights1.Text = ""
        txtIncentiveNights2.Text = ""
        txtIncentiveNumber1.Text = ""
        txtIncentiveNumber2.Text = ""
        txtIncentiveRev1.Text = ""
        txtIncentiveRev2.Text = ""
        txtOverNights1.Text = ""
        txtOverNights2.Text = ""
        txtOverRev1.Text = ""
        txtOverRev2.Text = ""
        txtResArrival1.Text = ""
        txtResArrival2.Text = ""
        txtResMade1.Text = ""
        txtResMade2.Text = ""
        txtYTDNights1.Text = ""
        txtYTDNights2.Text = ""
        txtYTDRev1.Text = ""
        txtYTDRev2.Text = ""
        txtZip1.Text = ""
        txtZip2.Text = ""

        ' Runs after the text is cleared and before the flags are reset.
        Call DisableControls()

        ' Covers indices 0 through m_CONTROLCOUNT - 1. That wipes every flag, including any set by
        ' the handlers fired above.
        For i As Integer = 0 To m_CONTROLCOUNT - 1
            'reset all modified flags.
            m_lCtrlsModified(i) = False
        Next

    End Sub

#End Region

End Class
