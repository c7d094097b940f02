' Looks up corporate profiles through the shared LORDATIX interface, fills the form from the
' reply, and opens the city-ledger invoice dialogs. The lookup button sends either a corporate ID
' or a company name and parses the returned XML. One CorpRateLookup entry fills the address,
' rate-code and discount fields directly. Several entries go to grdSearch, where btnSelect_Click
' or a double-click copies the chosen row into the same controls and m-prefixed fields. Both paths
' set mblnFromBW_WS, and Option Compare Text makes the string tests here, such as = "546", ignore
' case.
Option Compare Text
Imports System.ComponentModel
Imports BelroVan.Business
Imports BelroVan.Business.GuestText

Partial Public Class frmFroResMulti
    Inherits System.Windows.Forms.Form

#Region "BW V3 With Diagnositics"

    ''' <summary>
    ''' Members are backed by a Byte, so PENDING is 0 and READ is 1.
    ''' </summary>
    Private Enum eMsgType As Byte
        PENDING
        READ
    End Enum
#End Region

    ''' <summary>
    ''' Sends a corporate rate lookup and routes the reply to single-result filling, the
    ''' multi-result grid, an error list or a timeout prompt.
    ''' </summary>
    Private Sub btnBW_WS_LU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBW_WS_LU.Click
        Dim blnDoubleCheck As Boolean = False

        ' The device check runs only when the CRBestWestern2 licence flag is on, and stops the
        ' lookup if "CR2" is not reported active for the 15000 argument.
        If Globals.LicenseKey.CRBestWestern2 = True Then
            If Globals.DeviceServer.isDevActive("CR2", 15000) = False Then
                MsgBox(m_sMsg_Two_Way_interface_is_not, MsgBoxStyle.OkOnly, m_sMsg_Failed)
                Exit Sub
            End If
        End If

        ' The shared interface is reset before either search key is set, and the company branch
        ' blanks CorpID so only one key is sent.
        Globals.LORDATIX_Interface.LORDATIX_Clear()
        ' The code takes precedence at 8 or more characters. For example, code "AB12" with company
        ' "Acme" searches by company, and if both are too short the lookup stops with focus on
        ' txtCode.
        If txtCode.Text.Length >= 8 Then
            Globals.LORDATIX_Interface.CorpID = txtCode.Text
        ElseIf txtCompany.Text.Length >= 3 Then
            Globals.LORDATIX_Interface.CorpID = ""
            Globals.LORDATIX_Interface.CompanyName = txtCompany.Text
        Else
            MsgBox(m_sMsg_Invalid_Corp_ID_or_Compan)
            txtCode.Focus()
            Exit Sub
        End If

        blnDoubleCheck = False

        ' The wait cursor covers the blocking call, and each outcome branch restores the default
        ' cursor.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' A False return, given the 30000 argument, is handled as a timeout in the Else branch
        ' below.
        If Globals.LORDATIX_Interface.ProcessLORDATIX_WS(Business.enFNCodesToTW.BestWstrn3CORP_RATE_LOOKUP_REQ_6027, Business.enQuePrio.LuPrio, 30000) Then

            System.Windows.Forms.Cursor.Current = Cursors.Default

            If blnDoubleCheck = True Then
                blnDoubleCheck = False
                DialogResult = Windows.Forms.DialogResult.Cancel
                Close()
            ElseIf InStr(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Success", CompareMethod.Text) > 0 Then

                Dim objXMLDoc As New Xml.XmlDocument
                Try
                    objXMLDoc.LoadXml(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML)

                    ' More than one CorpRateLookup entry switches the view from the authorisation
                    ' group to the history group so the user can pick a row.
                    Dim lst1 As Xml.XmlNodeList = objXMLDoc.GetElementsByTagName("CorpRateLookup")
                    If lst1.Count > 1 Then
                        grpHistory.Visible = True
                        grpHistory.BringToFront()
                        grpAuthToBook.Visible = False
                        grpAuthToBook.SendToBack()
                        LoadMultiCorpResults(lst1)
                    ElseIf lst1.Count = 1 Then
                        ' The document is reloaded with only the single entry, so each
                        ' GetElementsByTagName(...).Item(0) below reads that entry's child. A
                        ' missing tag gives Nothing, and its InnerText raises an exception that
                        ' the Catch shows.
                        objXMLDoc.LoadXml(lst1.Item(0).OuterXml)
                        ' CorpNumber is cut to 20 characters, the same limit btnSelect_Click
                        ' applies to column 0.
                        txtCode.Text = Strings.Left(objXMLDoc.GetElementsByTagName("CorpNumber").Item(0).InnerText, 20)
                        txtCompany.Text = objXMLDoc.GetElementsByTagName("CorpName").Item(0).InnerText
                        mstrCRSRateCode = objXMLDoc.GetElementsByTagName("CRSRateCode").Item(0).InnerText
                        mstrDiscount = objXMLDoc.GetElementsByTagName("Discount").Item(0).InnerText
                        ' The rate code maps to a plan code ID and then to a discount code ID, and
                        ' the weekend combo copies the weekday choice.
                        cboDiscountWkDay.SelectedValue = TwoWay.GetDiscountCodeIDByPlanCodeID(TwoWay.GetPlanCodeIDByPlanCode(mstrCRSRateCode))
                        cboDiscountWkEnd.SelectedValue = cboDiscountWkDay.SelectedValue

                        mstrDiscountEndDate = objXMLDoc.GetElementsByTagName("DiscountEndDate").Item(0).InnerText

                        mstrLRAIndicator = objXMLDoc.GetElementsByTagName("LRAIndicator").Item(0).InnerText
                        mstrRateCap1 = objXMLDoc.GetElementsByTagName("RateCap1").Item(0).InnerText
                        mstrRateCap2 = objXMLDoc.GetElementsByTagName("RateCap2").Item(0).InnerText

                        mstrSearchResults = objXMLDoc.GetElementsByTagName("SearchResults").Item(0).InnerText

                        txtAdd1.Text = objXMLDoc.GetElementsByTagName("AddressLine1").Item(0).InnerText
                        txtAdd2.Text = objXMLDoc.GetElementsByTagName("AddressLine2").Item(0).InnerText
                        txtCity.Text = objXMLDoc.GetElementsByTagName("City").Item(0).InnerText
                        txtState.Text = objXMLDoc.GetElementsByTagName("State").Item(0).InnerText
                        txtZip.Text = objXMLDoc.GetElementsByTagName("PostalCode").Item(0).InnerText
                        txtCountryCode.Text = objXMLDoc.GetElementsByTagName("Country").Item(0).InnerText
                        cboCountry.SelectedValue = TwoWay.GetCountryIDByCode(txtCountryCode.Text)

                        ' This flag records that the fields came from the lookup, and
                        ' btnSelect_Click sets it too.
                        mblnFromBW_WS = True

                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, m_sMsg_Lookup_Errors)
                End Try
            Else
                Dim iMsg As String = ""

                ' lets display Best Western Errors
                Dim strTmpCode As String
                Dim strMsg As String
                Dim strShortText As String
                Dim iCnt As Integer

                ' Each counted Error element is read by index from 1. When the count is 0, an
                ' empty message box still appears.
                Dim iErr As Integer = VM_Xml.CountXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "</Errors>", "<Error")

                For iCnt = 1 To iErr

                    strTmpCode = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "Code", "'", iCnt, False)
                    strMsg = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "Type", "'", iCnt, False)
                    strShortText = VM_Xml.GetXML(Globals.LORDATIX_Interface.LORDATIX_WS_RET_XML, "<Errors>", "ShortText", "'", iCnt, False)

                    ' Code 546 gets the localized "no profiles" text. Any other code is shown as
                    ' "Error Code: X Type: Y 'Z'".
                    If strTmpCode = "546" Then
                        iMsg = iMsg & vbCrLf & m_sMsg_0x0b67d472_No_Corp_Profiles_were_found_wit & vbCrLf & vbCrLf & m_sMsg_0x110f7570_Please_reenter & vbCrLf
                    Else
                        iMsg = iMsg & vbCrLf & m_sMsg_0x48045d00_Error_Code & ": " & strTmpCode & " " & m_sMsg_0x00053e65_Type & ": " & strMsg & " '" & strShortText & "'" & vbCrLf
                    End If
                Next iCnt

                ' MultiLang May 10 2019
                MsgBox(iMsg, vbInformation, m_sMsg_Lookup_Errors)
            End If
        Else

            System.Windows.Forms.Cursor.Current = Cursors.Default

            ' MultiLang March 25 2019
            If MsgBox(m_sMsg_Timeout_BW_did_not_respo + vbCrLf & vbCrLf & m_sMsg_Click_OK_to_continue_or_C, MsgBoxStyle.OkCancel, m_sMsg_TimeOut_Error) = MsgBoxResult.Cancel Then
                DialogResult = Windows.Forms.DialogResult.Cancel
                Close()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Copies the selected grdSearch row into the form, using columns 0 to 14 in this order: code,
    ''' name, address 1 and 2, city, state, postal code, country code, rate code, discount, end
    ''' date, LRA, cap 1, cap 2 and search results.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim iCountryID As Integer = 0
        Dim iDiscountID As Integer = 0
        Dim sRemark As String = ""

        txtCode.Text = Strings.Left(grdSearch.Item(grdSearch.RowSel, 0), 20)

        ' display company name on the pop up
        If miMode = FormMode.SourceCodeProfile AndAlso mMexicoLocal = True Then
            txtCompany.Text = Strings.Left(grdSearch.Item(grdSearch.RowSel, 1), 60)
        Else
            txtCompany.Text = Strings.Left(grdSearch.Item(grdSearch.RowSel, 1), 30)
        End If


        txtAdd1.Text = Strings.Left(grdSearch.Item(grdSearch.RowSel, 2), 30)
        txtAdd2.Text = Strings.Left(grdSearch.Item(grdSearch.RowSel, 3), 30)
        txtCity.Text = Strings.Left(grdSearch.Item(grdSearch.RowSel, 4), 30)
        txtState.Text = Strings.Left(grdSearch.Item(grdSearch.RowSel, 5), 5)
        txtZip.Text = Strings.Left(grdSearch.Item(grdSearch.RowSel, 6), 10)
        iCountryID = TwoWay.GetCountryIDByCode(grdSearch.Item(grdSearch.RowSel, 7))
        ' A country code with no match, where the ID is 0 or less, clears the combo rather than
        ' keeping the old country.
        If iCountryID > 0 Then
            cboCountry.SelectedValue = iCountryID
        Else
            cboCountry.SelectedIndex = -1
        End If

        mstrCRSRateCode = grdSearch.Item(grdSearch.RowSel, 8)
        ' An empty rate code skips the discount prompt. A code with no discount mapping only shows
        ' a notice and changes no combo.
        If mstrCRSRateCode <> "" Then
            iDiscountID = TwoWay.GetDiscountCodeIDByPlanCodeID(TwoWay.GetPlanCodeIDByPlanCode(mstrCRSRateCode))
            If iDiscountID > 0 Then
                If MsgBox(m_sMsg_Use_returned_rate_plan + " [" + mstrCRSRateCode + "] " + m_sMsg_for_current_company_profi, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    rdoOverrideYes.Checked = True
                    cboDiscountWkDay.SelectedValue = iDiscountID
                    cboDiscountWkEnd.SelectedValue = cboDiscountWkDay.SelectedValue

                    ' The handlers are called directly because setting SelectedValue from code
                    ' does not raise SelectionChangeCommitted.
                    Call cboDiscountWkDay_SelectionChangeCommitted(sender, e)
                    Call cboDiscountWkEnd_SelectionChangeCommitted(sender, e)

                End If
            Else
                MsgBox(m_sMsg_CRS_RatePlan + " [" + mstrCRSRateCode + "] " + m_sMsg_does_not_exist_in_the_PMS)
            End If
        End If

        mstrDiscount = grdSearch.Item(grdSearch.RowSel, 9)
        mstrDiscountEndDate = grdSearch.Item(grdSearch.RowSel, 10)
        mstrLRAIndicator = grdSearch.Item(grdSearch.RowSel, 11)
        mstrRateCap1 = grdSearch.Item(grdSearch.RowSel, 12)
        mstrRateCap2 = grdSearch.Item(grdSearch.RowSel, 13)
        mstrSearchResults = grdSearch.Item(grdSearch.RowSel, 14)

        ' With rate code "ABC", discount "10" and nothing else, the remark reads "Disc: ABC Amt:
        ' 10" with localized labels. It is appended to the existing remarks and the total is cut
        ' to 255 characters.
        If mstrCRSRateCode <> "" Then sRemark = sRemark + m_sMsg_0x00042e53_Disc + ": " + mstrCRSRateCode
        If mstrDiscount <> "" Then sRemark = sRemark + " " + m_sMsg_0x000047a4_Amt + ": " + mstrDiscount
        If mstrDiscountEndDate <> "" Then sRemark = sRemark + " " + m_sMsg_0x00004384_End + ": " + mstrDiscountEndDate
        If mstrRateCap1 <> "" Then sRemark = sRemark + " " + m_sMsg_0x00045631_Cap1 + ": " + mstrRateCap1
        If mstrRateCap2 <> "" Then sRemark = sRemark + " " + m_sMsg_0x00045632_Cap2 + ": " + mstrRateCap2
        If mstrLRAIndicator <> "" Then sRemark = sRemark + " " + m_sMsg_0x00004961_LRA + ": " + mstrLRAIndicator

        If sRemark <> "" Then
            txtRemarks.Text = Strings.Left(txtRemarks.Text + sRemark, 255)
        End If

        ' SourceCodeID is cleared before the grid setup and history reload below run.
        SourceCodeID = 0

        Call SetUpGrid()
        Call LoadHistoryDetail()

        ' Once a row is chosen, the select button is hidden and the two history buttons are shown.
        btnSelect.Visible = False
        btnHistoryNew.Visible = True
        btnHistoryOld.Visible = True

        ' The code-changed handler is run explicitly after all fields are filled.
        Call txtCode_TextChanged(sender, e)

        mblnFromBW_WS = True

    End Sub

    ''' <summary>
    ''' A double-click runs the same path as the select button, on the current RowSel.
    ''' </summary>
    Private Sub grdSearch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSearch.DoubleClick
        Call btnSelect_Click(sender, e)
    End Sub

    Private Sub txtEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmail.Validating
        Dim txt As System.Windows.Forms.TextBox

        txt = sender

        ' An empty address is accepted. An invalid one keeps focus, and e.Cancel stops the user
        ' leaving the field.
        If txt.Text = "" Then Exit Sub

        If Utility.IsValidEMail(txt.Text) = False Then
            txt.Focus()
            ' MultiLang March 19 2019
            MsgBox(m_sMsg_Invalid_Email_Address, vbInformation)
            e.Cancel = True
        End If

    End Sub

    Private Sub btnDigitalInvoice_Click(sender As Object, e As EventArgs) Handles btnDigitalInvoice.Click


        ' The container builds the dialog and passes mintCLID as the constructor argument named
        ' "cityLedgerId".
        Dim frmDigitalInvoice = BelroVan.Container.FormsHelper.Create(Of frmAccCLDigitalInvoice)(New Autofac.NamedParameter("cityLedgerId", mintCLID))

        ' The dialog opens offset 101 by 129 from the owner's position. Dispose follows ShowDialog
        ' because a modal form is not disposed when it closes.
        frmDigitalInvoice.Location = New Point(Owner.Location.X + 101, Owner.Location.Y + 129)
        frmDigitalInvoice.ShowDialog(Me)
        frmDigitalInvoice.Dispose()

    End Sub

    Private Sub btnInvoiceComm_Click(sender As Object, e As EventArgs) Handles btnInvoiceComm.Click

        Dim frmInvoiceComm = BelroVan.Container.FormsHelper.Create(Of frmAccCLInvoiceComm)(New Autofac.NamedParameter("cityLedgerId", mintCLID))

        ' No location is set here, so this dialog uses its default position, and it is disposed
        ' after closing like the digital invoice form.
        frmInvoiceComm.ShowDialog(Me)
        frmInvoiceComm.Dispose()

    End Sub
End Class
