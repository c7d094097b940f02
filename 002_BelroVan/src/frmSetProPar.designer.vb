Partial Class frmSetProPar
    Inherits System.Windows.Forms.Form

    Public m_sMsg_Could_not_load_System_tables As String = "Could not load System Business.Globals.Tables."
    Public m_sMsg_2ND_CODE_FOR_REFUNDS_OVER As String = "2ND CODE FOR REFUNDS OVER "
    Public m_sMsg_AMT As String = "AMT"
    Public m_sMsg_BelroVan_System_Param As String = "BelroVan - System Param"
    Public m_sMsg_Caught_exception As String = "Caught exception: "
    Public m_sMsg_Number_must_be_between_0_and_180 As String = "Number must be between 0 and 180"
    Public m_sMsg_Cannot_update_System_Parameters As String = "Cannot update System Parameters."
    Public m_sMsg_Changing_this_setting_may_cause_time_delay As String = "Changing this setting may cause a time delay during the Night Audit in order to purge these records."
    Public m_sMsg_Please_notify_your_Night_Auditor_of_the_anticipated_delay_which_should_not_exceed_30_minutes As String = "Please notify your Night Auditor of the anticipated delay which should not exceed 30 minutes!"
    Public m_sMsg_0x7ff90910_Could_not_load_System_tables As String = "Could not load System Business.Globals.Tables."
    Public m_sMsg_Please_exit_system_and_re As String = "Please exit system and relaunch the program for this to take effect."
    Public m_sMsg_Please_Logoff As String = "Please Logoff"
    Public m_sMsg_CC_Purge_must_be_Zero_or_between_90_and_365 As String = "CC Purge must be between 90 and 365"
    Public m_sMsg_DL_Purge_must_be_Zero_or_between_30_and_365 As String = "DL Purge must be between 30 and 365"
    Public m_sMsg_CC_Purge_must_be_Zero_or_between_1_and_365 As String = "CC Purge must be between 1 and 365"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cboDateWeek As System.Windows.Forms.ComboBox
    Friend WithEvents txtParamINTL As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtParamCancel As BelroVan.Controls.DataColumnBox
    Friend WithEvents cboFinancialComparison As System.Windows.Forms.ComboBox
    Friend WithEvents cboFinancialBudget As System.Windows.Forms.ComboBox
    Friend WithEvents cboFinancialPeriods As System.Windows.Forms.ComboBox
    Friend WithEvents cboFinancialCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents lblFinancialBudget As System.Windows.Forms.Label
    Friend WithEvents cboModulesOwner As System.Windows.Forms.ComboBox
    Friend WithEvents cboModulesRM As System.Windows.Forms.ComboBox
    Friend WithEvents txtGuestFree As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtGuest1st As BelroVan.Controls.DataColumnBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cboDateFormat As System.Windows.Forms.ComboBox
    Friend WithEvents cboTimeFormat As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents cbSat As System.Windows.Forms.CheckBox
    Friend WithEvents cbFri As System.Windows.Forms.CheckBox
    Friend WithEvents cbThurs As System.Windows.Forms.CheckBox
    Friend WithEvents cbWed As System.Windows.Forms.CheckBox
    Friend WithEvents cbTues As System.Windows.Forms.CheckBox
    Friend WithEvents cbMon As System.Windows.Forms.CheckBox
    Friend WithEvents cbSun As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboForfietType As System.Windows.Forms.ComboBox
    Friend WithEvents cboRedeemCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboForfietCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboPostRmTax As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents chkReqAddr1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkReqPhone As System.Windows.Forms.CheckBox
    Friend WithEvents chkReqZip As System.Windows.Forms.CheckBox
    Friend WithEvents chkReqCity As System.Windows.Forms.CheckBox
    Friend WithEvents chkReqState As System.Windows.Forms.CheckBox
    Friend WithEvents chkReqAddr2 As System.Windows.Forms.CheckBox
    Friend WithEvents cboAllocDropCode As System.Windows.Forms.ComboBox
    Friend WithEvents txtAllocDropDays As BelroVan.Controls.DataColumnBox
    Friend WithEvents cboDfltLang As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cboOrderRoomsByLeast As System.Windows.Forms.ComboBox
    Friend WithEvents txtParamOrderRmDays As BelroVan.Controls.DataColumnBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cboSuppressMtdYtd As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboVarFmt As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCorpRepActive As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtCorpRepURL As BelroVan.Controls.DataColumnBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtAutoUpgradeURL As BelroVan.Controls.DataColumnBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtDaysToPurgeCC As BelroVan.Controls.DataColumnBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cboFinancialCurrencyCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblResAlterGrpAlloc As System.Windows.Forms.Label
    Friend WithEvents cboResAlterGrpAlloc As System.Windows.Forms.ComboBox
    Friend WithEvents txtDaysToPurgeDL As BelroVan.Controls.DataColumnBox
    Friend WithEvents LblAutoLoggOff As System.Windows.Forms.Label
    Friend WithEvents txtParamAuto As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtCheckoutTime As BelroVan.Controls.DataColumnBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cboForecastComparisons As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cboPurgeReservationYears As System.Windows.Forms.ComboBox
    Friend WithEvents cboPurgeFinancialYears As System.Windows.Forms.ComboBox
    Friend WithEvents cbPrintCompanyOnGuestForms As System.Windows.Forms.CheckBox
    Friend WithEvents cboPaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents LblPaperSize As System.Windows.Forms.Label
    Friend WithEvents txtReportsCurrencySymbol As BelroVan.Controls.DataColumnBox
    Friend WithEvents chkEmailReq4DirectCheckIn As System.Windows.Forms.CheckBox
    Friend WithEvents chkSupressFolioCodeClerk As System.Windows.Forms.CheckBox
    Friend WithEvents lblSupressFolioCodeClerk As System.Windows.Forms.Label
    Friend WithEvents btnItalySetup As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents cbAllowNewCLFromFrontOffice As System.Windows.Forms.CheckBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtMCI_Cutoff As BelroVan.Controls.DataColumnBox
    Friend WithEvents lblMCICutoff As System.Windows.Forms.Label

    Private mdsSystemParam As New System.Data.DataSet()
    Private mdsAccountingCodes As New System.Data.DataSet()
    Private mdsPaperSizes As New System.Data.DataSet()
    Private marrCurrency As System.Collections.ArrayList
    Private marrCurrencyCode As System.Collections.ArrayList
    Private marrForfeitCode As System.Collections.ArrayList
    Private marrAcctCode As System.Collections.ArrayList
    Private marrLanguages As System.Collections.ArrayList
    Private marrPaperSizes As System.Collections.ArrayList
    Private m_bFormHasFocus As Boolean
    Private Const m_CONTROLCOUNT As Integer = 65
    Private m_lCtrlsModified(m_CONTROLCOUNT) As Boolean
    Private m_bLoaded As Boolean
    Private m_bDataValid As Boolean = True
    Private bIsLoading As Boolean = False
    Private isItalyLocal As Boolean = False
    Private isMexicoLocal As Boolean = False
    Private isFranceLocal As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
