' Declares part of a Windows Forms form class that carries a large set of public, overwritable
' message strings and a few designer-declared labels and progress bars. The constructor builds the
' designer controls through InitializeComponent and only afterwards passes the whole form to
' Globals.Translate.TranslateForm, so translation works on controls that already exist. The
' message fields are ordinary instance fields with English defaults assigned in their
' declarations, so they hold those defaults before the constructor body runs, and any code holding
' the form can replace them later. Dispose releases the designer component container and then
' defers to the base form.
#Region "Imports"
Imports BelroVan.Business
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient

#End Region

Partial Public Class frmAccNig_OneBut
    Inherits System.Windows.Forms.Form

    '-- externally initialized translated messages.
    Public m_sMsg_Done As String = "Done!"
    ''' <summary>
    ''' Each m_sMsg_ field is an independent public string with no property wrapper and no check on
    ''' what is assigned, so whatever value a caller stores is exactly what later readers of the
    ''' field receive.
    ''' </summary>
    Public m_sMsg_Night_Audit_One_Button_is As String = "Night Audit One Button is already running!"
    Public m_sMsg_Proceeding_now_may_cause As String = "Proceeding now may cause undesired results!"
    Public m_sMsg_Continue As String = "Continue?"
    Public m_sMsg_Night_Audit_Confirmation As String = "Night Audit Confirmation"
    Public m_sMsg_Night_Audit_Error_Occured As String = "Night Audit Error Occured!"
    Public m_sMsg_Syncing As String = "Syncing"
    Public m_sMsg_Backing_Up_Database As String = "Backing Up Database"
    Public m_sMsg_Checking_in_Groups As String = "Checking in Groups"
    ''' <summary>
    ''' Several field names are cut off partway through their text, as
    ''' m_sMsg_Posting_Group_Scheduled_C is here. When changing a message, search for it by its text
    ''' rather than guessing the full field name.
    ''' </summary>
    Public m_sMsg_Posting_Room_and_Tax As String = "Posting Room and Tax"
    Public m_sMsg_Posting_Group_Scheduled_C As String = "Posting Group Scheduled Charges"
    Public m_sMsg_Post_Banquet_Charges As String = "Post Banquet Charges"
    Public m_sMsg_Creating_the_Initial_Char As String = "Creating the Initial Charges for New Reservations"
    Public m_sMsg_Updating_Night_Audit_Room As String = "Updating Night Audit Room and Tax"
    Public m_sMsg_Updating_Referral_Totals As String = "Updating Referral Totals"
    Public m_sMsg_Updating_Market_Segment_T As String = "Updating Market Segment Totals"
    Public m_sMsg_Updating_Reason_For_Stay As String = "Updating Reason For Stay Totals"
    Public m_sMsg_Updating_Room_Type_Statis As String = "Updating Room Type Statistics"
    Public m_sMsg_Updating_Discount_Totals As String = "Updating Discount Totals"
    Public m_sMsg_Updating_Source_Totals As String = "Updating Source Totals"
    Public m_sMsg_Updating_City_Ledger_Stat As String = "Updating City Ledger Statistics"
    Public m_sMsg_Updating_Travel_Agent_Sta As String = "Updating Travel Agent Statistics"
    Public m_sMsg_Updating_Owner_Statistics As String = "Updating Owner Statistics"
    Public m_sMsg_Converting_Currencies As String = "Converting Currencies on Check Ins"
    Public m_sMsg_Updating_Guest_Ledger_Bal As String = "Updating Guest Ledger Balance"
    Public m_sMsg_Updating_City_Ledger_Cont As String = "Updating City Ledger Control Account"
    Public m_sMsg_Updating_City_Ledger_Bala As String = "Updating City Ledger Balance"
    ''' <summary>
    ''' Short single words such as this one and the retry texts below carry no surrounding
    ''' punctuation or spacing. Any code that joins them to other text has to supply its own
    ''' separators.
    ''' </summary>
    Public m_sMsg_Step As String = "Step"
    Public m_sMsg_Credit_Card_Settlement As String = "Credit Card Settlement"
    Public m_sMsg_Retry As String = "Retry"
    Public m_sMsg_Last_Try As String = "Last Try"
    Public m_sMsg_Get_Initial_Authorization As String = "Get Initial Authorizations"
    Public m_sMsg_Get_Incremental_Authoriza As String = "Get Incremental Authorizations"
    Public m_sMsg_Update_Night_Counter As String = "Update Night Counter"
    Public m_sMsg_Update_Revenue_Tax_Summar As String = "Update Revenue Tax Summary"
    Public m_sMsg_Room_Type_Open_Close As String = "Room Type Open/Close"
    Public m_sMsg_Tier_Rate_Increase_Decrea As String = "Tier Rate Increase/Decrease"
    ''' <summary>
    ''' The texts ending in INTERFACE are upper-case headings, kept separate from the matching
    ''' warning texts further down. Renaming one of them does not change its paired warning.
    ''' </summary>
    Public m_sMsg_TWO_WAY_INTERFACE As String = "TWO WAY INTERFACE"
    Public m_sMsg_Checking_Interface_Status As String = "Checking Interface Status"
    Public m_sMsg_Sending_New_Groups As String = "Sending New Groups"
    Public m_sMsg_Sending_New_Group_Reserva As String = "Sending New Group Reservations"
    Public m_sMsg_Group_Drops As String = "Group Drops"
    Public m_sMsg_Sending_New_Reservations As String = "Sending New Reservations"
    Public m_sMsg_EXPEDIA_INTERFACE As String = "EXPEDIA INTERFACE"
    Public m_sMsg_Syncing_Availability_Rat As String = "Syncing Availability, Rates and Status"
    Public m_sMsg_SYNXIS_INTERFACE As String = "SYNXIS INTERFACE"
    Public m_sMsg_TRAVELCLICK_INTERFACE As String = "TRAVELCLICK INTERFACE"
    Public m_sMsg_GenaRes_INTERFACE As String = "GenaRes INTERFACE"
    Public m_sMsg_InnLink_INTERFACE As String = "InnLink INTERFACE"
    Public m_sMsg_WindSurfer_INTERFACE As String = "WindSurfer INTERFACE"
    Public m_sMsg_SiteMinder_INTERFACE As String = "SiteMinder INTERFACE"
    Public m_sMsg_EZ_Yield_INTERFACE As String = "EZ_Yield INTERFACE"
    Public m_sMsg_Pegasus_INTERFACE As String = "Pegasus INTERFACE"
    ''' <summary>
    ''' The field name and its text refer to different names here, and the same happens on the next
    ''' line. Code that uses this field shows the text, not the name.
    ''' </summary>
    Public m_sMsg_MAKE_RES_INTERFACE As String = "Cubilis INTERFACE"
    Public m_sMsg_InnPoints_INTERFACE As String = "ReservIT INTERFACE"
    Public m_sMsg_BelroVan_INTERFACE As String = "BelroVan INTERFACE"
    Public m_sMsg_BACKUP_DATABASE As String = "BACKUP DATABASE"
    Public m_sMsg_Backing_Up_Final_Database As String = "Backing Up Final Database"
    Public m_sMsg_Running_Group_ReSync As String = "Running Group ReSync"
    Public m_sMsg_Purge_Data As String = "Purge Data"
    Public m_sMsg_Purging_Reservation_and_F As String = "Purging Reservation and Financial Data"
    Public m_sMsg_Revenue_Management As String = "Revenue Management"
    Public m_sMsg_Night_Audit_Warning_Repor As String = "Night Audit Warning Report"
    Public m_sMsg_Successfully_Completed_th As String = "Successfully Completed the One Button Audit!"
    ''' <summary>
    ''' This field name also disagrees with the text it holds, so the name does not tell you what
    ''' the user will see.
    ''' </summary>
    Public m_sMsg_RevCaster_Failed As String = "OTA Insight Failed !"
    Public m_sMsg_Initial_Backup_Failed_War As String = "Initial Backup Failed Warning!"
    ''' <summary>
    ''' The text stops after a trailing preposition and has no space at the end. Whatever is
    ''' appended to it must start with its own space, or the words will run together.
    ''' </summary>
    Public m_sMsg_Primary_Pre_Night_Audit_B As String = "Primary Pre Night Audit Backup Failed on"
    Public m_sMsg_CheckIn_Groups_Warning As String = "CheckIn Groups Warning"
    Public m_sMsg_Post_RmTax_Extras_ResID As String = "Post RmTax/Extras ResID"
    Public m_sMsg_Warning As String = "Warning"
    Public m_sMsg_Post_Group_Warning As String = "Post Group Warning"
    Public m_sMsg_Post_Banquet_Charges_Warn As String = "Post Banquet Charges Warning!"
    Public m_sMsg_Reports_Archive_Warning As String = "Reports Archive Warning!"
    ''' <summary>
    ''' This line and the next two hold sentence fragments with no leading or trailing spaces.
    ''' Joining them with another value means adding the spacing explicitly.
    ''' </summary>
    Public m_sMsg_Credit_Card_Batch_for_Aud As String = "Credit Card Batch for Audit Date"
    Public m_sMsg_has_not_been_settled As String = "has not been settled!"
    Public m_sMsg_did_not_settle As String = "did not settle!"
    Public m_sMsg_Moneris_CC_Batch_not_sett As String = "Moneris CC Batch not settled for previous Audit Date!"
    Public m_sMsg_CC_Settlement_Warning As String = "CC Settlement Warning!"
    Public m_sMsg_Trying_Again As String = "Trying Again"
    Public m_sMsg_Aborted As String = "Aborted!"
    Public m_sMsg_Initial_Authorization_War As String = "Initial Authorization Warning!"
    Public m_sMsg_Incremental_Authorization As String = "Incremental Authorization Warning!"
    Public m_sMsg_Archive_Data_Warning As String = "Archive Data Warning!"
    Public m_sMsg_Update_Night_Counter_Warn As String = "Update Night Counter Warning!"
    Public m_sMsg_Update_Revenue_Tax_Sum_Warn As String = "Update Revenue Tax Summary Warning!"
    ''' <summary>
    ''' Unlike most entries, this text ends in an ellipsis rather than an exclamation mark. Edits
    ''' that normalise punctuation across the list would change how it reads.
    ''' </summary>
    Public m_sMsg_Restarting_Device_Server_and_Clients As String = "Restarting Device Server and Clients ..."
    Public m_sMsg_Could_not_restart_Device_Server As String = "Could not restart Device Server!"
    Public m_sMsg_Two_Way_Room_Type_Open_Cl As String = "Two Way Room Type Open/Close Warning!"
    Public m_sMsg_Two_Way_Tier_Rate_Increas As String = "Two Way Tier Rate Increase/Decrease Warning!"
    Public m_sMsg_Two_Way_New_Groups_Warnin As String = "Two Way New Groups Warning!"
    Public m_sMsg_Two_Way_New_Reservations As String = "Two Way New Reservations Warning!"
    Public m_sMsg_Two_Way_Group_Drops_Warni As String = "Two Way Group Drops Warning!"
    Public m_sMsg_Sending_New_Two_Way_Rates As String = "Sending New Two Way Rates Warning!"
    Public m_sMsg_Expedia_Sync_Warning As String = "Expedia Sync Warning!"
    Public m_sMsg_SynXis_Sync_Warning As String = "SynXis Sync Warning!"
    Public m_sMsg_TravelClick_Sync_Warning As String = "TravelClick Sync Warning!"
    Public m_sMsg_GenaRes_Sync_Warning As String = "GenaRes Sync Warning!"
    Public m_sMsg_InnLink_Sync_Warning As String = "InnLink Sync Warning!"
    Public m_sMsg_WindSurfer_Sync_Warning As String = "WindSurfer Sync Warning!"
    Public m_sMsg_SiteMinder_Sync_Warning As String = "SiteMinder Sync Warning!"
    Public m_sMsg_EZ_Yield_Sync_Warning As String = "EZ_Yield Sync Warning!"
    Public m_sMsg_Pegasus_Sync_Warning As String = "Pegasus Sync Warning!"
    Public m_sMsg_Make_Res_Sync_Warning As String = "Cubilis Sync Warning!"
    Public m_sMsg_InnPoints_Sync_Warning As String = "ReservIT Sync Warning!"
    Public m_sMsg_BelroVan_Sync_Warning As String = "BelroVan Sync Warning!"
    Public m_sMsg_Final_Backup_Failed_Warni As String = "Final Backup Failed Warning!"
    Public m_sMsg_Primary_Post_Night_Audit As String = "Primary Post Night Audit Backup Failed on"
    Public m_sMsg_Purge_Data_Failed_Warning As String = "Purge Data Failed Warning!"
    Public m_sMsg_Group_Resync_Error As String = "Group Resync Error"
    Public m_sMsg_Updating_LORDATIX_GuestInfo As String = "Updating LORDATIX Guest Info"
    Public m_sMsg_Sending_SmithTravel_Info As String = "Sending Smith Travel Info"
    ''' <summary>
    ''' The Italy group pairs each "Exporting ..." progress text with a matching "... Failed!" text.
    ''' Adding a new export step means adding both fields so the two kinds of text stay in step.
    ''' </summary>
    Public m_sMsg_ITALY_EXPORTS As String = "ITALY EXPORTS"
    Public m_sMsg_Performing_Italy_Exports As String = "Performing Italy Exports"
    Public m_sMsg_Italy_Export_Police_Rpt As String = "Exporting Police Report"
    Public m_sMsg_Italy_Export_Police_Rpt_Failed As String = "Italy Police Report Export Failed!"
    Public m_sMsg_Italy_Export_IStat_Rpt As String = "Exporting IStat Report"
    Public m_sMsg_Italy_Export_IStat_Rpt_Failed As String = "IStat Report Export Failed!"
    Public m_sMsg_Italy_Export_General_Ledger_Rpt As String = "Exporting General Ledger Report"
    Public m_sMsg_Italy_Export_General_Ledger_Rpt_Failed As String = "General Ledger Report Export Failed!"
    Public m_sMsg_Italy_Export_Business_Intelligence_Rpt As String = "Exporting Business Intelligence Report"
    Public m_sMsg_Italy_Export_Business_Intelligence_Rpt_Failed As String = "Business Intelligence Report Export Failed!"
    Public m_sMsg_Italy_Create_Electronic_Receipt_Close_File As String = "Closing Electronic Receipts"
    Public m_sMsg_Italy_Create_Electronic_Receipt_Close_File_Failed As String = "Closing Electronic Receipts Failed!"
    Public m_sMsg_MEX_TAX_STAMP As String = "MEXICO TAX STAMP"
    Public m_sMsg_Performing_Mexico_Tax_Stamp As String = "Performing General Summary Digital Receipt Stamp"
    Public m_sMsg_Mex_Tax_Stamp_Failed As String = "Mexico Tax General Summary Digital Receipt Stamp Failed!"
    Public m_sMsg_Italy_Export_xxx_Rpt As String = "Exporting xxx Report"
    Public m_sMsg_Italy_Export_xxx_Rpt_Failed As String = "Italy xxx Report Export Failed!"
    Public m_sMsg_Italy_Invoice_Receipt_reset_failed As String = "Failed to Reset Invoice / Receipt Numbers!"
    Public m_sMsg_has_unsettled_transactions As String = "has unsettled transactions!"
    ''' <summary>
    ''' The export sections at the end follow the same pattern of a heading, a progress line and an
    ''' error line, one field each.
    ''' </summary>
    Public m_sMsg_WORLD_EXPORTS As String = "WORLD HOTELS EXPORTS"
    Public m_sMsg_Performing_World_Exports As String = "Performing World Hotels Exports"
    Public m_sMsg_World_Exports_Error As String = "World Hotels Exports Error!"
    Public m_sMsg_SOFTLAND_EXPORTS As String = "SOFTLAND EXPORTS"
    Public m_sMsg_Performing_SoftLand_Exports As String = "Performing SoftLand Exports"
    Public m_sMsg_SoftLand_Exports_Error As String = "SoftLand Exports Error!"

    ''' <summary>
    ''' Holds the designer-managed component container. Dispose checks it for Nothing before
    ''' disposing it, so a form with no such components shuts down without an exception.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend WithEvents makes these controls reachable from anywhere in the assembly and lets
    ''' methods in this class handle their events with Handles clauses.
    ''' </summary>
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' The progress bars use the standard ProgressBar range, which defaults to 0 through 100.
    ''' Setting Value outside Minimum..Maximum throws ArgumentOutOfRangeException, so any code that
    ''' drives these bars has to clamp its values to that range.
    ''' </summary>
    Friend WithEvents prgArchiveData As System.Windows.Forms.ProgressBar
    Friend WithEvents prgVerifyMatrix As System.Windows.Forms.ProgressBar
    Friend WithEvents prgCCTrans As System.Windows.Forms.ProgressBar
    Friend WithEvents prgUpdAcctTotals As System.Windows.Forms.ProgressBar
    Friend WithEvents prgUpdGuestLedger As System.Windows.Forms.ProgressBar
    Friend WithEvents prgRollOverDate As System.Windows.Forms.ProgressBar

    ''' <summary>
    ''' Declared with the LoadMDIChildEventHandler delegate. RaiseEvent on this event does nothing
    ''' when no handler is attached, so raising it never requires a null check.
    ''' </summary>
    Public Event LoadMDIChild As LoadMDIChildEventHandler

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The order matters: MyBase.New prepares the base form, InitializeComponent creates the
    ''' controls, and only then is the form translated. If translation ran before
    ''' InitializeComponent, it would find none of the controls to act on.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Globals.Translate.TranslateForm(Me)


    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call, not for finalization. The component
        ' container is therefore touched only when its managed objects may still be used.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whether disposing is True or False, so the base form always releases its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
