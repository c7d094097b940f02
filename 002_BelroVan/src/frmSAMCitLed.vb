' Declares a Windows Forms form holding user-facing message text, designer-declared group boxes
' and labels, and private fields for account, address, billing, rate and status data, with City
' Ledger named in its update message. The constructor builds the controls through
' InitializeComponent, and Dispose releases the designer container before the base form. Two
' members are Shared: the integer mCLID and the DataTable mdtCityLedger. Every open instance of
' the form reads and writes the same copy of each.
Partial Public Class frmSAMCitLed
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These messages are public instance fields, not constants, so each form carries its own copy
    ''' and code holding the form can replace the text before it is shown.
    ''' </summary>
    Public m_sMsg_Caught_exception As String = "Caught exception: "
    Public m_sMsg_Can_not_update_City_Ledger_code As String = "Can not update City Ledger code."
    Public m_sMsg_Account_must_not_be_blank As String = "Account # must not be blank"
    Public m_sMsg_Data_Error As String = "Data Error"
    Public m_sMsg_Company_name_must_not_be_blank As String = "Company name must not be blank"
    Public m_sMsg_Address1_must_not_be_blank As String = "Address1 must not be blank"
    Public m_sMsg_Description_must_not_be_blank As String = "Description must not be blank"
    ''' <summary>
    ''' The range 1 to 90 is written into the text itself, so changing the accepted range means
    ''' changing this string as well.
    ''' </summary>
    Public m_sMsg_Discount_within_days_must_be_between1and90_days As String = "Discount within days must be between 1 and 90 days."
    Public m_sMsg_Phone_must_not_be_blank As String = "Phone # must not be blank"
    Public m_sMsg_Rate_override_must_not_be_blank As String = "Rate override must not be blank"
    Public m_sMsg_Rate_private_must_not_be_blank As String = "Rate private must not be blank"
    Public m_sMsg_Status_must_not_be_blank As String = "Status must not be blank"
    Public m_sMsg_Invalid_Email_Address As String = "Invalid Email Address!"
    Public m_sMsg_Room_and_Tax_Only As String = "Room and Tax Only"
    Public m_sMsg_All As String = "All"
    Public m_sMsg_No As String = "No"
    Public m_sMsg_Yes As String = "Yes"

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' MyBase.New runs before InitializeComponent, and the control fields stay Nothing until
    ''' InitializeComponent has created them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The components container is disposed only when disposing is True, meaning a call through
    ''' Dispose rather than finalization, while the base Dispose runs in both cases.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers attach with Handles clauses, and Friend lets other code in
    ''' the same assembly reach these controls.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label

#End Region

    ''' <summary>
    ''' These untyped ArrayLists hold Object entries and are Nothing until assigned.
    ''' </summary>
    Private marrCLAccounts As ArrayList
    Private marrState As ArrayList
    Private marrCountry As ArrayList
    Private marrMember As ArrayList
    Private marrBillState As ArrayList
    Private marrBillCountry As ArrayList
    Private marrTerms As ArrayList
    Private marrOverride As ArrayList
    Private marrPrivate As ArrayList
    Private marrExempt As ArrayList
    Private marrStatus As ArrayList
    ''' <summary>
    ''' FormLoaded starts False and mValidated starts True, so both hold these values until code
    ''' changes them.
    ''' </summary>
    Private FormLoaded As Boolean = False
    Private mValidated As Boolean = True
    ''' <summary>
    ''' Shared means one value for the whole type: opening a second instance of the form sees, and
    ''' may overwrite, the same number.
    ''' </summary>
    Public Shared mCLID As Integer
    Private arrPhoneType1 As ArrayList
    Private arrPhoneType2 As ArrayList
    Private m_bFormHasFocus As Boolean
    ''' <summary>
    ''' An unassigned enum field holds zero until set.
    ''' </summary>
    Private m_FormState As eFormMode
    Private m_bDirty As Boolean
    ''' <summary>
    ''' Created with each form instance, so the DataSet is empty but never Nothing at construction.
    ''' </summary>
    Private mdsCLModDetail As DataSet = New DataSet()
    Private m_sAccountID As String
    Private m_sAddress1 As String
    Private m_sAddress2 As String
    Private m_sBillAddress1 As String
    Private m_sBillAddress2 As String
    Private m_sBillCity As String
    Private m_sBillZip As String
    Private m_sAreaCode As String
    Private m_sCity As String
    Private m_sCompany As String
    Private m_sContactFName As String
    Private m_sContactLName As String
    Private m_sCountryCode As String
    Private m_sEmail As String
    Private m_sFax As String
    Private m_sFaxAreaCode As String
    Private m_sFaxExt As String
    Private m_sPhone As String
    Private m_sPhoneExt As String
    Private m_sZip As String
    ''' <summary>
    ''' Boolean fields without an initializer start as False.
    ''' </summary>
    Private m_bRDO1 As Boolean
    Private m_bRDO2 As Boolean
    Private m_bOverrideFlag As Boolean
    Private m_sAllow1 As String
    Private m_sAllow2 As String
    Private m_sAllow3 As String
    Private m_sDiscountDays As String
    Private m_sComments As String
    ''' <summary>
    ''' Decimal fields without an initializer start at 0.
    ''' </summary>
    Private m_dCreditLimit As Decimal
    Private m_dDiscount As Decimal
    Private m_dOverride As Decimal
    Private m_dWkendOverride As Decimal
    Private m_sBillCountry As String
    Private m_sBillState As String
    Private m_sMemberCodeID As String
    Private m_bPrivate As Boolean
    Private m_sStatus As String
    Private m_sTaxStatus As String
    Private m_sTerms As String
    Private m_sCountry As String
    Private m_sState As String
    ''' <summary>
    ''' Created once for the type, not per form, so every instance shares this table and its rows.
    ''' </summary>
    Public Shared mdtCityLedger As DataTable = New DataTable()

End Class
