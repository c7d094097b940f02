' Sets up a filter form over guest records: the load handler translates the form, hides Cal1,
' binds each filter combo box to a lookup or fixed list, clears the controls and focuses the
' mailing-list combo. m_bLoaded stays False through that setup and is set True only once it ends.
' Each combo is bound so it shows a ComboArray's Description and returns its ID, with ID 0 meaning
' no restriction. GetFilterCount reads the per-control modified flags in m_lCtrlsModified to count
' active filters. Filter returns the stored m_sFilter string.
Imports BelroVan.Business

Partial Public Class frmSAMMarGue
    Inherits System.Windows.Forms.Form

    Private Sub frmSAMMarGue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call Globals.Translate.TranslateForm(Me)              '09 Jun 2008

        Cal1.Visible = False
        ' Binding a DataSource can raise selection-change events on the combos, so the flag is
        ' cleared before SetupComboBoxes and ClearControls and set True only after both finish.
        m_bLoaded = False

        ' The combos are bound before ClearControls runs, so any reset of their selection works
        ' against lists that already exist.
        SetupComboBoxes()
        ClearControls()
        Activate()
        cboMailing.Focus()

        m_bLoaded = True

    End Sub
    ''' <summary>
    ''' Each paired lookup (Source, Market, Referral, Reason, Discount, Country) builds its own
    ''' separate list for each combo, because two ComboBoxes bound to the same list share one
    ''' currency position and would change selection together.
    ''' </summary>
    Private Sub SetupComboBoxes()
        'Setup Condition Combos
        marrMailing = Utility.BuildComboArray("MailingList", "MailingList", "MailingListID", "", "", "", "MailingList", True)
        ' Inserting at index 0 puts the All entry, with ID 0, ahead of every lookup row, so a
        ' freshly bound combo starts on All.
        marrMailing.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboMailing.DataSource = marrMailing
        cboMailing.DisplayMember = "Description"
        cboMailing.ValueMember = "ID"
        AddHandler cboMailing.KeyDown, AddressOf Utility.ComboKeyDown

        ' Only the guest type list goes through TranslatedComboArrayList, and the All entry is
        ' inserted after that call, so that entry takes the form's m_sMsg_All text as it is.
        marrGuestType = Utility.BuildComboArray("GuestType", "GuestType", "GuestTypeID", "", "", "", "GuestType", True).TranslatedComboArrayList()
        marrGuestType.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboGuestType.DataSource = marrGuestType
        cboGuestType.DisplayMember = "Description"
        cboGuestType.ValueMember = "ID"
        AddHandler cboGuestType.KeyDown, AddressOf Utility.ComboKeyDown

        marrSource1 = Utility.BuildComboArray("SalesSourceCode", "SourceCode", "SourceCodeID", "", "", "", "SourceCode", True)
        marrSource1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboSource1.DataSource = marrSource1
        cboSource1.DisplayMember = "Description"
        cboSource1.ValueMember = "ID"
        AddHandler cboSource1.KeyDown, AddressOf Utility.ComboKeyDown

        marrSource2 = Utility.BuildComboArray("SalesSourceCode", "SourceCode", "SourceCodeID", "", "", "", "SourceCode", True)
        ' The second combo of each pair starts on a blank entry with ID 0 instead of All, so an
        ' untouched second combo adds no value.
        marrSource2.Insert(0, New ComboArray("", 0))
        cboSource2.DataSource = marrSource2
        cboSource2.DisplayMember = "Description"
        cboSource2.ValueMember = "ID"
        AddHandler cboSource2.KeyDown, AddressOf Utility.ComboKeyDown

        marrMarketSegment1 = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "", "MarketSegment", True)
        marrMarketSegment1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboMarket1.DataSource = marrMarketSegment1
        cboMarket1.DisplayMember = "Description"
        cboMarket1.ValueMember = "ID"
        AddHandler cboMarket1.KeyDown, AddressOf Utility.ComboKeyDown

        marrMarketSegment2 = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "", "MarketSegment", True)
        marrMarketSegment2.Insert(0, New ComboArray("", 0))
        cboMarket2.DataSource = marrMarketSegment2
        cboMarket2.DisplayMember = "Description"
        cboMarket2.ValueMember = "ID"
        AddHandler cboMarket2.KeyDown, AddressOf Utility.ComboKeyDown

        marrReferral1 = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "", "ReferralCode", True)
        marrReferral1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboReferral1.DataSource = marrReferral1
        cboReferral1.DisplayMember = "Description"
        cboReferral1.ValueMember = "ID"
        AddHandler cboReferral1.KeyDown, AddressOf Utility.ComboKeyDown

        marrReferral2 = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "", "ReferralCode", True)
        marrReferral2.Insert(0, New ComboArray("", 0))
        cboReferral2.DataSource = marrReferral2
        cboReferral2.DisplayMember = "Description"
        cboReferral2.ValueMember = "ID"
        AddHandler cboReferral2.KeyDown, AddressOf Utility.ComboKeyDown

        marrReason4Stay1 = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "", "ReasonCode", True)
        marrReason4Stay1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboReason1.DataSource = marrReason4Stay1
        cboReason1.DisplayMember = "Description"
        cboReason1.ValueMember = "ID"
        AddHandler cboReason1.KeyDown, AddressOf Utility.ComboKeyDown

        marrReason4Stay2 = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "", "ReasonCode", True)
        marrReason4Stay2.Insert(0, New ComboArray("", 0))
        cboReason2.DataSource = marrReason4Stay2
        cboReason2.DisplayMember = "Description"
        cboReason2.ValueMember = "ID"
        AddHandler cboReason2.KeyDown, AddressOf Utility.ComboKeyDown

        marrDiscountCode1 = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
        marrDiscountCode1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboDiscount1.DataSource = marrDiscountCode1
        cboDiscount1.DisplayMember = "Description"
        cboDiscount1.ValueMember = "ID"
        AddHandler cboDiscount1.KeyDown, AddressOf Utility.ComboKeyDown

        marrDiscountCode2 = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
        marrDiscountCode2.Insert(0, New ComboArray("", 0))
        cboDiscount2.DataSource = marrDiscountCode2
        cboDiscount2.DisplayMember = "Description"
        cboDiscount2.ValueMember = "ID"
        AddHandler cboDiscount2.KeyDown, AddressOf Utility.ComboKeyDown

        ' The country lookups pass an empty last argument to BuildComboArray, unlike the other
        ' lookups, which pass a field name.
        marrCountry1 = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        marrCountry1.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboCountry1.DataSource = marrCountry1
        cboCountry1.DisplayMember = "Description"
        cboCountry1.ValueMember = "ID"
        AddHandler cboCountry1.KeyDown, AddressOf Utility.ComboKeyDown

        marrCountry2 = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        marrCountry2.Insert(0, New ComboArray("", 0))
        cboCountry2.DataSource = marrCountry2
        cboCountry2.DisplayMember = "Description"
        cboCountry2.ValueMember = "ID"
        AddHandler cboCountry2.KeyDown, AddressOf Utility.ComboKeyDown

        marrFax = New ArrayList
        ' Each entry is inserted at index 0, so the list ends in reverse of insertion order: All
        ' (0), No (1), Yes (2).
        marrFax.Insert(0, New ComboArray(m_sMsg_YES, 2))
        marrFax.Insert(0, New ComboArray(m_sMsg_NO, 1))
        marrFax.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboFax.DataSource = marrFax
        cboFax.DisplayMember = "Description"
        cboFax.ValueMember = "ID"
        AddHandler cboFax.KeyDown, AddressOf Utility.ComboKeyDown

        marrEmail = New ArrayList
        marrEmail.Insert(0, New ComboArray(m_sMsg_YES, 2))
        marrEmail.Insert(0, New ComboArray(m_sMsg_NO, 1))
        marrEmail.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboEmail.DataSource = marrEmail
        cboEmail.DisplayMember = "Description"
        cboEmail.ValueMember = "ID"
        AddHandler cboEmail.KeyDown, AddressOf Utility.ComboKeyDown

        marrResStatus = New ArrayList
        ' The same reverse insertion gives All (0), CheckedIn (1), Checked_Out (2), Guaranteed
        ' (3), NonGuaranteed (4), Cancelled (5), so each status ID equals its position in the
        ' list.
        marrResStatus.Insert(0, New ComboArray(m_sMsg_Cancelled, 5))
        marrResStatus.Insert(0, New ComboArray(m_sMsg_NonGuaranteed, 4))
        marrResStatus.Insert(0, New ComboArray(m_sMsg_Guaranteed, 3))
        marrResStatus.Insert(0, New ComboArray(m_sMsg_Checked_Out, 2))
        marrResStatus.Insert(0, New ComboArray(m_sMsg_CheckedIn, 1))
        marrResStatus.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboResStatus.DataSource = marrResStatus
        cboResStatus.DisplayMember = "Description"
        cboResStatus.ValueMember = "ID"
        AddHandler cboResStatus.KeyDown, AddressOf Utility.ComboKeyDown

        marrClubMember = New ArrayList
        marrClubMember.Insert(0, New ComboArray(m_sMsg_YES, 2))
        marrClubMember.Insert(0, New ComboArray(m_sMsg_NO, 1))
        marrClubMember.Insert(0, New ComboArray(m_sMsg_All, 0))
        cboClubMember.DataSource = marrClubMember
        cboClubMember.DisplayMember = "Description"
        cboClubMember.ValueMember = "ID"
        AddHandler cboClubMember.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>
    ''' Walks the modified flags from index 0 up to m_CONTROLCOUNT - 1 and counts how many of them
    ''' make up separate filters.
    ''' </summary>
    Private Function GetFilterCount() As Integer
        'Gets the number of filters for the query based on modified controls
        Dim intCount, intFilterCount As Integer

        intCount = 0
        intFilterCount = 0

        Do While intCount < m_CONTROLCOUNT
            If m_lCtrlsModified(intCount) Then
                'If the control that changed is one of the special controls, count it
                'ALWAYS count special controls
                If (intCount <> 0 And intCount <> 1 And intCount <> 18 And intCount <> 19 And intCount <> 42) Then
                    If intCount Mod 2 <> 0 Then
                        intFilterCount = intFilterCount + 1
                    End If
                Else
                    intFilterCount = intFilterCount + 1
                End If
            End If
            intCount = intCount + 1
        Loop
        ' Returns 0 when no flag is set.
        GetFilterCount = intFilterCount

    End Function

    ''' <summary>
    ''' Read-only; it only returns m_sFilter as it stands and does not rebuild it from the controls.
    ''' </summary>
    ReadOnly Property Filter() As String
        Get
            Filter = m_sFilter
        End Get
    End Property

End Class
