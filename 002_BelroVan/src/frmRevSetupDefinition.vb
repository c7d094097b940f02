' Defines the state shared by one part of a Windows Form: public text fields for validation
' messages, column captions and grid cell values, a private DataTable for each settings area, row
' counters, and the controls declared WithEvents. The constructor builds the controls through
' InitializeComponent, and Dispose releases the component container before the base form cleans
' up. The text fields are set by their initializers before the constructor body runs, so they
' already hold their default English text when InitializeComponent runs.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports C1.Win.C1TrueDBGrid
Imports System

Imports BelroVan.Data
Imports BelroVan.Shared.Contracts
Imports Autofac
Imports BelroVan.Container
Imports BelroVan.Business.Utilities
Imports BelroVan.Business.Controller

Partial Public Class frmRevSetupDefinition
    Inherits System.Windows.Forms.Form

#Region "Declarations...."

	''' <summary>
	''' These are public instance fields, not constants, so any code holding a reference to the form
	''' can overwrite a message after construction, and the new text applies from then on.
	''' </summary>
	Public m_sMsg_From_To_Reqd As String = "Comp Rate From/To are required!"
	Public m_sMsg_Caught_Exp As String = "Caught exception"
	Public m_sMsg_Data_Entry_Error As String = "Data entry error"
	Public m_sMsg_From_Not_Less As String = "Comp Rate From must be less than Comp Rate To!"
	Public m_sMsg_Start_Before_End As String = "Start date must be less than end date."
	Public m_sMsg_Date_In_Use As String = "Date already in use."
	Public m_sMsg_Enter_Start_Hi_Occ As String = "Please enter Start Date for High Occupancy Alerts"
	Public m_sMsg_End_After_Start As String = "End date must be greater than start date."
	Public m_sMsg_Enter_End_Hi_Occ As String = "Please enter End Date for High Occupancy Alerts"
	Public m_sMsg_Value_1to100 As String = "The value should be between 1 and 100."
	Public m_sMsg_Only_Decimals As String = "Only Decimal Values"
	Public m_sMsg_Only_Dates As String = "Only dates allowed"
	''' <summary>
	''' The message texts describe the rules being enforced: rate From below To, start date before
	''' end date, values within 1 to 100 or 2 to 9, and no duplicate competitor, priority or rate
	''' level in a record.
	''' </summary>
	Public m_sMsg_Only_Unselected_Rates As String = "Please select a rate level that is not selected already for this record."
	Public m_sMsg_Nts_2to9 As String = "Change #Nights to be 2-9."
	Public m_sMsg_Val_2to9 As String = "The value should be between 2 and 9."
	Public m_sMsg_Only_Ints As String = "Only Integer Values"
	Public m_sMsg_Comp_Allowed_Once As String = "Competitor Allowed only once."
	Public m_sMsg_Priority_Allowed_Once As String = "Comparative Priority Allowed only once. Change Priority"
	Public m_sMsg_For_Val_120to360 As String = "Forecast value between 120 to 360"
	Public m_sMsg_Val_Numeric As String = "Value should be Numeric"
	Public m_sMsg_BtoH_Allowed As String = "Only B-H allowed"
	Public m_sMsg_Select_Dates_First_Hi As String = "Please enter Start & End Date before adding new High Occ Alerts record"
	Public m_sMsg_Select_Weekday_Occ_First_Hi As String = "Please enter Occ% Weekday before adding new High Occ Alerts record"
	Public m_sMsg_Select_Weekend_Occ_First_Hi As String = "Please enter Occ% Weekend before adding new High Occ Alerts record"
	Public m_sMsg_Max_Comps_Allowed As String = "You have reached the maximum allowed competitors."
	Public m_sMsg_Enter_CompID As String = "Please enter the Competitor ID before adding new record"
	Public m_sMsg_Connecting_To As String = "Connecting to"
	Public m_sMsg_Hi_Grtr_Med As String = "High Occupancy Level should be greater than Medium"
	Public m_sMsg_Int_Grtr_Zero As String = "Only Integer greater than 0 Values"

	''' <summary>
	''' Short caption words that are combined into grid column headers, for example Start, End, Occ
	''' % and Weekday for the high occupancy grid.
	''' </summary>
	Public m_sMsg_Connecting As String = "Connecting"
	Public m_sMsg_Error As String = "Error"
	Public m_sMsg_Caption_Start As String = "Start"
	Public m_sMsg_Caption_End As String = "End"
	Public m_sMsg_Caption_Occ As String = "Occ %"
	Public m_sMsg_Caption_Weekday As String = "Weekday"
	Public m_sMsg_Caption_Weekend As String = "Weekend"
	Public m_sMsg_Caption_Within As String = "Within"
	Public m_sMsg_Caption_NumofDays As String = "# Days"
	Public m_sMsg_Caption_Change As String = "Change"
	Public m_sMsg_Caption_Competitor As String = "Competitor"
	Public m_sMsg_Caption_ID As String = "Id"
	Public m_sMsg_Caption_Include_In As String = "Include In"
	Public m_sMsg_Caption_Rate_Offset As String = "Comp Rate"
	Public m_sMsg_Caption_From As String = "From"
	Public m_sMsg_Caption_To As String = "To"
	Public m_sMsg_Caption_Comparative As String = "Comparative"
	Public m_sMsg_Caption_Priority As String = "Priority"
	Public m_sMsg_Caption_Rate_NA As String = "Rate N/A"
	Public m_sMsg_Caption_Alert As String = "Alert"
	Public m_sMsg_Caption_Currency As String = "Currency"
	Public m_sMsg_Caption_AllOr As String = "All or"
	Public m_sMsg_Caption_Rate As String = "Rate"
	Public m_sMsg_Caption_One As String = "One"
	Public m_sMsg_Caption_Tier As String = "Tier"
	Public m_sMsg_Caption_Status As String = "Status"
	Public m_sMsg_Caption_Nights As String = "Nights"
	Public m_sMsg_Caption_OTB As String = "OTB"
	Public m_sMsg_Caption_Estimated As String = "Estimated"
	Public m_sMsg_Caption_Occ_Level As String = "Occ Level"
	''' <summary>
	''' Display values for grid cells. Any comparison against cell text must use these fields rather
	''' than literals, so that it still matches if the texts are replaced.
	''' </summary>
	Public m_sMsg_Grid_Val_Yes As String = "YES"
	Public m_sMsg_Grid_Val_No As String = "NO"
	Public m_sMsg_Grid_Val_Low As String = "LOW"
	Public m_sMsg_Grid_Val_Med As String = "MED"
	Public m_sMsg_Grid_Val_Hi As String = "HI"
	Public m_sMsg_Grid_Val_All As String = "All"
	Public m_sMsg_Grid_Val_One As String = "One"
	Public m_sMsg_Grid_Val_None As String = "None"
	Public m_sMsg_Grid_Val_MLOS As String = "MLOS"
	Public m_sMsg_Grid_Val_Soft As String = "Soft Close"
	Public m_sMsg_Grid_Val_Scan As String = "Scan"
	Public m_sMsg_Grid_Val_Base As String = "Base"

	''' <summary>
	''' Each table is created empty when the form is constructed, so it is never Nothing, and it has
	''' no columns until a schema or data is loaded into it.
	''' </summary>
	Dim dtHighOccAlerts As New DataTable
	Dim dtPacingThresholdAlerts As New DataTable
	Dim dtCompetitors As New DataTable
	Dim dtRateLevelTiering As New DataTable
	Dim dtRoomType As New DataTable
	Dim dtGeneralSettings As New DataTable

	''' <summary>
	''' Both counters start at 0. Nothing in this part of the class changes them.
	''' </summary>
	Dim grdHighOccAlertsRow As Integer
	Dim grdHighOccAlertsRowCount As Integer
	''' <summary>
	''' Unlike the tables, this list is not created here and stays Nothing until it is assigned, so
	''' it must be checked before use.
	''' </summary>
	Dim marrHotels As ArrayList

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These control fields are Nothing until InitializeComponent assigns them. Because they are
    ''' declared WithEvents, assigning a new control detaches any Handles-bound event handlers from
    ''' the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents cboReport As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents gbSetup As System.Windows.Forms.GroupBox
    Friend WithEvents gbHighOccAlerts As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The grid fields are Private, unlike the Friend group boxes, so other types in the assembly
    ''' cannot reach the grids directly.
    ''' </summary>
    Private WithEvents grdHighOccAlerts As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents gbGeneralSettings As System.Windows.Forms.GroupBox
    Friend WithEvents gbRateLevelTiering As System.Windows.Forms.GroupBox
    Private WithEvents grdRateLevelTiering As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents gbCompetitors As System.Windows.Forms.GroupBox
    Private WithEvents grdCompetitors As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents gbPacingThresholdAlerts As System.Windows.Forms.GroupBox
    Private WithEvents grdPacingThresholdAlerts As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    ''' <summary>
    ''' InitializeComponent must run before any control field is read, or that read returns Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components is released only on an explicit Dispose call. When disposing is False, this
        ' block is skipped and managed objects are left alone. The Nothing check covers a form
        ' that never created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own handle and resources are released
        ' whatever value disposing has.
        MyBase.Dispose(disposing)
    End Sub

End Class
