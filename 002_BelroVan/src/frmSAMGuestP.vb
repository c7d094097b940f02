' Declares part of a Windows Forms form class that holds guest profile state. Public string fields
' hold the message and label text. Private fields hold the guest's history and financial tables,
' ArrayLists for each lookup list, and a set of flags. The constructor calls InitializeComponent.
' Dispose releases the designer's component container and then defers to the base form.
Imports BelroVan.Shared
Imports System.Drawing.Design
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports BelroVan.Components
Imports System.IO
Imports System.Runtime.InteropServices
Imports BelroVan.Shared.Services


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSAMGuestP
    Inherits System.Windows.Forms.Form

#Region "Translation String"

    ''' <summary>
    ''' These are Public instance fields initialised with English text, so code holding a form
    ''' instance can overwrite any of them after construction. Any use after that point sees the
    ''' replaced text.
    ''' </summary>
    Public m_sMsg_DATE As String = "DATE"
    Public m_sMsg_COMMENTS As String = "COMMENTS"
    Public m_sMsg_CLERK As String = "CLERK"
    Public m_sMsg_Could_not_load_financials_for As String = "Could not load financials for "
    Public m_sMsg_Could_not_update_record As String = "Could not update record: "
    Public m_sMsg_Delete_Guest_Profile As String = "Delete Guest Profile "
    Public m_sMsg_Can_not_delete_Guest_History As String = "Can not delete Guest History "
    Public m_sMsg_This_code_is_in_use As String = ". This code is in use."
    Public m_sMsg_Delete_failed As String = "Delete failed."
    Public m_sMsg_Guest_first_name_must_not_be_blank As String = "Guest first name must not be blank"
    Public m_sMsg_Data_Error As String = "Data Error"
    Public m_sMsg_Guest_last_name_must_not_be_blank As String = "Guest last name must not be blank"
    Public m_sMsg_Tax_status_must_not_be_blank As String = "Tax status must not be blank"
    Public m_sMsg_Incentive_Code As String = "Incentive Code "
    Public m_sMsg_is_already_in_use As String = " is already in use."
    Public m_sMsg_Guest_is_already_on_this_mailing_list As String = "Guest is already on this mailing list."
    Public m_sMsg_Please_select_a_guest_record As String = "Please select a guest record."
    Public m_sMsg_Database_encryption_does_not_match_removable_encryption_key As String = "Database encryption does not match removable encryption key!"
    Public m_sMsg_Invalid_Email_Address As String = "Invalid Email Address!"
    ''' <summary>
    ''' The hex fragment in these names is part of the identifier as written and carries no meaning
    ''' in the shown code. Refer to these fields by their exact names.
    ''' </summary>
    Public m_sMsg_0x042e3a74_Exempt As String = "Exempt"
    Public m_sMsg_0x526e74a5_Taxable As String = "Taxable"
    Public m_sMsg_Caution As String = "Caution!"
    Public m_sMsg_You_will_not_be_able_to_view_Credit_Card_Numbers As String = "You will not be able to view Credit Card Numbers!"
    Public m_sMsg_Encryption_Key_Mismatch As String = "Encryption Key Mismatch!"
    Public m_sMsg_0x55294787_GROUP_PROFILE As String = "GROUP PROFILE"
    Public m_sMsg_0x55293de3_GUEST_PROFILE As String = "GUEST PROFILE"
    Public m_sMsg_0x04c487b9_Unknown_Profile As String = "Unknown Profile"
    Public m_sMsg_0xa3464cd6_Select_One As String = "Select One"
    ''' <summary>
    ''' Unlike its neighbours, this field's name does not match its text word for word. Search by
    ''' the text if a message needs to be located.
    ''' </summary>
    Public m_sMsg_Unable_to_GDPR_delete As String = "Unable to delete this guest profile. Reservations exist within the financial reporting period currently selected."
    Public m_sMsg_GDPR_Cannot_be_reversed As String = "This action cannot be reversed. It is your responsibility to ensure that any backups containing this guest profile are purged or also have the guest data removed. Are you sure you want to proceed?"
    Public m_sMsg_GDPR_create_backup As String = "This guest's data has been removed. Do you want to create a new backup file without this guest's information?"
    Public m_sMsg_Backup_Complete As String = "Backup Complete."
    Public m_sMsg_Record_Exported_to As String = "Record Exported to "

#End Region

    ''' <summary>
    ''' Two separate tables are kept, one for guest history rows and one for financial rows. Both
    ''' stay Nothing until assigned.
    ''' </summary>
    Private mdtGuestHistory As DataTable
    Private mdtGuestFinancials As DataTable
    ''' <summary>
    ''' One untyped ArrayList per lookup category. Elements come back as Object and must be cast by
    ''' whatever reads them.
    ''' </summary>
    Private marrState As ArrayList
    Private marrCountry As ArrayList
    Private marrPayment As ArrayList
    Private marrCL As ArrayList
    Private marrRoomType As ArrayList
    Private marrRateType As ArrayList
    Private marrDiscountCode As ArrayList
    Private marrTaxStatus As ArrayList
    Private marrMarketSegment As ArrayList
    Private marrSource As ArrayList
    Private marrReferral As ArrayList
    Private marrReason4Stay As ArrayList
    Private marrMailing1 As ArrayList
    Private marrMailing2 As ArrayList
    Private marrMailing3 As ArrayList
    Private marrMailing4 As ArrayList
    Private marrGuestType As ArrayList
    Private marrConfPref As ArrayList
    ''' <summary>
    ''' Starts at 0 for every new instance of the form.
    ''' </summary>
    Private miTaxStatus As Integer = 0
    Private FormLoaded As Boolean = False
    ''' <summary>
    ''' Defaults to True, unlike the other Boolean flags here, which default to False.
    ''' </summary>
    Private mValidated As Boolean = True
    Private mCurrentTextIncentive As String
    Private arrPhoneType1 As ArrayList
    Private arrPhoneType2 As ArrayList

    ''' <summary>
    ''' Because this field is Shared, every instance of frmSAMGuestP reads and writes the same
    ''' value. Opening a second form therefore replaces the value seen by the first.
    ''' </summary>
    Public Shared mGuestHistoryID As Integer

    Private m_bFormHasFocus As Boolean

    Private mintCLID As Int32 = 0
    ''' <summary>
    ''' Both decryption flags start False, so any check on them reads False until code sets them.
    ''' </summary>
    Private mblnGoodDLDecrypt As Boolean = False
    Private mblnGoodCCDecrypt As Boolean = False

    Private m_FormState As eFormMode
    Private m_bDirty As Boolean
    Private _lastSelectedCalendarButton As Object

    ''' <summary>
    ''' InitializeComponent is the only step here. Any extra setup added to this constructor belongs
    ''' after that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso skips the container whenever disposing is False, as on a finaliser path, or when
        ' no container was assigned. This avoids both a null dereference and touching managed
        ' objects during finalisation.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on every call, whatever the outcome of the check above.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers in this class bind to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
End Class
