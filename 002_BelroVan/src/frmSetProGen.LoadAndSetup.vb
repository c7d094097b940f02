' Fills the property-settings form from the first row of two tables, property info and system
' parameters, when the form opens. The Load handler translates the form, sets m_bBWTWEnabled from
' a license flag, then calls sbGetData, which fetches both tables and runs SetupTxtBoxes before
' SetupComboBoxes while m_bLoading is held True. After the fill, Load clears the two change flags
' and records the serial number as loaded in mstrOldSerialNum. Phone and fax numbers are shown
' with a dash inserted at a configured split position, and the country combo boxes each get their
' own list with a blank first entry.
Option Strict On
Option Explicit On

Imports BelroVan.Business

Partial Public Class frmSetProGen
    Inherits System.Windows.Forms.Form

#Region " Vars Def "
#End Region

#Region " Properties Def "
#End Region


    Private Sub frmSetProGen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Translation runs before any data is written, so it only affects the captions already on
        ' the form, not the values that sbGetData fills in afterwards.
        Dim oTrans As Translate = New Globals.Translate
        oTrans.TranslateForm(CType(Me, System.Windows.Forms.Form))

        ' The flag is only ever set to True here; when the license check is False this code leaves
        ' m_bBWTWEnabled at whatever value it already had.
        If Globals.LicenseKey.CRZalriTro2 = True Then
            m_bBWTWEnabled = True
        End If

        sbGetData()

        ' These are cleared after sbGetData rather than before, so the form starts with no pending
        ' changes whatever the fill wrote into the controls.
        m_bProdKeyChanged = False
        m_bHotelNameChanged = False
        ' Holds the serial number as loaded. If sbGetData exits early on a fetch error, txtSN has
        ' not been filled and this keeps whatever text the box already had.
        mstrOldSerialNum = txtSN.Text

    End Sub

    Protected Sub sbGetData()

        ' On the error path below, Exit Sub leaves before the reset at the end, so m_bLoading
        ' stays True after a failed fetch.
        m_bLoading = True

        Try
            ' Both fetches take an empty string argument. Every later read uses Rows(0), so each
            ' table must return at least one row. The Setup calls sit outside this Try, so errors
            ' raised while filling controls are not caught here.
            mdtPropertyInfo = Business.Globals.Tables.PropertyInfo("")
            mdtSystemParam = Business.Globals.Tables.SystemParam("")
        Catch ex As Exception
            ' The handler is called with the close-form message and True, and the MsgBox below
            ' then shows the handler's Message, captioned with the can-not-retrieve text.
            ExceptionHandler.CatchError(ex, m_sMsg_0xad1c0cc5_close_PropertyInfo_form, True)
            MsgBox(ExceptionHandler.Message, , m_sMsg_22_Can_not_retrieve_data)
            Exit Sub
        End Try

        SetupTxtBoxes()
        SetupComboBoxes()

        m_bLoading = False

    End Sub

    ''' <summary>
    ''' Each column follows the same rule: DBNull becomes an empty string, and any other value is
    ''' converted with CStr into its text box.
    ''' </summary>
    Private Sub SetupTxtBoxes()

        Dim sPartialPhone As String

        If Not mdtPropertyInfo.Rows(0)("PropertyID") Is System.Convert.DBNull Then
            txtPropertyID.Text = CStr(mdtPropertyInfo.Rows(0)("PropertyID"))
        Else
            txtPropertyID.Text = ""
        End If

        ' Only the login with EmployeeID 1 may edit the property ID. Select(0, 0) puts the caret
        ' at the start without selecting any text.
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            txtPropertyID.Enabled = True
            txtPropertyID.Select(0, 0)
        Else
            txtPropertyID.Enabled = False
        End If

        If Not mdtPropertyInfo.Rows(0)("PropertyName") Is System.Convert.DBNull Then
            TxtPropertyName.Text = CStr(mdtPropertyInfo.Rows(0)("PropertyName"))
        Else
            TxtPropertyName.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("addr1") Is System.Convert.DBNull Then
            txtAddr1.Text = CStr(mdtPropertyInfo.Rows(0)("addr1"))
        Else
            txtAddr1.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("addr2") Is System.Convert.DBNull Then
            txtAddr2.Text = CStr(mdtPropertyInfo.Rows(0)("addr2"))
        Else
            txtAddr2.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("mailaddr1") Is System.Convert.DBNull Then
            txtAddr3.Text = CStr(mdtPropertyInfo.Rows(0)("mailaddr1"))
        Else
            txtAddr3.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("mailaddr2") Is System.Convert.DBNull Then
            txtAddr4.Text = CStr(mdtPropertyInfo.Rows(0)("mailaddr2"))
        Else
            txtAddr4.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("city") Is System.Convert.DBNull Then
            txtCity.Text = CStr(mdtPropertyInfo.Rows(0)("city"))
        Else
            txtCity.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("mailcity") Is System.Convert.DBNull Then
            txtCity2.Text = CStr(mdtPropertyInfo.Rows(0)("mailcity"))
        Else
            txtCity2.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("zip") Is System.Convert.DBNull Then
            txtZip.Text = CStr(mdtPropertyInfo.Rows(0)("zip"))
        Else
            txtZip.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("mailzip") Is System.Convert.DBNull Then
            txtZip2.Text = CStr(mdtPropertyInfo.Rows(0)("mailzip"))
        Else
            txtZip2.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("tollfree") Is System.Convert.DBNull Then
            txtTollPhone.Text = CStr(mdtPropertyInfo.Rows(0)("tollfree"))
        Else
            txtTollPhone.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("areacode") Is System.Convert.DBNull Then
            txtArea1.Text = CStr(mdtPropertyInfo.Rows(0)("areacode"))
        Else
            txtArea1.Text = ""
        End If

        ' The stored number is split at iTelephonePart2. With a split of 3, "5551234" gives Left
        ' "555", then "-", then Mid from position 4 "1234", so the box shows "555-1234". A value
        ' no longer than the split, such as "55", gives Mid "" and shows "55-". A split of 0 gives
        ' a leading dash. The fax and dealer numbers below use the same split.
        If Not mdtPropertyInfo.Rows(0)("telephone") Is System.Convert.DBNull Then
            sPartialPhone = Microsoft.VisualBasic.Left(CStr(mdtPropertyInfo.Rows(0)("telephone")), Globals.VM_App.iTelephonePart2)
            sPartialPhone &= "-"
            sPartialPhone &= Microsoft.VisualBasic.Mid(CStr(mdtPropertyInfo.Rows(0)("telephone")), Globals.VM_App.iTelephonePart2 + 1)
            txtPhone1.Text = sPartialPhone
        Else
            txtPhone1.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("telext") Is System.Convert.DBNull Then
            txtExt1.Text = CStr(mdtPropertyInfo.Rows(0)("telext"))
        Else
            txtExt1.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("faxareacode") Is System.Convert.DBNull Then
            txtArea2.Text = CStr(mdtPropertyInfo.Rows(0)("faxareacode"))
        Else
            txtArea2.Text = ""
        End If

        ' Same split-and-dash formatting as the telephone, using the same iTelephonePart2
        ' position.
        If Not mdtPropertyInfo.Rows(0)("fax") Is System.Convert.DBNull Then

            sPartialPhone = Microsoft.VisualBasic.Left(CStr(mdtPropertyInfo.Rows(0)("fax")), Globals.VM_App.iTelephonePart2)
            sPartialPhone &= "-"
            sPartialPhone &= Microsoft.VisualBasic.Mid(CStr(mdtPropertyInfo.Rows(0)("fax")), Globals.VM_App.iTelephonePart2 + 1)
            txtPhone2.Text = sPartialPhone
        Else
            txtPhone2.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("faxext") Is System.Convert.DBNull Then
            txtExt2.Text = CStr(mdtPropertyInfo.Rows(0)("faxext"))
        Else
            txtExt2.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("email") Is System.Convert.DBNull Then
            txtEmail.Text = CStr(mdtPropertyInfo.Rows(0)("email"))
        Else
            txtEmail.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("WebAddress") Is System.Convert.DBNull Then
            txtWeb.Text = CStr(mdtPropertyInfo.Rows(0)("WebAddress"))
        Else
            txtWeb.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("dealername") Is System.Convert.DBNull Then
            txtDealer.Text = CStr(mdtPropertyInfo.Rows(0)("dealername"))
        Else
            txtDealer.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("dealeraddr1") Is System.Convert.DBNull Then
            txtAddr5.Text = CStr(mdtPropertyInfo.Rows(0)("dealeraddr1"))
        Else
            txtAddr5.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("dealeraddr2") Is System.Convert.DBNull Then
            txtAddr6.Text = CStr(mdtPropertyInfo.Rows(0)("dealeraddr2"))
        Else
            txtAddr6.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("dealercity") Is System.Convert.DBNull Then
            txtCity3.Text = CStr(mdtPropertyInfo.Rows(0)("dealercity"))
        Else
            txtCity3.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("dealerzip") Is System.Convert.DBNull Then
            txtZip3.Text = CStr(mdtPropertyInfo.Rows(0)("dealerzip"))
        Else
            txtZip3.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("dealercontactname") Is System.Convert.DBNull Then
            ' The whole dealer contact name column goes into this single box.
            txtLastName.Text = CStr(mdtPropertyInfo.Rows(0)("dealercontactname"))
        Else
            txtLastName.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("dealerareacode") Is System.Convert.DBNull Then
            txtArea3.Text = CStr(mdtPropertyInfo.Rows(0)("dealerareacode"))
        Else
            txtArea3.Text = ""
        End If

        ' Dealer phone uses the same split at iTelephonePart2 as the property telephone.
        If Not mdtPropertyInfo.Rows(0)("dealertel") Is System.Convert.DBNull Then

            sPartialPhone = Microsoft.VisualBasic.Left(CStr(mdtPropertyInfo.Rows(0)("dealertel")), Globals.VM_App.iTelephonePart2)
            sPartialPhone &= "-"
            sPartialPhone &= Microsoft.VisualBasic.Mid(CStr(mdtPropertyInfo.Rows(0)("dealertel")), Globals.VM_App.iTelephonePart2 + 1)
            txtPhone3.Text = sPartialPhone

        Else
            txtPhone3.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("dealertelext") Is System.Convert.DBNull Then
            txtExt3.Text = CStr(mdtPropertyInfo.Rows(0)("dealertelext"))
        Else
            txtExt3.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("dealerfaxareacode") Is System.Convert.DBNull Then
            txtArea4.Text = CStr(mdtPropertyInfo.Rows(0)("dealerfaxareacode"))
        Else
            txtArea4.Text = ""
        End If

        ' Dealer fax uses the same split at iTelephonePart2 as the property telephone.
        If Not mdtPropertyInfo.Rows(0)("dealerfax") Is System.Convert.DBNull Then

            sPartialPhone = Microsoft.VisualBasic.Left(CStr(mdtPropertyInfo.Rows(0)("dealerfax")), Globals.VM_App.iTelephonePart2)
            sPartialPhone &= "-"
            sPartialPhone &= Microsoft.VisualBasic.Mid(CStr(mdtPropertyInfo.Rows(0)("dealerfax")), Globals.VM_App.iTelephonePart2 + 1)
            txtPhone4.Text = sPartialPhone

        Else
            txtPhone4.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("dealerfaxext") Is System.Convert.DBNull Then
            txtExt4.Text = CStr(mdtPropertyInfo.Rows(0)("dealerfaxext"))
        Else
            txtExt4.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("dealeremail") Is System.Convert.DBNull Then
            txtEmail2.Text = CStr(mdtPropertyInfo.Rows(0)("dealeremail"))
        Else
            txtEmail2.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("dealerweb") Is System.Convert.DBNull Then
            txtWeb2.Text = CStr(mdtPropertyInfo.Rows(0)("dealerweb"))
        Else
            txtWeb2.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("countrycode") Is System.Convert.DBNull Then
            txtCountry1.Text = CStr(mdtPropertyInfo.Rows(0)("countrycode"))
        Else
            txtCountry1.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("FaxCountryCode") Is System.Convert.DBNull Then
            txtCountry2.Text = CStr(mdtPropertyInfo.Rows(0)("FaxCountryCode"))
        Else
            txtCountry2.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("DealerCountryCode") Is System.Convert.DBNull Then
            txtCountry3.Text = CStr(mdtPropertyInfo.Rows(0)("DealerCountryCode"))
        Else
            txtCountry3.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("DealerFaxCountry") Is System.Convert.DBNull Then
            txtCountry4.Text = CStr(mdtPropertyInfo.Rows(0)("DealerFaxCountry"))
        Else
            txtCountry4.Text = ""
        End If

        ' AndAlso stops at the null check, so CStr never sees DBNull. Any login other than
        ' EmployeeID 1 sees an empty box even when a product key is stored.
        If (Not mdtSystemParam.Rows(0)("ProductKey") Is System.Convert.DBNull) AndAlso (Globals.VM_EmpLogIn.EmployeeID = 1) Then
            txtProductKey.Text = CStr(mdtSystemParam.Rows(0)("ProductKey"))
        Else
            txtProductKey.Text = ""
        End If

        ' This value becomes mstrOldSerialNum once Load regains control after sbGetData.
        If Not mdtSystemParam.Rows(0)("SerialNum") Is System.Convert.DBNull Then
            txtSN.Text = CStr(mdtSystemParam.Rows(0)("SerialNum"))
        Else
            txtSN.Text = ""
        End If

        ' When TelephoneFormat is DBNull, format 0 is chosen by the Else branch. The CInt
        ' conversion needs a numeric value.
        If Not mdtSystemParam.Rows(0)("TelephoneFormat") Is System.Convert.DBNull Then

            ' Only values 0 to 3 check a button. Any other number matches no Case, so this code
            ' checks no button and the radio buttons keep their prior state.
            Select Case CInt(mdtSystemParam.Rows(0)("TelephoneFormat"))
                Case 0
                    rbPhoneFormat0.Checked = True
                Case 1
                    rbPhoneFormat1.Checked = True
                Case 2
                    rbPhoneFormat2.Checked = True
                Case 3
                    rbPhoneFormat3.Checked = True
            End Select

        Else
            rbPhoneFormat0.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Binds the three country combo boxes and fills the state and tax ID text boxes. It reads
    ''' mdtPropertyInfo, so it must run after sbGetData has loaded that table.
    ''' </summary>
    Private Sub SetupComboBoxes()

        'Setup Country ComboBoxes

        marrCountry = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        ' The blank entry at index 0 gives the user an empty choice ahead of the country rows.
        marrCountry.Insert(0, New ComboArray(""))

        ' Each combo gets its own list. Binding two ComboBoxes on one form to the same list object
        ' would tie their selections together through a shared CurrencyManager.
        cboCountry1.DataSource = marrCountry
        cboCountry1.DisplayMember = "Description"
        cboCountry1.ValueMember = "ID"
        ' The handler is added on every call to this method, so calling sbGetData again adds
        ' another subscription to the same KeyDown event.
        AddHandler cboCountry1.KeyDown, AddressOf Utility.ComboKeyDown

        ' When this row has no Country, the fallback queries GetPropertyInfo afresh. IIf evaluates
        ' all of its arguments, so that query runs twice. The result is that query's Country, or 0
        ' if it is also DBNull.
        If Not mdtPropertyInfo.Rows(0)("Country") Is System.Convert.DBNull Then
            cboCountry1.SelectedValue = CInt(mdtPropertyInfo.Rows(0)("Country"))
        Else
            cboCountry1.SelectedValue = IIf(Business.Management.GetPropertyInfo().Tables(0).Rows(0)("Country") Is System.Convert.DBNull, 0, Business.Management.GetPropertyInfo().Tables(0).Rows(0)("Country"))
        End If

        ' Second independent country list, for the mailing-address combo.
        marrCountry2 = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        marrCountry2.Insert(0, New ComboArray(""))
        cboCountry2.DataSource = marrCountry2
        cboCountry2.DisplayMember = "Description"
        cboCountry2.ValueMember = "ID"
        AddHandler cboCountry2.KeyDown, AddressOf Utility.ComboKeyDown

        ' The fallback for MailCountry reads the Country column of the fresh property info, not
        ' MailCountry.
        If Not mdtPropertyInfo.Rows(0)("MailCountry") Is System.Convert.DBNull Then
            cboCountry2.SelectedValue = CInt(mdtPropertyInfo.Rows(0)("MailCountry"))
        Else
            cboCountry2.SelectedValue = IIf(Business.Management.GetPropertyInfo().Tables(0).Rows(0)("Country") Is System.Convert.DBNull, 0, Business.Management.GetPropertyInfo().Tables(0).Rows(0)("Country"))
        End If

        ' Third independent country list, for the dealer combo.
        marrCountry3 = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        marrCountry3.Insert(0, New ComboArray(""))
        cboCountry3.DataSource = marrCountry3
        cboCountry3.DisplayMember = "Description"
        cboCountry3.ValueMember = "ID"
        AddHandler cboCountry3.KeyDown, AddressOf Utility.ComboKeyDown

        ' The dealer fallback also reads the property's Country column, so a missing DealerCountry
        ' falls back to the property's own country.
        If Not mdtPropertyInfo.Rows(0)("DealerCountry") Is System.Convert.DBNull Then
            cboCountry3.SelectedValue = CInt(mdtPropertyInfo.Rows(0)("DealerCountry"))
        Else
            cboCountry3.SelectedValue = IIf(Business.Management.GetPropertyInfo().Tables(0).Rows(0)("Country") Is System.Convert.DBNull, 0, Business.Management.GetPropertyInfo().Tables(0).Rows(0)("Country"))
        End If

        ' The state fields are plain text boxes and use the same DBNull-to-empty rule as
        ' SetupTxtBoxes.
        If Not mdtPropertyInfo.Rows(0)("State") Is System.Convert.DBNull Then
            txtState.Text = CStr(mdtPropertyInfo.Rows(0)("State"))
        Else
            txtState.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("MailState") Is System.Convert.DBNull Then
            txtState1.Text = CStr(mdtPropertyInfo.Rows(0)("MailState"))
        Else
            txtState1.Text = ""
        End If

        If Not mdtPropertyInfo.Rows(0)("DealerState") Is System.Convert.DBNull Then
            txtState2.Text = CStr(mdtPropertyInfo.Rows(0)("DealerState"))
        Else
            txtState2.Text = ""
        End If

        ' TaxID follows the same DBNull-to-empty rule and is the last field filled during loading.
        If Not mdtPropertyInfo.Rows(0)("TaxID") Is System.Convert.DBNull Then
            txtTaxID.Text = CStr(mdtPropertyInfo.Rows(0)("TaxID"))
        Else
            txtTaxID.Text = ""
        End If

    End Sub

End Class
