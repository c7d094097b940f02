' Exposes the reservation form to callers through properties whose setters mostly push values
' straight into its controls, and passes its notifications to listeners through small raise
' helpers. Setting Mode brings one detail panel to the front. For some modes it first reloads the
' reservation dataset mdsFroRes from the business layer, and it always ends with SwitchMode.
' Setting ResWaitListID fills the guest fields from a wait-list row and may open a guest-history
' picker. Most text and lookup setters ignore blank strings or non-positive ids, so callers can
' pass empty values without clearing what is shown; Option Compare Text makes the string
' comparisons here case-insensitive.
Option Compare Text

Imports BelroVan.Shared.Structures
Imports BelroVan.Shared.Collections
Imports BelroVan.Controls
Imports Container = BelroVan.Container

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

'Reservation detail properties
Public Property ResStatus() As Integer
  Get
    Return miResStatus
  End Get
  Set(ByVal Value As Integer)
    miResStatus = Value
  End Set
End Property

Public Property LstUsedRoomNgDays() As Integer
  Get
    Return miLstUsedRoomNgDays
  End Get
  Set(ByVal Value As Integer)
    miLstUsedRoomNgDays = Value
  End Set
End Property

''' <summary>
''' Only True has an effect. It clears mbNewRes before LoadReservationByID runs, so later Mode
''' changes treat the form as an existing reservation; False is ignored.
''' </summary>
Public Property NewResSearched() As Boolean
  Get

  End Get
  Set(ByVal Value As Boolean)
    If (Value = True) Then
      mbNewRes = False
      LoadReservationByID()
    End If
  End Set
End Property

#Region "DECLARATIONS"

#End Region
#Region " EVENTS"

'Load form defaults

Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
  ' These raise helpers are Overridable so a derived form can add work around raising; only
  ' handlers attached at that moment receive the event.
  RaiseEvent LoadMDIChild(Me, e)
End Sub

'Update all the res forms

Protected Overridable Sub UpdateResTabRaiseEvent(ByVal e As ResTabEventArgs)
  RaiseEvent UpdateResTabs(Me, e)
End Sub

'Change the reservation mode

Protected Overridable Sub ChangeResModeRaiseEvent(ByVal e As ResModeEventArgs)
  RaiseEvent ChangeResMode(Me, e)
End Sub

'Change cance button

Protected Overridable Sub ChangeCancelButtonRaiseEvent(ByVal e As ChangeCancelButtonEventArgs)
  RaiseEvent ChangeCancelButton(Me, e)
End Sub

''' <summary>
''' Same pattern as the helpers above, raising LoadCashDtl with the given folio arguments.
''' </summary>
Protected Overridable Sub sbLoadCashDtl(ByVal e As CasFolioEventArgs)
  RaiseEvent LoadCashDtl(Me, e)
End Sub

#End Region
#Region "PROPERTIES"

Public Property Mode() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
#Region "hide reschedule pictureboxes"
    ' The arrow picture boxes are hidden for every mode except 4; mode 4 leaves them as they were
    ' rather than showing them.
    If Not Value = 4 Then
      pbArrowL.Visible = False
      pbArrowLL.Visible = False
      pbArrowR.Visible = False
      pbArrowRR.Visible = False
    End If
#End Region
    Select Case Value
      Case 0
        grpGuest.BringToFront()

        ' Group info is loaded only for a new reservation already tied to a group, for example
        ' mbNewRes True with gResGroupID 12; an existing reservation or group 0 keeps its fields.
        If mbNewRes = True AndAlso gResGroupID <> 0 Then
          LoadGroupInfo()
        End If

      Case 1
        grpGuest.BringToFront()

        ' From mode 1 on, the reservation counts as existing, which also stops a later mode 0 from
        ' loading group info. The reload below needs the dataset to already hold this reservation,
        ' with ResID compared as text to gResID, say "105" with 105. The business-layer status
        ' query runs only when those earlier tests pass, because AndAlso short-circuits.
        mbNewRes = False
        ' Shown again, its reservation is read again when its status changed elsewhere (a check-out
        ' in cashiering), so that the screen shows it as it is and saves that when it is left.
        If mdsFroRes IsNot Nothing AndAlso mdsFroRes.Tables("Reservation").Rows.Count > 0 AndAlso mdsFroRes.Tables("Reservation").Rows(0)("ResID") & "" = CStr(gResID) AndAlso
           CInt(BelroVan.Business.Reservation.GetReservationByID(gResID).Rows(0)("ResStatusID")) <> CInt(mdsFroRes.Tables("Reservation").Rows(0)("ResStatusID")) Then LoadReservationByID()
      Case 3
        ' Modes 3 and 6 rebuild mdsFroRes in full before filling their panel; with gResID 0 the
        ' panel is shown without a reload.
        If gResID > 0 Then
          'mdsFroRes contains all the tables for the reservation info
          mdsFroRes = BelroVan.Business.Reservation.GetReservationGuestInfoDS(gResID, gGuestHistoryID, gFolioNumber)
          LoadDepositDetail()
        End If
        grpDeposits.BringToFront()
      Case 4
        ' Each entry into mode 4 resets the mouse row and column fields to 1 and 16 before the
        ' activity panel is brought forward.
        mintMouseRow = 1
        mintMouseCol = 16
        grpresactvdetails.BringToFront()
        btnShowExistingActv.Visible = False
        btnReserveNewActv.Visible = True

      Case 5
        grpHistory.BringToFront()
      Case 6
        If gResID > 0 Then
          'mdsFroRes contains all the tables for the reservation info
          mdsFroRes = BelroVan.Business.Reservation.GetReservationGuestInfoDS(gResID, gGuestHistoryID, gFolioNumber)
          LoadModDetail()

        End If
        grpMod.BringToFront()
    End Select
    ' SwitchMode runs after every case, including values no case matches, so the panel order set
    ' above is already in place.
    SwitchMode()
  End Set
End Property

Public Property ResWaitListID() As Integer
  Get

  End Get
  Set(value As Integer)
    ' Cleared first so no earlier guest history stays linked to the guest filled in from the wait
    ' list.
    gGuestHistoryID = 0
    mdtResWaitList = BelroVan.Business.Reservation.GetWaitListByID(value)
    ' Only the first row is read; an id with no wait-list row makes Rows(0) throw.
    With mdtResWaitList.Rows(0)
      txtFName.Text = .Item("GuestFName") & ""
      txtLName.Text = .Item("GuestLName") & ""
      txtAdults.Text = .Item("NumberAdults") & ""
      ' A null kids count is shown as 0; otherwise it is formatted as a whole number, so 2 becomes
      ' "2".
      If IsDBNull(.Item("NumberKids")) Then
        txtKids.Text = "0"
      Else
        txtKids.Text = Format(CInt(.Item("NumberKids")), "0")
      End If

      txtNoRoomResvd.Text = .Item("NumberRooms") & ""
      txtArrival.Text = CDate(.Item("ArrivalDate")).ToShortDateString
      txtDeparture.Text = CDate(.Item("DepartureDate")).ToShortDateString
      cboRoomType.SelectedValue = .Item("RoomTypeID")
      txtAreaCode.Text = .Item("AreaCode") & ""
      txtCountryCode.Text = .Item("CountryCode") & ""
      txtEmail.Text = .Item("Email") & ""
      ' The offer groups appear with the CRBestWestern2 flag and a non-empty email, or with the
      ' Cendyn flag and a loyalty signup. All four radio buttons are cleared either way, so no
      ' earlier answer carries over.
      If ((BelroVan.Business.Globals.LicenseKey.CRBestWestern2 AndAlso txtEmail.Text <> "") _
          OrElse (BelroVan.Business.Globals.LicenseKey.Cendyn AndAlso BelroVan.Business.Cendyn.IsLoyaltySignup())) Then
        grpBWOffer.Visible = True
        grpPartnerOffer.Visible = True
      Else
        grpBWOffer.Visible = False
        grpPartnerOffer.Visible = False
      End If
      rbtBWOfferY.Checked = False
      rbtBWOfferN.Checked = False
      rbtPartnerOfferY.Checked = False
      rbtPartnerOfferN.Checked = False
      ' Numbers are split into the first iTelephonePart2 characters, a dash, then the rest from
      ' position iTelephonePart3; with 3 and 4, "5551234" gives "555-1234". The fax area and
      ' country reuse the phone's columns.
      txtFax.Text = Strings.Left(.Item("Fax") & "", BelroVan.Business.Globals.VM_App.iTelephonePart2) & "-" & Mid(.Item("Fax") & "", BelroVan.Business.Globals.VM_App.iTelephonePart3)
      txtFaxArea.Text = .Item("AreaCode") & ""
      txtFaxCountry.Text = .Item("CountryCode") & ""
      txtTelephone.Text = Strings.Left(.Item("Telephone") & "", BelroVan.Business.Globals.VM_App.iTelephonePart2) & "-" & Mid(.Item("Telephone") & "", BelroVan.Business.Globals.VM_App.iTelephonePart3)
      chkAllowSMS.Checked = False
    End With
    'If the lastname textbox has something in it load the grid with all the 
    'like last names
    If txtLName.TextLength > 0 Then
      ' When guests with this last name exist, the modal picker is shown and LoadGuestHistoryInfo
      ' runs after it closes but before it is disposed. If there is no match, or no last name,
      ' bNewGuest is set.
      mdsFroGueHis = BelroVan.Business.Reservation.GetGuestHistoryByLName(Convert.ToString(txtLName.Text), "")
      If mdsFroGueHis.Tables(0).Rows.Count > 0 Then
        Dim frm As New frmFroResGuestList
        frm.GuestListDataset = mdsFroGueHis
        frm.ShowDialog()
        LoadGuestHistoryInfo()
        frm.Dispose()
      Else
        bNewGuest = True
      End If
    Else
      bNewGuest = True
    End If
  End Set
End Property

Public Property ArrivalDate() As Date
  Get

  End Get
  Set(ByVal Value As Date)
    txtArrival.Text = Value.ToShortDateString
  End Set
End Property

Public Property DepartureDate() As Date
  Get

  End Get
  Set(ByVal Value As Date)
    txtDeparture.Text = Value.ToShortDateString
  End Set
End Property

Public Property Adults() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
    ' The integer is converted implicitly to its text form.
    txtAdults.Text = Value
  End Set
End Property

Public Property Children() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
    txtKids.Text = Value
  End Set
End Property

Public Property RoomType() As String
  Get

  End Get
  Set(ByVal Value As String)
    ' LoadCombo fills the list before matching. FindStringExact returns -1 when no item matches,
    ' which leaves nothing selected, and bLoaded is set regardless.
    LoadCombo()
    cboRoomType.SelectedIndex = cboRoomType.FindStringExact(Value)
    bLoaded = True
  End Set
End Property

Public Property RoomTypeID() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
    LoadCombo()
    ' Focus goes to the combo before its value is set, then moves on to the last-name box.
    cboRoomType.Focus()
    cboRoomType.SelectedValue = Value
    bLoaded = True
    txtLName.Focus()
  End Set
End Property

Public Property DiscountCodeID() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
    cboDCodeWk.SelectedValue = Value

    ' When mblnNoWeekEnds is set, the weekend combo takes its first item instead of the weekday
    ' code. The private-rate check runs only after both combos are set.
    If mblnNoWeekEnds Then
      cboDCodeWknd.SelectedIndex = 0
    Else
      cboDCodeWknd.SelectedValue = Value
    End If
    CheckIfDiscountRateIsPrivate(Value)
  End Set
End Property

Public Property RoomID() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
    cboRoomCheckedIn.SelectedValue = Value
  End Set
End Property

Public Property CompanyID() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
    cboSource.SelectedValue = Value
  End Set
End Property

Public Property CityLedgerID() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
    ' A positive id also selects payment method value 17; zero or less only stores the id in
    ' miCLID.
    If Value > 0 Then
      cboPmtMethod.SelectedValue = 17
    End If
    miCLID = Value
  End Set
End Property

Public Property FName() As String
  Get

  End Get
  Set(ByVal Value As String)
    ' An empty string leaves the box unchanged; Nothing throws on .Length.
    If Value.Length > 0 Then
      txtFName.Text = Value
    End If
  End Set
End Property

Public Property LName() As String
  Get

  End Get
  Set(ByVal Value As String)
    If Value.Length > 0 Then
      txtLName.Text = Value
    End If
  End Set
End Property

Public Property Addr1() As String
  Get

  End Get
  Set(ByVal Value As String)
    If Value.Length > 0 Then
      txtAddr1.Text = Value
    End If
  End Set
End Property
Public Property Addr2() As String
  Get

  End Get
  Set(ByVal Value As String)
    If Value.Length > 0 Then
      txtAddr2.Text = Value
    End If
  End Set
End Property

Public Property City() As String
  Get

  End Get
  Set(ByVal Value As String)
    If Value.Length > 0 Then
      txtCity.Text = Value
    End If
  End Set
End Property

Public Property State() As String
  Get

  End Get
  Set(ByVal Value As String)
    If Value.Length > 0 Then
      txtState.Text = Value
    End If
  End Set
End Property

Public Property Zip() As String
  Get

  End Get
  Set(ByVal Value As String)
    If Value.Length > 0 Then
      txtZip.Text = Value
    End If
  End Set
End Property

Public Property PhoneTypeID() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
    If Value > 0 Then
      cboPhoneType1.SelectedValue = Value
    End If
  End Set
End Property

Public Property Phone() As String
  Get

  End Get
  Set(ByVal Value As String)
    If Value.Length > 0 Then
      ' The value is cut by fixed positions: characters 1–3 country, 4–7 area, 8–16 number. For
      ' example, "0013055551234" gives "001", "3055" and "551234". A start past the end yields an
      ' empty part.
      txtCountryCode.Text = Mid(Value, 1, 3)
      txtAreaCode.Text = Mid(Value, 4, 4)
      txtTelephone.Text = Mid(Value, 8, 9)
    End If
  End Set
End Property

Public Property Email() As String
  Get

  End Get
  Set(ByVal Value As String)
    If Value.Length > 0 Then
      txtEmail.Text = Value
    End If
  End Set
End Property

Public Property BirthDate() As Date
  Get

  End Get
  Set(ByVal Value As Date)
    txtBirthDate.Text = Value.ToShortDateString
  End Set
End Property

Public Property DriversLicense() As String
  Get

  End Get
  Set(ByVal Value As String)
    If Value.Length > 0 Then
      ' Both license values are kept only in fields, not in controls.
      mstrDriverLicense = Value
    End If
  End Set
End Property

Public Property DriversLicenseState() As String
  Get

  End Get
  Set(ByVal Value As String)
    If Value.Length > 0 Then
      mstrDriverLicenseState = Value
    End If
  End Set
End Property

Public Property CountryID() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
    If Value > 0 Then
      cboCountry.SelectedValue = Value
    End If
  End Set
End Property

Public Property MarketSegmentID() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
    If Value > 0 Then
      cboMarket.SelectedValue = Value
    End If
  End Set
End Property

Public Property ReferralCodeID() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
    If Value > 0 Then
      cboReferral.SelectedValue = Value
    End If
  End Set
End Property

Public Property ReasonCodeID() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
    If Value > 0 Then
      cboReason.SelectedValue = Value
    End If
  End Set
End Property

Public Property PaymentMethodID() As Integer
  Get

  End Get
  Set(ByVal Value As Integer)
    If Value > 0 Then
      cboPmtMethod.SelectedValue = Value
    End If
  End Set
End Property

Public ReadOnly Property IsNoShow As Boolean
  Get
    ' Reads NoShow from the first reservation row. It returns False when the dataset is Nothing,
    ' the table lookup finds no table, or the table has no rows.
    If mdsFroRes IsNot Nothing AndAlso
        mdsFroRes.Tables("Reservation") IsNot Nothing AndAlso
        mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
      Return CBool(mdsFroRes.Tables("Reservation").Rows(0)("NoShow"))
    Else
      Return False
    End If
  End Get
End Property


#End Region
End Class
