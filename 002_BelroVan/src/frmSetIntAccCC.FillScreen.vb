' Loads one card-processor row from mdsDevice_CC into the settings form. It picks the row, logs
' any switch of processor type, shows or hides the controls that apply to that row's acnt_type,
' clears every input, then refills the inputs. Values come from four places: the chosen
' mdsDevice_CC row, the first mdsDevices row whose DEVID is "3" (addresses and ports), the first
' row of the system parameter table (merchant and terminal IDs), and GetPropertyInfo (the property
' caption). The field msProcessor holds the processor shown last, so each fill compares against
' the previous one before overwriting it. Option Compare Text makes every string comparison and
' Select Case match here ignore letter case.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.Business.Management


Partial Public Class frmSetIntAccCC
    Inherits System.Windows.Forms.Form

#Region " Methods "
    ''' <summary>
    ''' iVal is a row index into mdsDevice_CC.Tables(0), or -1 to let the method choose the first
    ''' row marked is_used. A security log entry with the old and new types is written only when an
    ''' explicit index is passed, msProcessor is non-empty and that row's acnt_type differs from it.
    ''' Because msProcessor is empty before the first fill, the first display logs nothing. The
    ''' caller must pass -1 or a valid index, since the Rows(iVal) lookups before the Try blocks
    ''' throw on anything else.
    ''' </summary>
    Private Sub sbFillScreen(ByVal iVal As Short)

        ' With no lane rows there is nothing to select, and every later Rows(iVal) access would
        ' fail, so the screen is left as it is.
        If mdsDevice_CC.Tables(0).Rows.Count = 0 Then
            Return
        End If

        ' iCtr is reused further down as the loop index over mdsDevices.
        Dim iCtr As Short

        'Check if there is a CC lane to view.
        If iVal = -1 Then
            ' Stops at the first row whose is_used is true. If no row is in use, the loop runs out
            ' and leaves iCtr equal to the row count.
            For iCtr = 0 To (mdsDevice_CC.Tables(0).Rows.Count - 1)
                If CBool(mdsDevice_CC.Tables(0).Rows(iCtr)("is_used")) Then Exit For
            Next

            ' Falls back to row 0 when no row is in use. Example: with three rows flagged False,
            ' True, False the loop exits at iCtr = 1 and row 1 is shown. With all three False,
            ' iCtr ends at 3, which is not a valid index, so row 0 is used.
            iVal = IIf(iCtr >= mdsDevice_CC.Tables(0).Rows.Count, 0, iCtr)
        Else
            'Check if this is the same processor as that displayed.
            If msProcessor <> "" AndAlso msProcessor <> mdsDevice_CC.Tables(0).Rows(iVal)("acnt_type") Then
                'log the switch
                Utility.SetSecurityLog("Processor Change: " & msProcessor & " to " & mdsDevice_CC.Tables(0).Rows(iVal)("acnt_type"), Globals.VM_EmpLogIn.EmployeeID, Globals.VM_EmpLogIn.EmployeeID, 0, True, Utility.eSecLog.SecChange)
            End If
        End If


        ' Captions are restored to their defaults before the switch because several cases below
        ' rename Label3, Label4 and lblBIN. Without this reset, captions chosen for the previously
        ' shown processor would carry over to the next one.
        lblServiceName.Text = m_sMsg_12_Service_Name
        Label3.Text = m_sMsg_11_Merchant_ID
        Label4.Text = m_sMsg_11_Terminal_ID
        lblBIN.Text = m_sMsg_3_UC_BIN


        ' Chooses which controls apply to the row's processor type. Each case sets only the
        ' controls it lists, so a control a case leaves out keeps whatever visibility an earlier
        ' fill gave it. An acnt_type that matches no case changes no visibility at all. A new
        ' control therefore needs an explicit setting in every case.
        Select Case mdsDevice_CC.Tables(0).Rows(iVal)("acnt_type")
            Case "FDMS - Modem"
                ' Modem types use the gbSettings1 group instead of the tab control. This case
                ' hides the port ID, the whole identifier block (BIN, agent, chain, store,
                ' terminal), time zone, MCC, country and currency fields, and the lane group.
                gbSettings1.Visible = True
                TabControl1.Visible = False

                lblPortID.Visible = False
                txtPortID.Visible = False

                chkPartialAuths.Visible = False
                lblBIN.Visible = False
                txtBIN.Visible = False
                lblAgent.Visible = False
                txtAgent.Visible = False
                lblChain.Visible = False
                txtChain.Visible = False
                lblStore.Visible = False
                txtStore.Visible = False
                lblTerminal.Visible = False
                txtTerminal.Visible = False
                lblTZ.Visible = False
                cboTZ.Visible = False
                lblMCC.Visible = False
                txtMCC.Visible = False
                lblCountryCode.Visible = False
                lblCurrencyCode.Visible = False
                txtCountryCode.Visible = False
                txtCurrencyCode.Visible = False
                lblUS.Visible = False
                lblUSCrncy.Visible = False
                lblUSCntry.Visible = False
                grpCCLane.Visible = False

            ' This internet case shows two address fields without ports and relabels the second as
            ' a secondary URL. It also shows the service name and port ID fields and hides the
            ' identifier block.
            Case "FDMS - Internet"
                gbSettings1.Visible = False
                TabControl1.Visible = True

                lblIPaddress.Visible = True
                txtIPaddress.Visible = True
                lblIPport.Visible = False
                txtIPport.Visible = False

                lblIPaddress2.Visible = True
                lblIPaddress2.Text = "Secondary URL"
                txtIPaddress2.Visible = True
                lblIPport2.Visible = False
                txtIPport2.Visible = False

                lblServiceName.Text = m_sMsg_12_Service_Name
                lblServiceName.Visible = True
                txtServiceName.Visible = True
                lblPortID.Visible = True
                txtPortID.Visible = True

                chkPartialAuths.Visible = False
                lblBIN.Visible = False
                txtBIN.Visible = False
                lblAgent.Visible = False
                txtAgent.Visible = False
                lblChain.Visible = False
                txtChain.Visible = False
                lblStore.Visible = False
                txtStore.Visible = False
                lblTerminal.Visible = False
                txtTerminal.Visible = False
                lblTZ.Visible = False
                cboTZ.Visible = False
                lblMCC.Visible = False
                txtMCC.Visible = False
                lblCountryCode.Visible = False
                lblCurrencyCode.Visible = False
                txtCountryCode.Visible = False
                txtCurrencyCode.Visible = False
                lblUS.Visible = False
                lblUSCrncy.Visible = False
                lblUSCntry.Visible = False
                grpCCLane.Visible = False

            ' Same layout as the first modem case, except that the partial-auth checkbox and the
            ' BIN, agent, chain, store, terminal, time zone, MCC, country and currency fields are
            ' shown.
            Case "Visanet - Modem"
                gbSettings1.Visible = True
                TabControl1.Visible = False

                lblPortID.Visible = False
                txtPortID.Visible = False

                chkPartialAuths.Visible = True
                lblBIN.Visible = True
                txtBIN.Visible = True
                lblAgent.Visible = True
                txtAgent.Visible = True
                lblChain.Visible = True
                txtChain.Visible = True
                lblStore.Visible = True
                txtStore.Visible = True
                lblTerminal.Visible = True
                txtTerminal.Visible = True
                lblTZ.Visible = True
                cboTZ.Visible = True
                lblMCC.Visible = True
                txtMCC.Visible = True
                lblCountryCode.Visible = True
                lblCurrencyCode.Visible = True
                txtCountryCode.Visible = True
                txtCurrencyCode.Visible = True
                lblUS.Visible = True
                lblUSCrncy.Visible = True
                lblUSCntry.Visible = True
                grpCCLane.Visible = False

            ' Shows one address with its port and hides the second pair, the service name and the
            ' port ID. It shows the same identifier block as the preceding modem case.
            Case "Visanet - Internet"
                gbSettings1.Visible = False
                TabControl1.Visible = True

                lblIPaddress.Visible = True
                txtIPaddress.Visible = True
                lblIPport.Visible = True
                txtIPport.Visible = True

                lblIPaddress2.Visible = False
                txtIPaddress2.Visible = False
                lblIPport2.Visible = False
                txtIPport2.Visible = False

                ' The caption changes even though the label is hidden in this case. The reset
                ' before the switch puts the default caption back on the next fill.
                lblServiceName.Text = m_sMsg_15_SSL_Certificate
                lblServiceName.Visible = False
                txtServiceName.Visible = False
                lblPortID.Visible = False
                txtPortID.Visible = False

                chkPartialAuths.Visible = True
                lblBIN.Visible = True
                txtBIN.Visible = True
                lblAgent.Visible = True
                txtAgent.Visible = True
                lblChain.Visible = True
                txtChain.Visible = True
                lblStore.Visible = True
                txtStore.Visible = True
                lblTerminal.Visible = True
                txtTerminal.Visible = True
                lblTZ.Visible = True
                cboTZ.Visible = True
                lblMCC.Visible = True
                txtMCC.Visible = True
                lblCountryCode.Visible = True
                lblCurrencyCode.Visible = True
                txtCountryCode.Visible = True
                txtCurrencyCode.Visible = True
                lblUS.Visible = True
                lblUSCrncy.Visible = True
                lblUSCntry.Visible = True
                grpCCLane.Visible = False

            ' Relabels Label3 with the API token message and shows the merchant, terminal and
            ' store fields. Every other identifier, code and lane control is hidden.
            Case "Moneris - Internet"
                gbSettings1.Visible = False
                TabControl1.Visible = True

                lblIPaddress.Visible = True
                txtIPaddress.Visible = True
                Label3.Text = m_sMsg_9_API_Token
                Label3.Visible = True
                txtMerchantID.Visible = True
                txtTerminalID.Visible = True
                Label4.Visible = True
                txtStore.Visible = True
                lblStore.Visible = True
                lblIPport.Visible = False
                txtIPport.Visible = False
                lblIPaddress2.Visible = False
                txtIPaddress2.Visible = False
                lblIPport2.Visible = False
                txtIPport2.Visible = False
                lblServiceName.Visible = False
                txtServiceName.Visible = False
                lblPortID.Visible = False
                txtPortID.Visible = False

                chkPartialAuths.Visible = False
                lblBIN.Visible = False
                txtBIN.Visible = False
                lblAgent.Visible = False
                txtAgent.Visible = False
                lblChain.Visible = False
                txtChain.Visible = False
                lblTerminal.Visible = False
                txtTerminal.Visible = False
                lblTZ.Visible = False
                cboTZ.Visible = False
                lblMCC.Visible = False
                txtMCC.Visible = False
                lblCountryCode.Visible = False
                lblCurrencyCode.Visible = False
                txtCountryCode.Visible = False
                txtCurrencyCode.Visible = False
                lblUS.Visible = False
                lblUSCrncy.Visible = False
                lblUSCntry.Visible = False
                grpCCLane.Visible = False

            ' Shows both address and port pairs and relabels Label3, Label4 and lblBIN as company
            ' code, site code and certificate password. It is the only case that shows Label7 and
            ' cboMLVersion.
            Case "MerchantLink"
                gbSettings1.Visible = False
                TabControl1.Visible = True

                lblIPaddress.Visible = True
                txtIPaddress.Visible = True
                lblIPport.Visible = True
                txtIPport.Visible = True

                lblIPaddress2.Visible = True
                lblIPaddress2.Text = "Secondary URL"
                txtIPaddress2.Visible = True
                lblIPport2.Visible = True
                txtIPport2.Visible = True
                Label3.Visible = True
                Label3.Text = m_sMsg_12_Company_Code
                txtMerchantID.Visible = True
                Label4.Visible = True
                Label4.Text = m_sMsg_9_Site_Code
                txtTerminalID.Visible = True
                lblBIN.Visible = True
                lblBIN.Text = m_sMsg_13_Cert_Password
                txtBIN.Visible = True

                Label7.Visible = True
                cboMLVersion.Visible = True

                txtServiceName.Visible = False
                lblServiceName.Visible = False
                lblStore.Visible = False
                txtStore.Visible = False

                lblAgent.Visible = False
                txtAgent.Visible = False
                lblChain.Visible = False
                txtChain.Visible = False
                lblTerminal.Visible = False
                txtTerminal.Visible = False
                lblPortID.Visible = False
                txtPortID.Visible = False

                chkPartialAuths.Visible = False
                lblTZ.Visible = False
                cboTZ.Visible = False
                lblMCC.Visible = False
                txtMCC.Visible = False
                lblUS.Visible = False
                lblUSCntry.Visible = False
                lblCountryCode.Visible = False
                txtCountryCode.Visible = False
                lblUSCrncy.Visible = False
                lblCurrencyCode.Visible = False
                txtCurrencyCode.Visible = False
                grpCCLane.Visible = False
            ' Uses the same relabelling as the previous case, but both port captions become Port
            ' and the service name label gets a URL caption. cboMLVersion is hidden and the lane
            ' group grpCCLane is shown.
            Case "TransactionLink"
                gbSettings1.Visible = False
                TabControl1.Visible = True

                lblIPaddress.Visible = True
                txtIPaddress.Visible = True
                lblIPport.Visible = True
                lblIPport.Text = "Port"
                txtIPport.Visible = True

                lblIPaddress2.Visible = True
                txtIPaddress2.Visible = True
                lblIPport2.Visible = True
                lblIPport2.Text = "Port"
                txtIPport2.Visible = True

                Label7.Visible = False
                cboMLVersion.Visible = False
                lblServiceName.Text = "TL URL (https://xxxxxx.poslynx.org)"
                lblServiceName.Visible = True
                txtServiceName.Visible = True

                Label3.Visible = True
                Label3.Text = m_sMsg_12_Company_Code
                txtMerchantID.Visible = True
                Label4.Visible = True
                Label4.Text = m_sMsg_9_Site_Code
                txtTerminalID.Visible = True
                lblBIN.Visible = True
                lblBIN.Text = m_sMsg_13_Cert_Password
                txtBIN.Visible = True


                lblStore.Visible = False
                txtStore.Visible = False

                lblAgent.Visible = False
                txtAgent.Visible = False
                lblChain.Visible = False
                txtChain.Visible = False
                lblTerminal.Visible = False
                txtTerminal.Visible = False
                lblPortID.Visible = False
                txtPortID.Visible = False

                chkPartialAuths.Visible = False
                lblTZ.Visible = False
                cboTZ.Visible = False
                lblMCC.Visible = False
                txtMCC.Visible = False
                lblUS.Visible = False
                lblUSCntry.Visible = False
                lblCountryCode.Visible = False
                txtCountryCode.Visible = False
                lblUSCrncy.Visible = False
                lblCurrencyCode.Visible = False
                txtCurrencyCode.Visible = False
                grpCCLane.Visible = True

            ' Both type strings share one layout: a single address with port, and Label3 and
            ' Label4 relabelled. The lower terminal field is shown under the terminal ID caption
            ' and lblBIN with its box stays hidden. The partial-auth checkbox and the lane group
            ' are shown.
            Case "Elavon", "Elavon - EMV"
                gbSettings1.Visible = False
                TabControl1.Visible = True

                lblIPaddress.Visible = True
                txtIPaddress.Visible = True
                lblIPport.Visible = True
                lblIPport.Text = "Port"
                txtIPport.Visible = True

                lblIPaddress2.Visible = False
                txtIPaddress2.Visible = False
                lblIPport2.Visible = False
                lblIPport2.Text = "Port"
                txtIPport2.Visible = False


                Label7.Visible = False
                cboMLVersion.Visible = False
                lblServiceName.Text = ""
                lblServiceName.Visible = False
                txtServiceName.Visible = False


                Label3.Visible = True
                Label3.Text = m_sMsg_ChainCode
                txtMerchantID.Visible = True
                Label4.Visible = True
                Label4.Text = m_sMsg_Location
                txtTerminalID.Visible = True
                lblTerminal.Visible = True
                lblTerminal.Text = m_sMsg_11_Terminal_ID
                txtTerminal.Visible = True
                lblBIN.Visible = False
                lblBIN.Text = m_sMsg_13_Cert_Password
                txtBIN.Visible = False

                lblStore.Visible = False
                txtStore.Visible = False

                lblAgent.Visible = False
                txtAgent.Visible = False
                lblChain.Visible = False
                txtChain.Visible = False
                lblPortID.Visible = False
                txtPortID.Visible = False

                chkPartialAuths.Visible = True
                lblTZ.Visible = False
                cboTZ.Visible = False
                lblMCC.Visible = False
                txtMCC.Visible = False
                lblUS.Visible = False
                lblUSCntry.Visible = False
                lblCountryCode.Visible = False
                txtCountryCode.Visible = False
                lblUSCrncy.Visible = False
                lblCurrencyCode.Visible = False
                txtCurrencyCode.Visible = False
                grpCCLane.Visible = True
        End Select

        'Clear items
        txtPropertyName.Text = ""
        ' Every input is emptied before refilling, so no value from the previously shown row
        ' survives in a field the new case does not set. SelectedIndex -1 leaves a combo box with
        ' nothing selected.
        txtIPaddress.Text = ""
        txtIPport.Text = ""
        txtIPaddress2.Text = ""
        txtIPport2.Text = ""
        txtServiceName.Text = ""
        txtPortID.Text = ""
        chkPartialAuths.Checked = False
        txtMerchantID.Text = ""
        txtTerminalID.Text = ""
        txtFutureDays.Text = ""
        txtPerDay.Text = ""
        txtMaxDaysToAuth.Text = ""
        chkOneTime.Checked = False
        txtBIN.Text = ""
        txtChain.Text = ""
        txtStore.Text = ""
        cboTZ.SelectedIndex = -1
        txtMCC.Text = ""
        txtCountryCode.Text = ""
        txtCurrencyCode.Text = ""
        txtTerminal.Text = ""
        cboMLVersion.SelectedIndex = -1


        '--------------------------------------------
        'get property information
        '--------------------------------------------
        Dim dsPI As DataSet = GetPropertyInfo()
        ' The caption is built only when the dataset, its PropertyInfo table, a first row and a
        ' non-null PropertyName all exist. Otherwise txtPropertyName stays empty from the clear
        ' above.
        If dsPI IsNot Nothing AndAlso dsPI.Tables("PropertyInfo") IsNot Nothing AndAlso _
            dsPI.Tables("PropertyInfo").Rows.Count > 0 AndAlso Not IsDBNull(dsPI.Tables("PropertyInfo").Rows(0)("PropertyName")) Then
            With dsPI.Tables("PropertyInfo").Rows(0)
                ' Joins name, city and state and upper-cases the result. For example, Harbor Inn,
                ' Salem, or becomes HARBOR INN - SALEM, OR.
                txtPropertyName.Text = UCase(.Item("PropertyName") & " - " & .Item("City") & ", " & .Item("State") & "")
            End With
        End If
        dsPI = Nothing
        '--------------------------------------------

        Try
            '-----------------------------
            'fill ip/port info
            '-----------------------------
            For iCtr = 0 To (mdsDevices.Tables(0).Rows.Count - 1)
                ' Only the first device row whose DEVID equals "3" supplies the address, port and
                ' service name values. With no such row, those fields stay empty. Any exception in
                ' this loop is caught and ignored, so fields filled before it keep their values.
                If mdsDevices.Tables(0).Rows(iCtr)("DEVID") = "3" Then
                    txtIPaddress.Text = mdsDevices.Tables(0).Rows(iCtr)("ip_address").ToString()
                    txtIPport.Text = mdsDevices.Tables(0).Rows(iCtr)("ip_port").ToString()
                    txtIPaddress2.Text = mdsDevices.Tables(0).Rows(iCtr)("ip_address2").ToString()
                    txtIPport2.Text = mdsDevices.Tables(0).Rows(iCtr)("ip_port2").ToString()
                    txtServiceName.Text = mdsDevices.Tables(0).Rows(iCtr)("service_name").ToString()
                    ' These fields keep the values as loaded, apart from the text boxes, whose
                    ' contents can change afterwards.
                    msIPAddr1 = txtIPaddress.Text
                    msIPAddr2 = txtIPaddress2.Text
                    msIPPort = txtIPport.Text
                    msIPPort2 = txtIPport2.Text
                    msServiceName = txtServiceName.Text
                    Exit For
                End If
            Next
            '-----------------------------
        Catch
        End Try

        '----------------------------
        'get system information
        '----------------------------
        mdtSystem = Globals.Tables.SystemParam("")
        'If needed - get merchid/termid
        Try
            ' Merchant and terminal IDs come from the first row of the system parameter table, not
            ' from the lane row. If the table is missing or empty, or reading a column fails,
            ' msMerchantID and msTerminalID keep the values they had before this call.
            If Not mdtSystem Is Nothing AndAlso mdtSystem.Rows.Count > 0 Then
                msMerchantID = mdtSystem.Rows(0)("merch_id")
                msTerminalID = mdtSystem.Rows(0)("term_id")
            End If
        Catch
        End Try
        '----------------------------

        Try
            ' From here each case copies its own columns into the controls. The same column means
            ' different things per type: modem_init holds a modem string for the modem types, an
            ' encrypted certificate password in one case and the service URL in another, and
            ' data_id and phone_num1 are reused the same way. An exception anywhere in this block
            ' is swallowed, so fields after the failing line stay cleared.
            Dim dRow As DataRow = mdsDevice_CC.Tables(0).Rows(iVal)
            'get current processor
            msProcessor = mdsDevice_CC.Tables(0).Rows(iVal)("acnt_type")
            ' msProcessor is updated just before this switch, so the next call's change check
            ' compares against this row even if filling stops part-way.
            Select Case mdsDevice_CC.Tables(0).Rows(iVal)("acnt_type")
                Case "FDMS - Modem"
                    txtPhoneNum1.Text = dRow("phone_num1").ToString()
                    txtPhoneNum2.Text = dRow("phone_num2").ToString()
                    txtModemInit.Text = dRow("modem_init").ToString()
                    txtPortID.Text = dRow("data_id").ToString() 'displaying unit number here
                    ' CBool on a DBNull PartialAuths throws, which ends this row's fill here
                    ' through the outer Catch.
                    chkPartialAuths.Checked = CBool(dRow("PartialAuths"))
                    ' Merchant and terminal IDs come from the system values loaded above, not from
                    ' the lane row.
                    txtMerchantID.Text = msMerchantID
                    txtTerminalID.Text = msTerminalID
                    txtFutureDays.Text = dRow("fa_days").ToString()
                    txtMaxDaysToAuth.Text = dRow("maxdaystoauth").ToString()
                    txtPerDay.Text = dRow("per_day").ToString()
                    chkOneTime.Checked = CBool(dRow("one_time"))
                    ' An authtype of 1 to 4 checks one of four radio buttons. Any other value
                    ' checks none here, and the radios are not among the inputs cleared above.
                    Select Case dRow("authtype")
                        Case 1
                            rbAFN.Checked = True
                        Case 2
                            rbAES.Checked = True
                        Case 3
                            rbCFN.Checked = True
                        Case 4
                            rbCES.Checked = True
                    End Select

                ' Fills the same fields as the first modem case, minus the phone numbers and the
                ' modem init string.
                Case "FDMS - Internet"
                    txtPortID.Text = dRow("data_id").ToString() 'displaying merchant number here
                    chkPartialAuths.Checked = CBool(dRow("PartialAuths"))
                    txtMerchantID.Text = msMerchantID
                    txtTerminalID.Text = msTerminalID
                    txtFutureDays.Text = dRow("fa_days").ToString()
                    txtMaxDaysToAuth.Text = dRow("maxdaystoauth").ToString()
                    txtPerDay.Text = dRow("per_day").ToString()
                    chkOneTime.Checked = CBool(dRow("one_time"))
                    Select Case dRow("authtype")
                        Case 1
                            rbAFN.Checked = True
                        Case 2
                            rbAES.Checked = True
                        Case 3
                            rbCFN.Checked = True
                        Case 4
                            rbCES.Checked = True
                    End Select

                Case "Visanet - Modem"
                    txtPhoneNum1.Text = dRow("phone_num1").ToString()
                    txtPhoneNum2.Text = dRow("phone_num2").ToString()
                    txtModemInit.Text = dRow("modem_init").ToString()
                    txtPortID.Text = dRow("data_id").ToString() 'displaying unit number here
                    chkPartialAuths.Checked = CBool(dRow("PartialAuths"))
                    ' The bin, agent, chain, store and terminal values come straight from lane
                    ' columns of the same names.
                    txtBIN.Text = dRow("bin").ToString()
                    txtAgent.Text = dRow("agent").ToString()
                    txtChain.Text = dRow("chain").ToString()
                    txtStore.Text = dRow("store").ToString()
                    txtTerminal.Text = dRow("terminal").ToString()
                    txtMerchantID.Text = msMerchantID
                    txtTerminalID.Text = msTerminalID
                    txtFutureDays.Text = dRow("fa_days").ToString()
                    txtMaxDaysToAuth.Text = dRow("maxdaystoauth").ToString()
                    txtPerDay.Text = dRow("per_day").ToString()
                    chkOneTime.Checked = CBool(dRow("one_time"))
                    ' The stored TZ value minus 704 gives the combo index: a stored 706 selects
                    ' index 2, and 704 selects the first item. The result must be -1 or within the
                    ' combo's item range. Anything else throws, and the outer Catch then skips
                    ' MCC, auth type and the country and currency codes.
                    cboTZ.SelectedIndex = CInt(dRow("TZ").ToString()) - 704
                    txtMCC.Text = dRow("MCC").ToString()
                    Select Case dRow("authtype")
                        Case 1
                            rbAFN.Checked = True
                        Case 2
                            rbAES.Checked = True
                        Case 3
                            rbCFN.Checked = True
                        Case 4
                            rbCES.Checked = True
                    End Select

                    ' Appending an empty string turns a DBNull code into empty text instead of
                    ' failing.
                    txtCountryCode.Text = dRow("CountryCode") & ""
                    txtCurrencyCode.Text = dRow("CurrencyCode") & ""

                    'set read only if not employee
                    If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                        ' The codes are editable only when the logged-in employee ID equals 1;
                        ' every other login sees them read-only.
                        txtCountryCode.ReadOnly = False
                        txtCurrencyCode.ReadOnly = False
                    Else
                        txtCountryCode.ReadOnly = True
                        txtCurrencyCode.ReadOnly = True
                    End If


                ' Same fields as the preceding modem case, minus phone numbers, modem init and
                ' port ID.
                Case "Visanet - Internet"
                    chkPartialAuths.Checked = CBool(dRow("PartialAuths"))
                    txtBIN.Text = dRow("bin").ToString()
                    txtAgent.Text = dRow("agent").ToString()
                    txtChain.Text = dRow("chain").ToString()
                    txtStore.Text = dRow("store").ToString()
                    txtTerminal.Text = dRow("terminal").ToString()
                    txtMerchantID.Text = msMerchantID
                    txtTerminalID.Text = msTerminalID
                    txtFutureDays.Text = dRow("fa_days").ToString()
                    txtMaxDaysToAuth.Text = dRow("maxdaystoauth").ToString()
                    txtPerDay.Text = dRow("per_day").ToString()
                    chkOneTime.Checked = CBool(dRow("one_time"))
                    cboTZ.SelectedIndex = CInt(dRow("TZ").ToString()) - 704
                    txtMCC.Text = dRow("MCC").ToString()
                    Select Case dRow("authtype")
                        Case 1
                            rbAFN.Checked = True
                        Case 2
                            rbAES.Checked = True
                        Case 3
                            rbCFN.Checked = True
                        Case 4
                            rbCES.Checked = True
                    End Select

                    txtCountryCode.Text = dRow("CountryCode") & ""
                    txtCurrencyCode.Text = dRow("CurrencyCode") & ""

                    'set read only if not employee
                    If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                        ' Same employee-ID gate as in the modem case above.
                        txtCountryCode.ReadOnly = False
                        txtCurrencyCode.ReadOnly = False
                    Else
                        txtCountryCode.ReadOnly = True
                        txtCurrencyCode.ReadOnly = True
                    End If

                ' Fills store, the day limits, time zone, MCC and auth type, but not partial auths
                ' or BIN.
                Case "Moneris - Internet"
                    txtTerminalID.Text = msTerminalID
                    txtMerchantID.Text = msMerchantID
                    txtStore.Text = dRow("store").ToString()
                    txtFutureDays.Text = dRow("fa_days").ToString()
                    txtMaxDaysToAuth.Text = dRow("maxdaystoauth").ToString()
                    txtPerDay.Text = dRow("per_day").ToString()
                    chkOneTime.Checked = CBool(dRow("one_time"))
                    ' Same 704 offset as above. The time zone combo is hidden for this type but
                    ' still gets the index, and a bad index ends the rest of the fill through the
                    ' Catch.
                    cboTZ.SelectedIndex = CInt(dRow("TZ").ToString()) - 704
                    txtMCC.Text = dRow("MCC").ToString()
                    Select Case dRow("authtype")
                        Case 1
                            rbAFN.Checked = True
                        Case 2
                            rbAES.Checked = True
                        Case 3
                            rbCFN.Checked = True
                        Case 4
                            rbCES.Checked = True
                    End Select

                ' Takes the version combo text from the bin column and the certificate password
                ' from modem_init.
                Case "MerchantLink"
                    '------------------------------------------------------
                    'Notes
                    'data in table/screen element are backwards!
                    '------------------------------------------------------
                    cboMLVersion.Text = dRow("bin").ToString()
                    txtMerchantID.Text = msMerchantID
                    txtTerminalID.Text = msTerminalID

                    ' The password box starts as eight asterisks and disabled. Only employee ID 1
                    ' gets a decrypted, partly masked value and an enabled box.
                    txtBIN.Text = "********"
                    txtBIN.Enabled = False
                    If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                        ' Decrypts only a non-null stored value of at least 24 characters; shorter
                        ' or null values are skipped.
                        If Not IsDBNull(dRow("modem_init")) AndAlso CStr(dRow("modem_init")).Length >= 24 Then
                            msCertPW = Globals.Crypto2011.DecryptString(dRow("modem_init"))
                        End If
                        '------------
                        'update display
                        '------------
                        If msCertPW.Length > 1 Then
                            ' Shows the first and last characters with asterisks between them: a
                            ' password abcdef becomes a****f. A two-character password is shown
                            ' whole, because StrDup gets a count of 0.
                            txtBIN.Text = Strings.Left(msCertPW, 1) & StrDup(Len(msCertPW) - 2, "*") & Strings.Right(msCertPW, 1)
                        End If
                        '------------
                        txtBIN.Enabled = True
                    End If

                    ' Day limits, one-time flag and auth type are filled the same way as in every
                    ' other case.
                    txtFutureDays.Text = dRow("fa_days").ToString()
                    txtMaxDaysToAuth.Text = dRow("maxdaystoauth").ToString()
                    txtPerDay.Text = dRow("per_day").ToString()
                    chkOneTime.Checked = CBool(dRow("one_time"))
                    Select Case dRow("authtype")
                        Case 1
                            rbAFN.Checked = True
                        Case 2
                            rbAES.Checked = True
                        Case 3
                            rbCFN.Checked = True
                        Case 4
                            rbCES.Checked = True
                    End Select
                ' This case takes the service URL from modem_init, the encrypted password from
                ' data_id and the terminal from phone_num1, so its column roles differ from the
                ' previous case.
                Case "TransactionLink"
                    '------------------------------------------------------
                    cboMLVersion.SelectedIndex = 2
                    txtMerchantID.Text = msMerchantID
                    txtTerminalID.Text = msTerminalID

                    txtBIN.Text = "********"
                    txtBIN.Enabled = False

                    ' modem_init feeds the service name box, which the visibility switch captioned
                    ' as a URL for this type.
                    txtServiceName.Text = dRow("modem_init").ToString()


                    If Globals.VM_EmpLogIn.EmployeeID = 1 Then
                        ' Same decrypt rule as the previous case, but the encrypted value is read
                        ' from data_id.
                        If Not IsDBNull(dRow("data_id")) AndAlso CStr(dRow("data_id")).Length >= 24 Then
                            msCertPW = Globals.Crypto2011.DecryptString(dRow("data_id"))
                        End If
                        '------------
                        'update display
                        '------------
                        If msCertPW.Length > 1 Then
                            ' Same masking as above: a five-character value keeps its first and
                            ' last characters around three asterisks.
                            txtBIN.Text = Strings.Left(msCertPW, 1) & StrDup(Len(msCertPW) - 2, "*") & Strings.Right(msCertPW, 1)
                        End If
                        '------------
                        txtBIN.Enabled = True
                    End If

                    ' phone_num1 holds the terminal value for this type; the next case uses the
                    ' same mapping.
                    txtTerminal.Text = dRow("phone_num1").ToString()

                    txtFutureDays.Text = dRow("fa_days").ToString()
                    txtMaxDaysToAuth.Text = dRow("maxdaystoauth").ToString()
                    txtPerDay.Text = dRow("per_day").ToString()
                    chkOneTime.Checked = CBool(dRow("one_time"))
                    Select Case dRow("authtype")
                        Case 1
                            rbAFN.Checked = True
                        Case 2
                            rbAES.Checked = True
                        Case 3
                            rbCFN.Checked = True
                        Case 4
                            rbCES.Checked = True
                    End Select

                ' Both type strings share this fill. No password, service name or address value is
                ' read from the lane row here.
                Case "Elavon", "Elavon - EMV"
                    chkPartialAuths.Checked = CBool(dRow("PartialAuths"))
                    ' Selects index 1 and then hides the combo, so the selection is set without
                    ' being visible.
                    cboMLVersion.SelectedIndex = 1  '1=prod
                    cboMLVersion.Visible = False
                    txtMerchantID.Text = msMerchantID
                    txtTerminalID.Text = msTerminalID


                    txtTerminal.Text = dRow("phone_num1").ToString()

                    ' Hides txtBIN again, matching the visibility switch above.
                    txtBIN.Visible = False

                    txtFutureDays.Text = dRow("fa_days").ToString()
                    txtMaxDaysToAuth.Text = dRow("maxdaystoauth").ToString()
                    txtPerDay.Text = dRow("per_day").ToString()
                    chkOneTime.Checked = CBool(dRow("one_time"))

                    Select Case dRow("authtype")
                        Case 1
                            rbAFN.Checked = True
                        Case 2
                            rbAES.Checked = True
                        Case 3
                            rbCFN.Checked = True
                        Case 4
                            rbCES.Checked = True
                    End Select

            End Select

            dRow = Nothing

            ' The phone fields are copied for every type, including types whose cases never set
            ' the phone boxes. For those types the copies take whatever the boxes already held.
            msPhoneNum1 = txtPhoneNum1.Text
            msPhoneNum2 = txtPhoneNum2.Text
        Catch
        End Try
    End Sub

#End Region


End Class
