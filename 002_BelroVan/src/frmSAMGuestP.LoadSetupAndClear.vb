' Loads and resets a guest-history entry form. The Load handler translates the form, fetches
' guest-history rows, binds every lookup combo box and then blanks all inputs through ClearForm.
' Setting GenID does something different: it records an ID, re-queries the guest-history table for
' that one row and calls PopulateForm to fill the controls. ClearForm selects items by value, such
' as -1 for a blank placeholder row, so SetupComboBoxes must have bound the lists before it runs.
' mGuestHistoryID, mdtGuestHistory, the form mode and the dirty flag are shared across these
' routines.
#Region " Namespaces "

Imports BelroVan.Business
Imports BelroVan.Business.Globals

#End Region

Partial Public Class frmSAMGuestP
    Inherits System.Windows.Forms.Form

#Region " Constructor "

    ''' <summary>
    ''' Only the setter does work: it replaces the current record and redraws the form. The getter
    ''' has no body, so reading the property yields the Integer default of 0.
    ''' </summary>
    Public Property GenID() As Integer
        Get
        End Get
        Set(ByVal Value As Integer)
            ' The ID is stored first, so the query below and any later code that reads
            ' mGuestHistoryID agree on which record is current.
            mGuestHistoryID = Value

            ' The filter is built by turning the integer into text. For example, 42 becomes "WHERE
            ' GuestHistoryID = 42".
            mdtGuestHistory = Tables.GuestHistory("WHERE GuestHistoryID = " & CStr(mGuestHistoryID))

            ' PopulateForm runs only after mdtGuestHistory has been refreshed, so it reads the
            ' newly requested row.
            Call PopulateForm()
        End Set
    End Property

#End Region

#Region " Member variables "

#End Region

#Region "Overloads"

    Private Sub frmSAMGuestP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Translation runs before any lists are bound or values are set.
        Call Globals.Translate.TranslateForm(Me)

        ' FormLoaded stays False through binding and clearing and is set back to True only after
        ' ClearForm finishes.
        Me.FormLoaded = False

        ' The query uses whatever mGuestHistoryID holds when the form loads. It runs before
        ' ClearForm, which then sets the ID to 0.
        mdtGuestHistory = Tables.GuestHistory("WHERE GuestHistoryID = " & mGuestHistoryID)

        ' The combo boxes must be bound here, before ClearForm, because ClearForm chooses their
        ' entries through SelectedValue.
        Call SetupComboBoxes()
        Call setupgrdIncentive()

        ' This mode is passed to ClearForm, which hands it to SetupSourceControls to set which
        ' controls are visible or editable.
        m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED

        m_bFormHasFocus = True
        m_bDirty = False

        Call ClearForm(m_FormState)

        FormLoaded = True

        ' ClearForm also hides these two controls, so after load they stay hidden until other code
        ' shows them.
        Me.txtAccNum.Visible = False
        Me.btnView.Visible = False

        ' The tax number field and its label are shown only for the two country settings tested
        ' here and are hidden otherwise.
        If Globals.Country.IsItalyLocal OrElse Globals.Country.IsMexicoLocal Then

            Me.txtTaxNumber.Visible = True
            Me.lblTaxNumber.Visible = True
        Else
            Me.txtTaxNumber.Visible = False
            Me.lblTaxNumber.Visible = False
        End If

    End Sub

#End Region

#Region " Subroutines "

    ''' <summary>
    ''' Each lookup list is built from a table or view and gets a placeholder row at index 0. It is
    ''' then bound through its Description and ID members, and a shared KeyDown handler is attached.
    ''' </summary>
    Private Sub SetupComboBoxes()

        ' Build Country ComboArray.
        marrCountry = Utility.BuildComboArray("Country", "CountryName", "CountryID", , , , , True)
        ' The blank row has ID -1, so ClearForm can show an empty choice by setting SelectedValue
        ' to -1.
        marrCountry.Insert(0, (New ComboArray("", -1)))
        Me.cboCountry.DataSource = marrCountry
        Me.cboCountry.DisplayMember = "Description"
        Me.cboCountry.ValueMember = "ID"
        AddHandler cboCountry.KeyDown, AddressOf Utility.ComboKeyDown

        ' Build Payment ComboArray.
        marrPayment = Utility.BuildComboArray("vw_VM_GenPaymentTypes", "Description", "AcctPostingTypeID", , , "Not AcctPostingTypeID In (16,18)", , True).TranslatedComboArrayList()
        ' The filter text leaves posting types 16 and 18 out of the list, and the descriptions are
        ' translated before the blank row is added.
        marrPayment.Insert(0, (New ComboArray("", -1)))
        Me.cboPayment.DataSource = marrPayment
        Me.cboPayment.DisplayMember = "Description"
        Me.cboPayment.ValueMember = "ID"
        AddHandler cboPayment.KeyDown, AddressOf Utility.ComboKeyDown

        'PMS5.2 City Ledger
        ' Build Account Number ComboArray.   'Using CLAcct instead of CLID for sort order
        marrCL = Utility.BuildComboArray("CityLedger", "CLAcct", "CLID",,,, "CLAcct", True)

        ' The city-ledger list differs from the others: its placeholder carries ID 0 rather than
        ' -1, it is sorted by the CLAcct text, and SelectedIndex 0 selects the placeholder
        ' straight away.
        marrCL.Insert(0, (New ComboArray(m_sMsg_0xa3464cd6_Select_One, 0)))
        With Me.cboAccNum
            .DataSource = marrCL
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .SelectedIndex = 0
        End With
        AddHandler cboAccNum.KeyDown, AddressOf Utility.ComboKeyDown
        '!PMS5.2 City Ledger

        ' Build TaxStatus ComboArray.
        marrTaxStatus = New ArrayList
        ' Each insert goes to index 0, so the final order reverses the order of these lines: blank
        ' (-1), Taxable (0), Exempt (1).
        marrTaxStatus.Insert(0, (New ComboArray(m_sMsg_0x042e3a74_Exempt, 1)))
        marrTaxStatus.Insert(0, (New ComboArray(m_sMsg_0x526e74a5_Taxable, 0)))
        marrTaxStatus.Insert(0, (New ComboArray("", -1)))
        Me.cboTaxStatus.DataSource = marrTaxStatus
        Me.cboTaxStatus.DisplayMember = "Description"
        Me.cboTaxStatus.ValueMember = "ID"
        AddHandler cboTaxStatus.KeyDown, AddressOf Utility.ComboKeyDown

        ' Build MarketSegment ComboArray.
        marrMarketSegment = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID",,,,, True)
        marrMarketSegment.Insert(0, (New ComboArray("", -1)))
        Me.cboMarketSegment.DataSource = marrMarketSegment
        Me.cboMarketSegment.DisplayMember = "Description"
        Me.cboMarketSegment.ValueMember = "ID"
        AddHandler cboMarketSegment.KeyDown, AddressOf Utility.ComboKeyDown

        ' Build Source ComboArray.
        marrSource = Utility.BuildComboArray("SalesSourceCode", "SourceCode", "SourceCodeID",,,,, True)
        marrSource.Insert(0, (New ComboArray("", -1)))
        Me.cboSource.DataSource = marrSource
        Me.cboSource.DisplayMember = "Description"
        Me.cboSource.ValueMember = "ID"
        AddHandler cboSource.KeyDown, AddressOf Utility.ComboKeyDown

        ' Build Referral ComboArray.
        marrReferral = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID",,,,, True)
        marrReferral.Insert(0, (New ComboArray("", -1)))
        Me.cboReferral.DataSource = marrReferral
        Me.cboReferral.DisplayMember = "Description"
        Me.cboReferral.ValueMember = "ID"
        AddHandler cboReferral.KeyDown, AddressOf Utility.ComboKeyDown

        ' Build Reason4Stay ComboArray.
        marrReason4Stay = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID",,,,, True)
        marrReason4Stay.Insert(0, (New ComboArray("", -1)))
        Me.cboReason4Stay.DataSource = marrReason4Stay
        Me.cboReason4Stay.DisplayMember = "Description"
        Me.cboReason4Stay.ValueMember = "ID"
        AddHandler cboReason4Stay.KeyDown, AddressOf Utility.ComboKeyDown

        ' Build Mailing1 ComboArray.
        ' Build Mailing2 ComboArray.
        ' Build Mailing3 ComboArray.
        ' Build Mailing4 ComboArray.
        Call cboRefreshMailingList()

        ' Build GuestType ComboArray.
        marrGuestType = Utility.BuildComboArray("GuestType", "GuestType", "GuestTypeID",,,, "GuestTypeID", True).TranslatedComboArrayList
        marrGuestType.Insert(0, (New ComboArray("", -1)))
        Me.cboGuestType.DataSource = marrGuestType
        Me.cboGuestType.DisplayMember = "Description"
        Me.cboGuestType.ValueMember = "ID"
        AddHandler cboGuestType.KeyDown, AddressOf Utility.ComboKeyDown

        'ConfPref ComboArray
        marrConfPref = Utility.BuildComboArray("ConfirmationPref", "Description", "ConPrefID",,,,, True)
        marrConfPref.Insert(0, (New ComboArray("", -1)))
        Me.cboConfPref.DataSource = marrConfPref
        Me.cboConfPref.DisplayMember = "Description"
        Me.cboConfPref.ValueMember = "ID"
        AddHandler cboConfPref.KeyDown, AddressOf Utility.ComboKeyDown

        'PMS5.8  Phone Types
        'Build PhoneType1 & PhoneType2 comboarrays.
        arrPhoneType1 = Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID",,,, "PhoneTypeID", True)       '3.1.24 Sort based on ID
        ' Two separate lists are built because two combo boxes bound to one list share a
        ' CurrencyManager, and choosing an entry in one would move the other.
        arrPhoneType2 = Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID",,,, "PhoneTypeID", True)
        ' Binding happens only while the combo is empty, so a repeat call leaves an existing
        ' binding and handler in place. These lists get no placeholder row, so SelectedValue 0
        ' selects the phone type whose ID is 0, if one exists.
        If cboPhoneType1.Items.Count = 0 Then
            With Me.cboPhoneType1
                .DataSource = arrPhoneType1
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboPhoneType1.KeyDown, AddressOf Utility.ComboKeyDown
        End If

        If cboPhoneType2.Items.Count = 0 Then

            With Me.cboPhoneType2
                .DataSource = arrPhoneType2
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboPhoneType2.KeyDown, AddressOf Utility.ComboKeyDown
        End If
    End Sub

    ''' <summary>
    ''' All four mailing combos read the same table but get their own lists, for the same
    ''' shared-position reason as the phone types. Because this routine is separate, the lists can
    ''' be rebuilt on their own.
    ''' </summary>
    Private Sub cboRefreshMailingList()

        ' Build Mailing1 ComboArray.
        marrMailing1 = Utility.BuildComboArray("MailingList", "MailingList", "MailingListID",,,,, True)
        marrMailing1.Insert(0, (New ComboArray("", -1)))
        Me.cboMailing1.DataSource = marrMailing1
        Me.cboMailing1.DisplayMember = "Description"
        Me.cboMailing1.ValueMember = "ID"
        AddHandler cboMailing1.KeyDown, AddressOf Utility.ComboKeyDown

        ' Build Mailing2 ComboArray.
        marrMailing2 = Utility.BuildComboArray("MailingList", "MailingList", "MailingListID",,,,, True)
        marrMailing2.Insert(0, (New ComboArray("", -1)))
        Me.cboMailing2.DataSource = marrMailing2
        Me.cboMailing2.DisplayMember = "Description"
        Me.cboMailing2.ValueMember = "ID"
        AddHandler cboMailing2.KeyDown, AddressOf Utility.ComboKeyDown

        ' Build Mailing3 ComboArray.
        marrMailing3 = Utility.BuildComboArray("MailingList", "MailingList", "MailingListID",,,,, True)
        marrMailing3.Insert(0, (New ComboArray("", -1)))
        Me.cboMailing3.DataSource = marrMailing3
        Me.cboMailing3.DisplayMember = "Description"
        Me.cboMailing3.ValueMember = "ID"
        AddHandler cboMailing3.KeyDown, AddressOf Utility.ComboKeyDown

        ' Build Mailing4 ComboArray.
        marrMailing4 = Utility.BuildComboArray("MailingList", "MailingList", "MailingListID",,,,, True)
        marrMailing4.Insert(0, (New ComboArray("", -1)))
        Me.cboMailing4.DataSource = marrMailing4
        Me.cboMailing4.DisplayMember = "Description"
        Me.cboMailing4.ValueMember = "ID"
        AddHandler cboMailing4.KeyDown, AddressOf Utility.ComboKeyDown


    End Sub


    ''' <summary>
    ''' Resets every input to the defaults for a new profile. The given mode decides which source
    ''' controls are shown or enabled.
    ''' </summary>
    Private Sub ClearForm(ByVal Mode As eFormMode)

        ' This sub clears ALL form controls.

        ' Set applicable screen controls visible/enabled/readonly according to form state.
        SetupSourceControls(Mode)

        Me.txtIncentive.Clear()    'PMS 5.61
        mCurrentTextIncentive = ""  '5.61

        Me.txtGuestFName.Clear()
        Me.txtGuestLName.Clear()
        Me.txtEffectiveDate.Clear()
        Me.txtEffectiveDate.ReadOnly = False
        Me.txtBday.Clear()
        Me.txtAddr1.Clear()
        Me.txtAddr2.Clear()
        Me.txtCity.Clear()
        Me.txtState.Clear()
        Me.txtZip.Clear()
        ' Added CountryID to vw_VMProp_Names.
        ' Inserted row 0 in VMCountry table.
        Me.cboCountry.SelectedValue = IIf(Business.Management.GetPropertyInfo().Tables(0).Rows(0).Item("Country") Is DBNull.Value, -1, Business.Management.GetPropertyInfo().Tables(0).Rows(0).Item("Country"))
        Me.txtCountryCode.Clear()
        Me.txtAreaCode.Clear()
        Me.txtFaxAreaCode.Clear() ' 3.1.35
        Me.txtPhone.Clear()
        Me.txtPhoneExt.Clear()
        Me.txtFax.Clear()
        Me.txtFaxExt.Clear()  '3.1.22
        Me.txtEmail.Clear()
        ' Added AcctID to vw_VMProp_Names.
        ' Change sort of marrPayment.
        ' Inserted row 0 in VMAccounts table.
        Me.cboPayment.SelectedValue = -1
        Me.txtAccountNumber.Clear()
        Me.txtAccNum.Clear()

        ' Added something to hide it
        Me.txtAccountNumber.Visible = True
        ' After clearing, the free-text account field is shown, while the city-ledger field and
        ' its view button are hidden.
        Me.txtAccNum.Visible = False
        Me.btnView.Visible = False

        ' Added cc fields to vw_VMProp_Names.
        Me.txtExpiration.Clear()

        'franchise
        Me.txtFranchiseNumber.Clear()
        Me.txtDriversLicense.Clear()
        Me.txtDriversLicenseState.Clear() ' 3.1.35
        Me.cboConfPref.SelectedValue = -1
        Me.chkDoNotMail.Checked = False
        'PMS5.6 - Show Opt-In Yes as default for new profile
        Me.chkOptIn.Checked = True
        ' Inserted row 0 in VMConfirmationPref table.  'Removed this case 3.1.40
        Me.cboTaxStatus.SelectedValue = 0
        ' Together with the tax status of 0 (Taxable) set just above, these -1 values select the
        ' blank placeholder row in each list.
        Me.cboMarketSegment.SelectedValue = -1
        Me.cboSource.SelectedValue = -1
        Me.cboReferral.SelectedValue = -1
        Me.cboReason4Stay.SelectedValue = -1
        Me.cboMailing1.SelectedValue = -1
        Me.cboMailing2.SelectedValue = -1
        Me.cboMailing3.SelectedValue = -1
        Me.cboMailing4.SelectedValue = -1
        Me.cboGuestType.SelectedValue = -1
        Me.txtComments.Clear()
        Me.txtTotalRoomNights.Clear()
        Me.txtTotalRoomRev.Clear()
        Me.txtTotalADR.Clear()

        Me.txtIncentiveDate.Clear() ' 5.43
        Me.txtIncentiveRoomNights.Clear() ' 5.43
        Me.txtIncentiveRoomRev.Clear() ' 5.43
        Me.txtIncentiveADR.Clear() ' 5.43

        Me.txtNightsEarned.Clear()
        Me.txtNightsUsed.Clear()
        Me.lblProfileType.Text = "" ' 3.1.33

        ' Phone type 1 starts on ID 0 and phone type 2 on ID 1, so the two phone lines begin with
        ' different types.
        Me.cboPhoneType1.SelectedValue = 0       'PMS5.8  Phone Types
        Me.cboPhoneType2.SelectedValue = 1

        mGuestHistoryID = 0 ' No current reservation.

        'Taiwan hit
        Me.txtTaxNumber.Clear()

        ' Both decryption flags return to False, so a success flag from the previous record does
        ' not carry over to the cleared form.
        mblnGoodDLDecrypt = False
        mblnGoodCCDecrypt = False

        ' Clear / reset Name screen flags.
        m_bDirty = False
        ' mintCLID returns to 0, the same ID the account-number placeholder row carries.
        mintCLID = 0

    End Sub

#End Region

End Class
