Partial Class frmSAMSource
    Inherits System.Windows.Forms.Form

    Public m_sMsg_0xcd55ed5f_populate_the_form_controls As String = "populate the form controls"
    Public m_sMsg_0x07102839_Period_0_Not_Set As String = "Period {0} Not Set"
    Public m_sMsg_0xf1ef1b53_Cannot_delete_company_code_Com As String = "Cannot delete company code. Company code totals found."
    Public m_sMsg_Can_not_retrieve_data As String = "Can not retrieve data."
    Public m_sMsg_Can_not_display_company_code As String = "Can not display company code."
    Public m_sMsg_Can_not_save_company_code As String = "Can not save company code."
    Public m_sMsg_Select_the_RATE_PRIVATE_Option As String = "Select the RATE PRIVATE Option"
    Public m_sMsg_Cancel_changes_to As String = "Cancel changes to "
    Public m_sMsg_Company_code_must_not_be_blank As String = "Company code must not be blank"
    Public m_sMsg_Data_Error As String = "Data Error"
    Public m_sMsg_Company_name_must_not_be_blank As String = "Company name must not be blank"
    Public m_sMsg_Rate_override_must_not_be_blank As String = "Rate override must not be blank"
    Public m_sMsg_Status_must_not_be_blank As String = "Status must not be blank"
    Public m_sMsg_Tax_Status_must_not_be_blank As String = "Tax Status must not be blank"
    Public m_sMsg_Delete_Company_Code As String = "Delete Company Code "
    Public m_sMsg_Caution As String = "Caution!"
    Public m_sMsg_Cannot_delete_company_code_Company_code_totals_found As String = "Cannot delete company code. Company code totals found."
    Public m_sMsg_Delete_failed As String = "Delete failed!"
    Public m_sMsg_Can_not_delete_company_code_This_Company_code_is_in_use As String = "Can not delete company code. This Company code is in use."
    Public m_sMsg_Error_creating_company_code_records As String = "Error creating company code records."
    Public m_sMsg_is_already_in_use As String = " is already in use."
    Public m_sMsg_Data_Entry_Error As String = "Data Entry Error"
    Public m_sMsg_Invalid_Email_Address As String = "Invalid Email Address!"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents pbNew_Delete As System.Windows.Forms.PictureBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents cboCategoryCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Friend WithEvents txtFaxExt As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneExt As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtContactFName As System.Windows.Forms.TextBox
    Friend WithEvents rdoOverrideNo As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOverrideYes As System.Windows.Forms.RadioButton
    Friend WithEvents txtOverrideWkDay As System.Windows.Forms.TextBox
    Friend WithEvents txtOverrideWkEnd As System.Windows.Forms.TextBox
    Friend WithEvents cboMarket As System.Windows.Forms.ComboBox
    Friend WithEvents cboReferal As System.Windows.Forms.ComboBox
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtContactLName As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents btnNextPeriod As System.Windows.Forms.Button
    Friend WithEvents btnPrevPeriod As System.Windows.Forms.Button
    Friend WithEvents txtAPEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txtAPStartDate As System.Windows.Forms.TextBox
    Friend WithEvents txtADR_YTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtNights_YTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtRev_YTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtADR_MTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtNights_MTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtRev_MTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtADR_YTD As System.Windows.Forms.TextBox
    Friend WithEvents txtNights_YTD As System.Windows.Forms.TextBox
    Friend WithEvents txtRev_YTD As System.Windows.Forms.TextBox
    Friend WithEvents txtADR_MTD As System.Windows.Forms.TextBox
    Friend WithEvents txtNights_MTD As System.Windows.Forms.TextBox
    Friend WithEvents txtRev_MTD As System.Windows.Forms.TextBox
    Friend WithEvents txtSource As System.Windows.Forms.TextBox
    Friend WithEvents lblNullPeriod As System.Windows.Forms.Label
    Friend WithEvents txtPerOfRack_MTD As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtPerOfRack_YTD As System.Windows.Forms.TextBox
    Friend WithEvents txtPerOfRack_MTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtPerOfRack_YTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents rdoTW_UpdateCRS_No As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTW_UpdateCRS_Yes As System.Windows.Forms.RadioButton
    Friend WithEvents lblTW_UpdateCRS As System.Windows.Forms.Label
    Friend WithEvents cboDiscountWkDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cboDiscountWkEnd As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cboTax As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cboRatPrivate As System.Windows.Forms.ComboBox
    Friend WithEvents btnTaxExempt As System.Windows.Forms.Button
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents cboPhoneType1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboPhoneType2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtVATNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblVATNumber As System.Windows.Forms.Label
    Friend WithEvents txtTaxNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblTaxNumber As System.Windows.Forms.Label
    Friend WithEvents cboDocType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDocType As System.Windows.Forms.Label

    Private mdtSalesSourceTotal As System.Data.DataTable = New System.Data.DataTable()
    Private mdtAccountingPeriod As System.Data.DataTable = New System.Data.DataTable()
    Private marrSource As System.Collections.ArrayList
    Private marrSourceCategory As System.Collections.ArrayList
    Private marrDiscountWkDay As System.Collections.ArrayList
    Private marrDiscountWkEnd As System.Collections.ArrayList
    Private marrMarket As System.Collections.ArrayList
    Private marrReferalCode As System.Collections.ArrayList
    Private marrStatus As System.Collections.ArrayList
    Private marrTax As System.Collections.ArrayList
    Private marrState As System.Collections.ArrayList
    Private marrCountry As System.Collections.ArrayList
    Private mcmAccountingPeriod As System.Windows.Forms.CurrencyManager
    Private mcmSalesSourceCode As System.Windows.Forms.CurrencyManager
    Private mcmSalesSourceTotal As System.Windows.Forms.CurrencyManager
    Private mFormLoaded As Boolean = False
    Private mValidated As Boolean = True
    Private mAccountingDate As System.DateTime
    Private mAcctPeriodID As Integer
    Public Shared mSourceCodeID As Integer
    Private m_bFormHasFocus As Boolean
    Private miTaxStatus As Integer = 0
    Private miExemptFixedFee As Integer = 0
    Private miExemptFlatTax As Integer = 0
    Private miRevTaxExemptCode As Integer = 0
    Private miSalesTaxExemptCode As Integer = 0
    Private miRevTaxValue As Integer = 0
    Private mblnActiveOrg As Boolean = True
    Private arrPhoneType1 As System.Collections.ArrayList
    Private arrPhoneType2 As System.Collections.ArrayList
    Private m_FormState As eFormMode
    Private m_bDirty As Boolean
    Public Shared mdtSalesSourceCode As System.Data.DataTable = New System.Data.DataTable()

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
