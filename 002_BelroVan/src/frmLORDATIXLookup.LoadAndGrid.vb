' Lets staff search for a guest's loyalty membership or enroll a new guest. Form Load fills either
' the lookup or the enrollment controls from the shared LORDATIX_Interface, depending on
' LORDATIXMode, and decides which search group is active. In lookup mode it also builds the empty
' 18-column grdGuests through SetupGrid. LoadGrid later fills that grid one match per row, either
' from the web-service reply (read with XmlDocument, one Customer element per row) or from the
' LORDATIX_XML text (one ProfileInfo per row), and passes each tier through
' GetActualTierFromCurrent. LoadGrid writes up to column 17, so SetupGrid has to run first.
Option Compare Text

Imports System.Xml
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Container

Partial Public Class frmLORDATIXLookup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The flag stays True while the fields below are filled from LORDATIX_Interface and is cleared only
    ''' at the end of this handler.
    ''' </summary>
    Private Sub frmLORDATIXLookup_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        mblnLoading = True
        pbPromos.Image = Translate.GetTranslatedImage("frmPics", "pbLORDATIX_PM_G")
        pbPrint.Image = Translate.GetTranslatedImage("frmPics", "pbPrint2_G")
        pbLookup.Image = Translate.GetTranslatedImage("frmPics", "pbLORDATIX_LU_G")
        pbEnroll.Image = Translate.GetTranslatedImage("frmPics", "pbLORDATIX_ER_G")
        pbCancel.Image = Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
        pbCancel_LU.Image = Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
        pbSelect.Image = Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
        ' Each search group is enabled only when its own radio button is checked at load time. The
        ' group stacking below then puts either the guest list or the enrollment panel on top.
        grpByLORDATIX.Enabled = rbtByLORDATIX.Checked
        grpByEMail.Enabled = rbtByEMail.Checked
        grpByNameAddr.Enabled = rbtNameAddr.Checked
        grpEnroll.Enabled = rbtEnroll.Checked
        If grpByLORDATIX.Enabled = True OrElse grpByEMail.Enabled = True OrElse grpByNameAddr.Enabled = True Then
            grpEnroll.SendToBack()
            grpGuestList.BringToFront()
        Else
            grpGuestList.SendToBack()
            grpEnroll.BringToFront()
        End If
        ' Button visibility follows the enrollment group, so exactly one of Enroll and Lookup is
        ' shown. The miles option and the promotions button depend only on whether the web service
        ' is enabled.
        pbCancel_LU.Visible = False
        pbEnroll.Visible = grpEnroll.Enabled
        pbLookup.Visible = Not grpEnroll.Enabled
        optMiles.Visible = mblnIsWSEnabled
        pbPromos.Visible = mblnIsWSEnabled

        Select Case LORDATIXMode
            Case enLORDATIXMode.LORDATIX_Lookup
                txtLORDATIXNumber.Text = LORDATIX_Interface.MemberNumber
                txtLORDATIXTier.Text = LORDATIX_Interface.ClubTier
                txtEMailLU.Text = LORDATIX_Interface.EMailAddress
                'START UCI-335.  Changed this as well to actually look up a guest's First Name, not the First & Middle.
                txtFirstName.Text = LORDATIX_Interface.GivenName
                'END UCI-335
                txtLastName.Text = LORDATIX_Interface.SurName
                txtCity.Text = LORDATIX_Interface.City
                txtState.Text = LORDATIX_Interface.StateCode
                txtZip.Text = LORDATIX_Interface.PostalCode
                ' Because of Option Compare Text, every = and <> on strings in this file ignores
                ' case. For example, a CountryCode or AwardPreference of "m" is treated the same
                ' as "M".
                cboLookupCountry.SelectedValue = GetCountryIDByCode(LORDATIX_Interface.CountryCode)
                If cboLookupCountry.SelectedValue > 0 Then
                    ' The enrollment country handler is called directly with Nothing for both
                    ' arguments, so that handler must not depend on sender or e.
                    cboEnrollCountry_SelectionChangeCommitted(Nothing, Nothing)
                End If
                ' The search type is chosen only on the first load and mblnInitialLoad is then
                ' cleared, so later loads keep whatever search type the user picked. A non-empty
                ' member number selects the search by number. Otherwise a non-empty e-mail selects
                ' the e-mail search, and the name and address search is the last fallback.
                If mblnInitialLoad Then
                    If LORDATIX_Interface.MemberNumber <> "" _
                        OrElse RTrim(LORDATIX_Interface.GivenName) = "" AndAlso _
                                RTrim(LORDATIX_Interface.SurName = "") _
                        AndAlso RTrim(LORDATIX_Interface.City = "") Then
                        rbtNameAddr.Checked = False
                        rbtByEMail.Checked = False
                        rbtByLORDATIX.Checked = True
                    Else
                        If LORDATIX_Interface.EMailAddress <> "" Then
                            rbtNameAddr.Checked = False
                            rbtByEMail.Checked = True
                            rbtByLORDATIX.Checked = False
                        Else
                            rbtByLORDATIX.Checked = False
                            rbtByEMail.Checked = False
                            rbtNameAddr.Checked = True
                        End If
                    End If

                    mblnInitialLoad = False
                End If
                ' START VMST-93.  Added a reference to the Promotion Code on the LORDATIX Lookup screen
                CboBWPromotionCode.SelectedValue = LORDATIX_Interface.BWPromotionCodeID
                ' END VMST-93.
                ' START UCI-548.  Setup the Front Desk ID text box on the LORDATIX Lookup screen to allow for manual entry.
                txtFrontDeskID.Text = TwoWay.GetBW_FDI(VM_EmpLogIn.EmployeeID)
                ' A non-empty Front Desk ID returned for the logged-in employee locks the box. An
                ' empty result leaves the box editable so the user can type the ID by hand.
                If txtFrontDeskID.Text.Length > 0 Then
                    txtFrontDeskID.ReadOnly = True
                Else
                    txtFrontDeskID.ReadOnly = False
                End If
                ' END UCI-548

                SetupGrid()

            Case enLORDATIXMode.LORDATIX_Enroll
                txtLORDATIXNumber.Text = LORDATIX_Interface.MemberNumber
                cboEnroll_Title.Text = LORDATIX_Interface.Title
                txtEnroll_FirstName.Text = LORDATIX_Interface.GivenName
                txtEnroll_MiddleName.Text = LORDATIX_Interface.MiddleName
                txtEnroll_LastName.Text = LORDATIX_Interface.SurName
                txtEnroll_Suffix.Text = LORDATIX_Interface.Suffix
                txtEnroll_Address1.Text = LORDATIX_Interface.AddressLine1
                txtEnroll_Address2.Text = LORDATIX_Interface.AddressLine2
                txtEnroll_City.Text = LORDATIX_Interface.City
                txtEnroll_State.Text = LORDATIX_Interface.StateCode
                txtEnroll_Zip.Text = LORDATIX_Interface.PostalCode
                txtEnroll_PhoneNumber.Text = LORDATIX_Interface.PhoneNumber
                txtEnroll_EmailAddress.Text = LORDATIX_Interface.EMailAddress
                ' Country fallback order: use the guest's country code if one is present, else the
                ' home country ID, else 1. For example, a CountryCode of "" with GetHomeCountryID
                ' returning 0 selects the value 1.
                If LORDATIX_Interface.CountryCode <> "" Then
                    cboEnrollCountry.SelectedValue = GetCountryIDByCode(LORDATIX_Interface.CountryCode)
                Else
                    Dim _intHotelCountry As Integer = GetHomeCountryID()
                    If _intHotelCountry <> 0 Then
                        cboEnrollCountry.SelectedValue = _intHotelCountry
                    Else
                        cboEnrollCountry.SelectedValue = 1
                    End If
                End If
                ' Unlike lookup mode, enrollment always runs the country handler, after the
                ' country has been chosen above.
                cboEnrollCountry_SelectionChangeCommitted(Nothing, Nothing)
                ' The radio buttons are set only for "M". Any other preference leaves optMiles and
                ' optPoints as they were, and it also skips the partner and frequent-flyer fields.
                If LORDATIX_Interface.AwardPreference = "M" Then
                    optPoints.Checked = False
                    optMiles.Checked = True
                    If LORDATIX_Interface.BWPartnerID > 0 Then
                        cboPartners.SelectedValue = LORDATIX_Interface.BWPartnerID
                    Else
                        cboPartners.SelectedIndex = -1
                    End If

                    If LORDATIX_Interface.FreqFlyerNumber <> "" Then
                        txtPartnerAccNum.Text = LORDATIX_Interface.FreqFlyerNumber
                    End If
                End If
                ' START VMST-91.  Changed the way the Current Promotion Code box is tied to the database
                If LORDATIX_Interface.BWPromotionCodeID > 0 Then
                    CboPromotionCode.SelectedValue = LORDATIX_Interface.BWPromotionCodeID
                Else
                    CboPromotionCode.SelectedValue = 1
                End If
                ' END VMST-91.
                'START UCI-474.  Display Points or Partners for ZalriTro V5 only options.
                If optMiles.Checked OrElse mblnIsWSEnabled Then
                    cboEnroll_PhoneLocation.DataSource = marrPhoneUseTypeWS
                Else
                    cboEnroll_PhoneLocation.DataSource = marrPhoneUseType
                End If
                'END UCI-474   
                cboEnroll_PhoneLocation.DisplayMember = "Description"
                cboEnroll_PhoneLocation.ValueMember = "ID"
                ' After the DataSource is swapped, the first entry is selected, so the chosen list
                ' must contain at least one item.
                cboEnroll_PhoneLocation.SelectedIndex = 0
                cboEnroll_PhoneType.SelectedValue = 1
                'START UCI-456.  Limit the user's access to the enrollment screen to enter a phone type for ZalriTro.
                'the agreement with ZalriTro is to not have a phonetype.


                cboEnroll_PhoneType.Enabled = If(optMiles.Checked _
                                                 OrElse mblnIsWSEnabled, False, True)

                'END UCI-456
                If optMiles.Checked OrElse mblnIsWSEnabled Then
                    cboEnroll_EmailType.DataSource = marrEmailTypeWS
                Else
                    cboEnroll_EmailType.DataSource = marrEmailType
                End If
                cboEnroll_EmailType.DisplayMember = "Description"
                cboEnroll_EmailType.ValueMember = "ID"
                cboEnroll_EmailType.SelectedIndex = 0

                ' Each opt-in/opt-out pair is set as complements from a single Boolean, so exactly
                ' one button of each pair ends up checked.
                rbEnroll_EMailOptOut.Checked = Not LORDATIX_Interface.EMailOptIn
                rbEnroll_EMailOptIn.Checked = LORDATIX_Interface.EMailOptIn
                rbEnroll_MailOptOut.Checked = Not LORDATIX_Interface.MailOptIn
                rbEnroll_MailOptIn.Checked = LORDATIX_Interface.MailOptIn

                ' Miles mode selects the partner; points mode selects the BW promotion code. An ID
                ' of 0 or less clears the selection with index -1 instead of looking up a value.
                If optMiles.Checked Then
                    If LORDATIX_Interface.BWPartnerID > 0 Then
                        cboPartners.SelectedValue = LORDATIX_Interface.BWPartnerID
                    Else
                        cboPartners.SelectedIndex = -1
                    End If
                Else
                    If LORDATIX_Interface.BWPromotionCodeID > 0 Then
                        CboBWPromotionCode.SelectedValue = LORDATIX_Interface.BWPromotionCodeID
                    Else
                        CboBWPromotionCode.SelectedIndex = -1
                    End If

                End If
                ' START UCI-548.  Setup the Front Desk ID text box on the LORDATIX Lookup screen to allow for manual entry.
                txtFrontDeskID.Text = TwoWay.GetBW_FDI(VM_EmpLogIn.EmployeeID)
                If txtFrontDeskID.Text.Length > 0 Then
                    txtFrontDeskID.ReadOnly = True
                Else
                    txtFrontDeskID.ReadOnly = False
                End If
                ' END UCI-548
        End Select

        mblnLoading = False
        ' The immediate lookup runs only after mblnLoading has been reset, so it starts from a
        ' fully loaded form.
        If immediateLordatixLookup Then
            immediateLordatixLookup_entry()
        End If
    End Sub

    ''' <summary>
    ''' Fills grdGuests from either the web-service reply (blnWS) or LORDATIX_XML. Row 0 is the header,
    ''' so n matches need n + 1 rows. The column order must match SetupGrid's 18 columns.
    ''' </summary>
    Private Sub LoadGrid(Optional ByVal blnWS As Boolean = False)

        Dim intCount As Integer
        Dim intCount1 As Integer
        Dim strProfile As String
        Dim xmlDocCustomers As New XmlDocument
        Dim xmlDocLoyalLevel As New XmlDocument

        ' The grid is hidden and a wait cursor is shown while the web-service reply is parsed, and
        ' both are restored once every row is written.
        If blnWS Then
            Cursor.Current = Cursors.WaitCursor
            grdGuests.Visible = False
            'START UCI-702
            Dim nodelist As XmlNodeList
            Dim xmlStr As String = LORDATIX_Interface.LORDATIX_WS_RET_XML
            ' With no resolver, the parser fetches no external resources, such as a DTD, while
            ' loading the reply.
            xmlDocCustomers.XmlResolver = Nothing
            xmlDocCustomers.LoadXml(xmlStr)

            ' GetElementsByTagName matches case-sensitively and returns every Customer element in
            ' the document, in document order. That order becomes the row order.
            nodelist = xmlDocCustomers.GetElementsByTagName("Customer")
            intCount1 = nodelist.Count
            grdGuests.Rows.Count = intCount1 + 1
            For intCount = 1 To intCount1
                ' The cancel flag is checked before each row. Cancelling throws an exception
                ' carrying the cancellation message, which ends LoadGrid part-way and leaves the
                ' handling to the caller.
                If mblnLUCanceled Then
                    Throw New Exception(m_sMsg_0x8ab9a126_LORDATIX_Lookup_Canceled_by_user)
                End If
                'START 3015. changes are to handle the V5change of ZalriTro Customer WS.
                xmlDocLoyalLevel.LoadXml(nodelist(intCount - 1).OuterXml)
                ' A missing tag or attribute leaves only its own column blank; the other columns
                ' and the tier mapping for that row are still filled.
                Try
                    ' XML tag names are case-sensitive regardless of Option Compare Text, so
                    ' "MemberShipID" must match the reply exactly. The text path below uses
                    ' "MembershipID".
                    grdGuests(intCount, 0) = GetWSNodeValue(xmlDocLoyalLevel, "MemberShipID")
                    grdGuests(intCount, 1) = GetWSNodeValue(xmlDocLoyalLevel, "LoyalLevel")
                    ' Columns 2, 15 and 17 (balance, second phone, second e-mail) are filled only
                    ' by the text path, so here they are set to "".
                    grdGuests(intCount, 2) = ""
                    grdGuests(intCount, 3) = GetWSNodeValue(xmlDocLoyalLevel, "NamePrefix")
                    grdGuests(intCount, 4) = GetWSNodeValue(xmlDocLoyalLevel, "GivenName")
                    grdGuests(intCount, 5) = GetWSNodeValue(xmlDocLoyalLevel, "MiddleName")
                    grdGuests(intCount, 6) = GetWSNodeValue(xmlDocLoyalLevel, "Surname")
                    grdGuests(intCount, 7) = GetWSNodeValue(xmlDocLoyalLevel, "NameSuffix")
                    grdGuests(intCount, 8) = GetWSNodeValue(xmlDocLoyalLevel, "AddressLine1")
                    grdGuests(intCount, 9) = GetWSNodeValue(xmlDocLoyalLevel, "AddressLine2")
                    grdGuests(intCount, 10) = GetWSNodeValue(xmlDocLoyalLevel, "CityName")
                    ' The state comes from StateProv's State attribute and the country from
                    ' CountryName's Code attribute, not from element text.
                    grdGuests(intCount, 11) = TwoWay.BWEnrollToAusState(GetWSNodeValue(xmlDocLoyalLevel, "StateProv", "State"))
                    grdGuests(intCount, 12) = GetWSNodeValue(xmlDocLoyalLevel, "PostalCode")
                    grdGuests(intCount, 13) = GetWSNodeValue(xmlDocLoyalLevel, "CountryName", "Code")
                    grdGuests(intCount, 14) = GetWSNodeValue(xmlDocLoyalLevel, "PhoneNumber")
                    grdGuests(intCount, 15) = ""
                    grdGuests(intCount, 16) = GetWSNodeValue(xmlDocLoyalLevel, "EmailAddress")
                    grdGuests(intCount, 17) = ""
                    ' START VMST-509.  Display the ZalriTro V4 Broadcloud tier to the end user, not the actual corporate tier
                    grdGuests(intCount, 1) = GetActualTierFromCurrent(CStr(grdGuests(intCount, 1)))
                    ' END VMST-509.
                Catch ex As Exception
                End Try
            Next
            ' Two rows means one header plus exactly one match. That row is selected and the click
            ' handler is called, as if the user had clicked it.
            If grdGuests.Rows.Count = 2 Then
                grdGuests.RowSel = 1
                grdGuests_Click(Nothing, Nothing)
            End If
            'END 3015
            grdGuests.Visible = True
            Cursor.Current = Cursors.Default
        Else

            ' This path parses LORDATIX_XML as text. It counts ProfileInfo entries inside Profiles and
            ' reads each one by its 1-based index.
            intCount1 = VM_Xml.CountXML(LORDATIX_Interface.LORDATIX_XML, "<Profiles>", "</Profiles>", "<ProfileInfo")
            ' The row count is set before the loop so that the header plus one row per counted
            ' profile exist before any cell is written.
            grdGuests.Rows.Count = intCount1 + 1
            For intCount = 1 To intCount1
                strProfile = VM_Xml.GetElement(LORDATIX_Interface.LORDATIX_XML, "<Profiles>", "<ProfileInfo", "</ProfileInfo>", intCount)
                grdGuests(intCount, 0) = VM_Xml.GetXML(strProfile, "<CustLoyalty", "MembershipID", "'", 1, False)
                grdGuests(intCount, 1) = VM_Xml.GetXML(strProfile, "<CustLoyalty", "LoyalLevel", "'", 1, False)
                grdGuests(intCount, 2) = VM_Xml.GetXML(strProfile, "<TPA_Extensions", "<PointBalance", ">", 1, False)
                grdGuests(intCount, 3) = VM_Xml.GetXML(strProfile, "<PersonName>", "<NamePrefix", ">", 1, False)
                grdGuests(intCount, 4) = VM_Xml.GetXML(strProfile, "<PersonName>", "<GivenName", ">", 1, False)
                grdGuests(intCount, 5) = VM_Xml.GetXML(strProfile, "<PersonName>", "<MiddleName", ">", 1, False)
                grdGuests(intCount, 6) = VM_Xml.GetXML(strProfile, "<PersonName>", "<Surname", ">", 1, False)
                grdGuests(intCount, 7) = VM_Xml.GetXML(strProfile, "<PersonName>", "<NameSuffix", ">", 1, False)
                grdGuests(intCount, 8) = VM_Xml.GetXML(strProfile, "<Address", "<AddressLine", ">", 1, False)
                ' The occurrence argument 2 takes the second AddressLine. Columns 15 and 17
                ' likewise take the second PhoneNumber and Email, which is how this path fills
                ' columns the web-service path leaves blank.
                grdGuests(intCount, 9) = VM_Xml.GetXML(strProfile, "<Address", "<AddressLine", ">", 2, False)
                grdGuests(intCount, 10) = VM_Xml.GetXML(strProfile, "<Address", "<CityName", ">", 1, False)
                grdGuests(intCount, 11) = TwoWay.BWEnrollToAusState(VM_Xml.GetXML(strProfile, "<Address^<StateProv", "StateCode", "'", 1, False))

                grdGuests(intCount, 12) = VM_Xml.GetXML(strProfile, "<Address", "<PostalCode", ">", 1, False)
                grdGuests(intCount, 13) = VM_Xml.GetXML(strProfile, "<Address^CountryName", "Code", "'", 1, False)
                grdGuests(intCount, 14) = VM_Xml.GetXML(strProfile, "<Telephone", "PhoneNumber", "'", 1, False)
                grdGuests(intCount, 15) = VM_Xml.GetXML(strProfile, "<Telephone", "PhoneNumber", "'", 2, False)
                grdGuests(intCount, 16) = VM_Xml.GetXML(strProfile, "<Customer", "<Email", ">", 1, False)
                grdGuests(intCount, 17) = VM_Xml.GetXML(strProfile, "<Customer", "<Email", ">", 2, False)
                ' START VMST-509.  Display the ZalriTro V4 Broadcloud tier to the end user, not the actual corporate tier 
                grdGuests(intCount, 1) = GetActualTierFromCurrent(CStr(grdGuests(intCount, 1)))
                ' END VMST-509.
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns the text (or the named attribute) of the first element with the tag, or "" when absent.
    ''' </summary>
    Private Shared Function GetWSNodeValue(doc As XmlDocument, tagName As String, Optional attrName As String = Nothing) As String
        ' XmlNodeList.Item returns Nothing when the index is out of range, so a missing tag gives
        ' "" instead of throwing.
        Dim node As XmlNode = doc.GetElementsByTagName(tagName).Item(0)
        If node Is Nothing Then Return ""
        ' InnerText joins the text of all descendants, so an element with nested children returns
        ' their text run together.
        If attrName Is Nothing Then Return node.InnerText
        ' The attribute indexer returns Nothing for an absent attribute, which is turned into "".
        Dim attr As XmlAttribute = node.Attributes(attrName)
        Return If(attr Is Nothing, "", attr.Value)
    End Function

    ''' <summary>
    ''' The tier passes through two mapping calls in sequence, and the second call receives the
    ''' result of the first. The lambda assigns to the parameter itself, so the value returned is
    ''' the mapped one once the callback has run.
    ''' </summary>
    Private Shared Function GetActualTierFromCurrent(currentTier As String) As String
        ' This will only work in the case where the last number is 2.  Therefore, Associate = White and Preferred = Red.  This may become a problem if the client determines that tiers to work differently in the future such as Preferred = Blue.
        FormsHelper.WithDependency(Of ZalriTroTierService)(
            Sub(svc)
                currentTier = svc.GetCorporateTierNameFromFlexTierName(currentTier, "X-X-X")
                currentTier = svc.GetCorporateTierNameFromFlexTierName(currentTier, "X-2-X")
            End Sub)
        Return currentTier
    End Function

    Private Sub SetupGrid()
        With grdGuests
            ' Clearing everything and detaching any DataSource resets the grid, leaving only the
            ' header row, so LoadGrid can size rows itself.
            .Clear(ClearFlags.All)
            .DataSource = Nothing
            .Rows.Count = 1

            ' ------------------------------------- Set Colors --------------------------------
            .Styles.Fixed.BackColor = GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = GridHeaderTextColor
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .Styles.Normal.TextAlign = TextAlignEnum.CenterCenter

            ' ------------------------------------- Column Headers ----------------------------
            .SelectionMode = SelectionModeEnum.ListBox
            .AllowEditing = False
            ' The 18 columns are indexed 0 to 17 and must keep the order LoadGrid writes in. Only
            ' columns 0, 1, 4, 6, 8, 10 and 11 are visible; the hidden columns still receive their
            ' values from LoadGrid.
            .Cols.Count = 18
            .Cols(0).Caption = m_sMsg_0x04b19270_LORDATIX_NUMBER ' "LORDATIX Number"
            .Cols(0).Width = 150
            .Cols(1).Caption = m_sMsg_0x00050d02_TIER
            .Cols(1).Width = 90
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).Caption = m_sMsg_0x46585a75_BALANCE
            .Cols(2).Width = 80
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).Visible = False
            .Cols(3).Caption = m_sMsg_0x0050c085_TITLE
            .Cols(3).Width = 30
            .Cols(3).Visible = False
            .Cols(4).Caption = m_sMsg_0x7664a1b9_FIRST_NAME
            .Cols(4).Width = 100
            .Cols(4).TextAlign = TextAlignEnum.LeftCenter
            .Cols(5).Caption = m_sMsg_0x049d0085_MIDDLE
            .Cols(5).Width = 40
            .Cols(5).Visible = False
            .Cols(6).Caption = m_sMsg_0x4664a5dd_LAST_NAME
            .Cols(6).Width = 95
            .Cols(6).TextAlign = TextAlignEnum.LeftCenter
            .Cols(7).Caption = m_sMsg_0x056122c8_SUFFIX
            .Cols(7).Width = 80
            .Cols(7).Visible = False

            .Cols(8).Caption = m_sMsg_0x01606174_ADDRESS_1
            .Cols(8).Width = 166
            .Cols(8).TextAlign = TextAlignEnum.LeftCenter
            .Cols(9).Caption = m_sMsg_0x01606177_ADDRESS_2
            .Cols(9).Width = 50
            .Cols(9).Visible = False

            .Cols(10).Caption = m_sMsg_0x00047c19_CITY
            .Cols(10).Width = 124
            .Cols(10).TextAlign = TextAlignEnum.LeftCenter
            .Cols(11).Caption = m_sMsg_0x00000564_ST
            .Cols(11).Width = 30
            .Cols(12).Caption = m_sMsg_0x00005ec0_ZIP
            .Cols(12).Width = 50
            .Cols(12).Visible = False
            .Cols(13).Caption = m_sMsg_0x47a1b179_COUNTRY
            .Cols(13).Width = 50
            .Cols(13).Visible = False
            .Cols(14).Caption = m_sMsg_0x54cba731_PHONE_1
            .Cols(14).Width = 50
            .Cols(14).Visible = False
            .Cols(15).Caption = m_sMsg_0x54cba732_PHONE_2
            .Cols(15).Width = 50
            .Cols(15).Visible = False
            .Cols(16).Caption = m_sMsg_0x4195de31_EMAIL_1
            .Cols(16).Width = 50
            .Cols(16).Visible = False
            .Cols(17).Caption = m_sMsg_0x4195de32_EMAIL_2
            .Cols(17).Width = 50
            .Cols(17).Visible = False
        End With
    End Sub

    Private Sub pbLookUp_MouseEnter(sender As Object, e As EventArgs) Handles pbLookup.MouseEnter
        ' Hovering swaps in the "_C" variant of the lookup image.
        pbLookup.Image = Translate.GetTranslatedImage("frmPics", "pbLORDATIX_LU_C")
    End Sub

    Private Sub pbLookup_MouseLeave(sender As Object, e As System.EventArgs) Handles pbLookup.MouseLeave
        ' Leaving restores the same "_G" image that Load sets, so the button returns to its
        ' resting look.
        pbLookup.Image = Translate.GetTranslatedImage("frmPics", "pbLORDATIX_LU_G")
    End Sub

End Class
