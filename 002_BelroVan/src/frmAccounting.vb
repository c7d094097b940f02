' Declares the controls and private state of an accounting form built on Windows Forms. Every
' control is held WithEvents, so event handlers in other parts of this partial class can attach to
' it with Handles clauses. The fields after the region keep state between those handlers: filter
' settings, references to two child forms, the current side and sub panels, and report options.
' Each field starts at its type's default until code assigns it. Two public events, CloseMDIChild
' and SelectSearchID, let code outside the form subscribe with AddHandler or Handles.
Imports ElectronicLocks.Common
Imports BelroVan.Business

Imports BelroVan.Controls
Partial Public Class frmAccounting
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public, unlike the four Friend panels that follow, so code outside this assembly can also
    ''' reach it.
    ''' </summary>
    <System.CLSCompliant(False)> Public WithEvents grpAccMain As System.Windows.Forms.Panel
    ''' <summary>
    ''' A name that begins with an underscore is not CLS-compliant, and the attribute on each of
    ''' these members marks it as such so CLS checking does not flag it.
    ''' </summary>
    <System.CLSCompliant(False)> Friend WithEvents _fraSubMenAcc_TraAge As System.Windows.Forms.Panel
    <System.CLSCompliant(False)> Friend WithEvents _fraSubMenAcc_NigAud As System.Windows.Forms.Panel
    <System.CLSCompliant(False)> Friend WithEvents _fraSubMenAcc_OwnSta As System.Windows.Forms.Panel
    <System.CLSCompliant(False)> Friend WithEvents _fraSubMenAcc_CitLed As System.Windows.Forms.Panel
    ''' <summary>
    ''' This is the only underscore-named panel declared Public, so its non-CLS-compliant name is
    ''' visible outside the assembly. That is where the attribute matters most.
    ''' </summary>
    <System.CLSCompliant(False)> Public WithEvents _fraSubMenAcc_NigAud1 As System.Windows.Forms.Panel
    Public WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' btnCitLed, btnTraAge, btnOwnSta and btnNigAud each have a counterpart with a _B suffix.
    ''' btnHelp_B and btnClose_B have no unsuffixed partner.
    ''' </summary>
    Public WithEvents btnCitLed As System.Windows.Forms.PictureBox
    Public WithEvents btnCitLed_B As System.Windows.Forms.PictureBox
    Public WithEvents btnTraAge As System.Windows.Forms.PictureBox
    Public WithEvents btnOwnSta As System.Windows.Forms.PictureBox
    Public WithEvents btnNigAud As System.Windows.Forms.PictureBox
    Public WithEvents btnOwnSta_B As System.Windows.Forms.PictureBox
    Public WithEvents btnTraAge_B As System.Windows.Forms.PictureBox
    Public WithEvents btnHelp_B As System.Windows.Forms.PictureBox
    Public WithEvents btnNigAud_B As System.Windows.Forms.PictureBox
    Public WithEvents btnClose_B As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Each tab picture box here has a _G counterpart. Where a tab name ends in _Owner or _TraAge,
    ''' the _G sits before that ending (tabHis_Owner pairs with tabHis_G_Owner). Renaming one of a
    ''' pair without the other breaks that pattern.
    ''' </summary>
    Public WithEvents tabCitLed As System.Windows.Forms.PictureBox
    Public WithEvents tabAccDet As System.Windows.Forms.PictureBox
    Public WithEvents tabPay As System.Windows.Forms.PictureBox
    Public WithEvents tabCitLed_G As System.Windows.Forms.PictureBox
    Public WithEvents tabAccDet_G As System.Windows.Forms.PictureBox
    Public WithEvents tabPay_G As System.Windows.Forms.PictureBox
    Public WithEvents tabOwner As System.Windows.Forms.PictureBox
    Public WithEvents tabAccDet_Owner As System.Windows.Forms.PictureBox
    Public WithEvents tabHis_Owner As System.Windows.Forms.PictureBox
    Public WithEvents tabHis_G_Owner As System.Windows.Forms.PictureBox
    Public WithEvents tabAccDet_G_Owner As System.Windows.Forms.PictureBox
    Public WithEvents tabOwner_G As System.Windows.Forms.PictureBox
    Public WithEvents tabAccDet_TraAge As System.Windows.Forms.PictureBox
    Public WithEvents tabTraAge As System.Windows.Forms.PictureBox
    Public WithEvents tabHis_TraAge As System.Windows.Forms.PictureBox
    Public WithEvents tabHis_G_TraAge As System.Windows.Forms.PictureBox
    Public WithEvents tabAccDet_G_TraAge As System.Windows.Forms.PictureBox
    Public WithEvents tabTraAge_G As System.Windows.Forms.PictureBox
    Public WithEvents tabNigAud As System.Windows.Forms.PictureBox
    Public WithEvents tabNigAud_G As System.Windows.Forms.PictureBox
    Public WithEvents tabRepRep_NA_G As System.Windows.Forms.PictureBox
    Public WithEvents tabNigAud1_G As System.Windows.Forms.PictureBox
    Public WithEvents tabDefRep_NA_G As System.Windows.Forms.PictureBox
    Public WithEvents tabRepRep_NA As System.Windows.Forms.PictureBox
    Public WithEvents tabDefRep_NA As System.Windows.Forms.PictureBox
    Public WithEvents tabNigAud1 As System.Windows.Forms.PictureBox
    Public WithEvents tabPayLisHis As System.Windows.Forms.PictureBox
    Public WithEvents tabInvLisHis As System.Windows.Forms.PictureBox
    Public WithEvents tabInvLisHis_G As System.Windows.Forms.PictureBox
    Public WithEvents tabPayLisHis_G As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Each Panel is followed by Buttons that share its prefix, for example mnuSubAcc_ after
    ''' SubCLAcc and mnuTA_ after SubTraAgeMenu.
    ''' </summary>
    Public WithEvents SubCLAcc As System.Windows.Forms.Panel
    Public WithEvents mnuSubAcc_TraLog As System.Windows.Forms.Button
    Public WithEvents mnuSubAcc_Membil As System.Windows.Forms.Button
    Public WithEvents mnuSubAcc_OveCre As System.Windows.Forms.Button
    Public WithEvents mnuSubAcc_AgiRep As System.Windows.Forms.Button
    Public WithEvents mnuSubAcc_PriSta As System.Windows.Forms.Button
    Public WithEvents mnuSubAcc_PriInv As System.Windows.Forms.Button
    Public WithEvents mnuSubAcc_AccLis As System.Windows.Forms.Button
    Public WithEvents SubTraAgeMenu As System.Windows.Forms.Panel
    Public WithEvents mnuTa_TraLog As System.Windows.Forms.Button
    Public WithEvents mnuTA_setup As System.Windows.Forms.Button
    Public WithEvents mnuTA_worksheet As System.Windows.Forms.Button
    Public WithEvents mnuTA_VoiChe As System.Windows.Forms.Button
    Public WithEvents mnuTA_ComPay As System.Windows.Forms.Button
    Public WithEvents mnuTA_Listing As System.Windows.Forms.Button
    Public WithEvents SubOwnStaMenu As System.Windows.Forms.Panel
    Public WithEvents mnuOwnSta_Setup As System.Windows.Forms.Button
    Public WithEvents mnuOwnSta_Worksheet As System.Windows.Forms.Button
    Public WithEvents mnuVoiChe_VoiChe As System.Windows.Forms.Button
    Public WithEvents mnuOwnSta_OwnPay As System.Windows.Forms.Button
    Public WithEvents mnuOwnRev_OwnRev As System.Windows.Forms.Button
    Public WithEvents mnuOwnSta_ownLis As System.Windows.Forms.Button
    Public WithEvents mnuOwnSta_PosCha As System.Windows.Forms.Button
    Public WithEvents mnuOwnSta_TraLog As System.Windows.Forms.Button
    ''' <summary>
    ''' The panels named side... and sub... are all of type Panel, so the sideMenu and subMenu
    ''' fields below can refer to any one of them.
    ''' </summary>
    Public WithEvents sideCLHisPayLis As System.Windows.Forms.Panel
    Public WithEvents sideHisPayRepInv As System.Windows.Forms.Button
    Public WithEvents sideHisPayUnapplyChk As System.Windows.Forms.Button
    Public WithEvents sideCLPayment As System.Windows.Forms.Panel
    Public WithEvents sidePayVoiPay As System.Windows.Forms.Button
    Public WithEvents sideCLPriInv As System.Windows.Forms.Panel
    Public WithEvents sidePriInvClose As System.Windows.Forms.Button
    Public WithEvents sidePriInvModFol As System.Windows.Forms.Button
    Public WithEvents sidePriInvTraFol As System.Windows.Forms.Button
    Public WithEvents sideNothing As System.Windows.Forms.Panel
    Public WithEvents sideItaly As System.Windows.Forms.Panel
    Public WithEvents sideCLHisInvLis As System.Windows.Forms.Panel
    Public WithEvents sideHisLisRepInv As System.Windows.Forms.Button
    Public WithEvents sideCLAccDet As System.Windows.Forms.Panel
    Public WithEvents sideAccDet As System.Windows.Forms.Panel
    Public WithEvents sideAccDetRepInv As System.Windows.Forms.Button
    Public WithEvents subCasDet As System.Windows.Forms.Panel
    Public WithEvents btnCasDetClose As System.Windows.Forms.Button
    Public WithEvents btnCasDetCheckOut As System.Windows.Forms.Button
    Public WithEvents btnCasDetPreview As System.Windows.Forms.Button
    Public WithEvents btnCasDetPost As System.Windows.Forms.Button
    Public WithEvents btnCasDetRedeem As System.Windows.Forms.Button
    Public WithEvents btnCasDetSplit As System.Windows.Forms.Button
    Public WithEvents btnCasDetVoid As System.Windows.Forms.Button
    Public WithEvents SubResEdit As System.Windows.Forms.Panel
    Public WithEvents btnResClose As System.Windows.Forms.Button
    Public WithEvents btnResCanRes As System.Windows.Forms.Button
    Public WithEvents btnResCheckIn As System.Windows.Forms.Button
    Public WithEvents SubNigAudMenu As System.Windows.Forms.Panel
    Public WithEvents lblSysdate As System.Windows.Forms.Label
    Public WithEvents lblUser As System.Windows.Forms.Label
    Public WithEvents btnReprintInv As System.Windows.Forms.Button
    Public WithEvents btnUnapplyInv As System.Windows.Forms.Button
    Public WithEvents btnCLSearch As System.Windows.Forms.Button
    Public WithEvents lblCS As System.Windows.Forms.Label
    Public WithEvents mnuTA_ComAging As System.Windows.Forms.Button
    Public WithEvents pbLogo As System.Windows.Forms.PictureBox
    Public WithEvents PbVMOnline As System.Windows.Forms.PictureBox
    Public WithEvents mnuTA_Reconcile As System.Windows.Forms.Button
    Public WithEvents sidePriInvSetup As System.Windows.Forms.Button
    Public WithEvents sideClose As System.Windows.Forms.Panel
    Public WithEvents btnSideOwnPayTra As System.Windows.Forms.Button
    Public WithEvents btnSideClose As System.Windows.Forms.Button
    Public WithEvents btnPoliceCSV As System.Windows.Forms.Button
    Public WithEvents btnIStatExport As System.Windows.Forms.Button
    Public WithEvents btnTouristTaxExport As System.Windows.Forms.Button
    Public WithEvents btnGLExport As System.Windows.Forms.Button
    Public WithEvents btnBIExport As System.Windows.Forms.Button
    Public WithEvents pbOnCall As PictureBox
    Public WithEvents lblGuestRequestsPending As Label


#End Region

    ''' <summary>
    ''' Starts at 0 until code assigns it, so 0 is what a read sees before the first assignment.
    ''' </summary>
    Private miLastOption As Integer
    ''' <summary>
    ''' The m_CAS fields form one group. The Booleans start False, the two IDs start at 0, and
    ''' m_CASFrom and m_CASTo start at Date.MinValue (1/1/0001) until set. A range read before
    ''' assignment therefore runs from that date to that same date.
    ''' </summary>
    Private m_bCASApplyFilters As Boolean
    Private m_CASPostingCodeID As Integer
    Private m_CASPostingTypeID As Integer
    Private m_CASFrom As Date
    Private m_CASTo As Date
    Private m_CASIsCheckout As Boolean
    ''' <summary>
    ''' Starts False until code sets it.
    ''' </summary>
    Private m_bIsHouseAcct As Boolean

    ''' <summary>
    ''' Both child form references are Nothing until assigned, so any use of them must come after
    ''' assignment or check for Nothing first.
    ''' </summary>
    Private frmChild_Res As frmFroRes
    Private frmChild_CashDtl As frmFroCasDet
    ''' <summary>
    ''' Boolean flag that starts False.
    ''' </summary>
    Private bYeapGo As Boolean
    ''' <summary>
    ''' Holds a modMain.Acc_Btn value, which starts at that type's default.
    ''' </summary>
    Private mintBtn As modMain.Acc_Btn
    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can attach to events through these two
    ''' fields. Events raised by the referenced panels reach only handlers on the declared controls
    ''' above.
    ''' </summary>
    Private sideMenu As System.Windows.Forms.Panel
    Private subMenu As System.Windows.Forms.Panel
    ''' <summary>
    ''' Holds a modMain.Accounting value, which starts at that type's default until code records
    ''' one.
    ''' </summary>
    Private LastChildForm As modMain.Accounting
    ''' <summary>
    ''' Report settings: the print-mode and refresh flags start False, m_ReportDate starts at
    ''' Date.MinValue, and m_eReportType starts at its type's default.
    ''' </summary>
    Private m_bReportPrintMode As Boolean
    Private m_ReportDate As Date
    Private m_bRefreshReport As Boolean
    ''' <summary>
    ''' Starts at Date.MinValue, like the other Date fields, until assigned.
    ''' </summary>
    Private maDate As Date
    ''' <summary>
    ''' Invoice number, language ID and owner room ID all start at 0. Any code that treats 0 as "not
    ''' chosen" relies on these defaults.
    ''' </summary>
    Private m_InvoiceToPrint As Integer
    Private m_LanguageID As Integer
    Private m_OwnerRoomID As Integer
    Private m_eReportType As eNAReport

    ''' <summary>
    ''' Public event typed by CloseMDIChildEventHandler, so its arguments follow that delegate's
    ''' signature. It reaches only handlers attached before RaiseEvent runs.
    ''' </summary>
    Public Event CloseMDIChild As CloseMDIChildEventHandler

    ''' <summary>
    ''' Public event typed by SelectSearchIDEventHandler. As with CloseMDIChild, if no handler is
    ''' attached when it is raised, the RaiseEvent call does nothing.
    ''' </summary>
    Public Event SelectSearchID As SelectSearchIDEventHandler

End Class
