' Runs a two-page booking wizard that collects a guest's identity, address, phone, market segment,
' referral, reason and payment method for a stay. The caller sets the stay's dates and room type
' in this class's Shared fields before showing the form. On load the form fills each combo box
' from lookup views, lists the non-blocked rooms for those dates, applies defaults from the
' system-parameter row and tries to start the ID-scanner libraries. Guest details can be typed,
' found by guest ID, found by a last-name history search, filled from a postal-code lookup, or
' read from a licence scan. Each match sets the shared gGuestHistoryID and passes through
' LoadGuestHistoryInfo. Next runs ValidatePage1 before showing the market/payment page; Book runs
' ValidatePage2, copies the entries into the Shared fields and closes with DialogResult.OK for the
' caller to read.
Option Compare Text
Option Explicit On
#Region " Imports "
Imports NetScanW
Imports BelroVan.Business
Imports BelroVan.Business.BusinessExtensions
Imports BelroVan.Business.Globals
Imports ElectronicLocks.Common
#End Region

''' <summary>
''' Modal wizard form. It exchanges data with its caller through Public Shared fields instead of
''' constructor arguments or properties, so only one booking can be prepared at a time, and the
''' caller must read the results before the next use overwrites them.
''' </summary>
Public Class frmFroResBookWiz
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'This call is required by the Windows Form Designer.
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Global Default Event handler "

    ''' <summary>
    ''' Raised through the overridable ChildFormRaiseEvent, which always passes this form as the
    ''' sender so a parent window can load the child named in the event arguments.
    ''' </summary>
    Public Event LoadMDIChild(ByVal sender As Object, ByVal e As MDIChildEventArgs)

    'this method is used to fire the event 
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        'Pass this form reference to parent form
        RaiseEvent LoadMDIChild(Me, e)
    End Sub
#End Region

#Region "Declare"
    ''' <summary>
    ''' Date part of the accounting timestamp, taken once at load. It is compared with the arrival
    ''' date to decide room-list labels and whether the walk-in controls are shown, forced or left
    ''' editable.
    ''' </summary>
    Private maDate As DateTime
    ''' <summary>
    ''' True only when the scanner, ID-data and image libraries all initialised with an accepted
    ''' result code. When False, btnScanID_Click uses the typed scan-string path instead of the
    ''' scanner hardware.
    ''' </summary>
    Private mblnIDScanner As Boolean
    ''' <summary>
    ''' Country passed to the scan-region dialog. It comes from the PropertyInfo row and falls back
    ''' to 1, which the code marks as the United States.
    ''' </summary>
    Private mintPropertyCountry As Integer
    ''' <summary>
    ''' Held only long enough to read the Country column during load, then set to Nothing.
    ''' </summary>
    Private mdtPropertyInfo As DataTable
    ''' <summary>
    ''' Lookup lists built in the Load handler. Several of them get a blank or default entry with ID
    ''' 0 inserted at index 0 before they are bound, so a value of 0 means nothing has been chosen.
    ''' </summary>
    Dim arrPaymentType As ArrayList
    Dim arrDiscount As ArrayList
    Dim arrCountry As ArrayList
    Dim arrMarket As ArrayList
    Dim arrReferral As ArrayList
    Dim arrReason As ArrayList
    Dim arrRoomTypes As ArrayList
    Dim arrPhoneType1 As ArrayList
    ''' <summary>
    ''' Inputs set by the caller before the form is shown: the stay dates fill the arrival and
    ''' departure boxes and feed the room query, and miRoomTypeID both filters the rooms and
    ''' preselects the room-type combo.
    ''' </summary>
    Public Shared mdBeginDate As Date
    Public Shared mdEndDate As Date
    Public Shared miRoomTypeID As Integer
    ''' <summary>
    ''' Guest and address outputs, written only by btnBookRes_Click immediately before the form
    ''' closes with OK. A cancelled wizard leaves whatever values an earlier booking stored.
    ''' </summary>
    Public Shared msFName As String
    Public Shared msLName As String
    Public Shared msAddr1 As String
    Public Shared msAddr2 As String
    Public Shared msCity As String
    Public Shared msState As String
    Public Shared msZip As String
    ''' <summary>
    ''' Fixed-width 16-character phone string built from the three phone boxes; btnBookRes_Click
    ''' shows the layout.
    ''' </summary>
    Public Shared msPhone As String
    Public Shared msEmail As String
    ''' <summary>
    ''' Both an input and an output: the Load handler preselects this country in the country combo,
    ''' and btnBookRes_Click overwrites it with the final choice.
    ''' </summary>
    Public Shared miCountryID As Integer
    ''' <summary>
    ''' Room picked in the check-in room combo. It stays 0 when no room is selected, which is also
    ''' the value of the blank first entry.
    ''' </summary>
    Public Shared miRoomID As Integer = 0
    Public Shared miChildren As Integer = 0
    ''' <summary>
    ''' Occupancy defaults of two adults and no children. This form does not change them.
    ''' </summary>
    Public Shared miPerson As Integer = 2
    Public Shared miMarketSegmentID As Integer
    Public Shared miReferralCodeID As Integer
    Public Shared miReasonCodeID As Integer
    Public Shared miPaymentMethodID As Integer
    ''' <summary>
    ''' Start at 0. LoadGuestHistoryInfo sets miCompanyID from a previous booking's SourceCodeID;
    ''' this form does not write the discount code.
    ''' </summary>
    Public Shared miDiscountCodeID As Integer = 0
    Public Shared miCompanyID As Integer = 0
    Public Shared miPhoneTypeID As Integer
    ''' <summary>
    ''' Copied from the walk-in check box on booking. It is forced True whenever the arrival date is
    ''' before the accounting date.
    ''' </summary>
    Public Shared mbWalkIn As Boolean
    ''' <summary>
    ''' Set by either licence-scan path or by LoadGuestHistoryInfo. The licence number is stored
    ''' encrypted, the state is cut to two characters, and the birth date is kept as formatted text.
    ''' </summary>
    Public Shared mstrDriverLicense, mstrDriverLicenseState, mstrBirthDate As String
    ''' <summary>
    ''' First row of the system-parameter table. It supplies the combo defaults at load and every
    ''' required-field switch in both validation methods, so the validators assume the table has at
    ''' least one row.
    ''' </summary>
    Private mdtSystemParam As DataTable
#End Region

#Region "Public Message"
    ''' <summary>
    ''' Public instance fields, so a caller can assign replacement texts after creating the form and
    ''' before showing it. Each one is the message for a specific scanner result code or validation
    ''' failure below.
    ''' </summary>
    Public m_sMsg_0xfe2262d4_ERROR_Scanner_type_is_not_supp As String = "ERROR: Scanner type is not supported"
    Public m_sMsg_0x7cbadc13_Will_retry_using_the_current_st As String = "Will retry using the current state from the list"
    Public m_sMsg_0x102eb1ef_ERROR_USA_template_database_fi As String = "ERROR: USA template database file not found"
    Public m_sMsg_0x91ece965_ERROR_No_image_found_in_the_sc As String = "ERROR: No image found in the scanner's image buffer"
    Public m_sMsg_0x216229bb_ERROR_Invalid_license As String = "ERROR: Invalid license"
    Public m_sMsg_0x407af61d_Scan_Failed As String = "Scan Failed!"
    Public m_sMsg_0xb588660a_Please_load_scanner_with_ID_Doc As String = "Please load scanner with ID Document! (Top first, Face down)"
    Public m_sMsg_0xc04b7793_ERROR_License_expired As String = "ERROR: License expired!"
    Public m_sMsg_0x797354fa_ERROR_License_does_not_match_t As String = "ERROR: License does not match this type of library"
    Public m_sMsg_0x18e5210b_ERROR_Scanner_is_not_connected As String = "ERROR: Scanner is not connected/responding"
    Public m_sMsg_0x4c984c97_ERROR_State_type_is_not_suppor As String = "ERROR: State type is not supported. Please select ID State and scan again!"
    Public m_sMsg_The_scanner_is_not_found_Please_verify_that_the_scanner_is_connected As String = "The scanner is not found. Please verify that the scanner is connected"
    Public m_sMsg_Scanner_needs_calibration_Continue As String = "Scanner needs calibration! Continue?"
    Public m_sMsg_Calibrate_Scanner As String = "Calibrate Scanner"
    Public m_sMsg_Please_load_scanner_with_Calibration_Paper As String = "Please load scanner with Calibration Paper!"
    Public m_sMsg_Scanner_Calibrated_Successfully As String = "Scanner Calibrated Successfully!"
    Public m_sMsg_Scanner_Calibration_Error As String = "Scanner Calibration Error:"
    Public m_sMsg_Please_load_scanner_with_ID_Document_Top_first_Face_down As String = "Please load scanner with ID Document! (Top first, Face down)"
    Public m_sMsg_ERROR_License_expired As String = "ERROR: License expired!"
    Public m_sMsg_ERROR_License_does_not_match_this_type_of_library As String = "ERROR: License does not match this type of library"
    Public m_sMsg_ERROR_General_failure As String = "ERROR: General failure"
    Public m_sMsg_ERROR_Scan_canceled_by_the_user As String = "ERROR: Scan canceled by the user"
    Public m_sMsg_ERROR_Scanner_not_found As String = "ERROR: Scanner not found"
    Public m_sMsg_ERROR_Hardware_failure As String = "ERROR: Hardware failure"
    Public m_sMsg_ERROR_Paper_feed_problem As String = "ERROR: Paper feed problem"
    Public m_sMsg_ERROR_Scanner_aborted As String = "ERROR: Scanner aborted"
    Public m_sMsg_ERROR_No_paper_found As String = "ERROR: No paper found"
    Public m_sMsg_ERROR_Paper_Jammed As String = "ERROR: Paper Jammed"
    Public m_sMsg_0x3b038cfb_ERROR_Hardware_IO_failure As String = "ERROR: Hardware IO failure"
    Public m_sMsg_0x8ca838bd_ERROR_Printer_port_already_use As String = "ERROR: Printer port already used by other utility (for parallel models only)"
    Public m_sMsg_0x5eff995a_ERROR_Out_of_memory As String = "ERROR: Out of memory"
    Public m_sMsg_ERROR_State_is_not_supported As String = "ERROR: State is not supported"
    Public m_sMsg_ERROR_Bad_destination_directory As String = "ERROR: Bad destination directory"
    Public m_sMsg_ERROR_Cannot_open_source_file As String = "ERROR: Cannot open source file"
    Public m_sMsg_ERROR_Invalid_internal_image As String = "ERROR: Invalid internal image"
    Public m_sMsg_ERROR_Internal_processing_error As String = "ERROR: Internal processing error"
    Public m_sMsg_ERROR_Face_image_not_found_in_template_is_the_state_id_correct As String = "ERROR: Face image not found in template (is the state id correct?)"
    Public m_sMsg_ERROR_Destination_image_file_already_exist_Cannot_over_write_it As String = "ERROR: Destination image file already exist (Cannot over-write it)"
    Public m_sMsg_ERROR_Cannot_copy_face_image_to_destination As String = "ERROR: Cannot copy face image to destination"
    ''' <summary>
    ''' Shown by SearchGuestID when the guest-ID lookup returns no rows; focus then moves to the
    ''' last-name box so the name search can take over.
    ''' </summary>
    Public m_sMsg_No_match_was_found_Please_enter_the_Last_Name As String = "No match was found.  Please enter the Last Name..."
    Public m_sMsg_No_Match As String = "No Match"
    ''' <summary>
    ''' The only check made before validation on booking: a walk-in needs a real room.
    ''' </summary>
    Public m_sMsg_36_Please_Select_a_Room_to_CheckIn_to As String = "Please Select a Room to Check-In to."
    Public m_sMsg_Please_enter_Address As String = "Please enter Address"
    Public m_sMsg_Please_enter_City As String = "Please enter City"
    Public m_sMsg_Please_enter_State As String = "Please enter State"
    Public m_sMsg_Please_enter_Zip As String = "Please enter Zip"
    Public m_sMsg_Please_enter_Telephone_Number As String = "Please enter Telephone Number"
    Public m_sMsg_Please_select_the_Market_Segment As String = "Please select the Market Segment"
    Public m_sMsg_Please_select_the_Referral_Method As String = "Please select the Referral Method"
    Public m_sMsg_Please_enter_the_Reason_for_Stay As String = "Please enter the Reason for Stay"
    Public m_sMsg_Please_enter_Email As String = "Please enter Email"
#End Region

    ''' <summary>
    ''' Final step of the wizard. It validates page two, copies every entry into the Shared output
    ''' fields and closes with OK. Any exception raised during validation or copying, including a
    ''' failed conversion of an unselected combo value, is shown in a message box, and the form
    ''' stays open.
    ''' </summary>
    Private Sub btnBookRes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBookRes.Click

        ' A selected value of 0 (the blank first entry) or no selection both fail the "> 0" test,
        ' so a walk-in cannot be booked without a real room.
        If chkWalkIn.Checked = True AndAlso Not (cboRoomCheckedIn.SelectedValue > 0) Then
            MsgBox(m_sMsg_36_Please_Select_a_Room_to_CheckIn_to)
            Exit Sub
        End If

        ' Throws with a user message when market, referral or reason is empty and no usable
        ' default applies. The exception skips the assignments below, so nothing is written to the
        ' Shared fields unless validation passes.
        Try
            ValidatePage2()

            msFName = txtFName.Text
            msLName = txtLName.Text
            msAddr1 = txtAddr1.Text
            msAddr2 = txtAddr2.Text
            msCity = txtCity.Text
            msState = txtState.Text
            msZip = txtZip.Text
            miCountryID = cboCountry.SelectedValue
            miPhoneTypeID = cboPhoneType1.SelectedValue

            ' Each part is reduced with Utility.OnlyNumeric, padded with spaces and cut to a fixed
            ' width of 3, 4 and 9 characters. For example, "1", "555" and "5551234" become "1  ",
            ' "555 " and "5551234  ", giving a 16-character string; longer parts are truncated to
            ' their width.
            msPhone = Microsoft.VisualBasic.Left(Utility.OnlyNumeric(txtCountryCode.Text) & "   ", 3) & Microsoft.VisualBasic.Left(Utility.OnlyNumeric(txtAreaCode.Text) & "    ", 4) & Microsoft.VisualBasic.Left(Utility.OnlyNumeric(txtTelephone.Text) & "         ", 9)

            msEmail = txtEmail.Text
            ' CInt on an unselected combo's SelectedValue can throw. The Catch below then reports
            ' the error, and the form does not close.
            miMarketSegmentID = CInt(cboMarket.SelectedValue)
            miReferralCodeID = CInt(cboReferral.SelectedValue)
            miReasonCodeID = CInt(cboReason.SelectedValue)
            miPaymentMethodID = CInt(cboPmtMethod.SelectedValue)
            miRoomID = CInt(cboRoomCheckedIn.SelectedValue)
            mbWalkIn = chkWalkIn.Checked

            ' Setting DialogResult before Close is how the caller tells a completed booking from a
            ' cancel; btnCancel_Click sets Cancel the same way.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Room list shared between FilterRoomByType, which appends the rooms, and the Load handler,
    ''' which then inserts a blank entry at index 0 and binds the list.
    ''' </summary>
    Dim arrRooms As ArrayList = New ArrayList
    ''' <summary>
    ''' Builds all lookup lists and bindings, applies the system defaults, starts the scanner
    ''' libraries and sets which controls are visible for the arrival date. The order matters: the
    ''' arrival box is filled before FilterRoomByType reads it, and rooms are appended before the
    ''' blank entry is inserted.
    ''' </summary>
    Private Sub frmFroResBookWiz_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        maDate = Utility.AccountingTimeStamp.Date

        ' FilterRoomByType parses this text back into a date, so it has to be set first.
        txtArrival.Text = mdBeginDate.ToShortDateString
        txtDeparture.Text = mdEndDate.ToShortDateString

        ' Payment types exclude the two AcctPostingTypeID values named in the filter, and their
        ' descriptions go through the translation helper. The other lists are used untranslated.
        arrPaymentType = TranslationExtensions.TranslatedComboArrayList(Utility.BuildComboArray("vw_VM_genPaymentTypes", "Description", "AcctPostingTypeID", "", "", "Not AcctPostingTypeID In (18,19)", "", True))
        arrDiscount = Utility.BuildComboArray("vw_VM_genDiscountCodes", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        arrCountry = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        arrMarket = Utility.BuildComboArray("vw_VM_GenSalesMarketSeg", "MarketSegment", "MarketSegID", "", "", "", "", True)
        arrReferral = Utility.BuildComboArray("vw_VM_GenSalesReferral", "ReferralCode", "ReferralCodeID", "", "", "", "", True)
        arrReason = Utility.BuildComboArray("vw_VM_GenSalesReason", "ReasonCode", "ReasonCodeID", "", "", "", "", True)
        arrCountry = Utility.BuildComboArray("Country", "CountryName", "CountryID", "", "", "", "", True)
        ' Room types are ordered by Active descending, then Priority, then name, so active types
        ' come first in the combo.
        arrRoomTypes = Utility.BuildComboArray("vw_VM_GenRoomTypes", "RoomType", "RoomTypeID", "", "", "", "Active DESC, Priority, RoomType", True)

        ' Must run after txtArrival is filled and before cboRoomCheckedIn is bound below.
        FilterRoomByType()

        arrPhoneType1 = Utility.BuildComboArray("PhoneType", "PhoneTypeDesc", "PhoneTypeID", "", "", "", "PhoneTypeID", True)
        With cboPhoneType1
            ' Blank entry with ID 0 at the top, selected by default, so "no phone type" is a real
            ' value of 0 instead of an empty selection.
            arrPhoneType1.Insert(0, New ComboArray("", 0))
            .DataSource = arrPhoneType1
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .SelectedValue = 0
        End With
        AddHandler cboPhoneType1.KeyDown, AddressOf Utility.ComboKeyDown

        '---- payment info.
        With cboPmtMethod
            .DataSource = arrPaymentType
            .DisplayMember = "Description"
            .ValueMember = "ID"
            ' No payment method starts selected, so SelectedValue is Nothing until the user or a
            ' guest-history record picks one.
            .SelectedIndex = -1
        End With
        AddHandler cboPmtMethod.KeyDown, AddressOf Utility.ComboKeyDown

        With cboDCodeWk
            ' The list starts with a "RACK" entry with ID 0, and that entry is selected, so "no
            ' discount" shows as RACK.
            arrDiscount.Insert(0, New ComboArray("RACK", 0))
            .DataSource = arrDiscount
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .SelectedValue = 0
        End With
        AddHandler cboDCodeWk.KeyDown, AddressOf Utility.ComboKeyDown

        With cboRoomType
            arrRoomTypes.Insert(0, New ComboArray("", 0))
            .DataSource = arrRoomTypes
            .DisplayMember = "Description"
            .ValueMember = "ID"
            ' If miRoomTypeID matches none of the IDs, the selection is left unset; 0 selects the
            ' blank entry.
            .SelectedValue = miRoomTypeID
        End With
        AddHandler cboRoomType.KeyDown, AddressOf Utility.ComboKeyDown

        With cboRoomCheckedIn
            ' The blank entry is inserted after FilterRoomByType appended the rooms, so it sits at
            ' index 0 above them. SelectedIndex -1 still starts with nothing selected.
            arrRooms.Insert(0, New ComboArray("", 0))
            .DataSource = arrRooms
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .SelectedIndex = -1
        End With
        AddHandler cboRoomCheckedIn.KeyDown, AddressOf Utility.ComboKeyDown

        ' Each of these four combos is bound only if it has no items yet, so binding happens once
        ' even if the form loads again.
        If cboMarket.Items.Count = 0 Then
            With cboMarket
                arrMarket.Insert(0, New ComboArray("", 0))
                .DataSource = arrMarket
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedValue = 0
            End With
            AddHandler cboMarket.KeyDown, AddressOf Utility.ComboKeyDown
        End If

        If cboReason.Items.Count = 0 Then
            With cboReason
                arrReason.Insert(0, New ComboArray("", 0))
                .DataSource = arrReason
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedValue = 0
            End With
            AddHandler cboReason.KeyDown, AddressOf Utility.ComboKeyDown
        End If

        If cboReferral.Items.Count = 0 Then
            With cboReferral
                arrReferral.Insert(0, New ComboArray("", 0))
                .DataSource = arrReferral
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedValue = 0
            End With
            AddHandler cboReferral.KeyDown, AddressOf Utility.ComboKeyDown
        End If

        If cboCountry.Items.Count = 0 Then
            With cboCountry
                arrCountry.Insert(0, New ComboArray("", 0))
                .DataSource = arrCountry
                .ValueMember = "ID"
                .DisplayMember = "Description"
                ' Preselects the caller's miCountryID; 0 selects the blank entry.
                .SelectedValue = miCountryID
            End With
            AddHandler cboCountry.KeyDown, AddressOf Utility.ComboKeyDown
        End If

        ' Stored in mdtSystemParam for the validators. The market, referral and reason defaults
        ' are applied here only when they are positive.
        mdtSystemParam = BelroVan.Business.Management.GetSystemParam.Tables(0)
        If Not mdtSystemParam Is Nothing AndAlso mdtSystemParam.Rows.Count > 0 Then
            With mdtSystemParam.Rows(0)
                ' The DBNull test comes first because CInt on DBNull would throw; a default of 0
                ' or less leaves the blank entry selected.
                If Not IsDBNull(.Item("MarketDefault")) AndAlso CInt(.Item("MarketDefault")) > 0 Then
                    cboMarket.SelectedValue = .Item("MarketDefault")
                End If

                If Not IsDBNull(.Item("ReferralDefault")) AndAlso CInt(.Item("ReferralDefault")) > 0 Then
                    cboReferral.SelectedValue = .Item("ReferralDefault")
                End If

                If Not IsDBNull(.Item("ReasonDefault")) AndAlso CInt(.Item("ReasonDefault")) > 0 Then
                    cboReason.SelectedValue = .Item("ReasonDefault")
                End If

            End With
        End If

        '--- ID Scanner
        Try
            'Create Scan objects
            clsSLib = New SLibExClass
            ' The scanner-library objects are created together inside the Try. Any exception here
            ' leaves mblnIDScanner False, so the licence button falls back to the typed
            ' scan-string path.
            clsImageEx = New CImageClass
            clsOcr = New COcrClass
            clsIdData = New IdDataClass      'v8.1.2.2
            clsIDDataEx = New NetScanWex.IdDataClass

            ' Removes scan, face and signature images left in the working folder by an earlier
            ' scan.
            Call DeleteTempScanFiles()
            mdtPropertyInfo = Globals.Tables.PropertyInfo("")
            ' Uses the property's Country when the PropertyInfo row has a non-null value, and 1
            ' otherwise.
            If Not mdtPropertyInfo Is Nothing AndAlso mdtPropertyInfo.Rows.Count > 0 AndAlso Not IsDBNull(mdtPropertyInfo.Rows(0).Item("Country")) Then
                mintPropertyCountry = CInt(mdtPropertyInfo.Rows(0).Item("Country"))
            Else
                mintPropertyCountry = 1 'United States
            End If
            mdtPropertyInfo = Nothing

            mblnIDScanner = False
            ' The libraries are initialised in a chain: each later library is started only when
            ' the one before it returned 1 or -13. The flag is set True once the image library
            ' succeeds and the OCR call has been made.
            Dim resultCode As Integer = clsSLib.InitLibrary("YOUR_SCANNER_LICENSE_KEY")
            If resultCode = 1 OrElse resultCode = -13 Then
                resultCode = clsIdData.InitLibrary("YOUR_SCANNER_LICENSE_KEY")
                If resultCode = 1 OrElse resultCode = -13 Then
                    resultCode = clsImageEx.InitLibrary("YOUR_SCANNER_LICENSE_KEY")
                    If resultCode = 1 OrElse resultCode = -13 Then
                        resultCode = clsOcr.InitLibrary("YOUR_SCANNER_LICENSE_KEY")
                        mblnIDScanner = True
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        ' Page one (address) starts visible with the Next button. Page two is moved onto the same
        ' spot so the two groups can swap in place.
        grpAddress.Visible = True
        btnNext.Visible = True

        grpMarketPayment.Location = grpAddress.Location

        '--- Hide Room # when arrived date gt Accounting date
        If mdBeginDate > maDate Then 'Greater than Accounting Date
            ' Arrival after the accounting date: the room, label and walk-in controls are hidden.
            ' Arrival before it: walk-in is forced on and locked. Arrival on the same day: both
            ' stay editable. For example, with an accounting date of the 10th, an arrival on the
            ' 11th hides the controls and one on the 9th forces walk-in.
            lblRoomNumber.Visible = False
            cboRoomCheckedIn.Visible = False
            chkWalkIn.Visible = False
        ElseIf mdBeginDate < maDate Then 'Less than Accounting Date
            chkWalkIn.Checked = True
            chkWalkIn.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Appends one entry per non-blocked room for the stay dates and room type to arrRooms,
    ''' excluding the current reservation gResID. It adds nothing when the dataset is Nothing or the
    ''' Rooms table is empty.
    ''' </summary>
    Private Sub FilterRoomByType()
        Dim ds As DataSet = New DataSet
        ' The dataset is expected to contain a table named "Rooms"; if that table is missing, the
        ' Rows access below throws.
        ds = Reservation.GetNonBlockedRooms(mdBeginDate, mdEndDate, miRoomTypeID, gResID)

        If Not ds Is Nothing AndAlso ds.Tables("Rooms").Rows.Count > 0 Then
            With ds.Tables("Rooms")
                For i As Integer = 0 To .Rows.Count - 1
                    With .Rows(i)
                        ' For arrivals on or before the accounting date the label also shows the
                        ' room status, for example "101-" followed by the status text; later
                        ' arrivals show only the number. The ID is RoomID either way.
                        If CDate(txtArrival.Text) <= maDate Then
                            arrRooms.Add(New ComboArray(CStr(.Item("RoomNumber")) & "-" & CStr(.Item("RoomStatus")), .Item("RoomID")))
                        Else
                            arrRooms.Add(New ComboArray(.Item("RoomNumber"), .Item("RoomID")))
                        End If
                    End With
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Leaving the first-name box starts the history search by last name and first initial; lookup
    ''' errors are shown rather than raised.
    ''' </summary>
    Private Sub txtFName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFName.Leave
        Try
            GuestValidation()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up past guests by full last name and first initial of the first name. With no rows it
    ''' clears gGuestHistoryID to 0; otherwise it shows the guest-list dialog and acts on the
    ''' result. The optional flag is not read here.
    ''' </summary>
    Private Sub GuestValidation(Optional ByVal blnAutoAddIfNotFound As Boolean = False)
        Dim ds As DataSet
        Dim frmGList As frmFroResGuestList
        Dim rs As frmFroResGuestList.GuestListResult

        ' Only the first character of the first name is passed, so "John" and "Jim" with the same
        ' last name find the same history rows.
        ds = Reservation.GetGuestHistoryByLName(Convert.ToString(txtLName.Text), Strings.Left(Convert.ToString(txtFName.Text), 1))
        If ds.Tables(0).Rows.Count = 0 Then
            gGuestHistoryID = 0
        Else
            frmGList = New frmFroResGuestList()
            With frmGList
                .GuestListDataset = ds
                ' The dialog gets the current gGuestHistoryID so a guest already linked can be
                ' shown as selected.
                .GuestHistoryID = gGuestHistoryID
                .ShowDialog(Me)

                rs = .GuestList
                .Dispose()
            End With
            ' AddNew unlinks the guest (ID 0); OK loads the guest the dialog presumably set in
            ' gGuestHistoryID into the form; Update changes nothing here.
            Select Case rs
                Case frmFroResGuestList.GuestListResult.AddNew
                    gGuestHistoryID = 0
                Case frmFroResGuestList.GuestListResult.OK
                    LoadGuestHistoryInfo()  'LOAD Last Previous Booking Information 
                Case frmFroResGuestList.GuestListResult.Update
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Fills city, state or address fields from the postal code when the zip box loses focus.
    ''' </summary>
    Private Sub txtZip_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZip.Leave
        SearchZip()
    End Sub

    ''' <summary>
    ''' Two lookup paths. Codes accepted as UK postcodes fill address lines and city and clear the
    ''' state; any other code fills city, state and country. One matching row is applied directly;
    ''' several open a picker, and a RowNumber of 0 or more means the user picked a row. An empty
    ''' zip box does nothing.
    ''' </summary>
    Private Sub SearchZip()
        If txtZip.TextLength > 0 Then
            Dim ldt As DataTable
            If Utility.IsValidUKZip(txtZip.Text) Then
                ldt = Utility.GetCityStreetByUKZip(txtZip.Text)
                ' The state is cleared even when the lookup finds no rows.
                txtState.Text = ""
                If ldt Is Nothing OrElse ldt.Rows.Count = 0 Then
                    'Nothing
                Else
                    If ldt.Rows.Count = 1 Then
                        txtAddr1.Text = If(CStr(ldt.Rows(0).Item("Addr1")) = "", "", CStr(ldt.Rows(0).Item("Addr1")))
                        txtCity.Text = If(CStr(ldt.Rows(0).Item("City")) = "", "", CStr(ldt.Rows(0).Item("City")))
                        txtAddr2.Text = If(CStr(ldt.Rows(0).Item("Addr2")) = "", "", CStr(ldt.Rows(0).Item("Addr2")))
                        ' Both UK branches set the country to 159.
                        cboCountry.SelectedValue = 159
                    ElseIf ldt.Rows.Count > 1 Then
                        Dim rs As DialogResult
                        Dim sfrm As BelroVan.Controls.frmSelectZipCityCountry
                        Try
                            sfrm = New BelroVan.Controls.frmSelectZipCityCountry
                            sfrm.DT = ldt
                            rs = sfrm.ShowDialog()
                            ' A negative RowNumber means no row was picked, so the fields are left
                            ' as they were; the picker is disposed on both success and error.
                            If sfrm.RowNumber >= 0 Then
                                txtAddr1.Text = If(CStr(ldt.Rows(sfrm.RowNumber).Item("Addr1")) = "", "", CStr(ldt.Rows(sfrm.RowNumber).Item("Addr1")))
                                txtCity.Text = If(CStr(ldt.Rows(sfrm.RowNumber).Item("City")) = "", "", CStr(ldt.Rows(sfrm.RowNumber).Item("City")))
                                txtAddr2.Text = If(CStr(ldt.Rows(sfrm.RowNumber).Item("Addr2")) = "", "", CStr(ldt.Rows(sfrm.RowNumber).Item("Addr2")))
                                cboCountry.SelectedValue = 159
                            End If
                            sfrm.Dispose()
                        Catch ex As Exception
                            If sfrm IsNot Nothing Then sfrm.Dispose()
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                        End Try
                    End If
                    ' Runs after a single match, after the picker, and after a picker error,
                    ' moving the caret to the start of the first address line for review.
                    txtAddr1.Focus()
                    txtAddr1.SelectionStart = 0
                End If
            Else
                ' Unlike the UK path, this result is not checked for Nothing before Rows is read.
                ldt = Utility.GetCityStateCountryByZip(txtZip.Text)
                If ldt.Rows.Count = 1 Then
                    txtCity.Text = If(CStr(ldt.Rows(0).Item("City")) = "", "", CStr(ldt.Rows(0).Item("City")))
                    txtState.Text = If(CStr(ldt.Rows(0).Item("State")) = "", "", CStr(ldt.Rows(0).Item("State")))
                    ' A CountryID of 0 or less selects the blank country entry (0).
                    cboCountry.SelectedValue = If(CInt(ldt.Rows(0).Item("CountryID")) > 0, CInt(ldt.Rows(0).Item("CountryID")), 0)
                ElseIf ldt.Rows.Count > 1 Then
                    Dim rs As DialogResult
                    Dim sfrm As BelroVan.Controls.frmSelectZipCityCountry

                    Try
                        sfrm = New BelroVan.Controls.frmSelectZipCityCountry
                        sfrm.DT = ldt
                        rs = sfrm.ShowDialog()
                        If sfrm.RowNumber >= 0 Then
                            txtCity.Text = If(CStr(ldt.Rows(sfrm.RowNumber).Item("City")) = "", "", CStr(ldt.Rows(sfrm.RowNumber).Item("City")))
                            txtState.Text = If(CStr(ldt.Rows(sfrm.RowNumber).Item("State")) = "", "", CStr(ldt.Rows(sfrm.RowNumber).Item("State")))
                            cboCountry.SelectedValue = If(CInt(ldt.Rows(sfrm.RowNumber).Item("CountryID")) > 0, CInt(ldt.Rows(sfrm.RowNumber).Item("CountryID")), 0)
                        End If
                        sfrm.Dispose()
                    Catch ex As Exception
                        If sfrm IsNot Nothing Then sfrm.Dispose()
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)

                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Once a state has been entered, infers the country: Canada (31) for a 7-character valid
    ''' Canadian postal code or a valid Canadian state; otherwise USA (1), but only when no country
    ''' is chosen yet.
    ''' </summary>
    Private Sub txtState_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState.Leave
        If Trim(txtState.Text) <> "" Then
            If txtZip.Text.Length = 7 AndAlso Utility.IsValidCanadianZip(txtZip.Text) Then
                cboCountry.SelectedValue = 31 'Canada
            ElseIf Utility.IsValidCanadianState(txtState.Text) Then
                cboCountry.SelectedValue = 31 'Canada
            Else
                ' A country already chosen, for example from a postcode lookup, is kept.
                If cboCountry.SelectedValue <= 0 Then
                    cboCountry.SelectedValue = 1 'USA
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Moves focus to the next control once exactly three numeric characters have been typed, so
    ''' the phone parts can be entered without tabbing.
    ''' </summary>
    Private Sub txtCountryCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCountryCode.KeyUp
        If (Len(Trim(txtCountryCode.Text)) = 3) AndAlso IsNumeric(Trim(txtCountryCode.Text)) Then
            Dim ctlNext As Control = GetNextControl(txtCountryCode, True)
            If ctlNext.CanFocus Then
                ctlNext.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same auto-advance for the area code, at the length VM_App.iTelephonePart1.
    ''' </summary>
    Private Sub txtAreaCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAreaCode.KeyUp
        If (Len(Trim(txtAreaCode.Text)) = VM_App.iTelephonePart1) AndAlso IsNumeric(Trim(txtAreaCode.Text)) Then
            Dim ctlNext As Control = GetNextControl(txtAreaCode, True)
            If ctlNext.CanFocus Then
                ctlNext.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a hyphen after the first VM_App.iTelephonePart2 digits. When Backspace (8) or Delete
    ''' (46) brings the text back to that length, it also drops one more character, so the hyphen is
    ''' not added again at once. For example, with a length of 3, backspacing "555-" to "555" leaves
    ''' "55".
    ''' </summary>
    Private Sub txtTelephone_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTelephone.KeyUp

        If (e.KeyValue = 8) Or (e.KeyValue = 46) Then
            If (Len(Trim(txtTelephone.Text)) = VM_App.iTelephonePart2) Then
                txtTelephone.Text = Microsoft.VisualBasic.Left(txtTelephone.Text, Len(txtTelephone.Text) - 1)
                txtTelephone.Select(txtTelephone.TextLength, 0)
            End If
        End If

        ' Runs after the backspace handling, so the shortened text no longer matches the length,
        ' and a forward-typed "555" becomes "555-" with the caret at the end.
        If (Len(Trim(txtTelephone.Text)) = VM_App.iTelephonePart2) AndAlso IsNumeric(Trim(txtTelephone.Text)) Then
            txtTelephone.Text = txtTelephone.Text & "-"
            txtTelephone.Select(txtTelephone.Text.Length, 0)
        End If

    End Sub

#Region "Scan Driver License"

    ''' <summary>
    ''' Reads a driver's licence either from a typed or captured scan string (when the scanner
    ''' libraries did not start) or from the scanner hardware. Both paths match the licence to guest
    ''' history, fill or look up the name, and store the encrypted licence number, two-letter state
    ''' and birth date in the Shared fields. The hardware path also saves face and signature images.
    ''' </summary>
    Private Sub btnScanID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScanID.Click
        Dim ret, State As Integer, retCode As Long
        Dim tfil As String
        Dim sFName, sLName, sAddr1, sAddr2, sCity, sState, sZip, sID, sDOB, sStateAbr, sStateName As String

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim dt As DataTable
        ' The fallback path when the scanner libraries are not available. It returns at the end,
        ' so none of the hardware code below runs.
        If Not mblnIDScanner Then
            Dim frm = New frmScanDL
            Dim rslt1 As DialogResult = frm.ShowDialog()
            If rslt1 = Windows.Forms.DialogResult.OK Then
                Try
                    ' DLScanner parses the scan string into its properties; a blank Id means
                    ' nothing usable was read, and the form is left unchanged.
                    DLScanner.Scan(frm.ScanString)
                    If Not String.IsNullOrWhiteSpace(DLScanner.Id) Then

                        Dim sLName1 As String = Microsoft.VisualBasic.Left(DLScanner.NameLast, 20)
                        Dim sFName1 As String = Microsoft.VisualBasic.Left(DLScanner.NameFirst, 15)
                        Dim sAddr11 As String = Microsoft.VisualBasic.Left(DLScanner.Address, 30)
                        Dim sAddr21 As String = Microsoft.VisualBasic.Left(DLScanner.Address2, 30)
                        Dim sCity1 As String = Microsoft.VisualBasic.Left(DLScanner.City, 50)
                        Dim sState1 As String = Microsoft.VisualBasic.Left(DLScanner.State, 5)
                        ' Fields are cut to the widths used for the guest record; hyphens and
                        ' spaces are removed from the zip before it is cut to 9, so "12345-6789"
                        ' becomes "123456789".
                        Dim sZip1 As String = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Replace(DLScanner.Zip, "-", ""), " ", ""), 9)
                        Dim sID1 As String = Microsoft.VisualBasic.Left(DLScanner.Id, 24)
                        Dim sDOB1 As String = DLScanner.DateOfBirth.ToLongDateString
                        Dim sStateAbr1 As String = sState1

                        ' History is searched by licence only when ID, state, last name and first
                        ' name are all non-empty; otherwise dt stays Nothing and the name path
                        ' below runs.
                        If Len(sID1) > 0 AndAlso Len(sStateAbr1) > 0 AndAlso Len(sLName1) > 0 AndAlso Len(sFName1) > 0 Then
                            dt = Reservation.GetGuestHistoryByDL(sID1, sStateAbr1, sLName1, sFName1)
                        End If
                        ' A licence match links the first history row only if no guest is linked
                        ' yet, so a guest already chosen is not replaced. Without a match, the
                        ' scanned names are typed in and the name search runs.
                        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                            If gGuestHistoryID = 0 Then
                                gGuestHistoryID = dt.Rows(0).Item("GuestHistoryID")
                                LoadGuestHistoryInfo()  'LOAD Last Previous Booking Information 
                            End If

                        Else
                            txtFName.Text = sFName1
                            txtLName.Text = sLName1
                            If Len(sFName1) > 0 AndAlso Len(sLName1) > 0 Then
                                GuestValidation()
                            End If
                        End If
                        ' Stored encrypted; only the first two characters of the state are kept.
                        mstrDriverLicense = Globals.Crypto2011.EncryptData(sID1)
                        ' The state abbreviation here is the first five characters of the scanned
                        ' state, reduced again to two for storage.
                        mstrDriverLicenseState = Microsoft.VisualBasic.Left(sStateAbr1, 2)
                        If IsDate(sDOB1) Then
                            mstrBirthDate = CDate(sDOB1).ToLongDateString
                        End If
                    End If
                Catch ex As Exception
                    ' Any parse or lookup failure gives the same generic message, and the form
                    ' keeps what it had.
                    MsgBox("Scan Failed!")
                End Try
            End If
            frm.Dispose()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If
        'save the scanned file as ID_Scan.jpg
        tfil = ".\ID_Scan.jpg"
        'Check if scanner is valid
        If clsSLib.IsScannerValid = -1 Then
            'Scanner not found
            MsgBox(m_sMsg_The_scanner_is_not_found_Please_verify_that_the_scanner_is_connected)
        ElseIf clsSLib.IsNeedCalibration <> 0 AndAlso MsgBox(m_sMsg_Scanner_needs_calibration_Continue, MsgBoxStyle.OkCancel, m_sMsg_Calibrate_Scanner) = MsgBoxResult.Ok Then
            'Scanner needs to be calibrated
            'Load paper to calibrate
            While clsSLib.PaperInTray <> 1
                ' Reached only when the scanner reports it needs calibration and the user agrees;
                ' if the user declines, the Else branch scans anyway. This loop repeats until
                ' PaperInTray returns 1, and Cancel leaves the method. After calibrating, no scan
                ' is taken in this click.
                If MsgBox(m_sMsg_Please_load_scanner_with_Calibration_Paper, MsgBoxStyle.OkCancel, m_sMsg_Calibrate_Scanner) = MsgBoxResult.Cancel Then
                    ' User Does not want to continue
                    Exit Sub
                End If
            End While

            'Calibrate Scanner
            clsSLib.CalibrateScanner()
            'Check Calibration results
            If clsSLib.LastErrorStatus = 1 Then
                ' LastErrorStatus 1 is treated as success here and after ScanToFile; any other
                ' value is shown with the calibration error text.
                MsgBox(m_sMsg_Scanner_Calibrated_Successfully)
            Else
                MsgBox(m_sMsg_Scanner_Calibration_Error + ": " + CStr(clsSLib.LastErrorStatus))
            End If
        Else
            'Set Scan Params
            clsSLib.Resolution = 300
            ' Scan settings are set before each scan. The height and width of -1 and colour scheme
            ' 4 are passed as they are to the scanner library.
            clsSLib.ScannerColorScheme = 4
            clsSLib.ScanHeight = -1
            clsSLib.ScanWidth = -1

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Me.Refresh()

            ' The region dialog is shown repeatedly until the user confirms with OK; closing it
            ' with bExit set disposes it and ends the method without scanning.
            Dim frmRegion As New frmScanSelectRegion
            frmRegion.iCountryID = mintPropertyCountry
            frmRegion.sTxt = m_sMsg_Please_load_scanner_with_ID_Document_Top_first_Face_down
            Dim rs As DialogResult
            Do
                rs = frmRegion.ShowDialog()
                If rs = Windows.Forms.DialogResult.OK Then
                    Exit Do
                Else
                    If frmRegion.bExit Then
                        frmRegion.Dispose()
                        Exit Sub
                    End If
                End If
            Loop

            ' The selected region index is passed to the extended ID-data object before scanning
            ' so recognition uses that region.
            clsIDDataEx.RegionSet(frmRegion.cboScanRegion.SelectedIndex)

            Dim sRegion As String = CStr(frmRegion.cboScanRegion.SelectedItem)

            'Scan ID Doc
            clsSLib.ScanToFile(tfil)
            ' Any status other than 1 is reported through the mapped messages (codes not listed
            ' give no message), and the method stops before reading data; the scan file is then
            ' left in place.
            ret = clsSLib.LastErrorStatus

            If ret <> 1 Then
                'ERROR: ret = ErrCode
                Select Case ret
                    Case -20
                        MsgBox(m_sMsg_ERROR_License_expired)
                    Case -21
                        MsgBox(m_sMsg_ERROR_License_does_not_match_this_type_of_library)
                    Case -2
                        MsgBox(m_sMsg_ERROR_General_failure)
                    Case -3
                        MsgBox(m_sMsg_ERROR_Scan_canceled_by_the_user)
                    Case -4
                        MsgBox(m_sMsg_ERROR_Scanner_not_found)
                    Case -5
                        MsgBox(m_sMsg_ERROR_Hardware_failure)
                    Case -6
                        MsgBox(m_sMsg_ERROR_Paper_feed_problem)
                    Case -7
                        MsgBox(m_sMsg_ERROR_Scanner_aborted)
                    Case -8
                        MsgBox(m_sMsg_ERROR_No_paper_found)
                    Case -9
                        MsgBox(m_sMsg_ERROR_Paper_Jammed)
                    Case -10
                        MsgBox(m_sMsg_0x3b038cfb_ERROR_Hardware_IO_failure)
                    Case -11
                        MsgBox(m_sMsg_0x8ca838bd_ERROR_Printer_port_already_use)
                    Case -12
                        MsgBox(m_sMsg_0x5eff995a_ERROR_Out_of_memory)
                    Case -1
                        MsgBox(m_sMsg_0xfe2262d4_ERROR_Scanner_type_is_not_supp)
                End Select
                frmRegion.Dispose()
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If

            ' Appended to two of the state-detection messages below, because a rescan prompt may
            ' follow.
            Dim msg As String = " - " & m_sMsg_0x7cbadc13_Will_retry_using_the_current_st
            'Try guessing the State from the Barcode data
            retCode = clsIdData.ProcState("", State)
            ' The state ID comes from AutoDetectState, which replaces the value ProcState set just
            ' before. The negative results listed below give a message, -15 and -2 give none, and
            ' any other value is converted to a state name.
            State = clsIdData.AutoDetectState("")
            'Check for ProcState Errors
            Select Case State
                Case -16
                    MsgBox(m_sMsg_0x102eb1ef_ERROR_USA_template_database_fi)
                Case -132
                    MsgBox(m_sMsg_0x91ece965_ERROR_No_image_found_in_the_sc & msg)
                Case -21
                    'lic expired or generic trial
                    MsgBox(m_sMsg_0x216229bb_ERROR_Invalid_license & msg)
                Case -15, -2
                Case Else
                    retCode = clsIdData.Id2State(State, sStateName)
            End Select

            'Check if scan succesful
            If State < 0 Then
                ' A negative state means detection failed: the region dialog is shown again with a
                ' "Scan Failed" prompt, the document is rescanned and detection is retried once.
                frmRegion.iCountryID = mintPropertyCountry
                frmRegion.sTxt = m_sMsg_0x407af61d_Scan_Failed & vbCrLf & m_sMsg_0xb588660a_Please_load_scanner_with_ID_Doc
                Do
                    rs = frmRegion.ShowDialog()
                    If rs = Windows.Forms.DialogResult.OK Then
                        Exit Do
                    Else
                        If frmRegion.bExit Then
                            frmRegion.Dispose()
                            Exit Sub
                        End If
                    End If
                Loop

                clsIDDataEx.RegionSet(frmRegion.cboScanRegion.SelectedIndex)

                sRegion = CStr(frmRegion.cboScanRegion.SelectedItem)

                'Rescan
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Me.Refresh()
                ' Rescans to the same file, overwriting the first image.
                clsSLib.ScanToFile(tfil)
                'Detect the State/Type
                State = clsIdData.AutoDetectState("")
                'Check if the user has typed the State
                If (State < 0) Then

                    ' If detection still fails, the state typed on the form is converted to a
                    ' state ID; with an empty state box the state stays negative and ProcState
                    ' below decides.
                    If Len(txtState.Text) > 0 Then
                        State = clsIdData.State2Id(txtState.Text)
                    End If
                End If
            End If

            ' The region dialog is disposed only after the last retry, since both prompts reuse
            ' it.
            frmRegion.Dispose()

            'Load the DL data from the barcode(ProcState) or OCR data(Autodetect)
            retCode = clsIdData.ProcState("", State)

            'Check for DL Data extraction errors
            Select Case retCode
                ' Extraction errors listed here end the scan with a message and reset the cursor;
                ' other return codes continue to data reading.
                Case -20
                    MsgBox(m_sMsg_0xc04b7793_ERROR_License_expired)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub
                Case -21
                    MsgBox(m_sMsg_0x797354fa_ERROR_License_does_not_match_t)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub
                Case -1
                    MsgBox(m_sMsg_0x18e5210b_ERROR_Scanner_is_not_connected)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub
                Case -2
                    MsgBox(m_sMsg_0x4c984c97_ERROR_State_type_is_not_suppor)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub
            End Select

            'Update to the transDB 
            retCode = clsIdData.RefreshData()

            'Get the DL data into the variable
            sLName = Microsoft.VisualBasic.Left(clsIdData.NameLast, 20)
            sFName = Microsoft.VisualBasic.Left(clsIdData.NameFirst, 15)
            sAddr1 = Microsoft.VisualBasic.Left(clsIdData.Address, 30)
            sAddr2 = Microsoft.VisualBasic.Left(clsIdData.Address2, 30)
            sCity = Microsoft.VisualBasic.Left(clsIdData.City, 50)
            sState = Microsoft.VisualBasic.Left(clsIdData.State, 5)
            sZip = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Replace(clsIdData.Zip, "-", ""), " ", ""), 9)
            sID = Microsoft.VisualBasic.Left(clsIdData.Id, 24)
            sDOB = clsIdData.DateOfBirth
            ' Gets the abbreviation from the state ID, not from the scanned state text; it is used
            ' for the licence lookup and for storage.
            clsIdData.GetStateAbbreviation(State, sStateAbr)

            If Len(sID) > 0 AndAlso Len(sStateAbr) > 0 AndAlso Len(sLName) > 0 AndAlso Len(sFName) > 0 Then
                dt = Reservation.GetGuestHistoryByDL(sID, sStateAbr, sLName, sFName)
            End If
            ' Same matching rule as the fallback path: only an unlinked form adopts the licence
            ' match; otherwise the scanned names are typed in and the name search runs.
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                If gGuestHistoryID = 0 Then
                    gGuestHistoryID = dt.Rows(0).Item("GuestHistoryID")
                    LoadGuestHistoryInfo()  'LOAD Last Previous Booking Information 
                End If
            Else
                txtFName.Text = sFName
                txtLName.Text = sLName
                If Len(sFName) > 0 AndAlso Len(sLName) > 0 Then
                    GuestValidation()
                End If
            End If
            mstrDriverLicense = Globals.Crypto2011.EncryptData(sID)
            mstrDriverLicenseState = Microsoft.VisualBasic.Left(sStateAbr, 2)
            If IsDate(sDOB) Then
                mstrBirthDate = CDate(sDOB).ToLongDateString
            End If

            Dim sIDpicJpg, sIDsigJPG As String
            ' Once a guest is linked, images go to the shared Photos\IDs folder named by the guest
            ' ID, for example ID_Pic_42.jpg; otherwise they go to the working folder, where
            ' DeleteTempScanFiles clears them at the next load.
            If gGuestHistoryID <> 0 Then
                sIDpicJpg = Utility.VM_SharePath & "Photos\IDs\ID_Pic_" & gGuestHistoryID & ".jpg"
                sIDsigJPG = Utility.VM_SharePath & "Photos\IDs\ID_Sig_" & gGuestHistoryID & ".jpg"
            Else
                sIDpicJpg = ".\ID_Pic.jpg"
                sIDsigJPG = ".\ID_Sig.jpg"
            End If

            ' Existing images are deleted first because the library reports -12 when the
            ' destination file already exists.
            If IO.File.Exists(sIDpicJpg) Then
                IO.File.Delete(sIDpicJpg)
            End If

            ' The result codes listed give a message, and the method continues either way; the
            ' signature image is attempted even if the face image failed.
            retCode = clsIdData.GetFaceImage("", sIDpicJpg, State)
            Select Case retCode
                Case -14
                    MsgBox(m_sMsg_ERROR_Face_image_not_found_in_template_is_the_state_id_correct)
                Case -12
                    MsgBox(m_sMsg_ERROR_Destination_image_file_already_exist_Cannot_over_write_it)
                Case -13
                    MsgBox(m_sMsg_ERROR_Cannot_copy_face_image_to_destination)
                Case -2
                    MsgBox(m_sMsg_ERROR_State_is_not_supported)
                Case -6
                    MsgBox(m_sMsg_ERROR_Bad_destination_directory)
                Case -5
                    MsgBox(m_sMsg_ERROR_Cannot_open_source_file)
                Case -132
                    MsgBox(m_sMsg_ERROR_Invalid_internal_image)
                Case 0
                    MsgBox(m_sMsg_ERROR_Internal_processing_error)
            End Select

            If IO.File.Exists(sIDsigJPG) Then
                IO.File.Delete(sIDsigJPG)
            End If

            retCode = clsIdData.GetSignImage("", sIDsigJPG, State)
            Select Case retCode
                Case -14
                    MsgBox(m_sMsg_ERROR_Face_image_not_found_in_template_is_the_state_id_correct)
                Case -12
                    MsgBox(m_sMsg_ERROR_Destination_image_file_already_exist_Cannot_over_write_it)
                Case -13
                    MsgBox(m_sMsg_ERROR_Cannot_copy_face_image_to_destination)
                Case -2
                    MsgBox(m_sMsg_ERROR_State_is_not_supported)
                Case -6
                    MsgBox(m_sMsg_ERROR_Bad_destination_directory)
                Case -5
                    MsgBox(m_sMsg_ERROR_Cannot_open_source_file)
                Case -132
                    MsgBox(m_sMsg_ERROR_Invalid_internal_image)
                Case 0
                    MsgBox(m_sMsg_ERROR_Internal_processing_error)
            End Select

            ' The raw scan image is removed only on this success path; earlier exits leave it for
            ' DeleteTempScanFiles.
            If IO.File.Exists(tfil) Then
                IO.File.Delete(tfil)
            End If
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Deletes the three working-folder scan images if they exist; any file error is ignored so
    ''' loading continues.
    ''' </summary>
    Private Sub DeleteTempScanFiles()
        Try
            Dim file As String = ".\ID_Scan.jpg"
            If IO.File.Exists(file) Then
                IO.File.Delete(file)
            End If
            file = ".\ID_Pic.jpg"
            If IO.File.Exists(file) Then
                IO.File.Delete(file)
            End If
            file = ".\ID_Sig.jpg"
            If IO.File.Exists(file) Then
                IO.File.Delete(file)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills both wizard pages from one history record when gGuestHistoryID is positive.
    ''' Concatenating with "" turns DBNull text columns into empty strings, and ID columns are
    ''' applied only when not DBNull, so missing values leave the current choice.
    ''' </summary>
    Private Sub LoadGuestHistoryInfo()
        If gGuestHistoryID > 0 Then
            Dim dt As DataTable = Reservation.GetGuestHistoryByID(gGuestHistoryID)
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                With dt.Rows(0)
                    txtFName.Text = .Item("FirstName") & ""
                    txtLName.Text = .Item("LastName") & ""
                    txtAddr1.Text = .Item("Addr1") & ""
                    txtAddr2.Text = .Item("Addr2") & ""
                    txtCity.Text = .Item("City") & ""
                    txtState.Text = .Item("State") & ""
                    txtZip.Text = .Item("Zip") & ""
                    txtEmail.Text = .Item("Email") & ""
                    If Not IsDBNull(.Item("CountryID")) Then cboCountry.SelectedValue = .Item("CountryID")
                    txtCountryCode.Text = .Item("CountryCode") & ""
                    txtAreaCode.Text = .Item("AreaCode") & ""
                    txtTelephone.Text = .Item("Telephone") & ""
                    If Not IsDBNull(.Item("MarketSegmentID")) Then cboMarket.SelectedValue = .Item("MarketSegmentID")
                    If Not IsDBNull(.Item("ReferralMethodID")) Then cboReferral.SelectedValue = .Item("ReferralMethodID")
                    If Not IsDBNull(.Item("ReasonForStayID")) Then cboReason.SelectedValue = .Item("ReasonForStayID")
                    If Not IsDBNull(.Item("PaymentMethodID")) Then cboPmtMethod.SelectedValue = .Item("PaymentMethodID")
                    ' The previous booking's SourceCodeID becomes the company returned to the
                    ' caller.
                    If Not IsDBNull(.Item("SourceCodeID")) Then miCompanyID = .Item("SourceCodeID")
                    mstrDriverLicense = .Item("DriverLicense") & ""
                    mstrDriverLicenseState = .Item("DriverLicenseState") & ""
                    If Not IsDBNull(.Item("Birthday")) Then
                        ' The stored birthday is formatted with ToShortDateString here.
                        mstrBirthDate = CDate(.Item("Birthday")).ToShortDateString
                    End If
                End With

            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the guest-ID search when the box loses focus. SearchGuestID clears the box, so a search
    ''' already run by Enter or Tab finds it empty and does nothing.
    ''' </summary>
    Private Sub txtGuestID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGuestID.Leave
        Call SearchGuestID()
    End Sub

    Private Sub txtGuestID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGuestID.KeyDown
        Try
            ' Enter or Tab with text searches and marks the key handled.
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Tab Then     'has the Enter or Tab key been pressed?
                If (txtGuestID.Text <> "") Then
                    SearchGuestID()
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up history by the guest-ID text and loads the first matching row. It does nothing when
    ''' the box is read-only or blank, and with no match it shows the no-match message and moves
    ''' focus to the last-name box.
    ''' </summary>
    Private Sub SearchGuestID()
        Dim ds As DataSet

        Try
            If txtGuestID.ReadOnly = False AndAlso (Trim(txtGuestID.Text) <> "") Then
                ds = Reservation.GetGuestHistoryByIncentiveOrPhone(Convert.ToString(txtGuestID.Text))
                ' Cleared before the result is checked, so the entry is removed whether or not a
                ' guest is found.
                txtGuestID.Text = ""
                If (ds.Tables(0).Rows.Count > 0) Then
                    ' With several matches only the first row is used.
                    gGuestHistoryID = ds.Tables(0).Rows(0).Item("GuestHistoryId")
                    LoadGuestHistoryInfo()
                    txtGuestID.Focus()
                Else
                    MsgBox(m_sMsg_No_match_was_found_Please_enter_the_Last_Name, MsgBoxStyle.Information, m_sMsg_No_Match)
                    txtLName.Focus()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Moves from the address page to the market/payment page. ValidatePage1 throws before the
    ''' groups swap, so a failed check leaves page one showing with the message and focus on the bad
    ''' field.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            If grpAddress.Visible = True Then
                ' Header shown on page two, in the form "LAST, FIRST"; for example, Smith and John
                ' give "SMITH, JOHN".
                lblGuestName.Text = txtLName.Text.ToUpper + ", " + txtFName.Text.ToUpper

                ValidatePage1()

                grpAddress.Visible = False
                grpMarketPayment.Visible = True
                btnNext.Visible = False
                btnBack.Visible = True
                btnBookRes.Visible = True
                cboMarket.Focus()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Returns to page one without validation and hides Book, so Book is only reachable after page
    ''' one passes.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If grpMarketPayment.Visible Then
            grpAddress.Visible = True
            grpMarketPayment.Visible = False
            btnNext.Visible = True
            btnBack.Visible = False
            btnBookRes.Visible = False
            txtGuestID.Focus()
        End If

    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' All four navigation buttons share these handlers: the text takes the highlight colour on
    ''' hover and turns white again on leave.
    ''' </summary>
    Private Sub btnNext_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.MouseEnter, btnBack.MouseEnter, btnBookRes.MouseEnter, btnCancel.MouseEnter
        CType(sender, System.Windows.Forms.Button).ForeColor = Color.FromArgb(242, 189, 25)
    End Sub

    Private Sub btnNext_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.MouseLeave, btnBack.MouseLeave, btnBookRes.MouseLeave, btnCancel.MouseLeave
        CType(sender, System.Windows.Forms.Button).ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Checks page one against the required-field switches in the system-parameter row and throws
    ''' the first failure with focus on the field. Text fields are trimmed before their length is
    ''' checked, except the state, which must simply be non-empty.
    ''' </summary>
    Private Sub ValidatePage1()
        If mdtSystemParam.Rows(0)("IsReqAddress1") AndAlso txtAddr1.Text.Trim.Length < 1 Then
            txtAddr1.Focus()
            Throw New Exception(m_sMsg_Please_enter_Address & " 1")
        End If
        If mdtSystemParam.Rows(0)("IsReqAddress2") AndAlso txtAddr2.Text.Trim.Length < 1 Then
            txtAddr2.Focus()
            Throw New Exception(m_sMsg_Please_enter_Address & " 2")
        End If
        If mdtSystemParam.Rows(0)("IsReqCity") AndAlso txtCity.Text.Trim.Length < 1 Then
            txtCity.Focus()
            Throw New Exception(m_sMsg_Please_enter_City)
        End If

        If mdtSystemParam.Rows(0)("IsReqState") AndAlso Len(txtState.Text) = 0 Then
            txtState.Focus()
            Throw New Exception(m_sMsg_Please_enter_State)
        End If

        If mdtSystemParam.Rows(0)("IsReqPostalCode") AndAlso txtZip.Text.Trim.Length < 1 Then
            txtZip.Focus()
            Throw New Exception("Please enter Zip")
        End If

        ' The trimmed local number must be at least five characters, and focus goes to the area
        ' code so the whole number can be re-entered.
        If mdtSystemParam.Rows(0)("IsReqPhoneNum") AndAlso txtTelephone.Text.Trim.Length < 5 Then
            txtAreaCode.Focus()
            Throw New Exception(m_sMsg_Please_enter_Telephone_Number)
        End If

        ' When set, the email must be at least five characters after trimming and pass
        ' Utility.IsValidEMail.
        If mdtSystemParam.Rows(0)("EmailReq4DirectCheckIn") Then
            If (txtEmail.Text.Trim.Length < 5 OrElse Utility.IsValidEMail(txtEmail.Text.Trim) = False) Then
                txtEmail.Focus()
                Throw New Exception(m_sMsg_Please_enter_Email)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks the market, referral and reason combos by their displayed text. An empty one throws
    ''' if it is required. Otherwise the system default is used if it is non-null, non-zero and
    ''' still active; in every other case the method throws.
    ''' </summary>
    Private Sub ValidatePage2()
        If cboMarket.Text = "" Then
            If mdtSystemParam.Rows(0)("MarketRequired") Then
                cboMarket.Focus()
                Throw New Exception(m_sMsg_Please_select_the_Market_Segment)
            Else
                ' Fallback: for example, a default market of 7 whose segment is active becomes the
                ' selection, while an inactive or missing default still blocks booking.
                If mdtSystemParam.Rows(0)("MarketDefault") IsNot DBNull.Value AndAlso mdtSystemParam.Rows(0)("MarketDefault") <> 0 Then
                    If IsSegmentActive(mdtSystemParam.Rows(0)("MarketDefault")) = True Then
                        cboMarket.SelectedValue = CInt(mdtSystemParam.Rows(0)("MarketDefault"))
                    Else
                        cboMarket.Focus()
                        Throw New Exception(m_sMsg_Please_select_the_Market_Segment)
                    End If
                Else
                    cboMarket.Focus()
                    Throw New Exception(m_sMsg_Please_select_the_Market_Segment)
                End If

            End If
        End If

        If cboReferral.Text = "" Then
            If mdtSystemParam.Rows(0)("ReferralRequired") Then
                cboReferral.Focus()
                Throw New Exception("Please select the Referral Method")
            Else
                If mdtSystemParam.Rows(0)("ReferralDefault") IsNot DBNull.Value AndAlso mdtSystemParam.Rows(0)("ReferralDefault") <> 0 Then
                    If IsReferralActive(mdtSystemParam.Rows(0)("ReferralDefault")) = True Then
                        cboReferral.SelectedValue = CInt(mdtSystemParam.Rows(0)("ReferralDefault"))
                    Else
                        cboReferral.Focus()
                        Throw New Exception(m_sMsg_Please_select_the_Referral_Method)
                    End If
                Else
                    cboReferral.Focus()
                    Throw New Exception(m_sMsg_Please_select_the_Referral_Method)
                End If

            End If
        End If

        If cboReason.Text = "" Then
            If mdtSystemParam.Rows(0)("ReasonRequired") Then
                cboReason.Focus()
                Throw New Exception(m_sMsg_Please_enter_the_Reason_for_Stay)
            Else
                If mdtSystemParam.Rows(0)("ReasonDefault") IsNot DBNull.Value AndAlso mdtSystemParam.Rows(0)("ReasonDefault") <> 0 Then
                    If IsReasonActive(mdtSystemParam.Rows(0)("ReasonDefault")) = True Then
                        cboReason.SelectedValue = CInt(mdtSystemParam.Rows(0)("ReasonDefault"))
                    Else
                        cboReason.Focus()
                        Throw New Exception(m_sMsg_Please_enter_the_Reason_for_Stay)
                    End If
                Else
                    cboReason.Focus()
                    Throw New Exception(m_sMsg_Please_enter_the_Reason_for_Stay)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the SalesMarketSegment table has a row for this ID with SegmentActive = 1.
    ''' A value that does not parse as an integer returns False before any query, so only the parsed
    ''' number goes into the filter text.
    ''' </summary>
    Private Function IsSegmentActive(ByVal mstrMarketSegID As String) As Boolean
        Dim lDataTable As DataTable = New DataTable
        Dim lintID As Integer
        IsSegmentActive = False
        If Not Integer.TryParse(mstrMarketSegID, lintID) Then Return False
        lDataTable = Globals.Tables.SalesMarketSegment("Where MarketSegID = " & lintID.ToString() & " AND SegmentActive = 1 ")
        If Not lDataTable Is Nothing AndAlso lDataTable.Rows.Count > 0 Then
            IsSegmentActive = True
        Else
            IsSegmentActive = False
        End If
        Return IsSegmentActive
    End Function

    ''' <summary>
    ''' Same check as IsSegmentActive for referral codes, using ReferralActive = 1.
    ''' </summary>
    Private Function IsReferralActive(ByVal mstrReferralCodeID As String) As Boolean
        Dim lDataTable As DataTable = New DataTable
        Dim lintID As Integer
        IsReferralActive = False
        If Not Integer.TryParse(mstrReferralCodeID, lintID) Then Return False
        lDataTable = Globals.Tables.SalesReferralCode("Where ReferralCodeID = " & lintID.ToString() & " AND ReferralActive = 1 ")
        If Not lDataTable Is Nothing AndAlso lDataTable.Rows.Count > 0 Then
            IsReferralActive = True
        Else
            IsReferralActive = False
        End If
        Return IsReferralActive
    End Function

    ''' <summary>
    ''' Same check for reason-for-stay codes, using ReasonActive = 1.
    ''' </summary>
    Private Function IsReasonActive(ByVal mstrReasonCodeID As String) As Boolean
        Dim lDataTable As DataTable = New DataTable
        Dim lintID As Integer
        IsReasonActive = False
        If Not Integer.TryParse(mstrReasonCodeID, lintID) Then Return False
        lDataTable = Globals.Tables.SalesReasonForStay("Where ReasonCodeID = " & lintID.ToString() & " AND ReasonActive = 1 ")
        If Not lDataTable Is Nothing AndAlso lDataTable.Rows.Count > 0 Then
            IsReasonActive = True
        Else
            IsReasonActive = False
        End If
        Return IsReasonActive
    End Function
#End Region


End Class
