' Prepares the group reservation form when it opens and fills its grids from the group dataset.
' The Load handler runs in a fixed order: it translates the form, reads the license and feature
' flags, sets the audit date and tax state, and binds every lookup combo. It then builds the
' room-type dictionary, loads the room allocation, and, only when the Fall 2013 groups feature is
' on, builds the restriction dictionary and relabels the CRS controls. RefreshGrid rebuilds the
' deposit and modification-log grids from mdsFroResGro, which must already hold the
' vw_VM_GroAdvDeposit and GroupModLog tables. Option Compare Text makes the string comparisons
' below case-insensitive.
Option Compare Text

Imports System.Collections.Specialized
Imports BelroVan.Business

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The flags read first decide which branch runs at the end of this handler. Each of the two
    ''' Try blocks shows an exception in a message box and lets the load continue with the rest of
    ''' the form.
    ''' </summary>
    Private Sub frmFroGro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        ' The Fall 2013 layout needs both the license flag and the TwoWay flag; if either is
        ' false, the BW group info button is hidden further down.
        mblnIsFall2013Groups = Globals.LicenseKey.CRBestWestern2 AndAlso TwoWay.IsFall2013Groups
        mblnIsSureStay = Globals.VM_TW.IsSureStay

        mdatAuditDate = Utility.AccountingTimeStamp.Date
        miRevTaxValue = Reservation.GetRevTaxValue
        ' Tax exemption is offered only when revenue tax is not inclusive; if tax is already
        ' inside the rate, the button stays disabled.
        btnTaxExempt.Enabled = Not Cashiering.IsRevTaxInclusive()

        ' These allocation-drop values are read before the Fall 2013 branch, and that branch later
        ' overwrites mstrAllocDropCode with "0".
        Utility.GetSysParamAllocDropType(mstrAllocDropCode, mstrAllocDropDays)
        LoadCombo()
        btnRoomAll.Enabled = False

        Dim iRow As Integer
        Dim dtRoomType As DataTable

        Try
            dtRoomType = Reservation.GetRoomType(0)
            ' Key 0 maps to an empty name, so a room type ID of 0 shows as blank. If anything in
            ' this block throws, LoadRoomAllocation is skipped and only the message is shown.
            mlstDicRoomType.Add(0, "")
            For iRow = 0 To dtRoomType.Rows.Count - 1
                mlstDicRoomType.Add(dtRoomType.Rows(iRow)("RoomTypeID"), dtRoomType.Rows(iRow)("RoomType"))
            Next
            LoadRoomAllocation()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        LoadBWInfoCombo()

        ' Clears the selected date, status and night count, so the Fall 2013 layout starts with no
        ' restriction chosen.
        If mblnIsFall2013Groups Then
            Dim lstComboArray As ArrayList, oComboObj As ComboArray
            m_SelectedDate = DateTime.MinValue
            m_SelectedStatus = 0
            m_SelectedNumNights = 0
            mstrAllocDropCode = "0"

            Try
                lstComboArray = New ArrayList
                ' The restriction IDs are 0, 1, 2, 4 and 5, with no 3. The dictionary holds
                ' exactly these five pairs when LoadRestrictions runs.
                lstComboArray.Add(New ComboArray("", 0))
                lstComboArray.Add(New ComboArray("SOFT", 1))
                lstComboArray.Add(New ComboArray("CLOSE", 2))
                lstComboArray.Add(New ComboArray("MLOS", 4))
                lstComboArray.Add(New ComboArray("CTA", 5))
                For Each oComboObj In lstComboArray
                    mlstDicGroupRestriction.Add(oComboObj.ID, oComboObj.Description)
                Next
                LoadRestrictions()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            ' Replace is an ordinal, case-sensitive match on "BW " with its trailing space, so
            ' captions without that exact text keep their wording. The lookup, online URL and
            ' comments fields are hidden as well.
            If mblnIsSureStay Then
                grpBWGroupInfo.Text = grpBWGroupInfo.Text.Replace("BW ", "CRS ")
                btnBWGroupInfo.Text = btnBWGroupInfo.Text.Replace("BW ", "CRS ")
                btnBWGroupInfo2.Text = btnBWGroupInfo2.Text.Replace("BW ", "CRS ")
                Label44.Text = Label44.Text.Replace("BW ", "CRS ")
                Label18.Visible = False
                pbLORDATIXLookup.Visible = False
                txtGroupPlannerLORDATIX.Visible = False
                Label19.Visible = False
                txtGroupOnlineURL.Visible = False
                Label14.Visible = False
                txtBWComments.Visible = False
            End If
        Else
            btnBWGroupInfo.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds every lookup list and binds it to its combo, adding a blank entry with ID 0 at the
    ''' top of most lists. Combos guarded by Items.Count = 0 are bound only once. Market, source,
    ''' referral, reason, discount, country and the custom letter combo have no guard and are
    ''' rebound on every call.
    ''' </summary>
    Private Sub LoadCombo()

        Try
            ' The references are cleared first, so a failed BuildComboArray leaves Nothing in the
            ' remaining lists rather than lists from an earlier load.
            arrLanguage = Nothing
            arrPackage = Nothing
            arrTravel = Nothing
            arrConfPref = Nothing
            arrPaymentType = Nothing
            arrSource = Nothing
            arrMarket = Nothing
            arrReferral = Nothing
            arrReason = Nothing
            arrDiscount = Nothing
            arrCountry = Nothing
            arrStates = Nothing
            arrCustomLetter = Nothing
            arrPhoneType1 = Nothing
            arrPhoneType2 = Nothing

            arrPackage = Utility.BuildComboArray("Package", "PackageCode", "PackageID", "", "", "", "", False)
            arrTravel = Utility.BuildComboArray("TravelAgent", "IATA", "TravelAgentID", "", "", "", "", True)
            arrConfPref = Utility.BuildComboArray("ConfirmationPref", "Description", "ConPrefID", "", "", "", "", True)
            ' Payment types with AcctPostingTypeID 18 and 19 are excluded and the translated list
            ' is used. No blank row is added, and SelectedIndex 0 preselects the first real
            ' payment type.
            arrPaymentType = Utility.BuildComboArray("vw_VM_genPaymentTypes", "Description", "AcctPostingTypeID", "", "", "Not AcctPostingTypeID In (18,19)", "", True).TranslatedComboArrayList
            arrSource = Utility.BuildComboArray("SalesSourceCode", "CompanyName", "SourceCodeID", "", "", "", "", False)
            arrMarket = Utility.BuildComboArray("vw_VM_GenSalesMarketSeg", "MarketSegment", "MarketSegID", "", "", "", "", True)
            arrReferral = Utility.BuildComboArray("vw_VM_GenSalesReferral", "ReferralCode", "ReferralCodeID", "", "", "", "", True)
            arrReason = Utility.BuildComboArray("vw_VM_GenSalesReason", "ReasonCode", "ReasonCodeID", "", "", "", "", True)
            arrDiscount = Utility.BuildComboArray("vw_VM_genDiscountCodes", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
            arrCountry = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
            arrStates = Utility.BuildComboArray("vw_VM_GenStates", "State", "", "", "", "", "", True)
            arrCustomLetter = Utility.BuildComboArray("vw_VM_ConfLetter", "Description", "FormTextID", "", "", "", "", True)
            arrLanguage = Utility.BuildComboArray("LanguagePreference", "LanguageDescription", "LanguagePrefID", "", "", "", "", True)
            ' Each phone combo gets its own list. Two combos bound to one list would share a
            ' single binding position, so choosing a type in one would change the other.
            arrPhoneType1 = Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)
            arrPhoneType2 = Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)

            With cboPkg
                If .Items.Count = 0 Then
                    ' The blank row with ID 0 lets a user leave the package empty, and
                    ' SelectedIndex -1 shows nothing selected at first.
                    arrPackage.Insert(0, New ComboArray("", 0))
                    .DataSource = arrPackage
                    .ValueMember = "ID"
                    .DisplayMember = "Description"
                    .SelectedIndex = -1
                    AddHandler cboPkg.KeyDown, AddressOf Utility.ComboKeyDown
                End If
            End With
            With cboConf
                If .Items.Count = 0 Then
                    arrConfPref.Insert(0, New ComboArray("", 0))
                    .DataSource = arrConfPref
                    .ValueMember = "ID"
                    .DisplayMember = "Description"
                    .SelectedIndex = -1
                    AddHandler cboConf.KeyDown, AddressOf Utility.ComboKeyDown
                End If
            End With
            With cboMarket
                arrMarket.Insert(0, New ComboArray("", 0))
                .DataSource = arrMarket
                .ValueMember = "ID"
                .DisplayMember = "Description"
                ' Setting SelectedText to "" does not clear the selection, so after binding the
                ' inserted blank row stays current.
                .SelectedText = ""
                AddHandler cboMarket.KeyDown, AddressOf Utility.ComboKeyDown
            End With
            With cboSource
                arrSource.Insert(0, New ComboArray("", 0))
                .DataSource = arrSource
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedText = ""
                AddHandler cboSource.KeyDown, AddressOf Utility.ComboKeyDown
            End With
            With cboReferral
                arrReferral.Insert(0, New ComboArray("", 0))
                .DataSource = arrReferral
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedText = ""
                AddHandler cboReferral.KeyDown, AddressOf Utility.ComboKeyDown
            End With
            With cboReason
                arrReason.Insert(0, New ComboArray("", 0))
                .DataSource = arrReason
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedText = ""
                AddHandler cboReason.KeyDown, AddressOf Utility.ComboKeyDown
            End With
            With cboDiscount
                arrDiscount.Insert(0, New ComboArray("", 0))
                .DataSource = arrDiscount
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedIndex = -1
                AddHandler cboDiscount.KeyDown, AddressOf Utility.ComboKeyDown
            End With
            With cboPmtMethod
                .DataSource = arrPaymentType
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedIndex = 0
                AddHandler cboPmtMethod.KeyDown, AddressOf Utility.ComboKeyDown
            End With
            With cboCountry
                arrCountry.Insert(0, New ComboArray("", 0))
                .DataSource = arrCountry
                .ValueMember = "ID"
                .DisplayMember = "Description"
                ' The country defaults to the property's country. When that column is DBNull, -1
                ' matches no ID, so nothing is selected.
                .SelectedValue = IIf(Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country") Is System.Convert.DBNull, -1, Business.Management.GetPropertyInfo.Tables(0).Rows(0)("Country"))
                AddHandler cboCountry.KeyDown, AddressOf Utility.ComboKeyDown
            End With
            With cboIATA
                If .Items.Count = 0 Then
                    ' For IATA, the first row shows the look-up message text instead of a blank,
                    ' still with ID 0.
                    arrTravel.Insert(0, New ComboArray(m_sMsg_Look_up_IATANum, 0))
                    .DataSource = arrTravel
                    .ValueMember = "ID"
                    .DisplayMember = "Description"
                    .SelectedIndex = -1
                    AddHandler cboIATA.KeyDown, AddressOf Utility.ComboKeyDown
                End If
            End With
            txtState.Text = ""
            With cboCustomConfLetter
                arrCustomLetter.Insert(0, New ComboArray("", 0))
                .DataSource = arrCustomLetter
                .DisplayMember = "Description"
                .ValueMember = "ID"
                ' SelectedValue 0 selects the blank row inserted just above.
                .SelectedValue = 0
                AddHandler cboCustomConfLetter.KeyDown, AddressOf Utility.ComboKeyDown
            End With
            With cboLanguage
                If .Items.Count = 0 Then
                    arrLanguage.Insert(0, New ComboArray("", 0))
                    .DataSource = arrLanguage
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedValue = 0
                    AddHandler cboLanguage.KeyDown, AddressOf Utility.ComboKeyDown
                End If
            End With

            With cboPhoneType1
                If .Items.Count = 0 Then
                    ' The phone type lists get no blank row, so SelectedValue 0 selects something
                    ' only if a PhoneTypeID of 0 exists.
                    .DataSource = arrPhoneType1
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedValue = 0
                    AddHandler cboPhoneType1.KeyDown, AddressOf Utility.ComboKeyDown
                End If
            End With

            With cboPhoneType2
                If .Items.Count = 0 Then
                    .DataSource = arrPhoneType2
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedValue = 0
                    AddHandler cboPhoneType2.KeyDown, AddressOf Utility.ComboKeyDown
                End If
            End With

            ' mbLoaded is set only when every binding succeeds; any exception jumps to the message
            ' and leaves it unchanged.
            mbLoaded = True

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Deposit masking runs before the modification grid is rebuilt; the two grids are filled
    ''' independently from mdsFroResGro.
    ''' </summary>
    Private Sub RefreshGrid()

        LoadDeposit()
        LoadModDetail()

    End Sub

    ''' <summary>
    ''' The grid is rebuilt by hand rather than bound. Row 0 is the fixed header, and grid row i
    ''' shows table row i - 1, so three log rows give Rows.Count = 4.
    ''' </summary>
    Private Sub LoadModDetail()
        With grdMod 'Load the Modify details grid
            .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            .DataSource = Nothing
            .Rows.Count = mdsFroResGro.Tables("GroupModLog").Rows.Count + 1
            .Cols.Count = 6

            .Cols(0).Caption = m_sMsg_0x00042625_Date
            .Cols(1).Caption = m_sMsg_0x00052fb5_Time
            .Cols(2).Caption = m_sMsg_0x0045a24b_Clerk
            .Cols(3).Caption = m_sMsg_0x2b34dc38_Field_Action
            .Cols(4).Caption = m_sMsg_0xa6507b7c_Old_Value
            .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(5).Caption = m_sMsg_0x25507b7d_New_Value

            .Cols(0).Width = 100
            .Cols(1).Width = 100
            .Cols(2).Width = 75
            .Cols(3).Width = 200
            .Cols(4).Width = 150
            .Cols(5).Width = 150

            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .AllowEditing = False

            For i As Integer = 1 To mdsFroResGro.Tables("GroupModLog").Rows.Count
                ' The same ModDate fills two columns, once as a short date and once as a medium
                ' time.
                grdMod.Item(i, 0) = Format(mdsFroResGro.Tables("GroupModLog").Rows(i - 1).Item("ModDate"), "Short Date")
                grdMod.Item(i, 1) = Format(mdsFroResGro.Tables("GroupModLog").Rows(i - 1).Item("ModDate"), "Medium Time")
                grdMod.Item(i, 2) = mdsFroResGro.Tables("GroupModLog").Rows(i - 1).Item("EmpLogIn")
                grdMod.Item(i, 3) = mdsFroResGro.Tables("GroupModLog").Rows(i - 1).Item("FieldName")
                ' For a new group, the allocation drop date turns red once the audit date is on or
                ' after it. This check runs inside the loop, so with an empty log the colour is
                ' left as it was.
                If mbNewGroup Then
                    If txtAllocationDrop.Text = "" Then
                        txtAllocationDrop.ForeColor = Utility.ColorBlack
                    Else
                        ' Trim together with Option Compare Text lets "allocationdrop " match, and
                        ' CDate throws if the text box does not hold a date.
                        If Trim(mdsFroResGro.Tables("GroupModLog").Rows(i - 1).Item("FieldName")) = "AllocationDrop" Then
                            If mdatAuditDate >= CDate(txtAllocationDrop.Text) Then
                                txtAllocationDrop.ForeColor = Utility.ColorRed
                            Else
                                txtAllocationDrop.ForeColor = Utility.ColorBlack
                            End If
                        End If
                    End If
                End If
                grdMod.Item(i, 4) = mdsFroResGro.Tables("GroupModLog").Rows(i - 1).Item("OldValue")
                grdMod.Item(i, 5) = mdsFroResGro.Tables("GroupModLog").Rows(i - 1).Item("NewValue")
            Next
        End With
    End Sub

    ''' <summary>
    ''' Before binding, each account value in the deposit table is replaced in place with a masked
    ''' form, so the dataset itself keeps the masked text.
    ''' </summary>
    Private Sub LoadDeposit()

        With grdDeposit
            For Each dr As DataRow In mdsFroResGro.Tables("vw_VM_GroAdvDeposit").Rows
                ' Values starting with "ref " and values whose first four characters are numeric
                ' are left as they are; every other value is decrypted and then passed through
                ' GetCCMask.
                Select Case LCase(Strings.Left(dr("Account Info"), 4))
                    Case "ref "
                        ' do nothing
                    Case Else
                        If Not IsNumeric(LCase(Strings.Left(dr("Account Info"), 4))) Then
                            dr("Account Info") = Utility.GetCCMask(Globals.Crypto2011.DecryptData(dr("Account Info")), 4, "X", True, 4)
                        End If
                End Select
            Next
            .DataSource = mdsFroResGro.Tables("vw_VM_GroAdvDeposit")

            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' Only columns 0 to 8 are sized and shown: column 1 as a short date, column 2 as a
            ' short time and column 6 as currency. Every column from 9 on is hidden, which assumes
            ' the view returns at least nine columns.
            .Cols(0).Width = 15
            .Cols(1).Width = 85
            .Cols(1).Format = "d"
            .Cols(2).Width = 70
            .Cols(2).Format = "t"
            .Cols(3).Width = 70
            .Cols(4).Width = 40
            .Cols(5).Width = 70
            .Cols(6).Width = 110
            .Cols(6).Format = "c"
            .Cols(7).Width = 157
            .Cols(8).Width = 165
            For i As Integer = 9 To .Cols.Count - 1
                .Cols(i).Visible = False
            Next
            .AllowEditing = False
        End With

    End Sub

End Class
