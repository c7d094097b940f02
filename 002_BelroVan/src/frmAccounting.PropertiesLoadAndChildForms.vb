' Holds the accounting screen's option properties, its load routine and the child forms it hosts.
' The Preview_* properties share the m_CAS fields: turning checkout-only on clears the posting
' code, posting type and date range, and setting any of those turns checkout-only off, so the two
' preview modes exclude each other. On load the form is translated, the starting screen is chosen
' through ScrSettings, and the city ledger menus and tabs follow the login's access flag. The
' public Show* methods and the NAReport setter also go through ScrSettings, and some then set an
' account ID on the child form it opened.
Imports System.ComponentModel
Imports BelroVan.Business
Imports BelroVan.Shared.Services

Partial Public Class frmAccounting
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Load treats -1 here as "no explicit option" and opens LastCitLedTab instead.
    ''' </summary>
    Public Property LastOption As Integer
        Get
            Return miLastOption
        End Get
        Set(Value As Integer)
            miLastOption = Value
        End Set
    End Property

    Public Property Preview_IsHouseAcct As Boolean
        Get
            Return m_bIsHouseAcct
        End Get
        Set(value As Boolean)
            m_bIsHouseAcct = value
            ' Only the True case acts. It goes through the Preview_CheckoutONLY setter with False,
            ' which leaves the posting filters as they are because that setter clears them only
            ' when set to True.
            If m_bIsHouseAcct Then
                Preview_CheckoutONLY = False
            End If
        End Set
    End Property

    Public Property Preview_CheckoutONLY As Boolean
        Get
            Return m_CASIsCheckout
        End Get
        Set(value As Boolean)
            m_CASIsCheckout = value
            ' Checkout-only mode drops every other filter: both IDs go to 0 and both dates go to
            ' the default date, so old filter values cannot mix with it.
            If m_CASIsCheckout Then
                m_CASPostingCodeID = 0
                m_CASPostingTypeID = 0
                m_CASFrom = Globals.VM_Date.gdatDefaultDate
                m_CASTo = Globals.VM_Date.gdatDefaultDate
            End If
        End Set
    End Property

    Public Property Preview_PostingCodeID As Integer
        Get
            Return m_CASPostingCodeID
        End Get
        Set(value As Integer)
            ' Zero or negative input is stored as 0, e.g. -5 becomes 0. Either way, the assignment
            ' below switches checkout-only mode off.
            If value > 0 Then
                m_CASPostingCodeID = value
            Else
                m_CASPostingCodeID = 0
            End If
            m_CASIsCheckout = False
        End Set
    End Property

    Public Property Preview_PostingTypeID As Integer
        Get
            Return m_CASPostingTypeID
        End Get
        Set(value As Integer)
            ' Same clamp as the posting code, so 0 always stands for "no posting type filter".
            If value > 0 Then
                m_CASPostingTypeID = value
            Else
                m_CASPostingTypeID = 0
            End If
            m_CASIsCheckout = False
        End Set
    End Property

    Public Property Preview_DateFrom As DateTime
        Get
            Return m_CASFrom
        End Get
        Set(value As DateTime)
            ' Any date assignment, even the default date, ends checkout-only mode.
            m_CASFrom = value
            m_CASIsCheckout = False
        End Set
    End Property

    Public Property Preview_DateTo As DateTime
        Get
            Return m_CASTo
        End Get
        Set(value As DateTime)
            ' Like the start date, setting the end date switches the preview to the filtered mode.
            m_CASTo = value
            m_CASIsCheckout = False
        End Set
    End Property

Private Sub frmAccounting_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        '-- Set the object titles
        Dim sCSTitle As String = lblCS.Text
        Dim slblUser As String = lblUser.Text
        Dim slblSysdate As String = lblSysdate.Text
        ' TranslateForm rewrites control text, so the three label values captured just before are
        ' put back afterwards to keep their current content.
        Call Globals.Translate.TranslateForm(Me)
        lblCS.Text = sCSTitle
        lblUser.Text = slblUser
        lblSysdate.Text = slblSysdate

        ' The default report date is one day before the accounting timestamp. Because this runs in
        ' Load, a ReportDate set before the form is first shown is overwritten here.
        m_ReportDate = Utility.AccountingTimeStamp.AddDays(-1)

        ' Training mode swaps in a distinct translated logo image.
        If Globals.VM_App.bTrainingMode = True Then
            pbLogo.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbLogo_Train")
        End If

        If miLastOption = -1 Then
            Call Me.ScrSettings(LastCitLedTab)
        Else
            Call Me.ScrSettings(miLastOption)
        End If

        ' One access flag drives five side menu items and the five matching tabs, so a login
        ' without city ledger access gets all ten disabled.
        SubCLAcc.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        sideCLAccDet.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        sideCLPayment.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        sideCLHisPayLis.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        sideCLHisInvLis.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER

        tabCitLed.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        tabAccDet.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        tabPay.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        tabPayLisHis.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER
        tabInvLisHis.Enabled = Globals.VM_EmpLogIn.AccessACCOUNTING_CITYLEDGER

        ' Outside the Italy locale the five export buttons are hidden. Otherwise they keep
        ' whatever visibility the designer gave them.
        If Globals.Country.IsItalyLocal() = False Then
            btnPoliceCSV.Visible = False
            btnIStatExport.Visible = False
            btnTouristTaxExport.Visible = False
            btnGLExport.Visible = False
            btnBIExport.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Can be called from any thread. Any exception is caught and dropped, so the caller never sees
    ''' a failure.
    ''' </summary>
    Sub SetGuestRequestAlert(ByVal bEnable As Boolean)
        Try
            ' Off the UI thread, the method calls itself again through the label's Invoke with the
            ' same argument, and that call then takes the Else branch.
            If Me.lblGuestRequestsPending.InvokeRequired Then
                Dim d As New SetGuestRequestAlertCallback(AddressOf SetGuestRequestAlert)
                Me.lblGuestRequestsPending.Invoke(d, New Object() {bEnable})
            Else
                Me.lblGuestRequestsPending.Visible = bEnable
            End If

        Catch ex As System.Exception
        End Try
    End Sub

#End Region

#Region " Declarations "
    ' --------------------------------------------------------------------------
    '-- Declarations -----------------------------------------------------------------------------------------------------------------
#Region "Forms - CASHIER"
    ''' <summary>
    ''' WithEvents lets methods with Handles clauses bind to the events of whichever form instance
    ''' is assigned to these fields.
    ''' </summary>
    Private WithEvents frmNewMDI As System.Windows.Forms.Form
    Private WithEvents NewMDIHome As frmAccCL_Home
    Private WithEvents NewMDINight As frmAccNig_Home
    Private WithEvents NewMDIPriInv As frmAccCLAcc_PriInv
    Private WithEvents frmAccNigGueDue As frmAccNig_GueDue
    Private WithEvents frmAccNigNoShows As frmAccNig_NoShows
    Private WithEvents frmAccNigOpeTra As frmAccNig_OpeTra
    Private WithEvents frmAccNigCR2Err As frmFroSysIntMonCR2
    Private WithEvents frmAccNigPreAud As frmAccNig_PreAud
    Private WithEvents frmAccNigOneBut As frmAccNig_OneBut
#End Region

#Region "Forms - Accounting"
    ' --------------------------------------------------------------------------
    '-- Forms - Accounting
    Private WithEvents frmChild_AccDet As frmCLAcc_AccDet
    Private WithEvents frmChild_AccPay As frmAccCLAcc_Pay
    Private WithEvents frmChild_PayLisHis As frmAccCLAcc_PayLisHis
    Private WithEvents frmChild_InvLisHis As frmAccCLAcc_InvLisHis
    Private WithEvents frmChild_ComPay As frmTraAge_ComPay
    Private WithEvents frmChild_TAAccDet As frmAccTra_AccDet
    Private WithEvents frmChild_TraHis As frmAccTra_History
    Private WithEvents frmChild_CLAccLis As frmAccCLAcc_AccLis 'City Ledger Account List
    Private WithEvents frmChild_CLSearch As frmAccCLAcc_Search
    Private WithEvents frmChildAccCLAcc_TraLogAjustVoid As frmAccCLAcc_TraLogAjustVoid
    Private WithEvents frmChild_OwnRev As frmAccOwn_OwnRev
    Private WithEvents frmChild_OwnDet As frmAccOwn_AccDet
    Private WithEvents frmChild_OwnHis As frmAccOwn_History
    Private WithEvents frmChild_OwnPay As frmAccOwn_OwnPay
    Private WithEvents frmChild_TAReconcile As frmTACheckReconcile
#End Region

#Region "FORMS - NA Reports"
    Private WithEvents frmNAReports As frmAccNARep

#End Region

#End Region

#Region "atachCimEvents"

    ''' <summary>
    ''' Stores the invoice ID in m_InvoiceToPrint with no validation.
    ''' </summary>
    Public Property InvoiceID As Integer
        Get
            Return m_InvoiceToPrint
        End Get
        Set(value As Integer)
            m_InvoiceToPrint = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the same field that Load sets to one day before the accounting timestamp.
    ''' </summary>
    Public Property ReportDate As DateTime
        Get
            Return m_ReportDate
        End Get
        Set(value As DateTime)
            m_ReportDate = value
        End Set
    End Property
#End Region

    'Ticket 820
    Public Sub ShowReprintReports()
        ' Opens the same screen as the NAReport setter does for CLOSE_ALL.
        ScrSettings(Accounting.naReprintReports)

    End Sub
    Public Sub ShowTravelAgent()
#Region "Menu Handling"
        ' Passes Nothing for both sender and event arguments, so the side-close handler runs as if
        ' clicked without an event source.
        Call btnSideClose_Click(Nothing, Nothing)
#End Region
    End Sub
    Public Sub ShowTraLogAjustVoids(ByVal e As Integer)
#Region "Menu Handling"

        ' ScrSettings runs first and the account ID is assigned to the child form afterwards. The
        ' statement order matters because the field is read only after the screen switch.
        ScrSettings(Accounting.clTraLogAjustVoid) : frmChildAccCLAcc_TraLogAjustVoid.CLID = e

#End Region
    End Sub
    Public Sub ShowAccDetail(ByVal Val As Integer)
#Region "Menu Handling"

        ' Same order as the adjustment view: switch screens, then give the account detail child
        ' its city ledger account ID.
        ScrSettings(Accounting.clAccountDetail) : frmChild_AccDet.CLID = Val

#End Region
    End Sub

#Region "Reports Menu Options Handling"

    ''' <summary>
    ''' The getter has no Return, so reading this property yields 0 whatever was set.
    ''' </summary>
    Public Property NAReport As Integer
        Get

        End Get
        Set(value As Integer)

            m_eReportType = value

            ' Each report enum value maps to one screen. A value with no matching case is still
            ' stored in m_eReportType but changes no screen.
            Select Case m_eReportType

                Case eNAReport.OPERATOR_XLOG
                    ScrSettings(Accounting.naNADROperTrans)

                Case eNAReport.DAILY_XLOG
                    ScrSettings(Accounting.naNADRDailyTransLog)

                Case eNAReport.DAILY_DETAILLISTING
                    ScrSettings(Accounting.naNADRDetailListing)

                Case eNAReport.ROOMTAXLISTING
                    ScrSettings(Accounting.naNADRRoomTax)

                Case eNAReport.CC_XLOG
                    ScrSettings(Accounting.naNADRCCTRans)

                Case eNAReport.DAILY_ALL
                    ScrSettings(Accounting.naNADRStaticRecap)

                Case eNAReport.GENERALLEDGER
                    ScrSettings(Accounting.naNADRGenLedger)

                Case eNAReport.SALES_MKTSEG
                    ScrSettings(Accounting.naNADRSalesMktSeg)

                Case eNAReport.SALES_REASONFORSTAY
                    ScrSettings(Accounting.naNADRSalesRsForStay)

                Case eNAReport.SALES_REFERRAL
                    ScrSettings(Accounting.naNADRSalesReferral)

                Case eNAReport.ITALY_STATISTIC
                    ScrSettings(Accounting.naItalyStatistics)
                Case eNAReport.LORDATIX_ELITE
                    ScrSettings(Accounting.naLordatixElite)
                Case eNAReport.CLOSE_ALL
                    ScrSettings(Accounting.naReprintReports)
            End Select


        End Set
    End Property

#End Region

    ''' <summary>
    ''' Raises CloseMDIChild with this form as sender. Overridable lets a derived form add work
    ''' around the raise.
    ''' </summary>
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As System.EventArgs)
        RaiseEvent CloseMDIChild(Me, e)
    End Sub

    ''' <summary>
    ''' Passes the caller's SelectSearchIDEventArgs through unchanged, with this form as sender.
    ''' </summary>
    Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
        RaiseEvent SelectSearchID(Me, e)
    End Sub
End Class
