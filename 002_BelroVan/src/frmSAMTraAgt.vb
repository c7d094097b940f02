' Declares the state behind a travel agent maintenance form: replaceable message texts for its
' validation, delete and error prompts; the data tables, lists and currency managers for agent,
' statistic and accounting period data; flags for loading, validation, focus, mode and edits; and
' the designer's control fields. The agent table and the current agent ID are Shared, so every
' open instance of the form reads and writes the same copies. The constructor must run before any
' control field is used, and Dispose releases the designer's component container before the base
' form cleans up.
Imports System.Web.Mail


Partial Public Class frmSAMTraAgt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The message texts are public instance fields holding English defaults, so any code with a
    ''' reference to the form can replace them. Some, such as the cancel, delete and in-use texts,
    ''' keep a leading or trailing space that separates them from any text placed next to them.
    ''' </summary>
    Public m_sMsg_Can_not_retrieve_data As String = "Can not retrieve data."
    Public m_sMsg_Cancel_changes_to As String = "Cancel changes to "
    Public m_sMsg_IATA_number_must_not_be_blank As String = "IATA number must not be blank"
    Public m_sMsg_Data_Error As String = "Data Error"
    Public m_sMsg_Agency_name_must_not_be_blank As String = "Agency name must not be blank"
    Public m_sMsg_Address_1_must_not_be_blank As String = "Address #1 must not be blank"
    Public m_sMsg_Commission_must_not_be_blank As String = "Commission must not be blank"
    Public m_sMsg_Delete_Travel_Agent As String = "Delete Travel Agent "
    Public m_sMsg_Caution As String = "Caution!"
    Public m_sMsg_Can_not_delete_travel_agent_Revenue_totals_found As String = "Can not delete travel agent. Revenue totals found."
    Public m_sMsg_Delete_failed As String = "Delete failed!"
    Public m_sMsg_Can_not_delete_souce_code_This_Agent_has_reservations_in_the_system As String = "Can not delete souce code. This Agent has reservations in the system."
    Public m_sMsg_Error_creating_travel_agent_records As String = "Error creating travel agent records."
    Public m_sMsg_Is_already_in_use As String = " is already in use."
    Public m_sMsg_Invalid_Email_Address As String = "Invalid Email Address!"
    Public m_sMsg_Phone_may_not_be_blank As String = "Phone may not be blank"

    ''' <summary>
    ''' This table is Shared, so two open copies of the form see and change the same rows. The
    ''' statistic and accounting period tables below are per instance.
    ''' </summary>
    Public Shared mdtTravelAgent As New DataTable
    Private mdtTravelAgentStatistic As New DataTable
    Private mdtAccountingPeriod As New DataTable
    ''' <summary>
    ''' These lists are declared without New and stay Nothing until assigned, so reading them
    ''' earlier throws a NullReferenceException.
    ''' </summary>
    Private marrAgents As ArrayList
    Private marrSourceCodes As ArrayList
    Private marrState As ArrayList
    Private marrCountry As ArrayList
    ''' <summary>
    ''' Each CurrencyManager tracks the current position in one bound list. Like the lists above,
    ''' they are Nothing until assigned.
    ''' </summary>
    Private mcmAccountingPeriod As CurrencyManager
    Private mcmTravelAgentSourceCode As CurrencyManager
    Private mcmTravelAgentStatistic As CurrencyManager

    ''' <summary>
    ''' FormLoaded starts False and mValidated starts True, so until other code changes them the
    ''' form counts as valid but not yet loaded.
    ''' </summary>
    Private FormLoaded As Boolean = False
    Private mValidated As Boolean = True
    Private mAccountingDate As Date
    Private mAcctPeriodID As Integer
    Private arrPhoneType1 As ArrayList
    Private arrPhoneType2 As ArrayList

    ''' <summary>
    ''' This ID is Shared like mdtTravelAgent and is zero until set, so every instance reads the
    ''' same value.
    ''' </summary>
    Public Shared mTravelAgentID As Integer
    ''' <summary>
    ''' These fields start at their type defaults: False for the booleans and the enum's zero value
    ''' for m_FormState.
    ''' </summary>
    Private m_bFormHasFocus As Boolean
    Private m_FormState As eFormMode
    Private m_bDirty As Boolean

    ''' <summary>
    ''' The control fields are declared without New and are Nothing until InitializeComponent runs,
    ''' so it must come first in the constructor.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Managed components are disposed only when disposing is True, which is the explicit Dispose
    ''' path. The finalizer path skips them because they may already be collected.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components can be Nothing if nothing was ever added to the container, and this check
            ' avoids calling Dispose on Nothing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        ' The base call runs on both paths, so the form's own handle and controls are always
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a new instance to one of
    ''' these fields moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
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
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents pbNew_Delete As System.Windows.Forms.PictureBox
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents txtContactLName As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxExt As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneExt As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtContactFName As System.Windows.Forms.TextBox
    Friend WithEvents rdo1099No As System.Windows.Forms.RadioButton
    Friend WithEvents rdo1099Yes As System.Windows.Forms.RadioButton
    Friend WithEvents txtFedID As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddr1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAgency As System.Windows.Forms.TextBox
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Friend WithEvents cboIATA As System.Windows.Forms.ComboBox
    Friend WithEvents rdoEnableNo As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEnableYes As System.Windows.Forms.RadioButton
    Friend WithEvents txtCommission As System.Windows.Forms.TextBox
    Friend WithEvents rdoInHouseSales As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPrePaidComm As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNonComm As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRegular As System.Windows.Forms.RadioButton
#End Region
End Class
