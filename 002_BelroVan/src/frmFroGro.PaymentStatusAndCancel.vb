' Drives the payment-method, status-display and cancellation parts of the group allocation form,
' all working on the shared dataset mdsFroResGro, whose GroupAllocation, GroupSubFolio and
' GuestHistory tables are read at row 0 as the current group. Picking a card method opens a card
' dialog, stores and masks the number, reloads the GroupSubFolio table, and moves a Hold group to
' Guaranteed through UpdateResStatusChange. UpdateResStatusChange saves the new status and then
' calls UpdateResStatus to lock the date fields and set the status text. GroupCancel runs a cancel
' dialog for each folio with advance deposits and marks the group canceled only if every dialog
' returns OK. Option Compare Text makes string tests such as gFolioNumber = "X" and the
' status-prefix check case-insensitive.
Option Compare Text

Imports BelroVan.Business
Imports System.ComponentModel

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Value 0 in the agent combo opens the guest list in travel-agent mode so an agent can be
    ''' looked up; on OK the chosen ID is written back into the combo, and on cancel the combo stays
    ''' at 0.
    ''' </summary>
    Private Sub cboIATA_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIATA.SelectionChangeCommitted
        If cboIATA.SelectedValue = 0 Then
            Dim f As New frmFroResGuestList
            f.FroResGuestMode = frmFroResGuestList.FormMode.TAList
            If f.ShowDialog(Me) = DialogResult.OK Then
                cboIATA.SelectedValue = f.miTravelAgentID
            End If
            f.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' An allocation ID of 0 means there is no saved group, so nothing is written.
    ''' </summary>
    Private Sub frmFroGro_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating

        If miGroupAllocationID = 0 Then Exit Sub

        mblnValidDates = True

        txtGroupID.Focus()
        If mblnValidDates = True Then
            ' An existing group with no history row gets one here: the history is loaded, a row is
            ' added and inserted, and the generated GuestHistoryID is read back from row 0. A
            ' DBNull ID means the insert produced no key, so an exception is raised instead of
            ' saving.
            If mbNewGroup = False AndAlso miGroupHistoryID = 0 Then
                mdsFroResGro = Reservation.GetGroupAllocationGuestHistory(miGroupAllocationID, -1, msFolioNumber)
                AddNewGroupHistory()
                Reservation.InsertGuestHistory(mdsFroResGro)
                If mdsFroResGro.Tables("GuestHistory").Rows(0).Item("GuestHistoryID") Is System.DBNull.Value Then
                    Throw New Exception(m_sMsg_Adding_New_Group_Failed)
                Else
                    miGroupHistoryID = CInt(mdsFroResGro.Tables("GuestHistory").Rows(0).Item("GuestHistoryID"))
                End If
            End If
            ' mblnLeaving is set before UpdateTables, and mblnLeft only once UpdateTables returns
            ' without throwing.
            mblnLeaving = True
            UpdateTables()
            mblnLeft = True
        Else
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' The first argument is 0 and the group allocation ID picks the balance. Row 0's
    ''' AccountBalance is shown with two decimals, so 125.5 becomes "125.50". A Nothing or empty
    ''' table blanks the field, and CheckBalance runs in both cases.
    ''' </summary>
    Public Sub UpdateAccountBalance()
        Dim dt As DataTable
        dt = Reservation.GetAccountBalance(0, miGroupAllocationID)
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            txtDepPaid.Text = Format(dt.Rows(0)("AccountBalance"), "0.00")
        Else
            txtDepPaid.Text = ""
        End If

        CheckBalance()
    End Sub

    ''' <summary>
    ''' Editing either the group name or the search ID clears mbGroupSearched, so an earlier search
    ''' result no longer counts.
    ''' </summary>
    Private Sub txtGroupName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroupName.TextChanged, txtSearchGroupID.TextChanged
        mbGroupSearched = False
    End Sub

    ''' <summary>
    ''' Nothing happens until mbLoaded is set, so selections made while the form loads open no
    ''' dialogs. ResetPmtMethod runs first so the field width and read-only state match the new
    ''' method before any dialog opens. Any exception is shown with its source.
    ''' </summary>
    Private Sub cboPmtMethod_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPmtMethod.SelectionChangeCommitted
        Try
            If mbLoaded Then
                ResetPmtMethod()
                Dim iGroupID As Integer
                Dim sFolioNumber As String
                Select Case cboPmtMethod.SelectedValue
                    Case Is = PaymentMethod.eCC, PaymentMethod.eEMV
                        ' Card entry needs the GroupSubFolio row of a saved group; without one the
                        ' combo falls back to cash and the handler stops.
                        If mdsFroResGro Is Nothing OrElse mdsFroResGro.Tables.Count = 0 OrElse mdsFroResGro.Tables("GroupAllocation").Rows.Count = 0 Then
                            MsgBox(m_sMsg_Please_save_Group_first_b)
                            cboPmtMethod.SelectedValue = PaymentMethod.eCash
                            Exit Sub
                        End If

                        ' Fully licensed card processing (not tokenize-only) with either of these
                        ' two processors uses the EMV dialog and returns from inside this block;
                        ' every other case falls through to frmFroCC below.
                        If CreditCard.IsCCLicensed AndAlso Not Globals.LicenseKey.TokenizeOnly Then

                            If CreditCard.CCProcessorType = CreditCard.CCProcessor.SecureNetProForward OrElse _
                              CreditCard.CCProcessorType = CreditCard.CCProcessor.EPADQ Then
                                Dim f As New frmFroCC_EMV
                                ' Pre-auth mode is chosen when arrival is on or before the audit
                                ' date and the dialog has non-zero pre-auth days. For example,
                                ' arrival equal to the audit date with 3 pre-auth days gives
                                ' AddCCPreAuth, while arrival one day later gives AddCC.
                                If txtArrival.Text <= mdatAuditDate.Date AndAlso f.mintPreAuthDays <> 0 Then
                                    f.Mode = CreditCard.CCFormMode.AddCCPreAuth
                                Else
                                    f.Mode = CreditCard.CCFormMode.AddCC
                                End If
                                f.GroupSubFolioID = mdsFroResGro.Tables("GroupSubFolio").Rows(0)("GroupSubFolioID")
                                ' The dialog is prefilled only when the form already shows a
                                ' payment value, the dialog's number box is empty, and the history
                                ' row's method is EMV. Replacing the full selection overwrites
                                ' whatever text the box holds with the decrypted stored number.
                                If txtPmtTypeValue.Text <> "" AndAlso f.txtCCNum.Text = "" Then
                                    If Not IsDBNull(mdsFroResGro.Tables("GuestHistory").Rows(0)("PaymentMethodID")) Then
                                        If CInt(mdsFroResGro.Tables("GuestHistory").Rows(0)("PaymentMethodID")) = PaymentMethod.eEMV Then 'the master paidout history stores the credit card number
                                            With f.txtCCNum
                                                .SelectionStart = 0
                                                .SelectionLength = .Text.Length
                                                .SelectedText = Globals.Crypto2011.DecryptData(mdsFroResGro.Tables("GuestHistory").Rows(0)("AccountNumber") & "")
                                            End With
                                            ' The expiry is copied only when it is exactly four
                                            ' characters; anything else leaves the dialog's expiry
                                            ' blank.
                                            If Len(txtExpDate.Text) = 4 Then
                                                f.txtExpDate.Text = txtExpDate.Text
                                            Else
                                                f.txtExpDate.Text = ""
                                            End If
                                        End If
                                    End If
                                End If
                                f.PaymtMethodID = cboPmtMethod.SelectedValue
                                f.ChargeAmount = 0
                                ' On OK, the dialog's mstrCCNum is used if it is set, otherwise
                                ' the raw text of its number box. Only the masked form is
                                ' displayed, and both fields are locked so the stored number
                                ' cannot be typed over.
                                If f.ShowDialog(Me) = DialogResult.OK Then
                                    If f.mstrCCNum = "" Then
                                        mstrCCNum = f.txtCCNum.Text
                                    Else
                                        mstrCCNum = f.mstrCCNum
                                    End If
                                    txtPmtTypeValue.Text = Utility.GetCCMask(mstrCCNum, 4, "X", True, 4)
                                    txtExpDate.Text = f.txtExpDate.Text
                                    txtPmtTypeValue.ReadOnly = True
                                    txtExpDate.ReadOnly = True
                                    ' The group ID and folio number are read before the table is
                                    ' removed because the replacement fetch needs them. When
                                    ' gFolioNumber is "X", folio "A" is loaded in place of the
                                    ' row's own folio.
                                    iGroupID = mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("GroupID")
                                    sFolioNumber = mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("FolioNumber")
                                    mdsFroResGro.Tables.Remove("GroupSubFolio")
                                    If gFolioNumber = "X" Then
                                        mdsFroResGro.Tables.Add(Reservation.GetGroupSubFolio(iGroupID, "A"))
                                    Else
                                        mdsFroResGro.Tables.Add(Reservation.GetGroupSubFolio(iGroupID, sFolioNumber))
                                    End If
                                    ' Once a card is accepted, a Hold group becomes Guaranteed,
                                    ' and the city-ledger ID is cleared because the group is no
                                    ' longer on city ledger.
                                    If mdsFroResGro.Tables("GroupAllocation").Rows(0)("ResStatusID") = ReservationStatus.Hold Then UpdateResStatusChange(ReservationStatus.Guaranteed)
                                    miCLID = 0
                                Else
                                    ' On cancel, the combo goes back to the sub-folio's saved
                                    ' method; setting SelectedValue from code does not raise
                                    ' SelectionChangeCommitted again.
                                    cboPmtMethod.SelectedValue = CInt(mdsFroResGro.Tables("GroupSubFolio").Rows(0)("PaymentMethodID"))
                                    f.Dispose()
                                    Exit Sub
                                End If
                                f.Dispose()
                                Exit Sub
                            End If
                        End If
                        ' Same flow as the EMV branch but with frmFroCC; here pre-auth mode also
                        ' requires the card license and a non-tokenize-only key.
                        Dim fCC As New frmFroCC
                        If CreditCard.IsCCLicensed AndAlso Not Globals.LicenseKey.TokenizeOnly AndAlso txtArrival.Text <= mdatAuditDate.Date AndAlso fCC.mintPreAuthDays <> 0 Then
                            fCC.Mode = CreditCard.CCFormMode.AddCCPreAuth
                        Else
                            fCC.Mode = CreditCard.CCFormMode.AddCC
                        End If
                        fCC.GroupSubFolioID = mdsFroResGro.Tables("GroupSubFolio").Rows(0)("GroupSubFolioID")
                        If txtPmtTypeValue.Text <> "" AndAlso fCC.txtCCNum.Text = "" Then
                            If Not IsDBNull(mdsFroResGro.Tables("GuestHistory").Rows(0)("PaymentMethodID")) Then
                                If CInt(mdsFroResGro.Tables("GuestHistory").Rows(0)("PaymentMethodID")) = PaymentMethod.eEMV Then 'the master paidout history stores the credit card number
                                    With fCC.txtCCNum
                                        .SelectionStart = 0
                                        .SelectionLength = .Text.Length
                                        .SelectedText = Globals.Crypto2011.DecryptData(mdsFroResGro.Tables("GuestHistory").Rows(0)("AccountNumber") & "")
                                    End With
                                    If Len(txtExpDate.Text) = 4 Then
                                        fCC.txtExpDate.Text = txtExpDate.Text
                                    Else
                                        fCC.txtExpDate.Text = ""
                                    End If
                                End If
                            End If
                        End If
                        fCC.PaymtMethodID = cboPmtMethod.SelectedValue
                        fCC.ChargeAmount = 0
                        If fCC.ShowDialog(Me) = DialogResult.OK Then
                            If fCC.mstrCCNum = "" Then
                                mstrCCNum = fCC.txtCCNum.Text
                            Else
                                mstrCCNum = fCC.mstrCCNum
                            End If
                            txtPmtTypeValue.Text = Utility.GetCCMask(mstrCCNum, 4, "X", True, 4)
                            txtExpDate.Text = fCC.txtExpDate.Text
                            txtPmtTypeValue.ReadOnly = True
                            txtExpDate.ReadOnly = True
                            iGroupID = mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("GroupID")
                            sFolioNumber = mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("FolioNumber")
                            mdsFroResGro.Tables.Remove("GroupSubFolio")
                            If gFolioNumber = "X" Then
                                mdsFroResGro.Tables.Add(Reservation.GetGroupSubFolio(iGroupID, "A"))
                            Else
                                mdsFroResGro.Tables.Add(Reservation.GetGroupSubFolio(iGroupID, sFolioNumber))
                            End If
                            If mdsFroResGro.Tables("GroupAllocation").Rows(0)("ResStatusID") = ReservationStatus.Hold Then UpdateResStatusChange(ReservationStatus.Guaranteed)
                            miCLID = 0
                        Else
                            cboPmtMethod.SelectedValue = CInt(mdsFroResGro.Tables("GroupSubFolio").Rows(0)("PaymentMethodID"))
                            fCC.Dispose()
                            Exit Sub
                        End If
                        fCC.Dispose()

                    ' City ledger: the chosen account is shown as "account: company" and any card
                    ' number is dropped. The Hold-to-Guaranteed step is guarded by the dataset
                    ' checks because city ledger can be picked before the group is saved.
                    Case Is = PaymentMethod.eCL
                        Dim f As New frmFroResGuestList
                        f.FroResGuestMode = frmFroResGuestList.FormMode.CityLedger
                        If f.ShowDialog(Me) = DialogResult.OK Then
                            miCLID = f.miCLID
                            txtPmtTypeValue.Text = f.sCLAccount & ": " & f.sCLCompany
                            mstrCCNum = ""
                            txtPmtTypeValue.ReadOnly = True
                            If mdsFroResGro IsNot Nothing AndAlso mdsFroResGro.Tables.Count > 0 AndAlso mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 AndAlso _
                            mdsFroResGro.Tables("GroupAllocation").Rows(0)("ResStatusID") = ReservationStatus.Hold Then UpdateResStatusChange(ReservationStatus.Guaranteed)
                        Else
                            ' On cancel, a saved group gets its sub-folio's stored method back if
                            ' a row exists; an unsaved group has its selection cleared.
                            If miGroupAllocationID > 0 Then
                                If mdsFroResGro.Tables("GroupSubFolio").Rows.Count > 0 Then
                                    cboPmtMethod.SelectedValue = mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("PaymentMethodID")
                                End If
                            Else
                                cboPmtMethod.SelectedIndex = -1
                            End If
                        End If
                        f.Dispose()

                    ' Any other method needs no dialog; the balance is re-checked and the
                    ' city-ledger link is dropped.
                    Case Else
                        CheckBalance()
                        miCLID = 0
                End Select
            End If
        Catch ex As Exception
            MsgBox(ex.Message & ", " & ex.Source)
        End Try
    End Sub

    ''' <summary>
    ''' The width defaults to 144 and is widened to 248 for city ledger to fit the "account:
    ''' company" text. Only methods other than card, EMV and city ledger wipe the card text, expiry
    ''' and stored number. Every branch leaves txtPmtTypeValue read-only. This also runs on Leave,
    ''' so the layout follows the current selection.
    ''' </summary>
    Private Sub ResetPmtMethod()
        txtPmtTypeValue.Width = 144
        Select Case cboPmtMethod.SelectedValue
            Case Is = PaymentMethod.eCC, PaymentMethod.eEMV
                txtPmtTypeValue.ReadOnly = True
                txtExpDate.ReadOnly = True
            Case Is = PaymentMethod.eCL
                txtPmtTypeValue.ReadOnly = True
                txtPmtTypeValue.Width = 248
                txtPmtTypeValue.Focus()
            Case Else
                txtPmtTypeValue.Text = ""
                txtExpDate.Text = ""
                mstrCCNum = ""
                txtPmtTypeValue.ReadOnly = True
                txtExpDate.ReadOnly = True
        End Select
    End Sub

    Private Sub cboPmtMethod_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPmtMethod.Leave
        ResetPmtMethod()
    End Sub

    ''' <summary>
    ''' The status is written to both row 0s before the dataset is saved, so both GroupAllocation
    ''' and GroupSubFolio need a row; UpdateResStatus then refreshes the controls from the new
    ''' value.
    ''' </summary>
    Public Sub UpdateResStatusChange(ByVal iResStatusID As Integer)
        mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("ResStatusID") = iResStatusID
        mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("ResStatusID") = iResStatusID
        Call Reservation.UpdateGroupAllocation(mdsFroResGro)
        UpdateResStatus()
    End Sub

    ''' <summary>
    ''' Both date fields and calendar buttons are unlocked first, and the status then locks some of
    ''' them again. Checked-in locks arrival only, while checked-out and canceled lock both dates. A
    ''' status outside the listed cases leaves txtGroupStatus unchanged.
    ''' </summary>
    Private Sub UpdateResStatus()
        Try
            txtArrival.ReadOnly = False
            txtDeparture.ReadOnly = False
            btnCal1.Enabled = True
            btnCal2.Enabled = True
            If mdsFroResGro IsNot Nothing AndAlso mdsFroResGro.Tables.Count > 0 AndAlso mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 AndAlso mdsFroResGro.Tables("GroupSubFolio").Rows.Count > 0 Then
                ' With gFolioNumber "X" the allocation-level status is shown; otherwise the
                ' current sub-folio's status is used.
                If gFolioNumber = "X" Then
                    miResStatus = mdsFroResGro.Tables("GroupAllocation").Rows(0).Item("ResStatusID")
                Else
                    miResStatus = mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("ResStatusID")
                End If
                Select Case miResStatus
                    Case ReservationStatus.CheckedIn
                        txtArrival.ReadOnly = True
                        btnCal1.Enabled = False
                        txtGroupStatus.Text = m_sMsg_0x000004de_IN
                    Case ReservationStatus.CheckedOut
                        txtArrival.ReadOnly = True
                        txtDeparture.ReadOnly = True
                        btnCal1.Enabled = False
                        btnCal2.Enabled = False
                        txtGroupStatus.Text = m_sMsg_0x00004a04_OUT
                    Case ReservationStatus.Guaranteed
                        txtGroupStatus.Text = m_sMsg_0x00004204_GTD
                    Case ReservationStatus.Hold
                        txtGroupStatus.Text = m_sMsg_0x00004c84_HLD
                    Case ReservationStatus.Canceled
                        txtArrival.ReadOnly = True
                        txtDeparture.ReadOnly = True
                        btnCal1.Enabled = False
                        btnCal2.Enabled = False
                        txtGroupStatus.Text = m_sMsg_0x000046cc_CXL
                End Select

                ' Under this license flag, the plan code from TwoWay is stored in mstrGroupCode
                ' and appended after " - ".
                If Globals.LicenseKey.CRBestWestern2 Then
                    mstrGroupCode = TwoWay.DisplayPlanCodeByGroupID(miGroupAllocationID)
                    txtGroupStatus.Text = txtGroupStatus.Text & " - " & mstrGroupCode
                End If

                txtGroupID.Text = miGroupAllocationID

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only digits and backspace reach the expiry box; every other typed key is swallowed.
    ''' </summary>
    Private Sub txtExpDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtExpDate.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Back)
                e.Handled = False
            Case "0"c To "9"c  'Allow only Numbers
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Only Hold or Guaranteed groups can be canceled; any other status falls through and nothing
    ''' happens. It also stops when the status text already starts with the cancel code, or when the
    ''' user does not press OK.
    ''' </summary>
    Public Sub GroupCancel()
        Dim sSaveFolioNumber As String
        Dim dt As DataTable
        Dim drVForm As DataRow
        Dim bNotOK As Boolean
        Dim fRCI As frmFroResCheckIn
        With mdsFroResGro.Tables("GroupAllocation").Rows(0)
            Select Case .Item("ResStatusID")
                Case ReservationStatus.Hold, ReservationStatus.Guaranteed
                    If Strings.Left(txtGroupStatus.Text, 3) <> m_sMsg_0x000046cc_CXL AndAlso MsgBox(m_sMsg_The_Group_Allocation_will, MsgBoxStyle.OkCancel, m_sMsg_Group_Cancel) = MsgBoxResult.Ok Then
                        ' gFolioNumber is global and is switched to each folio while its dialog
                        ' runs, so the saved value is restored afterwards.
                        sSaveFolioNumber = gFolioNumber
                        ' Each folio with advance deposits gets its own cancel dialog, fed with
                        ' its parent translog ID and refund amount. A non-OK result sets bNotOK,
                        ' but the loop still goes on to the remaining folios.
                        dt = CreditCard.GetFoliosWAdvDeps(miGroupAllocationID, "X", 2)
                        For Each drVForm In dt.Rows
                            gFolioNumber = drVForm.Item("FolioNumber")
                            fRCI = New frmFroResCheckIn(False)
                            With fRCI
                                .Text = m_sMsg_Cancel_Reservation
                                .Mode = frmFroResCheckIn.FormMode.Cancel
                                .TransLogID = drVForm.Item("ParentTranslogID")
                                .GroupAllocationID = miGroupAllocationID
                                .GroupHistoryID = mdsFroResGro.Tables("GroupSubFolio").Rows(0).Item("GuestHistoryID")
                                .RefundAmount = drVForm.Item("RefundAmount")
                                If Not .ShowDialog(Me) = DialogResult.OK Then bNotOK = True
                            End With
                            fRCI.Dispose()
                        Next
                        ' Unused authorizations are released on every sub-folio, and failures are
                        ' swallowed so they do not block the cancel.
                        Try
                            dt = Reservation.GetGroupSubFolios(miGroupAllocationID)
                            For Each drVForm In dt.Rows
                                ReleaseUnusedAuths(miGroupAllocationID, drVForm.Item("FolioNumber"))
                            Next
                        Catch ex As Exception
                        End Try
                        gFolioNumber = sSaveFolioNumber
                        ' The status change, interface notices and log entries happen only when
                        ' every deposit dialog returned OK.
                        If Not bNotOK Then
                            If Globals.LicenseKey.CRBestWestern2 Then
                                TwoWay.TW_GroupCancel(miGroupAllocationID, 0, True)
                            End If

                            If Globals.LicenseKey.CRWindSurfer Then
                                ' The payload is the group ID, "~" and 2; for group 1234 it is
                                ' "1234~2".
                                Globals.DeviceServer.sbSendWI(BelroVan.Business.enFNCodesToWI.UPDCRS3, miGroupAllocationID.ToString & "~" & CInt(2).ToString)
                            End If

                            ' The detail view is captured before the status update and handed to
                            ' UpdateInterfaces with True.
                            Dim dvGroupAllocDet As DataView = mdsFroResGro.Tables("GroupAllocationDetail").DefaultView 'this is to cancel the Galaxy reservation if a group cb  
                            Call Reservation.UpdateGroupStatus(miGroupAllocationID, ReservationStatus.Canceled)
                            ' The mod-log row is added to the dataset first and then saved by
                            ' UpdateGroupModLog.
                            AddNewModDetailRow("Group Cancelled", miGroupAllocationID, Utility.ServerTimeStamp.ToShortDateString)
                            Reservation.UpdateGroupModLog(mdsFroResGro)
                            UpdateInterfaces(dvGroupAllocDet, True)

                            'Delete Activity
                            Try
                                ' A failed activity delete is recorded as a mod-detail row and
                                ' does not stop the cancel.
                                Activity.DeleteResActivityDetails(0, gGroupID)
                            Catch ex As Exception
                                AddNewModDetailRow("Cancel Group-Remove Activity", "", m_sMsg_0x0407fa34_Failed)
                            End Try
                        Else
                            MsgBox(m_sMsg_Could_not_Cancel_the_Grou)
                        End If
                        ' The allocation is reloaded whether or not the cancel succeeded, so the
                        ' form shows the stored state.
                        Call LoadGroupAllocationInfo()
                    End If
            End Select
        End With

    End Sub

End Class
