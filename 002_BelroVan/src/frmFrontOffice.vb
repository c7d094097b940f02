' Declares the state held by the frmFrontOffice window, which is a Windows Forms Form: one field
' per report form it can hold, values describing a reservation or wait-list entry and a guest's
' confirmation details, the panels, buttons, pictures and labels that make up its menus, and
' filter settings for a cashiering view. Because the class is Partial, every field here belongs to
' the single frmFrontOffice type and is visible to code in all of its parts. No field is given an
' initializer, so each starts at its type's default until something assigns it.
#Region " Imports "

Imports BelroVan.Components.Discount
Imports System.Data.SqlClient
Imports Elsara.Screens
Imports ElectronicLocks.Common
Imports BelroVan.Components.RoomControlLock
Imports BelroVan.PropertyInterface
Imports BelroVan.Components.CreditCard
Imports BelroVan.Components.CreditCardPayments
Imports BelroVan.Components.PaymentMethod

#End Region

Partial Public Class frmFrontOffice
    Inherits System.Windows.Forms.Form

#Region " Dim "

    'Reservation Forms

    'Group Forms

    'Cashiering

    'Guest Account

    'Room Rack

    'Supervisor Tabs

    'Reports
    Private frmSupRpt As frmSupRepResOper
    ''' <summary>
    ''' Each report field holds one form reference, so at most one instance per report type can be
    ''' kept here at a time; each reads as Nothing until a form is assigned, so reads must allow for
    ''' that.
    ''' </summary>
    Private frmSupRpt2 As frmSupRepResRateOver
    Private frmSupRpt3 As frmSupRepMarArr
    Private frmSupRpt4 As frmSupForOcc
    Private frmSupRpt5 As frmSupRepYldMgt
    Private frmSupRpt6 As frmSupAdvDelDep
    Private frmSupRpt7 As frmSupRoomHistPD
    Private frmSupRpt9 As frmSupActRep
    Private frmSupRpt10 As frmSupAdvSellout

    ''' <summary>
    ''' This second group of report forms follows the same pattern: one reference per form type,
    ''' Nothing until assigned, and the type of each field limits what it can hold to that one form
    ''' class.
    ''' </summary>
    Private frmRepArrivals As frmFroRepArr
    Private frmRepDepartures As frmFroRepDep
    Private frmRepPackages As frmFroRepPac
    Private frmRepInHs As frmRepInHouse
    Private frmRepOverLimit As frmRepOCLR
    Private frmRepTwoWeekFC As frmFroRepTWFC
    Private frmRepAirSched As frmFroRepAirport
    Private frmRepActivity As frmFroRepActivity
    Private frmRepGroRoo As frmFroRepGroRoo
    Private frmRepGroRooLabel As frmFroRepGroRooLabel

    'Operator Transact

    'Group Changes

    'PBX

    'Used for Wait List Form, to know if the form was added from search or main waiting Form
    Private bNewRes As Boolean

    ''' <summary>
    ''' These fields start at their defaults: Integer IDs at zero, Booleans at False and Dates at
    ''' the default Date value. A reader cannot tell an unset ID from an ID whose value is zero.
    ''' </summary>
    Private miResWaitListID As Integer
    Private mdBeginDate As Date
    Private mdEndDate As Date
    Private miRoomTypeID As Integer
    Private miRoomID As Integer
    Private mbReadOnly As Boolean
    ''' <summary>
    ''' A String field with no initializer is Nothing, not an empty string, so string operations on
    ''' it need a Nothing check until it has been assigned.
    ''' </summary>
    Private mstrPrior2CashDetail As String
    Private mbRefreshReport As Boolean
    ''' <summary>
    ''' ArrDateIni and ArrDateEnd are independent Date fields; nothing in their declaration ties
    ''' them to each other, so any ordering between the two is not enforced here.
    ''' </summary>
    Private ArrDateIni As Date
    Private ArrDateEnd As Date
    Private iGroID As Integer

    '**Guest Confirm**
    Private msFName As String
    ''' <summary>
    ''' The guest detail strings all begin as Nothing, so any code that copies them into another
    ''' form or a query has to handle the unassigned case.
    ''' </summary>
    Private msLName As String
    Private msAddr1 As String
    Private msAddr2 As String
    Private msCity As String
    Private msState As String
    Private msZip As String
    Private msPhone As String
    Private msEmail As String
    ''' <summary>
    ''' These Integer IDs default to zero, so a zero value cannot be told apart from an ID that was
    ''' never set.
    ''' </summary>
    Private miCountryID As Integer
    Private miMarketSegmentID As Integer
    Private miReferralCodeID As Integer
    Private miReasonCodeID As Integer
    Private miPaymentMethodID As Integer
    Private miGuestHistoryID As Integer
    Private miPhoneTypeID As Integer
    ''' <summary>
    ''' mbWalkIn starts as False until it is assigned.
    ''' </summary>
    Private mbWalkIn As Boolean
    ''' <summary>
    ''' mdBirthDate starts at the default Date value rather than an empty value, so an unset birth
    ''' date still reads as a real date.
    ''' </summary>
    Private mdBirthDate As Date
    Private msDriversLicense As String
    Private msDriversLicenseState As String
    ''' <summary>
    ''' These two controls are declared Friend WithEvents like the designer fields, so methods can
    ''' attach to their events with Handles clauses. Assigning a new instance to either field moves
    ''' those handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents lblGuestRequestsPending As Label
    Friend WithEvents btnSupGueReq As Button
#End Region

#Region " Components Designer Generated Code "
    ''' <summary>
    ''' This holds the IContainer for the form's components; it is Nothing until something assigns
    ''' it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Each panel field is declared WithEvents, so its events can be bound with Handles clauses.
    ''' Reassigning one of these fields moves those handlers to the new panel object.
    ''' </summary>
    Friend WithEvents mnuRes As System.Windows.Forms.Panel
    Friend WithEvents mnuGro As System.Windows.Forms.Panel
    Friend WithEvents cmdRate As System.Windows.Forms.Button
    Friend WithEvents mnuSup As System.Windows.Forms.Panel
    Friend WithEvents mnuRoo As System.Windows.Forms.Panel
    Friend WithEvents mnuUti As System.Windows.Forms.Panel
    Friend WithEvents mnuRep As System.Windows.Forms.Panel
    Friend WithEvents mnuPBX As System.Windows.Forms.Panel
    Friend WithEvents mnuCas As System.Windows.Forms.Panel
    Friend WithEvents SubPanel As System.Windows.Forms.Panel
    Friend WithEvents SubRes As System.Windows.Forms.Panel
    Friend WithEvents cmdChart As System.Windows.Forms.Button
    Friend WithEvents cmdAvail As System.Windows.Forms.Button
    Friend WithEvents btnResSea As System.Windows.Forms.Button
    Friend WithEvents SubResSea As System.Windows.Forms.Panel
    Friend WithEvents btnRes As System.Windows.Forms.Button
    Friend WithEvents btnSubClose As System.Windows.Forms.Button
    Friend WithEvents subClose As System.Windows.Forms.Panel
    Friend WithEvents SubGro As System.Windows.Forms.Panel
    Friend WithEvents SubSup As System.Windows.Forms.Panel
    Friend WithEvents SubRep As System.Windows.Forms.Panel
    Friend WithEvents SubCas As System.Windows.Forms.Panel
    Friend WithEvents SubUti As System.Windows.Forms.Panel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents cmdWait As System.Windows.Forms.Button
    Friend WithEvents cmdReg As System.Windows.Forms.Button
    Friend WithEvents cmdRegrets As System.Windows.Forms.Button
    Friend WithEvents SubResWai As System.Windows.Forms.Panel
    Friend WithEvents cmdClose_Wai As System.Windows.Forms.Button
    Friend WithEvents cmdAddWai As System.Windows.Forms.Button
    Friend WithEvents btnGroHot As System.Windows.Forms.Button
    Friend WithEvents btnGroAva As System.Windows.Forms.Button
    Friend WithEvents btnGroSea As System.Windows.Forms.Button
    Friend WithEvents subGroup As System.Windows.Forms.Panel
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents btnGroupDeposit As System.Windows.Forms.Button
    Friend WithEvents btnGroupCheckIn As System.Windows.Forms.Button
    Friend WithEvents btnGroupAdd As System.Windows.Forms.Button
    Friend WithEvents btnGroupLetter As System.Windows.Forms.Button
    Friend WithEvents btnGroupCancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' StatusBar and StatusBarPanel are the older Windows Forms status bar classes, not
    ''' StatusStrip, so the panels are StatusBarPanel objects in the StatusBar's Panels collection
    ''' rather than ToolStrip items.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnCasRetrieve As System.Windows.Forms.Button
    Friend WithEvents btnCasExpress As System.Windows.Forms.Button
    Friend WithEvents btnCasPrint As System.Windows.Forms.Button
    Friend WithEvents subCasDet As System.Windows.Forms.Panel
    Friend WithEvents btnCasDetRedeem As System.Windows.Forms.Button
    Friend WithEvents btnCasDetSplit As System.Windows.Forms.Button
    Friend WithEvents btnCasDetVoid As System.Windows.Forms.Button
    Friend WithEvents btnCasDetPost As System.Windows.Forms.Button
    Friend WithEvents btnCasDetPreview As System.Windows.Forms.Button
    Friend WithEvents btnCasDetCheckOut As System.Windows.Forms.Button
    Friend WithEvents btnCasDetClose As System.Windows.Forms.Button
    Friend WithEvents picAccount As System.Windows.Forms.PictureBox
    Friend WithEvents picDeposit As System.Windows.Forms.PictureBox
    Friend WithEvents picHistory As System.Windows.Forms.PictureBox
    Friend WithEvents picMod As System.Windows.Forms.PictureBox
    Friend WithEvents picPBXGue As System.Windows.Forms.PictureBox
    Friend WithEvents picPBXGro As System.Windows.Forms.PictureBox
    Friend WithEvents picPBXDep As System.Windows.Forms.PictureBox
    Friend WithEvents picPBXArr As System.Windows.Forms.PictureBox
    Friend WithEvents picGroupAcct As System.Windows.Forms.PictureBox
    Friend WithEvents picGroDeposit As System.Windows.Forms.PictureBox
    Friend WithEvents picGroRoom As System.Windows.Forms.PictureBox
    Friend WithEvents picReports As System.Windows.Forms.PictureBox
    Friend WithEvents picUti As System.Windows.Forms.PictureBox
    Friend WithEvents btnSubCancel As System.Windows.Forms.Button
    Friend WithEvents picCasHou As System.Windows.Forms.PictureBox
    Friend WithEvents picCasGro As System.Windows.Forms.PictureBox
    Friend WithEvents picCasGue As System.Windows.Forms.PictureBox
    Friend WithEvents picGuest_G As System.Windows.Forms.PictureBox
    Friend WithEvents picGuest As System.Windows.Forms.PictureBox
    Friend WithEvents picAccount_G As System.Windows.Forms.PictureBox
    Friend WithEvents picDeposit_G As System.Windows.Forms.PictureBox
    Friend WithEvents picActivities As System.Windows.Forms.PictureBox
    Friend WithEvents picActivities_G As System.Windows.Forms.PictureBox
    Friend WithEvents picHistory_G As System.Windows.Forms.PictureBox
    Friend WithEvents picMod_G As System.Windows.Forms.PictureBox
    Friend WithEvents picRoomMember_G As System.Windows.Forms.PictureBox
    Friend WithEvents picRoomMember As System.Windows.Forms.PictureBox
    Friend WithEvents picGroup As System.Windows.Forms.PictureBox
    Friend WithEvents picGroDeposit_G As System.Windows.Forms.PictureBox
    Friend WithEvents picGroRoom_G As System.Windows.Forms.PictureBox
    Friend WithEvents picGroupAcct_G As System.Windows.Forms.PictureBox
    Friend WithEvents picGroup_G As System.Windows.Forms.PictureBox
    Friend WithEvents picSupSys As System.Windows.Forms.PictureBox
    Friend WithEvents picSupRep As System.Windows.Forms.PictureBox
    Friend WithEvents ResRes_B As System.Windows.Forms.PictureBox
    Friend WithEvents ResGro_B As System.Windows.Forms.PictureBox
    Friend WithEvents ResGro As System.Windows.Forms.PictureBox
    Friend WithEvents ResCas_B As System.Windows.Forms.PictureBox
    Friend WithEvents ResCas As System.Windows.Forms.PictureBox
    Friend WithEvents ResPBX_B As System.Windows.Forms.PictureBox
    Friend WithEvents ResPBX As System.Windows.Forms.PictureBox
    Friend WithEvents ResRoo_B As System.Windows.Forms.PictureBox
    Friend WithEvents ResRoo As System.Windows.Forms.PictureBox
    Friend WithEvents ResSup_B As System.Windows.Forms.PictureBox
    Friend WithEvents ResSup As System.Windows.Forms.PictureBox
    Friend WithEvents ResRep_B As System.Windows.Forms.PictureBox
    Friend WithEvents ResRep As System.Windows.Forms.PictureBox
    Friend WithEvents ResUti_B As System.Windows.Forms.PictureBox
    Friend WithEvents ResUti As System.Windows.Forms.PictureBox
    Friend WithEvents lblSysdate As System.Windows.Forms.Label
    ''' <summary>
    ''' btnSupRepFCO and btnSupRepYie are typed PictureBox, not Button, so they expose PictureBox
    ''' members such as Image and have no button-specific members.
    ''' </summary>
    Friend WithEvents btnSupRepFCO As System.Windows.Forms.PictureBox
    Friend WithEvents btnSupRepYie As System.Windows.Forms.PictureBox
    Friend WithEvents btnRepTra As System.Windows.Forms.Button
    Friend WithEvents btnGroHotChangeMode As System.Windows.Forms.Button
    Friend WithEvents btnSupSysMtx As System.Windows.Forms.Button
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents btnSupPrePrintConf As System.Windows.Forms.Button
    Friend WithEvents btnSupRepResAct As System.Windows.Forms.Button
    Friend WithEvents btnSupRepAdvSellout As System.Windows.Forms.Button
    Friend WithEvents lblCS As System.Windows.Forms.Label
    Friend WithEvents btnCasInH As System.Windows.Forms.Button
    Friend WithEvents btnAirSched As System.Windows.Forms.Button
    Friend WithEvents btnSupPromoLetters As System.Windows.Forms.Button
    ''' <summary>
    ''' The pb and btnQL fields declared next to these buttons are PictureBox controls too, so any
    ''' click handling on them goes through the PictureBox Click event.
    ''' </summary>
    Friend WithEvents pbAcct_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbSAM_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbMgmt_B As System.Windows.Forms.PictureBox
    Friend WithEvents btnCalibrate As System.Windows.Forms.Button
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents pbInfo_B As System.Windows.Forms.PictureBox
    Friend WithEvents btnQL_B As System.Windows.Forms.PictureBox
    Friend WithEvents btnResUndoCheckIn As System.Windows.Forms.Button
    Friend WithEvents btnGroRepForecast As System.Windows.Forms.Button
    Friend WithEvents btnGroRepHistory As System.Windows.Forms.Button
    Friend WithEvents btnResRegCard As System.Windows.Forms.Button
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnSupUpgrade As System.Windows.Forms.Button
    Friend WithEvents pbInterface As System.Windows.Forms.PictureBox
    Friend WithEvents pbInterface_B As System.Windows.Forms.PictureBox
    Friend WithEvents btnCRSResend As System.Windows.Forms.Button
    ''' <summary>
    ''' PbVMOnline and picGroModDetail are PictureBox controls declared WithEvents, so their events
    ''' can be bound with Handles clauses like the other designer fields.
    ''' </summary>
    Friend WithEvents PbVMOnline As System.Windows.Forms.PictureBox
    Friend WithEvents picGroModDetail As System.Windows.Forms.PictureBox

#End Region

#Region " Additional Fields "
    ''' <summary>
    ''' These fields start as False, zero and the default DateTime value; they begin in that state
    ''' until they are assigned.
    ''' </summary>
    Private m_bCASApplyFilters As Boolean
    Private m_CASPostingCodeID As Integer
    Private m_CASPostingTypeID As Integer
    ''' <summary>
    ''' m_CASFrom and m_CASTo are plain DateTime fields with no stored relation between them, so
    ''' nothing here prevents the start value from falling after the end value.
    ''' </summary>
    Private m_CASFrom As DateTime
    Private m_CASTo As DateTime
    ''' <summary>
    ''' m_CASIsCheckout and m_bIsHouseAcct are independent Booleans; both start False and nothing
    ''' here keeps them consistent with each other.
    ''' </summary>
    Private m_CASIsCheckout As Boolean
    Private m_bIsHouseAcct As Boolean
#End Region

End Class
