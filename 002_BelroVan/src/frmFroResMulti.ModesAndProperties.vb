' Sets up this partial form's layout and data sources for one of several screens. The Mode setter
' is the central piece: it records the mode and then resizes and positions controls, shows or
' hides them, and fills combo boxes for the chosen screen. For the special request modes, the
' setter reads the reservation ID, guest name and room number to build the title, so ResID,
' GuestName and RoomNo must be set before Mode. TravelAgentID, SourceCodeID and CityLedgerID each
' rewrite the same query field, so whichever is set last decides which table it selects from. The
' Load handler then reads the reservation ID to fetch guest data and build the grid.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports BelroVan.ElectronicLocks
Imports BelroVan.Business
Imports BelroVan.Business.frmStaticText
Imports BelroVan.Business.Globals

Partial Public Class frmFroResMulti
    Inherits System.Windows.Forms.Form
    'Text for guest

    'Mexico VAT

    '**************************************************

#Region "Enums, Vars & Properties"

    ''' <summary>
    ''' Values run from 1 to 13, and the Mode setter compares its Integer argument against them.
    ''' </summary>
    Public Enum FormMode
        RateDetail = 1
        RevenueTax = 2
        MultiRes = 3
        TAList = 4
        SpecialReqGroup = 5
        PendingMessage = 6
        ReasonForStayRes = 7
        CLProfile = 8
        SourceCodeProfile = 9
        ReasonForStayGroup = 10
        SpecialReqRes = 11
        SpecialRequest = 12
        GuestTextReq = 13
        'the source and city ledger screens open these modes by their view names
        ViewSourceDetail = SourceCodeProfile
        ViewCL = CLProfile
    End Enum

#End Region

    Private Sub ShowHideVatNumberFields()
        ' The VAT number label and box are shown only for the Italian locale.
        txtVatNumber.Visible = mItalyLocal
        lblVatNumber.Visible = mItalyLocal
    End Sub

    Private Sub ShowHideTaxNumberFields()
        ' The tax number fields are shown for either the Italian or the Mexican locale, so they
        ' can appear without the VAT fields.
        txtTaxNumber.Visible = mItalyLocal Or mMexicoLocal
        lblTaxNumber.Visible = mItalyLocal Or mMexicoLocal
    End Sub

#Region "Properties"
    Public Property Mode() As Integer
        Get


        End Get

        Set(ByVal Value As Integer)

            ' The value is stored before the Select Case because the branches below read miMode
            ' again to split shared cases.
            miMode = Value

            ' Values with no Case arm, such as SpecialRequest or GuestTextReq, only store miMode
            ' and keep the designer layout.
            Select Case miMode



                Case FormMode.MultiRes
                    ' Multi Reservation Screen

                Case FormMode.RateDetail

                    btnApply.Visible = True
                    ' The wider form shows the rate columns, and btnApply's Enabled state is set
                    ' separately in Load from the employee's rate override right.
                    Width = 919 'Rate Indicator

                Case FormMode.RevenueTax

                    Width = 376

                Case FormMode.SpecialReqGroup
                    grpGrid.Visible = True
                    grpGrid.Text = m_sMsg_0x00456d3a_Special_Request

                    ' The grid is sized first and the group box and form are sized from it: a
                    ' 136-high, 734-wide grid gives a group 204 high and 750 wide and a form 766
                    ' wide.
                    grdRate.Height = 136
                    grdRate.Left = 8
                    grdRate.Top = 56
                    grdRate.Width = 734
                    grpGrid.Height = grdRate.Height + 68
                    grpGrid.Width = grdRate.Width + 16
                    Width = grpGrid.Width + 16
                    ' mintButtonOffset leaves room below the last group for the button row; every
                    ' mode that sets Height adds it the same way.
                    Height = grpGrid.Top + grpGrid.Height + mintButtonOffset


                    ' Save is hidden in this mode, and new requests go through btnNewReq.
                    cmdSave.Visible = False
                    btnNewReq.Visible = True

                    ' The caption changes only for a positive reservation ID, giving for example "
                    ' Name Room #12  Conf #345"; with 0 the designer caption stays.
                    If mintResID > 0 Then
                        Text = "  " + msGuestName + " Room #" + msRoomNo + "  Conf #" + CStr(mintResID)
                    End If


                Case FormMode.SpecialReqRes
                    TabPage1.Text = m_sMsg_0x00456d3a_Special_Request
                    TabPage2.Text = m_sMsg_Guest_Request
                    grpSpecialRequest.Visible = True
                    grpSpecialRequest.Text = ""
                    ' Unlike the group mode, the form width comes from the special request group's
                    ' designer width plus 16 rather than from the grid.
                    Width = grpSpecialRequest.Width + 16

                    Height = grpSpecialRequest.Top + grpSpecialRequest.Height + mintButtonOffset

                    cmdSave.Visible = False

                    btnNewSpRsRq.Visible = True

                    If mintResID > 0 Then
                        Text = "  " + msGuestName + " Room #" + msRoomNo + "  Conf #" + CStr(mintResID)
                    End If


                Case FormMode.PendingMessage
                    grpGrid.Visible = True
                    grpGrid.Text = m_sMsg_0xd1c78972_Pending_Messages
                    grpGrid.Height = 220
                    grpGrid.Top = 20
                    ' The form width is set first here, and the group and grid widths follow from
                    ' it: 744 gives a group 734 wide and a grid 726 wide.
                    Width = 744

                    grpGrid.Width = Width - 10
                    grdRate.Top = 24
                    grdRate.Height = 188
                    grdRate.Width = grpGrid.Width - 8

                    ' The save button is reused as an OK button by giving it a translated OK
                    ' image.
                    cmdSave.Image = Translate.GetTranslatedImage("frmPic", "pbOKBox_G")


                    Height = grpGrid.Top + grpGrid.Height + mintButtonOffset


                ' Both reason-for-stay modes share one short 80-pixel comment box and a fixed
                ' width of 736.
                Case FormMode.ReasonForStayRes, FormMode.ReasonForStayGroup
                    grpGrid.Visible = True
                    grpGrid.Text = m_sMsg_0x19a8a83b_Reason_For_Stay_Comment

                    grpGrid.Height = 80
                    Width = 736

                    Height = grpGrid.Top + grpGrid.Height + mintButtonOffset


                Case FormMode.TAList

                    grpTA.Visible = True
                    grpCompanyInfo.Visible = True
                    lblCompany.Text = m_sMsg_0xa6b4e0a4_AGENCY_NAME

                    Height = grpTA.Top + grpTA.Height + mintButtonOffset

                    Width = 776
                    txtCode.Visible = False
                    btnNewSource.Visible = True

                    ' Call these after the mode is known, because which fields show depends only
                    ' on the locale flags.
                    ShowHideVatNumberFields()
                    ShowHideTaxNumberFields()

                ' City ledger and source code profiles share this branch, and later checks of
                ' miMode split the layout, tax box, terms and history between them.
                Case FormMode.CLProfile, FormMode.SourceCodeProfile

                    Dim al As New ArrayList
                    Dim alMarket As New ArrayList
                    Dim alRef As New ArrayList
                    Dim alAuth As New ArrayList
                    Dim alTerms As New ArrayList
                    Dim alCompany As New ArrayList
                    Dim alSourceCode As New ArrayList
                    Dim alCompanyName As New ArrayList


                    grpProfile.Visible = True
                    PopulateStateCountryComboBox()

                    grpCompanyInfo.Visible = True
                    lblCompany.Text = m_sMsg_0x47b845b9_COMPANY

                    ShowHideVatNumberFields()
                    ShowHideTaxNumberFields()

                    If miMode = FormMode.SourceCodeProfile Then
                        cboSource.Visible = True
                        cboIATA.Visible = False
                        txtCode.Visible = False
                        btnNewSource.Visible = True
                        With cboSource
                            ' Each list gets a blank entry at index 0 so the combo can show no
                            ' selection; these source lists use ID 0 for the blank, while the
                            ' discount, market and referral lists below use -1.
                            alSourceCode = BelroVan.Business.Utility.BuildComboArray("vw_VM_GetSourceCode", "SourceCode", "SourceCodeID", "", "", "", "", False)
                            alSourceCode.Insert(0, New ComboArray("", 0))
                            .DataSource = alSourceCode
                            .ValueMember = "ID"
                            .DisplayMember = "Description"
                        End With

                        cboSourceCompany.Visible = True
                        txtCompany.Visible = False


                        If mMexicoLocal Then
                            txtCompany.MaxLength = 60
                        End If

                        With cboSourceCompany
                            alCompanyName = BelroVan.Business.Utility.BuildComboArray("vw_VM_GetSourceCompany", "CompanyName", "SourceCodeID", "", "", "", "", False)
                            alCompanyName.Insert(0, New ComboArray("", 0))
                            .DataSource = alCompanyName
                            .DisplayMember = "Description"
                            .ValueMember = "ID"

                        End With

                        ' For source code profiles this relabel and hide is overridden at the
                        ' later miMode check, which leaves the box visible and disabled with the
                        ' private rate caption.
                        grpTaxExempt.Text = m_sMsg_0x26274355_Update_CRS
                        grpTaxExempt.Visible = False
                    Else
                        grpTaxExempt.Text = m_sMsg_0xa42e3f52_Tax_Exempt
                    End If


                    ' Weekday and weekend discounts get separately built lists, so the two combos
                    ' have their own data sources and do not share one WinForms binding position.
                    alAuth = BelroVan.Business.Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
                    alAuth.Insert(0, New ComboArray("", -1))

                    cboDiscountWkDay.DataSource = alAuth
                    cboDiscountWkDay.DisplayMember = "Description"
                    cboDiscountWkDay.ValueMember = "ID"

                    alCompany = BelroVan.Business.Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
                    alCompany.Insert(0, New ComboArray("", -1))

                    cboDiscountWkEnd.DataSource = alCompany
                    cboDiscountWkEnd.DisplayMember = "Description"
                    cboDiscountWkEnd.ValueMember = "ID"

                    alMarket = BelroVan.Business.Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "", "", True)
                    alMarket.Insert(0, New ComboArray("", -1))

                    cboMarket.DataSource = alMarket
                    cboMarket.DisplayMember = "Description"
                    cboMarket.ValueMember = "ID"

                    alRef = BelroVan.Business.Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "", "", True)
                    alRef.Insert(0, New ComboArray("", -1))

                    cboReferal.DataSource = alRef
                    cboReferal.DisplayMember = "Description"
                    cboReferal.ValueMember = "ID"

                    txtDiscount.Visible = False
                    txtCreditLimit.Visible = False


                    ' The allow-to-bill group appears only in city ledger mode.
                    grpCLAllowToBill.Visible = (miMode = FormMode.CLProfile)


                    If miMode = FormMode.SourceCodeProfile Then

                        grpTaxExempt.Text = m_sMsg_0x574b4002_Rate_Private
                        grpTaxExempt.Visible = True
                        grpTaxExempt.Enabled = False


                    Else
                        ' City ledger mode hides the terms label and combo, while source code mode
                        ' keeps Label26 visible and later uses its position to place the comments.
                        Label26.Visible = False
                        cboTerms.Visible = False
                    End If


                    Label22.Visible = False
                    Label20.Visible = False
                    Label21.Visible = False

                    If miMode = FormMode.SourceCodeProfile Then
                        grpHistory.Visible = True
                        grpHistory.BringToFront()
                        btnHistoryNew.Visible = True
                        btnHistoryOld.Visible = True
                        btnHistoryNew.Top = cmdSave.Top
                        btnHistoryOld.Top = cmdSave.Top

                        btnSelect.Top = cmdSave.Top

                        grpAuthToBook.Visible = False
                        grpAuthToBook.SendToBack()

                        LoadHistoryDetail()

                        ' Company info is 346 high, so the history group starts 348 below the
                        ' company group's top, and the form height follows from the history
                        ' group's bottom.
                        grpCompanyInfo.Height = 346
                        grpProfile.Height = 346
                        'adjust history here
                        grpHistory.Top = grpCompanyInfo.Top + grpCompanyInfo.Height + 2
                        Height = grpHistory.Top + grpHistory.Height + mintButtonOffset

                        ' The revenue labels and boxes are stacked, each placed from the bottom of
                        ' the one above, so moving the tax box moves the whole stack.
                        Label47.Top = grpTaxExempt.Top + grpTaxExempt.Height + 14

                        txtRevMTD.Top = Label47.Top + Label47.Height + 4

                        Label48.Top = txtRevMTD.Top + txtRevMTD.Height + 6
                        txtRevYTD.Top = Label48.Top + Label48.Height + 4

                        LblComments.Top = Label26.Top + Label26.Height + 2
                        txtRemarks.Top = LblComments.Top + LblComments.Height + 2
                        ' Remarks fill the rest of the company group less 6 pixels; if
                        ' txtRemarks.Top were 300, its height would be 346 − 306 = 40.
                        txtRemarks.Height = grpCompanyInfo.Height - (txtRemarks.Top + 6)
                        cmdSave.Image = Translate.GetTranslatedImage("frmPics", "pbOKBox_G")

                    Else
                        ' City ledger layout uses a taller 396-pixel profile, with the comments
                        ' placed under the authorised-to-book group.
                        Width = 776

                        grpCompanyInfo.Height = 396
                        grpProfile.Height = 396

                        Height = grpProfile.Top + grpProfile.Height + mintButtonOffset
                        LblComments.Top = grpAuthToBook.Top + grpAuthToBook.Height + 4


                        LblComments.Visible = True
                        txtRemarks.Top = LblComments.Top + LblComments.Height + 4
                        txtRemarks.Height = grpProfile.Height - (txtRemarks.Top + 8)
                        grpAuthToBook.Visible = True

                        grpAuthToBook.BringToFront()

                        ' This mode closes through a Cancel button with an exit image instead of
                        ' Save.
                        cmdSave.Visible = False
                        cmdCancel.Visible = True
                        cmdCancel.Image = Translate.GetTranslatedImage("frmPics", "pbExit_G")

                    End If


            End Select

        End Set
    End Property


    ''' <summary>
    ''' This and the tax properties that follow only store and return their fields, with no checks.
    ''' </summary>
    Public Property TaxStatus() As Integer
        Get
            Return miTaxStatus
        End Get
        Set(ByVal Value As Integer)
            miTaxStatus = Value
        End Set
    End Property

    Public Property ExemptTaxReason() As String
        Get
            Return m_sExemptTaxReason
        End Get
        Set(ByVal Value As String)
            m_sExemptTaxReason = Value
        End Set
    End Property

    Public Property SalesTaxExemptCode() As Integer
        Get
            Return mSalesTaxExemptCode
        End Get
        Set(ByVal Value As Integer)
            mSalesTaxExemptCode = Value
        End Set
    End Property

    Public Property RevTaxExemptCode() As Integer
        Get
            Return mRevTaxExemptCode
        End Get
        Set(ByVal Value As Integer)
            mRevTaxExemptCode = Value
        End Set
    End Property

    Public Property GroupAllocationID() As Integer
        Get
            Return miGroupAllocationID
        End Get

        Set(ByVal Value As Integer)
            miGroupAllocationID = Value
        End Set
    End Property

    Public Property TravelAgentID() As Integer
        Get
            Return mintTravelAgentID
        End Get
        Set(ByVal Value As Integer)

            mintTravelAgentID = Value
            ' Setting the ID also rebuilds mstrSQL; for example, 42 gives "Select * from
            ' TravelAgent WHERE TravelAgentID = 42".
            mstrSQL = "Select * from TravelAgent WHERE TravelAgentID = " & mintTravelAgentID
        End Set
    End Property

    ''' <summary>
    ''' This setter is write-only; it stores the ID and points mstrSQL at the matching
    ''' SalesSourceCode row.
    ''' </summary>
    Public WriteOnly Property SourceCodeID() As Integer
        Set(ByVal Value As Integer)
            mintSourceCodeID = Value
            mstrSQL = "Select * from SalesSourceCode WHERE SourceCodeID = " & mintSourceCodeID
        End Set
    End Property

    ''' <summary>
    ''' Like the other ID setters, this overwrites mstrSQL, here with a CityLedger query.
    ''' </summary>
    Public WriteOnly Property CityLedgerID() As Integer
        Set(ByVal Value As Integer)
            mintCLID = Value
            mstrSQL = "Select * from CityLedger WHERE CLID = " & mintCLID
        End Set
    End Property

    Public Property IsRatePrivate() As Boolean
        Get
            Return mblnIsRatePrivate
        End Get
        Set(ByVal Value As Boolean)
            mblnIsRatePrivate = Value
        End Set
    End Property

    Public Property ResID() As Integer
        Get


        End Get

        Set(ByVal Value As Integer)
            ' The stored ID is read by the Mode setter for the caption and by Load to fetch guest
            ' data, so set it before both.
            mintResID = Value

        End Set
    End Property

    Public Property GuestName() As String
        Get


        End Get


        Set(ByVal Value As String)

            msGuestName = Value

        End Set
    End Property
    Public Property RoomNo() As String
        Get


        End Get


        Set(ByVal Value As String)

            msRoomNo = Value


        End Set
    End Property

    Public Property ExemptFixedFee() As Integer
        Get
            ' The fixed-fee exemption is stored in miTaxStatus6.
            Return miTaxStatus6
        End Get
        Set(ByVal Value As Integer)

            miTaxStatus6 = Value


        End Set
    End Property

    Public Property ExemptFlatTax() As Integer
        Get
            ' The flat-tax exemption is stored in miTaxStatus7.
            Return miTaxStatus7
        End Get
        Set(ByVal Value As Integer)

            miTaxStatus7 = Value

        End Set
    End Property

#End Region

    Private Sub frmFroResMulti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When this license flag is on, the maximum code length becomes 8; otherwise the field
        ' keeps whatever value it already had.
        If LicenseKey.CRZalriTro2 Then
            mintMaxCodeLength = 8
        End If

        ' The apply button is enabled from the logged-in employee's rate override right, whether
        ' or not the current mode shows it.
        btnApply.Enabled = VM_EmpLogIn.AllowRateOverRide

        'load guest reservation based on ID
        m_dsGuestInfo = Reservation.GetGuestReservationsByResID(mintResID)

        ' The grid is set up after the guest reservation data has been fetched for mintResID.
        SetUpGrid()

    End Sub

End Class
