' Option Compare Text makes every string "=" and "<>" below case-insensitive, including the
' account-type checks and the Select Case labels. sbSaveData copies the screen into two data sets
' and saves them: connection settings go to the device row with DEVID "3", and processor settings
' go to the mdsDevice_CC row at the list's selected index. After saving, it logs each changed
' value against the ms* snapshots. The lstAccType handlers rely on list item i matching
' mdsDevice_CC row i. They keep at most one row's Is_Used true and stop the user leaving
' MerchantLink while tokenized. pbUpdate commits the bound edits, saves only the changed rows of
' three data sets, then tells the device server to reload.
Option Compare Text

Imports BelroVan.Business.CreditCard
Imports BelroVan.Business
Imports BelroVan.Business.Management

Partial Public Class frmSetIntAccCC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs a selected account type, because lstAccType.SelectedIndex is used directly as a row
    ''' index (-1 would throw). Field writes happen in memory first, and nothing reaches the
    ''' database until the two Tables.Update calls.
    ''' </summary>
    Private Sub sbSaveData()

        Dim intTemp As Short
        Dim objAccType As Object

        ' Only the first row whose DEVID equals "3" is written, because both paths through the
        ' body end in Exit For. If no row matches, the device table is left unchanged.
        For intTemp = 0 To mdsDevices.Tables(0).Rows.Count - 1
            If mdsDevices.Tables(0).Rows(intTemp).Item("DEVID") = "3" Then
                mdsDevices.Tables(0).Rows(intTemp).Item("port") = cboPort.Text
                mdsDevices.Tables(0).Rows(intTemp).Item("baud") = cboBaud.Text
                mdsDevices.Tables(0).Rows(intTemp).Item("parity") = cboParity.Text
                mdsDevices.Tables(0).Rows(intTemp).Item("data_bit") = cboData.Text
                mdsDevices.Tables(0).Rows(intTemp).Item("stop_bit") = cboStop.Text
                mdsDevices.Tables(0).Rows(intTemp).Item("ip_address") = txtIPaddress.Text
                mdsDevices.Tables(0).Rows(intTemp).Item("ip_port") = txtIPport.Text
                mdsDevices.Tables(0).Rows(intTemp).Item("ip_address2") = txtIPaddress2.Text
                mdsDevices.Tables(0).Rows(intTemp).Item("ip_port2") = txtIPport2.Text
                ' For these three account types the loop ends before service_name is written, so
                ' that column keeps its old value. Their service name is stored in the
                ' mdsDevice_CC row instead: data_id for Elavon types, modem_init for
                ' TransactionLink.
                objAccType = mdsDevice_CC.Tables(0).Rows(lstAccType.SelectedIndex).Item("acnt_type")
                If (objAccType = "TransactionLink" OrElse
                    objAccType = "Elavon" OrElse
                    objAccType = "Elavon - EMV") Then
                    Exit For
                End If
                mdsDevices.Tables(0).Rows(intTemp).Item("service_name") = txtServiceName.Text
                Exit For
            End If
        Next

        ' intTemp is reused as the row index of the selected account type for the rest of the
        ' method, including the authtype writes after the Select.
        intTemp = lstAccType.SelectedIndex
        objAccType = mdsDevice_CC.Tables(0).Rows(intTemp).Item("acnt_type")
        ' An account type not listed here changes no processor fields, but authtype below is still
        ' set.
        Select Case objAccType
            Case "FDMS - Modem"
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("phone_num1") = txtPhoneNum1.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("phone_num2") = txtPhoneNum2.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("modem_init") = txtModemInit.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("data_id") = txtPortID.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("PartialAuths") = chkPartialAuths.Checked
                ' Val reads the leading number and ignores the rest, and CInt then rounds half to
                ' even. For example, "12abc" gives 12, an empty box gives 0, and "2.5" gives 2.
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("fa_days") = CInt(Val(txtFutureDays.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("maxdaystoauth") = CInt(Val(txtMaxDaysToAuth.Text))
                ' Val returns a Double that CDec converts. For example, "10.25" is stored as 10.25
                ' and "abc" as 0.
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("per_day") = CDec(Val(txtPerDay.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("one_time") = chkOneTime.Checked

            Case "FDMS - Internet"
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("data_id") = txtPortID.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("PartialAuths") = chkPartialAuths.Checked
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("fa_days") = CInt(Val(txtFutureDays.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("maxdaystoauth") = CInt(Val(txtMaxDaysToAuth.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("per_day") = CDec(Val(txtPerDay.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("one_time") = chkOneTime.Checked

            Case "Visanet - Modem"
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("phone_num1") = txtPhoneNum1.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("phone_num2") = txtPhoneNum2.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("modem_init") = txtModemInit.Text

                mdsDevice_CC.Tables(0).Rows(intTemp).Item("data_id") = txtPortID.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("PartialAuths") = chkPartialAuths.Checked
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("bin") = txtBIN.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("agent") = txtAgent.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("chain") = txtChain.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("store") = txtStore.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("terminal") = txtTerminal.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("fa_days") = CInt(Val(txtFutureDays.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("maxdaystoauth") = CInt(Val(txtMaxDaysToAuth.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("per_day") = CDec(Val(txtPerDay.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("one_time") = chkOneTime.Checked
                ' TZ is stored as text: the combo index plus 704. Index 0 gives "704", index 3
                ' gives "707", and no selection (-1) gives "703".
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("TZ") = CStr(cboTZ.SelectedIndex + 704)
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("MCC") = txtMCC.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("CurrencyCode") = txtCurrencyCode.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("CountryCode") = txtCountryCode.Text

            Case "Visanet - Internet"
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("PartialAuths") = chkPartialAuths.Checked
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("bin") = txtBIN.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("agent") = txtAgent.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("chain") = txtChain.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("store") = txtStore.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("terminal") = txtTerminal.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("fa_days") = CInt(Val(txtFutureDays.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("maxdaystoauth") = CInt(Val(txtMaxDaysToAuth.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("per_day") = CDec(Val(txtPerDay.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("one_time") = chkOneTime.Checked
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("TZ") = CStr(cboTZ.SelectedIndex + 704)
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("MCC") = txtMCC.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("CurrencyCode") = txtCurrencyCode.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("CountryCode") = txtCountryCode.Text

            Case "Moneris - Internet"
                ' For this type, merch_id is taken from txtTerminal, not from txtMerchantID.
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("merch_id") = txtTerminal.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("term_id") = txtTerminalID.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("PartialAuths") = chkPartialAuths.Checked
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("fa_days") = CInt(Val(txtFutureDays.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("per_day") = CDec(Val(txtPerDay.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("store") = txtStore.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("one_time") = chkOneTime.Checked
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("maxdaystoauth") = CInt(Val(txtMaxDaysToAuth.Text))

            Case "MerchantLink"
                ' MerchantLink clears merch_id and term_id, and the bin column holds the text of
                ' cboMLVersion.
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("merch_id") = ""
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("term_id") = ""
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("PartialAuths") = chkPartialAuths.Checked
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("fa_days") = CInt(Val(txtFutureDays.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("per_day") = CDec(Val(txtPerDay.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("one_time") = chkOneTime.Checked
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("maxdaystoauth") = CInt(Val(txtMaxDaysToAuth.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("bin") = cboMLVersion.Text


                ' The encrypted certificate password is written only when employee ID 1 is logged
                ' in and msCertPW is non-empty. Otherwise modem_init keeps its previous value.
                If VM_EmpLogIn.EmployeeID = 1 AndAlso msCertPW <> "" Then
                    mdsDevice_CC.Tables(0).Rows(intTemp).Item("modem_init") = Crypto2011.EncryptString(msCertPW)
                End If

            Case "TransactionLink"
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("merch_id") = ""
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("term_id") = ""
                ' Strings.Left keeps at most 20 characters, and shorter text is stored whole.
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("phone_num1") = Strings.Left(txtTerminal.Text, 20)
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("PartialAuths") = chkPartialAuths.Checked
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("fa_days") = CInt(Val(txtFutureDays.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("per_day") = CDec(Val(txtPerDay.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("one_time") = chkOneTime.Checked
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("maxdaystoauth") = CInt(Val(txtMaxDaysToAuth.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("bin") = cboMLVersion.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("modem_init") = txtServiceName.Text

                ' For TransactionLink the encrypted password goes to data_id, because modem_init
                ' already holds the service name.
                If VM_EmpLogIn.EmployeeID = 1 AndAlso msCertPW <> "" Then
                    mdsDevice_CC.Tables(0).Rows(intTemp).Item("data_id") = Crypto2011.EncryptString(msCertPW)
                End If

            ' Both Elavon types share one case. The service name goes to data_id and the terminal
            ' text to phone_num1.
            Case "Elavon", "Elavon - EMV"
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("merch_id") = txtMerchantID.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("term_id") = txtTerminalID.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("PartialAuths") = chkPartialAuths.Checked
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("fa_days") = CInt(Val(txtFutureDays.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("per_day") = CDec(Val(txtPerDay.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("one_time") = chkOneTime.Checked
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("maxdaystoauth") = CInt(Val(txtMaxDaysToAuth.Text))
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("data_id") = txtServiceName.Text
                mdsDevice_CC.Tables(0).Rows(intTemp).Item("phone_num1") = txtTerminal.Text

                If VM_EmpLogIn.EmployeeID = 1 AndAlso msCertPW <> "" Then
                    mdsDevice_CC.Tables(0).Rows(intTemp).Item("modem_init") = Crypto2011.EncryptString(msCertPW)
                End If

        End Select

        ' Each checked button overwrites authtype in turn, so the last checked one in this order
        ' decides the value. If none is checked, the stored authtype is unchanged.
        If rbAFN.Checked Then mdsDevice_CC.Tables(0).Rows(intTemp).Item("authtype") = 1
        If rbAES.Checked Then mdsDevice_CC.Tables(0).Rows(intTemp).Item("authtype") = 2
        If rbCFN.Checked Then mdsDevice_CC.Tables(0).Rows(intTemp).Item("authtype") = 3
        If rbCES.Checked Then mdsDevice_CC.Tables(0).Rows(intTemp).Item("authtype") = 4

        'Update the database.
        Tables.Update(mdsDevices, "DeviceInterfaces")
        Tables.Update(mdsDevice_CC, "DeviceInterface_CC")

        Dim s As String
        ' The stored procedure sends both IDs whenever either differs from the snapshot taken
        ' earlier. The two log blocks below then record only the ID or IDs that actually changed.
        If (msMerchantID <> txtMerchantID.Text) Or _
           (msTerminalID <> txtTerminalID.Text) Then
            Dim sp(1) As SqlClient.SqlParameter
            s = "usp_VM_UpdateSystemParamMidTid"

            sp(0) = New SqlClient.SqlParameter("@MerchId", txtMerchantID.Text)
            sp(1) = New SqlClient.SqlParameter("@TermId", txtTerminalID.Text)
            SQLServer.ExecSPNoQuery(s, sp)

            If msMerchantID <> txtMerchantID.Text Then
                ' The modification log keeps the old and new merch_id, and the security log
                ' records the same change as readable text.
                Call SetSysModLog(0, 0, "SystemParam", "merch_id", msMerchantID, txtMerchantID.Text, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmpLogIn)
                Call SetSecurityLog("MID Change: " & msMerchantID & " to " & txtMerchantID.Text, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, eSecLog.slSystemConfig)
            End If

            If msTerminalID <> txtTerminalID.Text Then
                Call SetSysModLog(0, 0, "SystemParam", "term_id", msTerminalID, txtTerminalID.Text, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmpLogIn)
                Call SetSecurityLog("TID Change: " & msTerminalID & " to " & txtTerminalID.Text, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, eSecLog.slSystemConfig)
            End If
        End If

        ' The selector is CCProcessorType, not the list selection, so the lane grid is saved only
        ' when that value is one of these four processors.
        Select Case CCProcessorType
            Case CCProcessor.ccElavonEMV, CCProcessor.ccElavon, CCProcessor.ccMerchantLink, CCProcessor.ccTransactionLink
                ' UpdateData commits any pending grid edit before the lane table is saved. An
                ' exception from the lane save is shown, and the audit entries below are still
                ' written.
                Try
                    grdCCLane.UpdateData()
                    Tables.Update(mdtCCLane)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

        End Select

        ' These checks only write security-log entries, because the values themselves were saved
        ' above. Each compares a text box with its ms* snapshot, and the comparison ignores case.
        If msIPAddr1 <> txtIPaddress.Text Then
            Call SetSecurityLog("IP Change: " & msIPAddr1 & " to " & txtIPaddress.Text, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, eSecLog.slSystemConfig)
        End If

        If msIPAddr2 <> txtIPaddress2.Text Then
            Call SetSecurityLog("IP2 Change: " & msIPAddr2 & " to " & txtIPaddress2.Text, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, eSecLog.slSystemConfig)
        End If

        If msIPPort <> txtIPport.Text Then
            Call SetSecurityLog("Port Change: " & msIPPort & " to " & txtIPport.Text, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, eSecLog.slSystemConfig)
        End If

        If msIPPort2 <> txtIPport2.Text Then
            Call SetSecurityLog("Port2 Change: " & msIPPort2 & " to " & txtIPport2.Text, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, eSecLog.slSystemConfig)
        End If

        If msServiceName <> txtServiceName.Text Then
            Call SetSecurityLog("Service Name Change: " & msServiceName & " to " & txtServiceName.Text, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, eSecLog.slSystemConfig)
        End If

        If msPhoneNum1 <> txtPhoneNum1.Text Then
            Call SetSecurityLog("Phone #1 Change: " & msPhoneNum1 & " to " & txtPhoneNum1.Text, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, eSecLog.slSystemConfig)
        End If

        If msPhoneNum2 <> txtPhoneNum2.Text Then
            Call SetSecurityLog("Phone #2 Change: " & msPhoneNum2 & " to " & txtPhoneNum2.Text, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, eSecLog.slSystemConfig)
        End If

    End Sub

    ''' <summary>
    ''' All logic is skipped until bFormLoaded is true, so setting up the list during load does not
    ''' trigger it. mintSelected holds the previously shown index, and -1 skips the switch check.
    ''' </summary>
    Private Sub lstAccType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAccType.SelectedIndexChanged

        If bFormLoaded Then

            If mintSelected >= 0 Then
                If lstAccType.Items(mintSelected) <> lstAccType.Items(lstAccType.SelectedIndex) Then
                    ' Leaving MerchantLink for any type other than MerchantLink or TransactionLink
                    ' is refused while cards are tokenized or the process is unfinished.
                    If lstAccType.Items(mintSelected) = "MerchantLink" Then
                        If lstAccType.Items(lstAccType.SelectedIndex) <> "MerchantLink" Then
                            If lstAccType.Items(lstAccType.SelectedIndex) <> "TransactionLink" Then

                                'Business Rule: Version 5.0.0 class does not allow to switch from MerchantLink processor.

                                If mblnTokenized OrElse Not mblnFinished Then
                                    MsgBox(m_sMsg_72_All_Credit_Cards_must_be_Detokenized_be)
                                    ' Resetting SelectedIndex fires this handler again for the old
                                    ' index. When control returns here, SelectedIndex already
                                    ' equals mintSelected, so the screen below is refilled for the
                                    ' old type.
                                    lstAccType.SelectedIndex = mintSelected
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            sbFillScreen(lstAccType.SelectedIndex)
            ' The tokenize button is shown only to employee ID 1, and only for the four
            ' token-capable account types.
            btnTokenize.Visible = (VM_EmpLogIn.EmployeeID = 1 AndAlso _
                                    (lstAccType.Items(lstAccType.SelectedIndex) = "MerchantLink" OrElse _
                                     lstAccType.Items(lstAccType.SelectedIndex) = "TransactionLink" OrElse _
                                     lstAccType.Items(lstAccType.SelectedIndex) = "Elavon" OrElse _
                                     lstAccType.Items(lstAccType.SelectedIndex) = "Elavon - EMV"))
            If btnTokenize.Visible Then
                ResetTokenButton(False) 'Only reset the button if the button is visible.
            End If

            ' The index is recorded only after the screen is filled, so the next change compares
            ' against the type now shown.
            mintSelected = lstAccType.SelectedIndex
            SetupgrdCCLane()
        End If

    End Sub

    ''' <summary>
    ''' Keeps the checked state and the Is_Used column in step, so that at most one account type is
    ''' in use. Row index and item index must match for this to hold.
    ''' </summary>
    Private Sub lstAccType_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstAccType.ItemCheck

        Dim intTemp As Short

        If bFormLoaded Then

            ' Clearing bFormLoaded makes the ItemCheck events raised by the SetItemChecked calls
            ' below return at once, instead of recursing. The catch-all handler means the flag is
            ' always restored.
            bFormLoaded = False
            Try
                ' The MerchantLink and TransactionLink check uses the selected item, not e.Index,
                ' which is the item being checked.
                If lstAccType.Items(lstAccType.SelectedIndex) = "MerchantLink" OrElse _
                    lstAccType.Items(lstAccType.SelectedIndex) = "TransactionLink" Then
                    If e.NewValue = CheckState.Checked Then
                        MsgBox(m_sMsg_80_Please_make_sure_MerchantLink_setup_inf & ", " & vbNewLine & m_sMsg_78_Then_click_on_the_Tokenize_button_to_fi)
                    Else
                        If mblnTokenized Then
                            ' The thrown message goes to the Catch below, which shows it and
                            ' cancels the uncheck.
                            Throw New Exception(m_sMsg_81_All_credit_cards_must_be_Detokenized_be)
                        End If
                    End If
                End If

                ' Every item is unchecked and every row marked unused, then e.Index is checked.
                ' When the handler returns, the control applies e.NewValue to that item, so its
                ' final state and Is_Used both match the new value.
                If e.CurrentValue <> e.NewValue Then
                    For intTemp = 0 To lstAccType.Items.Count - 1
                        lstAccType.SetItemChecked(intTemp, False)
                        mdsDevice_CC.Tables(0).Rows(intTemp).Item("Is_Used") = False
                    Next
                    lstAccType.SetItemChecked(e.Index, True)
                    mdsDevice_CC.Tables(0).Rows(e.Index).Item("Is_Used") = (e.NewValue = CheckState.Checked)
                End If
            Catch ex As Exception
                If ex.Message <> "" Then MsgBox(ex.Message)
                ' Setting NewValue back to CurrentValue cancels the check change requested by the
                ' user.
                e.NewValue = e.CurrentValue
            End Try
            bFormLoaded = True
        End If

    End Sub

    ''' <summary>
    ''' Can be used alongside sbSaveData, because only rows still marked as changed are sent here.
    ''' </summary>
    Private Sub pbUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUpdate.Click
        Dim dsCurChanges As DataSet

        ' EndCurrentEdit pushes any edit still pending in a bound control into its row. Without
        ' it, HasChanges could miss that edit.
        BindingContext(mdsDevice_CC, "DeviceInterface_CC").EndCurrentEdit()
        BindingContext(mdsDevices, "DeviceInterfaces").EndCurrentEdit()
        BindingContext(mdsDevicePA, "DevicePortAssignment").EndCurrentEdit()

        If mdsDevice_CC.HasChanges Then
            ' GetChanges sends only added, modified and deleted rows. AcceptChanges then marks
            ' them unchanged so a later click does not send them again. If UpdateDataSet throws,
            ' AcceptChanges is skipped and the exception leaves this handler.
            dsCurChanges = mdsDevice_CC.GetChanges
            UpdateDataSet(dsCurChanges, "DeviceInterface_CC")
            mdsDevice_CC.AcceptChanges()
        End If

        If mdsDevices.HasChanges Then
            dsCurChanges = mdsDevices.GetChanges
            UpdateDataSet(dsCurChanges, "DeviceInterfaces")
            mdsDevices.AcceptChanges()
        End If


        If mdsDevicePA.HasChanges Then
            dsCurChanges = mdsDevicePA.GetChanges
            UpdateDataSet(dsCurChanges, "DevicePortAssignment")
            mdsDevicePA.AcceptChanges()
        End If

        ' The reload request is sent after all three saves, and it is sent even when nothing had
        ' changed.
        DeviceServer.sbSend(enFNCodesToSRV.fnDeviceReload, csDevType)

    End Sub

    ''' <summary>
    ''' Hovering swaps in the "_C" image, and leaving swaps back to the "_G" image.
    ''' </summary>
    Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Translate.GetTranslatedImage("frmPics", "pbMonCom_C")
    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Translate.GetTranslatedImage("frmPics", "pbMonCom_G")
    End Sub

End Class
