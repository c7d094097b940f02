' Maintains sales source codes on a form. On load it fetches the source-code, source-total and
' accounting-period tables and gets a CurrencyManager for each from the form's BindingContext. It
' then fills the lookup combos, binds the total and period text boxes, and moves the period
' manager to the period that contains the accounting date. An eFormMode value decides which
' controls are visible, enabled and first in tab order; SetupSourceControls applies that mode and
' ClearSource calls it while resetting every field. The mFormLoaded flag is lowered while the form
' changes its own fields and raised again when they are done.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing
Imports BelroVan.Business

Partial Public Class frmSAMSource
    Inherits System.Windows.Forms.Form

#Region "Controls"
#End Region

#Region "Variables"
#Region "Public Variables"
#End Region
#Region "Private Variables"
#End Region

#End Region

#Region "Properties"
#Region "Public Properties"
#End Region
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' The setter raises mFormLoaded before choosing a source, so the selection is made with the
    ''' flag already set. Value is matched against the ID column of marrSource, which holds
    ''' SourceCodeID values plus the blank -1 entry.
    ''' </summary>
    Property GenID() As Integer
        Get
        End Get
        Set(ByVal Value As Integer)
            mFormLoaded = True
            cboSource.SelectedValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Setup runs in a fixed order: translate, load tables, take currency managers, set the
    ''' starting mode, build the combos and bindings, pick the period, apply locale and licence
    ''' visibility, and finally call ClearSource. Each step needs the ones before it.
    ''' </summary>
    Private Sub frmSAMRepFor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        ' Stays False until the end of Load, so the changes made during setup happen with the flag
        ' lowered.
        mFormLoaded = False

        Try
            mdtSalesSourceCode = Globals.Tables.SalesSourceCode("")
            mdtSalesSourceTotal = Globals.Tables.SalesSourceTotal("order by AcctPeriodID")
            mdtAccountingPeriod = Globals.Tables.AccountingPeriod("")
            ' Going through ToShortDateString and back to Date drops the time of day. For example,
            ' 14:30 on a day becomes midnight of that day, so the period range test below compares
            ' whole dates.
            mAccountingDate = CType(Utility.AccountingTimeStamp().ToShortDateString, Date)
        Catch ex As Exception
            ' If any table fails to load, the user sees the message and Load exits here. No
            ' currency managers, bindings or combos are set up in that case.
            ExceptionHandler.CatchError(ex, "populate datasets", True)
            MsgBox(ExceptionHandler.Message, MsgBoxStyle.OkOnly, m_sMsg_Can_not_retrieve_data)
            Exit Sub
        End Try

        ' These managers belong to the same DataTable objects that SetupTextBoxes binds. Setting
        ' mcmAccountingPeriod.Position therefore changes which period row txtAPStartDate and
        ' txtAPEndDate display.
        mcmAccountingPeriod = CType(BindingContext(mdtAccountingPeriod), CurrencyManager)
        mcmSalesSourceCode = CType(BindingContext(mdtSalesSourceCode), CurrencyManager)
        mcmSalesSourceTotal = CType(BindingContext(mdtSalesSourceTotal), CurrencyManager)

        ' This starting mode is the one ClearSource applies at the end of Load.
        m_FormState = eFormMode.BROWSE_NO_SOURCE_SELECTED

        ' The combos must exist before ClearSource sets their SelectedValue, and the bindings need
        ' the tables loaded above.
        SetupComboBoxes()
        SetupTextBoxes()

        Dim R As Integer = 0
        ' The default is the ID in column 0 of the first period row. The table must have at least
        ' one row, because this line runs outside the Try.
        mAcctPeriodID = CInt(mdtAccountingPeriod.Rows(0).Item(0))
        ' A row with a null StartDate is taken provisionally and the loop goes on. The first row
        ' whose StartDate..EndDate range contains mAccountingDate, inclusive at both ends, wins
        ' and ends the loop. Example: rows Jan 1–Jan 31 and Feb 1–Feb 28 with accounting date Feb
        ' 10 give Position 1 and the second row's ID. If nothing matches, the result is the last
        ' null-StartDate row seen, or else the first row.
        For R = 0 To mdtAccountingPeriod.Rows.Count - 1
            'Does date spaces allow you to be in 2 Acccting Periods?
            If mdtAccountingPeriod.Rows(R).Item("StartDate") Is System.DBNull.Value Then
                mcmAccountingPeriod.Position = R
                mAcctPeriodID = CInt(mdtAccountingPeriod.Rows(R).Item(0))
            ElseIf CDate(mdtAccountingPeriod.Rows(R).Item("StartDate")) <= mAccountingDate And CDate(mdtAccountingPeriod.Rows(R).Item("EndDate")) >= mAccountingDate Then
                mcmAccountingPeriod.Position = R
                mAcctPeriodID = CInt(mdtAccountingPeriod.Rows(R).Item(0))
                Exit For
            End If
        Next

        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")

        lblNullPeriod.Visible = False

        ' Mexico shows only the tax number. Italy additionally shows the VAT number and document
        ' type. The two checks are independent.
        If Globals.Country.IsMexicoLocal() Then
            lblTaxNumber.Visible = True
            txtTaxNumber.Visible = True
        End If

        If Globals.Country.IsItalyLocal() Then

            lblTaxNumber.Visible = True
            txtTaxNumber.Visible = True
            lblVATNumber.Visible = True
            txtVATNumber.Visible = True
            lblDocType.Visible = True
            cboDocType.Visible = True
        End If

        ' These flags are set only after all setup, so nothing done during loading counts as a
        ' user edit.
        m_bFormHasFocus = True

        mFormLoaded = True
        m_bDirty = False

        ' The CRS update choice is shown only when the CRZalriTro2 licence flag is on and the user
        ' is employee 1.
        If Globals.LicenseKey.CRZalriTro2 AndAlso Globals.VM_EmpLogIn.EmployeeID = 1 Then
            rdoTW_UpdateCRS_No.Visible = True
            rdoTW_UpdateCRS_Yes.Visible = True
            lblTW_UpdateCRS.Visible = True
        End If

        If Globals.LicenseKey.CRZalriTro2 Then
            ' Under the CRZalriTro2 licence, source codes are limited to 8 characters.
            txtSource.MaxLength = 8
        End If

        ' Resets every field and, in this mode, disables the editing controls until a source is
        ' chosen or added.
        ClearSource(m_FormState)
    End Sub

    ''' <summary>
    ''' Each lookup list is built by BuildComboArray from a table, a display column and an ID
    ''' column. A blank entry with ID -1 is inserted at index 0, so that SelectedValue = -1 shows an
    ''' empty choice. All combos share Utility.ComboKeyDown for key handling.
    ''' </summary>
    Private Sub SetupComboBoxes()

        marrSource = Utility.BuildComboArray("SalesSourceCode", _
        "SourceCode", "SourceCodeID", "", "", "", "", True)
        marrSource.Insert(0, New ComboArray("", -1))
        cboSource.DataSource = marrSource
        cboSource.DisplayMember = "Description"
        cboSource.ValueMember = "ID"
        AddHandler cboSource.KeyDown, AddressOf Utility.ComboKeyDown

        marrCountry = Utility.BuildComboArray("Country", _
        "CountryName", "CountryID", "", "", "", "", True)
        marrCountry.Insert(0, New ComboArray("", -1))
        cboCountry.DataSource = marrCountry
        cboCountry.DisplayMember = "Description"
        cboCountry.ValueMember = "ID"
        AddHandler cboCountry.KeyDown, AddressOf Utility.ComboKeyDown
        'Source Category
        marrSourceCategory = Utility.BuildComboArray("SalesSourceCategoryCode", _
        "Description", "ID", "", "", "", "", True)
        marrSourceCategory.Insert(0, New ComboArray("", -1))
        cboCategoryCode.DataSource = marrSourceCategory
        cboCategoryCode.DisplayMember = "Description"
        cboCategoryCode.ValueMember = "ID"
        AddHandler cboCategoryCode.KeyDown, AddressOf Utility.ComboKeyDown
        'Discount week day
        marrDiscountWkDay = Utility.BuildComboArray("DiscountCode", _
        "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        marrDiscountWkDay.Insert(0, New ComboArray("", -1))
        cboDiscountWkDay.DataSource = marrDiscountWkDay
        cboDiscountWkDay.DisplayMember = "Description"
        cboDiscountWkDay.ValueMember = "ID"
        AddHandler cboDiscountWkDay.KeyDown, AddressOf Utility.ComboKeyDown
        'Discount weekend
        marrDiscountWkEnd = Utility.BuildComboArray("DiscountCode", _
        "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        marrDiscountWkEnd.Insert(0, New ComboArray("", -1))
        cboDiscountWkEnd.DataSource = marrDiscountWkEnd
        cboDiscountWkEnd.DisplayMember = "Description"
        cboDiscountWkEnd.ValueMember = "ID"
        AddHandler cboDiscountWkEnd.KeyDown, AddressOf Utility.ComboKeyDown
        'Market
        marrMarket = Utility.BuildComboArray("SalesMarketSegment", _
        "MarketSegment", "MarketSegID", "", "", "", "", True)
        marrMarket.Insert(0, New ComboArray("", -1))
        cboMarket.DataSource = marrMarket
        cboMarket.DisplayMember = "Description"
        cboMarket.ValueMember = "ID"
        AddHandler cboMarket.KeyDown, AddressOf Utility.ComboKeyDown
        'Referral
        marrReferalCode = Utility.BuildComboArray("SalesReferralCode", _
        "ReferralCode", "ReferralCodeID", "", "", "", "", True)
        marrReferalCode.Insert(0, New ComboArray("", -1))
        cboReferal.DataSource = marrReferalCode
        cboReferal.DisplayMember = "Description"
        cboReferal.ValueMember = "ID"
        AddHandler cboReferal.KeyDown, AddressOf Utility.ComboKeyDown
        'Status
        marrStatus = New ArrayList
        ' Insert(0) puts each new entry in front. The status list therefore reads INACTIVE (0),
        ' ACTIVE (1), and the tax list below reads TAXABLE (0), EXEMPT (1), PARTIAL (2).
        marrStatus.Insert(0, New ComboArray("ACTIVE", 1))
        marrStatus.Insert(0, New ComboArray("INACTIVE", 0))
        cboStatus.DataSource = marrStatus
        cboStatus.DisplayMember = "Description"
        cboStatus.ValueMember = "ID"
        AddHandler cboStatus.KeyDown, AddressOf Utility.ComboKeyDown
        'Tax
        marrTax = New ArrayList
        marrTax.Insert(0, New ComboArray("PARTIAL", 2))
        marrTax.Insert(0, New ComboArray("EXEMPT", 1))
        marrTax.Insert(0, New ComboArray("TAXABLE", 0))
        cboTax.DataSource = marrTax
        cboTax.DisplayMember = "Description"
        cboTax.ValueMember = "ID"
        AddHandler cboTax.KeyDown, AddressOf Utility.ComboKeyDown

        ' cboRatPrivate gets only the key handler here; no data source is assigned to it in this
        ' method.
        AddHandler cboRatPrivate.KeyDown, AddressOf Utility.ComboKeyDown
        ' The phone type lists get no blank -1 entry and pass PhoneTypeID as an extra argument.
        ' Each combo gets its own list for the same shared-CurrencyManager reason as the discount
        ' lists.
        arrPhoneType1 = Utility.BuildComboArray _
        ("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)
        arrPhoneType2 = Utility.BuildComboArray _
        ("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)

        ' The Items.Count = 0 check binds each phone combo only when it has no items yet. A combo
        ' that already has items is not rebound and does not get a second KeyDown handler.
        If cboPhoneType1.Items.Count = 0 Then
            With cboPhoneType1
                .DataSource = arrPhoneType1
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboPhoneType1.KeyDown, AddressOf Utility.ComboKeyDown
        End If
        If cboPhoneType2.Items.Count = 0 Then
            With cboPhoneType2
                .DataSource = arrPhoneType2
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboPhoneType2.KeyDown, AddressOf Utility.ComboKeyDown
        End If
    End Sub

    ''' <summary>
    ''' Each text box follows the current row of its table's CurrencyManager. Period dates go
    ''' through a short-date Format handler, revenue goes through a currency-string handler, and
    ''' nights are shown as stored. The totals table is loaded ordered by AcctPeriodID.
    ''' </summary>
    Private Sub SetupTextBoxes()
        Dim Bnd As Binding

        Bnd = New Binding("text", mdtAccountingPeriod, "StartDate")
        AddHandler Bnd.Format, AddressOf Utility.FormatDateTimeToShortDate
        txtAPStartDate.DataBindings.Add(Bnd)

        Bnd = New Binding("text", mdtAccountingPeriod, "EndDate")
        AddHandler Bnd.Format, AddressOf Utility.FormatDateTimeToShortDate
        txtAPEndDate.DataBindings.Add(Bnd)
        ''-----------------------------------------------------------------

        'Formats added to display with 2 decimal places
        Bnd = New Binding("text", mdtSalesSourceTotal, "CurrentYearRoomRev")
        AddHandler Bnd.Format, AddressOf Utility.DecimalToCurrencyString
        txtRev_MTD.DataBindings.Add(Bnd)

        txtNights_MTD.DataBindings.Add(New Binding _
            ("Text", mdtSalesSourceTotal, "CurrentYearNights"))

        Bnd = New Binding("text", mdtSalesSourceTotal, "LastYearRoomRev")
        AddHandler Bnd.Format, AddressOf Utility.DecimalToCurrencyString
        txtRev_MTD_LY.DataBindings.Add(Bnd)

        txtNights_MTD_LY.DataBindings.Add(New Binding _
            ("Text", mdtSalesSourceTotal, "LastYearNights"))
    End Sub

    ''' <summary>
    ''' With no source selected, the source combo is usable, txtSource is hidden, the button shows
    ''' the add image and the detail controls are disabled. The other three modes enable the
    ''' details. Update and insert hide the combo and put txtSource at the combo's location with tab
    ''' index 0. Insert also hides and disables the add/delete button.
    ''' </summary>
    Private Sub SetupSourceControls(ByVal Mode As eFormMode)

        Select Case (Mode)
            Case eFormMode.BROWSE_NO_SOURCE_SELECTED

                cboSource.Enabled = True
                cboSource.Visible = True
                cboSource.TabIndex = 0

                txtSource.TabIndex = 40
                txtSource.Clear()
                txtSource.Visible = False
                txtSource.Enabled = False
                pbNew_Delete.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbAdd_G")
                pbNew_Delete.Visible = True
                pbNew_Delete.Enabled = True

                ' txtAddr1.Enabled stands for the whole detail group, so the block only runs when
                ' the group's enabled state actually has to change.
                If txtAddr1.Enabled Then
                    txtAddr1.Enabled = False
                    txtAddr2.Enabled = False
                    txtAreaCode.Enabled = False
                    txtCity.Enabled = False
                    txtCompany.Enabled = False
                    txtContactFName.Enabled = False
                    txtContactLName.Enabled = False
                    txtCountryCode.Enabled = False
                    txtEmail.Enabled = False
                    txtFax.Enabled = False
                    txtFaxAreaCode.Enabled = False
                    txtFaxExt.Enabled = False
                    txtOverrideWkDay.Enabled = False
                    txtOverrideWkEnd.Enabled = False
                    txtPhone.Enabled = False
                    txtPhoneExt.Enabled = False
                    txtZip.Enabled = False
                    cboCategoryCode.Enabled = False
                    cboCountry.Enabled = False
                    cboDiscountWkDay.Enabled = False
                    cboDiscountWkEnd.Enabled = False
                    cboMarket.Enabled = False
                    cboReferal.Enabled = False
                    cboStatus.Enabled = False
                    cboTax.Enabled = False
                    txtState.Enabled = False
                    rdoOverrideNo.Enabled = False
                    rdoOverrideYes.Enabled = False
                    rdoTW_UpdateCRS_No.Enabled = False
                    rdoTW_UpdateCRS_Yes.Enabled = False
                    cboRatPrivate.Enabled = False
                    txtTaxNumber.Enabled = False
                    txtVATNumber.Enabled = False
                    cboDocType.Enabled = False
                End If

            Case eFormMode.BROWSE_SOURCE_SELECTED

                cboSource.Enabled = True
                cboSource.Visible = True
                cboSource.TabIndex = 0

                txtSource.TabIndex = 40
                txtSource.Clear()
                txtSource.Visible = False
                txtSource.Enabled = False
                pbNew_Delete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
                pbNew_Delete.Visible = True
                pbNew_Delete.Enabled = True

                If txtAddr1.Enabled = False Then
                    txtAddr1.Enabled = True
                    txtAddr2.Enabled = True
                    txtAreaCode.Enabled = True
                    txtCity.Enabled = True
                    txtCompany.Enabled = True
                    txtContactFName.Enabled = True
                    txtContactLName.Enabled = True
                    txtCountryCode.Enabled = True
                    txtEmail.Enabled = True
                    txtFax.Enabled = True
                    txtFaxAreaCode.Enabled = True
                    txtFaxExt.Enabled = True
                    txtTaxNumber.Enabled = True
                    txtVATNumber.Enabled = True
                    cboDocType.Enabled = True
                    txtPhone.Enabled = True
                    txtPhoneExt.Enabled = True
                    txtZip.Enabled = True
                    cboCategoryCode.Enabled = True
                    cboCountry.Enabled = True
                    cboMarket.Enabled = True
                    cboReferal.Enabled = True

                    ' Status can be edited only when the "do not update CRS" option is checked or
                    ' the logged-in employee ID is 1.
                    cboStatus.Enabled = rdoTW_UpdateCRS_No.Checked OrElse Globals.VM_EmpLogIn.EmployeeID = 1
                    cboTax.Enabled = True
                    txtState.Enabled = True
                    rdoOverrideNo.Enabled = True
                    rdoOverrideYes.Enabled = True
                    rdoTW_UpdateCRS_No.Enabled = True
                    rdoTW_UpdateCRS_Yes.Enabled = True
                    cboRatPrivate.Enabled = True
                End If

            Case eFormMode.UPDATE_SOURCE_SELECTED

                cboSource.Enabled = False
                cboSource.Visible = False
                cboSource.TabIndex = 40
                txtSource.TabIndex = 0
                txtSource.Left = cboSource.Left
                txtSource.Top = cboSource.Top
                txtSource.Visible = True
                txtSource.Enabled = True
                pbNew_Delete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
                pbNew_Delete.Visible = True
                pbNew_Delete.Enabled = True

                If txtAddr1.Enabled = False Then
                    txtAddr1.Enabled = True
                    txtAddr2.Enabled = True
                    txtAreaCode.Enabled = True
                    txtCity.Enabled = True
                    txtCompany.Enabled = True
                    txtContactFName.Enabled = True
                    txtContactLName.Enabled = True
                    txtCountryCode.Enabled = True
                    txtEmail.Enabled = True
                    txtFax.Enabled = True
                    txtFaxAreaCode.Enabled = True
                    txtFaxExt.Enabled = True
                    txtTaxNumber.Enabled = True
                    txtVATNumber.Enabled = True
                    cboDocType.Enabled = True
                    txtPhone.Enabled = True
                    txtPhoneExt.Enabled = True
                    txtZip.Enabled = True
                    cboCategoryCode.Enabled = True
                    cboCountry.Enabled = True
                    cboMarket.Enabled = True
                    cboReferal.Enabled = True

                    cboStatus.Enabled = rdoTW_UpdateCRS_No.Checked OrElse Globals.VM_EmpLogIn.EmployeeID = 1
                    cboTax.Enabled = True
                    txtState.Enabled = True
                    rdoOverrideNo.Enabled = True
                    rdoOverrideYes.Enabled = True
                    rdoTW_UpdateCRS_No.Enabled = True
                    rdoTW_UpdateCRS_Yes.Enabled = True
                    cboRatPrivate.Enabled = True
                End If

            Case eFormMode.INSERT
                cboSource.Enabled = False
                cboSource.Visible = False
                cboSource.TabIndex = 40

                txtSource.Left = cboSource.Left
                txtSource.Top = cboSource.Top
                txtSource.TabIndex = 0
                txtSource.Clear()
                txtSource.Visible = True
                txtSource.Enabled = True
                pbNew_Delete.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbDelete_grey")
                pbNew_Delete.Visible = False
                pbNew_Delete.Enabled = False

                If txtAddr1.Enabled = False Then
                    txtAddr1.Enabled = True
                    txtAddr2.Enabled = True
                    txtAreaCode.Enabled = True
                    txtCity.Enabled = True
                    txtCompany.Enabled = True
                    txtContactFName.Enabled = True
                    txtContactLName.Enabled = True
                    txtCountryCode.Enabled = True
                    txtEmail.Enabled = True
                    txtFax.Enabled = True
                    txtFaxAreaCode.Enabled = True
                    txtFaxExt.Enabled = True
                    txtTaxNumber.Enabled = True
                    txtVATNumber.Enabled = True
                    cboDocType.Enabled = True
                    txtPhone.Enabled = True
                    txtPhoneExt.Enabled = True
                    txtZip.Enabled = True
                    cboCategoryCode.Enabled = True
                    cboCountry.Enabled = True
                    cboMarket.Enabled = True
                    cboReferal.Enabled = True

                    cboStatus.Enabled = rdoTW_UpdateCRS_No.Checked OrElse Globals.VM_EmpLogIn.EmployeeID = 1
                    cboTax.Enabled = True
                    txtState.Enabled = True
                    rdoOverrideNo.Enabled = True
                    rdoOverrideYes.Enabled = True
                    rdoTW_UpdateCRS_No.Enabled = True
                    rdoTW_UpdateCRS_Yes.Enabled = True
                    cboRatPrivate.Enabled = True
                End If

        End Select

        ' The save and cancel buttons are refreshed after every mode change. DoEvents lets pending
        ' messages, such as repaints, run so the new control state shows before the caller
        ' continues.
        UpdateSaveCancelButtons()

        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Puts the form into a blank state for the given mode. It lowers mFormLoaded first, applies
    ''' the mode's controls, and resets every field to its default. It also sets mSourceCodeID to 0
    ''' and mblnActiveOrg to True, clears m_bDirty, and moves focus to the field the mode puts
    ''' first.
    ''' </summary>
    Private Sub ClearSource(ByVal Mode As eFormMode)
        mFormLoaded = False

        Trim(cboSource.Text)
        ' -1 selects the blank entry that SetupComboBoxes inserted at index 0.
        cboSource.SelectedValue = -1
        SetupSourceControls(Mode)
        txtCompany.Clear()
        txtAddr1.Clear()
        txtAddr2.Clear()
        txtCity.Clear()
        txtState.Text = ""
        txtZip.Clear()
        ' The country defaults to the Country value in the first row of the first table from
        ' GetPropertyInfo, or to the blank -1 entry when that value is null. Because VB.IIf
        ' evaluates all its arguments, GetPropertyInfo is called twice on every reset.
        cboCountry.SelectedValue = VB.IIf(Business.Management.GetPropertyInfo().Tables(0).Rows(0).Item("Country") Is System.DBNull.Value, -1, Business.Management.GetPropertyInfo().Tables(0).Rows(0).Item("Country"))
        cboCategoryCode.SelectedValue = -1
        rdoOverrideNo.Checked = True
        rdoOverrideYes.Checked = False
        rdoTW_UpdateCRS_No.Checked = True
        rdoTW_UpdateCRS_Yes.Checked = False
        txtOverrideWkDay.Clear()
        txtOverrideWkEnd.Clear()
        txtOverrideWkDay.Enabled = False
        txtOverrideWkEnd.Enabled = False
        cboDiscountWkDay.SelectedValue = -1
        cboDiscountWkEnd.SelectedValue = -1
        cboMarket.SelectedValue = -1
        cboReferal.SelectedValue = -1
        ' Status defaults to ACTIVE, which has ID 1 in marrStatus.
        cboStatus.SelectedValue = 1
        cboTax.SelectedValue = -1
        cboRatPrivate.SelectedValue = -1
        txtContactFName.Clear()
        txtContactLName.Clear()
        txtCountryCode.Clear()
        txtAreaCode.Clear()
        txtPhone.Clear()
        txtPhoneExt.Clear()
        txtFaxAreaCode.Clear()
        txtFax.Clear()
        txtFaxExt.Clear()
        txtEmail.Clear()
        txtADR_MTD.Clear()
        txtADR_MTD_LY.Clear()
        txtADR_YTD.Clear()
        txtADR_YTD_LY.Clear()
        txtNights_MTD.Clear()
        txtNights_MTD_LY.Clear()
        txtNights_YTD.Clear()
        txtNights_YTD_LY.Clear()
        txtRev_MTD.Clear()
        txtRev_MTD_LY.Clear()
        txtRev_YTD.Clear()
        txtRev_YTD_LY.Clear()
        txtPerOfRack_MTD.Clear()
        txtPerOfRack_MTD_LY.Clear()
        txtPerOfRack_YTD.Clear()
        txtPerOfRack_YTD_LY.Clear()

        mSourceCodeID = 0
        mblnActiveOrg = True
        m_bDirty = False

        ' Insert and update put the visible txtSource first; both browse modes focus the source
        ' combo instead.
        If Mode = eFormMode.INSERT Or Mode = eFormMode.UPDATE_SOURCE_SELECTED Then
            txtSource.Focus()
        Else
            cboSource.Focus()
        End If

        ' Phone types take IDs 0 and 1 from the PhoneType table. These lists have no blank -1
        ' entry.
        cboPhoneType1.SelectedValue = 0
        cboPhoneType2.SelectedValue = 1
        txtComments.Clear()
        txtTaxNumber.Clear()
        txtVATNumber.Clear()
        cboDocType.SelectedIndex = -1
        ' The flag is raised only after every reset above, so the whole reset runs with it
        ' lowered.
        mFormLoaded = True

    End Sub


#End Region
End Class
