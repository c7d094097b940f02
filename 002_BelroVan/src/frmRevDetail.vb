' Holds the state and controls of a Windows form that shows revenue-management details. It has
' filter inputs for a GL range, a date range and a status, a C1 TrueDBGrid of detail rows, and
' three Crystal report viewers, each in its own group box. The constructor builds the designer
' controls first, then loads general settings, then loads data, so both loads can rely on every
' control and every report document already existing. Public string fields hold the default
' English text for messages, captions and day-of-week letters.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business
Imports BelroVan.Business.RevMan

Partial Public Class frmRevDetail
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents pbExport As System.Windows.Forms.PictureBox
    Friend WithEvents pbGLTo As System.Windows.Forms.PictureBox
    Friend WithEvents txtGLTo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbGLFrom As System.Windows.Forms.PictureBox
    Friend WithEvents txtGLFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents pbEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbStart As System.Windows.Forms.PictureBox
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents pbProcess_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbRefresh_C As System.Windows.Forms.PictureBox
    Private WithEvents grdRevDetails As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents gbFilter As System.Windows.Forms.GroupBox
    Friend WithEvents gbDetails As System.Windows.Forms.GroupBox
    Friend WithEvents gbCurrentOccupancy As System.Windows.Forms.GroupBox
    Friend WithEvents gbCompetitor As System.Windows.Forms.GroupBox
    Friend WithEvents gbProjectedOccupancy As System.Windows.Forms.GroupBox
    Friend WithEvents crvCompetitor As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents crvCurrentOccupancy As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents crvProjectedOccupancy As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents CtrlMonthCalendar1 As BelroVan.Controls.ctrlMonthCalendar

    Dim mdtRevDetails As DataTable

    Dim dvRevDetails As DataView

    Dim dtGeneralSettings As DataTable

    Dim mdAuditDate As Date
    Dim mdEndDate As Date
    Dim mdStartDate As Date
    Dim mdEndDisplayDate As Date

    Dim miForecastdays As Integer

    Dim miRoomTypeID As Integer
    Dim miBudget As Integer

    Dim wDate As String
    Dim wMinTemp As String
    Dim wMaxTemp As String
    Dim wPrecip As String

    Dim mdtPropertyInfo As DataTable

    Dim miCurrentTab As BelroVan.Business.RevMan.RevenueManagement

    ''' <summary>
    ''' VB runs field initializers right after MyBase.New and before the rest of the constructor, so
    ''' all four report documents are already fetched when LoadGeneralSettings and LoadData run. A
    ''' failure inside ReportFactory.Get would therefore stop the form from being created.
    ''' </summary>
    Dim mcrCORpt As ReportDocument = ReportFactory.Get("RevManCurrentOccupancy", False, False)
    Dim mcrPORpt As ReportDocument = ReportFactory.Get("RevManProjectedOccupancy", False, False)
    Dim mcrCSRpt As ReportDocument = ReportFactory.Get("RevManCompetitors", False, False)
    Dim mrptCompRates As ReportDocument = ReportFactory.Get("CompRatesRep", False, False)

    ''' <summary>
    ''' Starts as True, so any code that checks this flag treats the form as still loading its
    ''' details until something sets it to False.
    ''' </summary>
    Dim mbLoadingDtls As Boolean = True
    ''' <summary>
    ''' These are fixed column indexes, not names. If columns are added to or reordered in the
    ''' detail source, each constant must be updated, or edits and alerts will hit the wrong cells.
    ''' The five alert columns are consecutive, from 53 through 57.
    ''' </summary>
    Const NEWTIEREDIT_COL As Integer = 1
    Const APPLYSTATUSEDIT_COL As Integer = 2
    Const NEW_COL As Integer = 4
    Const PROJECTED_DATE_COL As Integer = 12
    Const ALERTMESSAGE1_COL As Integer = 53
    Const ALERTMESSAGE2_COL As Integer = 54
    Const ALERTMESSAGE3_COL As Integer = 55
    Const ALERTMESSAGE4_COL As Integer = 56
    Const ALERTMESSAGE5_COL As Integer = 57

    Dim enumMthMode As eMonthMode
    Dim mdCalStartDate As Date
    Dim mdCalEndDate As Date
    Dim mdSetStartDate As Date

    ''' <summary>
    ''' Starts as True, so the first pass through any code guarded by it can be told apart from
    ''' later refreshes.
    ''' </summary>
    Dim mblnFirstLoad As Boolean = True

    Dim tbcReportTab As TabControl

    Dim myPageView As CrystalDecisions.Windows.Forms.PageView

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Settings are loaded before data, so values read from the general settings are in place
        ' when LoadData uses them. Swapping these two calls could make the data load read fields
        ' that are not set yet.
        LoadGeneralSettings()
        LoadData()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the designer container only on an explicit dispose. When called from
        ' finalization (disposing False), other managed objects may already be gone, so only the
        ' base class cleanup runs.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' These are public, writable fields rather than constants. Other code can replace the text
    ''' after construction, and each use shows whatever value is current at that moment.
    ''' </summary>
    Public m_sMsg_Cannot_Get_Weather As String = "Cannot obtain weather data at this time."
    Public m_sMsg_Check_Internet As String = "Please check Internet connectivity!"
    ''' <summary>
    ''' Two separate range messages exist, 0 to 9 here and 0 to 100 below, so a validation path must
    ''' choose the message that matches the limit it actually checks.
    ''' </summary>
    Public m_sMsg_Num_Range As String = "The value should be between 0 and 9!"

    Public m_sMsg_New_Tier_Needed As String = "Must enter New Tier to Apply!"

    Public m_sMsg_Num_Range_100 As String = "The value should be between 0 and 100."
    Public m_sMsg_Num_Whole_Only As String = "Please use only whole number values!"

    Public m_sMsg_Caption_Date As String = "Date"
    Public m_sMsg_Caption_New_Tier As String = "New Tier"
    Public m_sMsg_Caption_Est_Occ As String = "Est Occ"
    Public m_sMsg_Caption_New As String = "New"
    Public m_sMsg_Caption_Current As String = "Current"
    Public m_sMsg_Caption_OnTheBooks As String = "OTB"
    Public m_sMsg_Caption_Budget As String = "Budget"
    Public m_sMsg_Caption_Historical As String = "Historical"
    Public m_sMsg_Caption_Competitor As String = "Competitor"
    Public m_sMsg_Caption_Estimated As String = "Estimated"
    Public m_sMsg_Caption_Weather As String = "Weather"

    ''' <summary>
    ''' The letters repeat (S for Sunday and Saturday, T for Tuesday and Thursday), so a letter
    ''' alone cannot identify a weekday. Code must use the date, not this text, to tell days apart.
    ''' </summary>
    Public m_sMsg_SUN_DayOfWeek As String = "S"
    Public m_sMsg_MON_DayOfWeek As String = "M"
    Public m_sMsg_TUE_DayOfWeek As String = "T"
    Public m_sMsg_WED_DayOfWeek As String = "W"
    Public m_sMsg_THU_DayOfWeek As String = "T"
    Public m_sMsg_FRI_DayOfWeek As String = "F"
    Public m_sMsg_SAT_DayOfWeek As String = "S"

    Public m_sMsg_Current_Rooms As String = "Current Rooms"
    Public m_sMsg_Current_Rev As String = "Current Revenue"
    Public m_sMsg_Current_ADR As String = "Current ADR"
    Public m_sMsg_Current_OTB As String = "Current OTB"
    Public m_sMsg_Num_Of_Rooms As String = "# of Rooms"
    Public m_sMsg_ADR As String = "ADR"
    Public m_sMsg_Revenue As String = "Revenue"
    Public m_sMsg_Occ_Per As String = "Occ %"
    Public m_sMsg_Projected_Rooms As String = "Estimated Rooms"
    Public m_sMsg_Projected_Rev As String = "Estimated Revenue"
    Public m_sMsg_Projected_ADR As String = "Estimated ADR"
    Public m_sMsg_Projected_OCC As String = "Estimated Occ"

    Public m_sMsg_0x00052f22_Tier As String = "Tier"
    Public m_sMsg_0xcb364c4e_Competitors_Rates As String = "Competitors Rates"
End Class
