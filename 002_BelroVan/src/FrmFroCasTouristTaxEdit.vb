' Edits the tourist tax charge basis for a guest in a dialog. The dialog has one combo box for
' each rate, season, age, length-of-stay and exemption rule, plus a refusal check box. With
' CashTransLogId set, it loads the existing transaction's basis, date, amount and guest name, and
' OK saves the edited basis. With ResSubFolioId set, the user picks a room member from the
' reservation, and OK posts a new tax charge for that member. Both properties must be set before
' the form loads, because SetupScreen reads them in the Load handler. The _isLoaded flag gates
' every change handler, so binding and programmatic resets do not recalculate, while user edits
' rebuild the basis through PutIntoObject and refresh txtChargeAmount from the service.
Option Compare Text

Imports BelroVan.Business
Imports BelroVan.[Shared]

Public Class FrmFroCasTouristTaxEdit

#Region "Members..."

    ''' <summary>
    ''' Transaction being edited; when it has a value, SetupScreen loads its stored basis and OK
    ''' saves rather than posts.
    ''' </summary>
    Private _CashTransLogId As Nullable(Of Int32)
    ''' <summary>
    ''' Sub-folio whose owning reservation supplies the room-member list for a manual posting.
    ''' </summary>
    Private _ResSubFolioId As Nullable(Of Int32)
    ''' <summary>
    ''' Basis under edit: loaded from the service for an existing transaction, or a fresh object
    ''' holding only the chosen ResRoomMemberID in manual mode. PutIntoObject copies its keys and
    ''' returns Nothing while it is Nothing or lacks a ResRoomMemberID.
    ''' </summary>
    Private _taxBasis As Contracts.TouristTaxChargeBasis
    ''' <summary>
    ''' False while controls are being bound or reset; every combo and check box handler exits early
    ''' while it is False, so programmatic selections do not run CalculateTax.
    ''' </summary>
    Private _isLoaded As Boolean = False
    ''' <summary>
    ''' Room member chosen in manual mode; CalculateTax and OK call the member-based service calls
    ''' only when this is set.
    ''' </summary>
    Private _folioMember As Contracts.FolioMember
    ''' <summary>
    ''' Created in the constructor; every lookup, calculation, save and posting in this form goes
    ''' through this instance.
    ''' </summary>
    Private ReadOnly _touristTaxService As Business.TouristTaxService

#End Region

    Public Sub New()
        InitializeComponent()
        _touristTaxService = New Business.TouristTaxService()
    End Sub

#Region "Properties..."

    Public Property CashTransLogId As Nullable(Of Int32)
        Get
            Return _CashTransLogId
        End Get
        Set(value As Nullable(Of Int32))
            _CashTransLogId = value
        End Set
    End Property

    Public Property ResSubFolioId As Nullable(Of Int32)
        Get
            Return _ResSubFolioId
        End Get
        Set(value As Nullable(Of Int32))
            _ResSubFolioId = value
        End Set
    End Property

#End Region

#Region "Private Methods"

    Private Sub GetTaxBasis()
        ' Reading .Value on an empty Nullable throws, so this is called only from SetupScreen
        ' after CashTransLogId.HasValue is checked.
        _taxBasis = _touristTaxService.GetTouristTaxChargeBasis(CashTransLogId.Value)
    End Sub

    Private Sub PopulateTaxBasis()
        ' With no basis, every combo stays on its 0 placeholder and the check box keeps its state.
        If _taxBasis Is Nothing Then Exit Sub

        With _taxBasis
            cboxRefussal.Checked = If(IsNothing(.RefuseToPay), False, .RefuseToPay)
            ' A missing id maps to 0, the placeholder row at the head of each combo list;
            ' PutIntoObject maps 0 back to Nothing, so unset ids round-trip as unset.
            cboRateRangeR.SelectedValue = If(.TT_RR_ID Is Nothing, 0, .TT_RR_ID)
            cboSeasonnalRangeR.SelectedValue = If(IsNothing(.TT_SR_ID), 0, .TT_SR_ID)
            cboAgeRangeR.SelectedValue = If(IsNothing(.TT_AR_ID), 0, .TT_AR_ID)
            cboLengthOfStayR.SelectedValue = If(IsNothing(.TT_LR_ID), 0, .TT_LR_ID)
            cboPersonnalExemptR.SelectedValue = If(IsNothing(.TT_EP_ID), 0, .TT_EP_ID)
            cboAgeExemptR.SelectedValue = If(IsNothing(.TT_EA_ID), 0, .TT_EA_ID)
            cboMaxNightsR.SelectedValue = If(IsNothing(.TT_EM_ID), 0, .TT_EM_ID)
        End With
    End Sub

    Private Sub GetCurrentTransLog()
        Dim currentTrans As Contracts.CashieringTransLog = _touristTaxService.GetTransLog(CashTransLogId.Value)

        ' Only the date part of the posting timestamp is shown.
        txtDateOfStay.Text = currentTrans.PostedDate.Date
        ' An overridden posting shows OverrideAmt instead of PostingAmount; e.g. OverrideBy set,
        ' OverrideAmt 12.50 and PostingAmount 15 displays 12.50. Combo handlers that fire later
        ' during PopulateTaxBasis can replace this text with a recalculated amount.
        txtChargeAmount.Text = If(Not IsNothing(currentTrans.OverrideBy), currentTrans.OverrideAmt, currentTrans.PostingAmount).Value
    End Sub

    Private Function PutIntoObject() As Contracts.TouristTaxChargeBasis
        Dim tax = New Contracts.TouristTaxChargeBasis

        ' Exit Function returns Nothing on these early exits and the new object is dropped;
        ' callers read Nothing as "no room member yet". In manual mode that holds until
        ' RoomMemberChange gives _taxBasis a ResRoomMemberID.
        If _taxBasis Is Nothing Then Exit Function
        If Not _taxBasis.ResRoomMemberID.HasValue Then Exit Function

        ' Only the two keys come from the stored basis; every rule id and the refusal flag are
        ' read from the controls, so the result reflects what is on screen.
        tax.CashTransLogID = _taxBasis.CashTransLogID
        tax.ResRoomMemberID = _taxBasis.ResRoomMemberID
        With tax
            ' The placeholder value 0 becomes Nothing; e.g. rate range 0 gives TT_RR_ID Nothing,
            ' while rate range 7 gives 7.
            .TT_RR_ID = If(cboRateRangeR.SelectedValue = 0, Nothing, cboRateRangeR.SelectedValue)
            .TT_SR_ID = If(cboSeasonnalRangeR.SelectedValue = 0, Nothing, cboSeasonnalRangeR.SelectedValue)
            .TT_AR_ID = If(cboAgeRangeR.SelectedValue = 0, Nothing, cboAgeRangeR.SelectedValue)
            .TT_LR_ID = If(cboLengthOfStayR.SelectedValue = 0, Nothing, cboLengthOfStayR.SelectedValue)
            .TT_EP_ID = If(cboPersonnalExemptR.SelectedValue = 0, Nothing, cboPersonnalExemptR.SelectedValue)
            .TT_EA_ID = If(cboAgeExemptR.SelectedValue = 0, Nothing, cboAgeExemptR.SelectedValue)
            .TT_EM_ID = If(cboMaxNightsR.SelectedValue = 0, Nothing, cboMaxNightsR.SelectedValue)
            .RefuseToPay = cboxRefussal.Checked
        End With

        Return tax
    End Function

    Private Sub CalculateTax()
        Dim amount As Decimal = 0
        Dim taxes As Contracts.TouristTaxChargeBasis = PutIntoObject()

        ' No basis means no room member is chosen yet, so the displayed amount is left as it is.
        If taxes Is Nothing Then Exit Sub

        ' A basis without a CashTransLogID comes from manual mode and is priced against the
        ' selected member; one with an id is priced by the service from the basis alone.
        If Not taxes.CashTransLogID.HasValue Then
            If Not IsNothing(_folioMember) Then

                amount = _touristTaxService.CalculateTax(_folioMember, taxes)
            End If
        Else
            amount = _touristTaxService.CalculateTax(taxes)
        End If

        ' In manual mode with no member chosen, the amount stays 0, and 0 is displayed.
        txtChargeAmount.Text = amount
    End Sub

    ''' <summary>
    ''' Overload used by OK to get the amount passed to the manual posting.
    ''' </summary>
    Private Function CalculateTax(folioMember As Contracts.FolioMember, taxes As Contracts.TouristTaxChargeBasis) As Decimal
        Return _touristTaxService.CalculateTax(folioMember, taxes)
    End Function

    Private Sub GetFolioMemberByTransLogId()
        Dim member As Contracts.FolioMember = _touristTaxService.GetFolioMemberByCashTransLogId(CashTransLogId.Value)
        ' A missing member or a missing name blanks the box instead of failing.
        txtFirstName.Text = If(IsNothing(member) OrElse member.FirstName Is Nothing, String.Empty, member.FirstName)
        txtLastName.Text = If(IsNothing(member) OrElse member.LastName Is Nothing, String.Empty, member.LastName)
    End Sub

    Private Sub SetupScreen()
        ' Combos are bound while _isLoaded is still False, so their initial placeholder selections
        ' trigger no recalculation.
        PopulateComboBoxes()
        lblRoomMember.Visible = False
        cboRoomMember.Visible = False

        If CashTransLogId.HasValue Then
            If CashTransLogId.HasValue Then
                ' Order matters: the basis and the transaction are read first, then _isLoaded is
                ' raised before PopulateTaxBasis. Each combo whose stored id differs from 0
                ' therefore fires its handler, fills its code box and recalculates the amount.
                GetTaxBasis()
                GetCurrentTransLog()

                _isLoaded = True

                PopulateTaxBasis()
                GetFolioMemberByTransLogId()
            End If
        End If

        ' Manual mode shows the member picker and installs an empty basis; lacking a
        ' ResRoomMemberID, it makes PutIntoObject return Nothing until a member is picked.
        If ResSubFolioId.HasValue Then
            If ResSubFolioId.HasValue Then
                ' Bound before _isLoaded is raised, so RoomMemberChange ignores the placeholder
                ' selection made during binding.
                PopulateFolioMembers()

                lblRoomMember.Visible = True
                cboRoomMember.Visible = True

                _taxBasis = New Contracts.TouristTaxChargeBasis()
                _isLoaded = True
            End If
        End If
    End Sub

    Private Sub ManualPostTouristTax(ByVal folio As Contracts.FolioMember, ByVal taxBasis As Contracts.TouristTaxChargeBasis, ByVal amount As Decimal)
        ' Posts a new charge for the member, using the amount the caller computed.
        _touristTaxService.ManualPostTouristTax(folio, taxBasis, amount)
    End Sub

    Private Sub SaveTaxes(taxBasis As Contracts.TouristTaxChargeBasis)
        ' Persists the edited basis of an existing transaction.
        _touristTaxService.SaveTaxes(taxBasis)
    End Sub

    Private Sub RoomMemberChange()
        ' Also ignores selection changes raised while the member list is being bound.
        If Not _isLoaded Then Exit Sub

        If cboRoomMember.Items.Count >= 1 Then
            ' No selection or the 0 placeholder only clears the name boxes; the previous
            ' _folioMember and _taxBasis stay in place.
            If cboRoomMember.SelectedValue IsNot Nothing AndAlso Not cboRoomMember.SelectedValue = 0 Then
                Dim folioMembers As Contracts.FolioMember = TryCast(cboRoomMember.SelectedItem, Contracts.FolioMember)
                If Not IsNothing(folioMembers) Then
                    ' A fresh basis holding only the member id discards the previous rule ids, so
                    ' the first amount comes from the member and an otherwise empty basis.
                    _taxBasis = New Contracts.TouristTaxChargeBasis()
                    _taxBasis.ResRoomMemberID = folioMembers.ResRoomMemberID
                    _folioMember = folioMembers
                    txtChargeAmount.Text = _touristTaxService.CalculateTax(_folioMember, _taxBasis)

                    ' _isLoaded is dropped around PopulateTaxBasis, so resetting each combo and
                    ' the check box does not run CalculateTax once per control. It is restored
                    ' afterward so user edits recalculate again.
                    _isLoaded = False

                    PopulateTaxBasis()

                    _isLoaded = True

                    txtFirstName.Text = folioMembers.FirstName
                    txtLastName.Text = folioMembers.LastName
                Else
                    txtFirstName.Text = String.Empty
                    txtLastName.Text = String.Empty
                End If
            Else
                txtFirstName.Text = String.Empty
                txtLastName.Text = String.Empty
            End If
        End If
    End Sub

#End Region

#Region "Populate Combos..."

    Private Sub PopulateComboBoxes()
        PopulateAgeRanges()
        PopulateRateRanges()
        PopulateSeasonalRanges()
        PopulateLosRanges()
        PopulatePersonnalExemptions()
        PopulateAgeExemptions()
        PopulateMaxNightExemptions()
    End Sub

    ''' <summary>
    ''' Binds once: the Items.Count check skips rebinding a filled list. A row with ID 0 is inserted
    ''' at the head as the "none" choice and selected, matching the 0 used by PopulateTaxBasis and
    ''' PutIntoObject. This combo and the rate range combo are bound only when the service returned
    ''' rows.
    ''' </summary>
    Private Sub PopulateAgeRanges()
        Dim resultTable As List(Of Contracts.AgeRange)

        resultTable = _touristTaxService.GetAgeRanges()

        If cboAgeRangeR.Items.Count = 0 Then
            If resultTable.Count > 0 Then
                resultTable.Insert(0, New Contracts.AgeRange() With {.ID = 0})
                With cboAgeRangeR
                    .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                    .AutoCompleteSource = AutoCompleteSource.ListItems
                    .DataSource = resultTable
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedValue = 0
                End With
                ' Attached inside the bind-once branch, so the shared key handler is added a
                ' single time.
                AddHandler cboAgeRangeR.KeyDown, AddressOf Utility.ComboKeyDown
            End If
        End If
    End Sub

    Private Sub PopulateRateRanges()
        Dim resultTable As List(Of Contracts.RateRange)

        resultTable = _touristTaxService.GetRateRanges()

        If cboRateRangeR.Items.Count = 0 Then
            If resultTable.Count > 0 Then
                resultTable.Insert(0, New Contracts.RateRange() With {.ID = 0})
                With cboRateRangeR
                    .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                    .AutoCompleteSource = AutoCompleteSource.ListItems
                    .DataSource = resultTable
                    .DisplayMember = "Description"
                    .ValueMember = "ID"
                    .SelectedValue = 0
                End With
                AddHandler cboRateRangeR.KeyDown, AddressOf Utility.ComboKeyDown
            End If
        End If
    End Sub

    Private Sub PopulateSeasonalRanges()
        Dim resultTable As List(Of Contracts.SeasonRange)

        resultTable = _touristTaxService.GetSeasonRanges()

        If cboSeasonnalRangeR.Items.Count = 0 Then
            ' Unlike the age and rate range combos, this one binds even an empty result, which
            ' then holds only the placeholder; the remaining combos behave the same way.
            resultTable.Insert(0, New Contracts.SeasonRange() With {.ID = 0})
            With cboSeasonnalRangeR
                .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                .AutoCompleteSource = AutoCompleteSource.ListItems
                .DataSource = resultTable
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboSeasonnalRangeR.KeyDown, AddressOf Utility.ComboKeyDown
        End If
    End Sub

    Private Sub PopulateLosRanges()
        Dim resultTable As List(Of Contracts.LOSRange)

        resultTable = _touristTaxService.GetLosRanges()

        If cboLengthOfStayR.Items.Count = 0 Then
            resultTable.Insert(0, New Contracts.LOSRange() With {.ID = 0})
            With cboLengthOfStayR
                .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                .AutoCompleteSource = AutoCompleteSource.ListItems
                .DataSource = resultTable
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboLengthOfStayR.KeyDown, AddressOf Utility.ComboKeyDown
        End If
    End Sub

    Private Sub PopulatePersonnalExemptions()
        Dim resultTable As List(Of Contracts.ExemptionPersonal)

        resultTable = _touristTaxService.GetPersonnalExemptions()

        If cboPersonnalExemptR.Items.Count = 0 Then
            resultTable.Insert(0, New Contracts.ExemptionPersonal() With {.ID = 0})
            With cboPersonnalExemptR
                .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                .AutoCompleteSource = AutoCompleteSource.ListItems
                .DataSource = resultTable
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboPersonnalExemptR.KeyDown, AddressOf Utility.ComboKeyDown
        End If
    End Sub

    Private Sub PopulateAgeExemptions()
        Dim resultTable As List(Of Contracts.ExemptionAge)

        resultTable = _touristTaxService.GetAgeExemptions()

        If cboAgeExemptR.Items.Count = 0 Then
            resultTable.Insert(0, New Contracts.ExemptionAge() With {.ID = 0})
            With cboAgeExemptR
                .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                .AutoCompleteSource = AutoCompleteSource.ListItems
                .DataSource = resultTable
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With
            AddHandler cboAgeExemptR.KeyDown, AddressOf Utility.ComboKeyDown
        End If
    End Sub

    Private Sub PopulateMaxNightExemptions()
        Dim resultTable As List(Of Contracts.ExemptionMaxNights)

        resultTable = _touristTaxService.GetMaxNightExemptions()

        If cboMaxNightsR.Items.Count = 0 Then
            resultTable.Insert(0, New Contracts.ExemptionMaxNights() With {.ID = 0})
            With cboMaxNightsR
                .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                .AutoCompleteSource = AutoCompleteSource.ListItems
                .DataSource = resultTable
                .DisplayMember = "Description"
                .ValueMember = "ID"
                .SelectedValue = 0
            End With

            AddHandler cboMaxNightsR.KeyDown, AddressOf Utility.ComboKeyDown
        End If
    End Sub

    Private Sub PopulateFolioMembers()
        Dim resultTable As List(Of Contracts.FolioMember)

        ' Members come from the reservation that owns the sub-folio, as of
        ' Utility.AccountingTimeStamp. The placeholder uses ResRoomMemberID 0, which
        ' RoomMemberChange treats as no selection, and this combo gets no autocomplete or key
        ' handler.
        resultTable = _touristTaxService.GetFolioMembers(Reservation.GetResIDFromResSubFolioID(_ResSubFolioId.Value), Utility.AccountingTimeStamp)

        If cboRoomMember.Items.Count = 0 Then
            resultTable.Insert(0, New Contracts.FolioMember() With {.ResRoomMemberID = 0})
            With cboRoomMember
                .DataSource = resultTable
                .DisplayMember = "DisplayName"
                .ValueMember = "ResRoomMemberID"
                .SelectedValue = 0
            End With
        End If
    End Sub

#End Region

    Private Sub frmFroCasTouristTaxEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' Runs after translation; its bindings and selections happen before any of the text boxes
        ' below are disabled.
        SetupScreen()

        ' Display-only boxes: their text comes from the combos, the transaction, the member lookup
        ' or the calculation.
        txtDateOfStay.Enabled = False
        txtRateRangeL.Enabled = False
        txtSeasonnalRangeL.Enabled = False
        txtAgeRangeL.Enabled = False
        txtLengthOfStayL.Enabled = False
        txtPersonnalExemptL.Enabled = False
        txtAgeExemptL.Enabled = False
        txtMaxNightsL.Enabled = False
        txtLastName.Enabled = False
        txtFirstName.Enabled = False
        txtChargeAmount.Enabled = False

        ' Buttons start with the _G images; the mouse-enter handlers swap in the _B images, and
        ' the mouse-leave handlers restore _G.
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")
        btnOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")

    End Sub

#Region "OK & Cancel"

    Private Sub pbOk_G_MouseEnter(sender As Object, e As EventArgs) Handles btnOK.MouseEnter
        btnOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOk_G_MouseLeave(sender As Object, e As EventArgs) Handles btnOK.MouseLeave
        btnOK.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    Private Sub pbCancel_G_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Closes without saving or posting anything.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub pbCancel_G_MouseLeave(sender As Object, e As EventArgs) Handles btnCancel.MouseLeave
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_G_MouseEnter(sender As Object, e As EventArgs) Handles btnCancel.MouseEnter
        btnCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_B")
    End Sub

#End Region

#Region "Selected Value Change in Comboboxes"

    Private Sub cboRateRangeR_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboRateRangeR.SelectedValueChanged
        ' Ignored until _isLoaded. Otherwise it shows the selected row's Code beside the combo and
        ' recalculates the amount from the whole screen. Picking the placeholder also
        ' recalculates, with TT_RR_ID Nothing.
        If Not _isLoaded Then Exit Sub
        If cboRateRangeR.Items.Count >= 1 Then
            If cboRateRangeR.SelectedValue IsNot Nothing Then
                Dim rate As Contracts.RateRange = TryCast(cboRateRangeR.SelectedItem, Contracts.RateRange)
                If Not IsNothing(rate) Then
                    txtRateRangeL.Text = rate.Code
                Else
                    txtRateRangeL.Text = String.Empty
                End If
                CalculateTax()
            Else
                txtRateRangeL.Text = String.Empty
            End If
        End If
    End Sub

    Private Sub cboSeasonnalRangeR_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboSeasonnalRangeR.SelectedValueChanged
        ' Same flow as the rate range handler, for the season combo and TT_SR_ID.
        If Not _isLoaded Then Exit Sub
        If cboSeasonnalRangeR.Items.Count >= 1 Then
            If cboSeasonnalRangeR.SelectedValue IsNot Nothing Then
                Dim season As Contracts.SeasonRange = TryCast(cboSeasonnalRangeR.SelectedItem, Contracts.SeasonRange)
                If Not IsNothing(season) Then
                    txtSeasonnalRangeL.Text = season.Code
                Else
                    txtSeasonnalRangeL.Text = String.Empty
                End If
                CalculateTax()
            Else
                txtSeasonnalRangeL.Text = String.Empty
            End If
        End If
    End Sub

    Private Sub cboAgeRangeR_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboAgeRangeR.SelectedValueChanged
        ' Same flow, for the age range combo and TT_AR_ID.
        If Not _isLoaded Then Exit Sub
        If cboAgeRangeR.Items.Count >= 1 Then
            If cboAgeRangeR.SelectedValue IsNot Nothing Then
                Dim age As Contracts.AgeRange = TryCast(cboAgeRangeR.SelectedItem, Contracts.AgeRange)
                If Not IsNothing(age) Then
                    txtAgeRangeL.Text = age.Code
                Else
                    txtAgeRangeL.Text = String.Empty
                End If
                CalculateTax()
            Else
                txtAgeRangeL.Text = String.Empty
            End If
        End If
    End Sub

    Private Sub cboLengthOfStayR_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboLengthOfStayR.SelectedValueChanged
        ' Same flow, for the length-of-stay combo and TT_LR_ID.
        If Not _isLoaded Then Exit Sub
        If cboLengthOfStayR.Items.Count >= 1 Then
            If cboLengthOfStayR.SelectedValue IsNot Nothing Then
                Dim los As Contracts.LOSRange = TryCast(cboLengthOfStayR.SelectedItem, Contracts.LOSRange)
                If Not IsNothing(los) Then
                    txtLengthOfStayL.Text = los.Code
                Else
                    txtLengthOfStayL.Text = String.Empty
                End If
                CalculateTax()
            Else
                txtLengthOfStayL.Text = String.Empty
            End If
        End If
    End Sub

    Private Sub cboPersonnalExemptR_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboPersonnalExemptR.SelectedValueChanged
        ' Same flow, for the personal exemption combo and TT_EP_ID.
        If Not _isLoaded Then Exit Sub
        If cboPersonnalExemptR.Items.Count >= 1 Then
            If cboPersonnalExemptR.SelectedValue IsNot Nothing Then
                Dim Personal As Contracts.ExemptionPersonal = TryCast(cboPersonnalExemptR.SelectedItem, Contracts.ExemptionPersonal)
                If Not IsNothing(Personal) Then
                    txtPersonnalExemptL.Text = Personal.Code
                Else
                    txtPersonnalExemptL.Text = String.Empty
                End If
                CalculateTax()
            Else
                txtPersonnalExemptL.Text = String.Empty
            End If
        End If
    End Sub

    Private Sub cboAgeExemptR_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboAgeExemptR.SelectedValueChanged
        ' Same flow, for the age exemption combo and TT_EA_ID.
        If Not _isLoaded Then Exit Sub
        If cboAgeExemptR.Items.Count >= 1 Then
            If cboAgeExemptR.SelectedValue IsNot Nothing Then
                Dim age As Contracts.ExemptionAge = TryCast(cboAgeExemptR.SelectedItem, Contracts.ExemptionAge)
                If Not IsNothing(age) Then
                    txtAgeExemptL.Text = age.Code
                Else
                    txtAgeExemptL.Text = String.Empty
                End If
                CalculateTax()
            Else
                txtAgeExemptL.Text = String.Empty
            End If
        End If
    End Sub

    Private Sub cboMaxNightsR_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboMaxNightsR.SelectedValueChanged
        ' Same flow, for the maximum-nights exemption combo and TT_EM_ID.
        If Not _isLoaded Then Exit Sub
        If cboMaxNightsR.Items.Count >= 1 Then
            If cboMaxNightsR.SelectedValue IsNot Nothing Then
                Dim nights As Contracts.ExemptionMaxNights = TryCast(cboMaxNightsR.SelectedItem, Contracts.ExemptionMaxNights)
                If Not IsNothing(nights) Then
                    txtMaxNightsL.Text = nights.Code
                Else
                    txtMaxNightsL.Text = String.Empty
                End If
                CalculateTax()
            Else
                txtMaxNightsL.Text = String.Empty
            End If
        End If
    End Sub

    Private Sub cboxRefussal_CheckedChanged(sender As Object, e As EventArgs) Handles cboxRefussal.CheckedChanged
        If Not _isLoaded Then Exit Sub
        ' The check box feeds RefuseToPay in PutIntoObject, so toggling it recalculates the
        ' amount.
        CalculateTax()
    End Sub

#End Region

#Region "OK Button Click..."

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Rebuilt from the controls at click time, so it carries exactly what is on screen.
        Dim tax As Contracts.TouristTaxChargeBasis = PutIntoObject()

        Try
            ' Manual mode (no basis or no CashTransLogID): with a chosen member, the amount is
            ' recomputed from the current screen and posted as a new charge. Without a member,
            ' nothing is posted, yet the dialog still closes with OK. A basis tied to a
            ' transaction is saved instead.
            If IsNothing(tax) OrElse Not tax.CashTransLogID.HasValue Then
                If Not IsNothing(_folioMember) Then
                    Dim amount As Decimal = CalculateTax(_folioMember, tax)
                    ManualPostTouristTax(_folioMember, tax, amount)
                End If
            Else
                SaveTaxes(tax)
            End If
        Catch ex As Exception
            ' On failure, the service's message is shown and the form stays open, so the user can
            ' change values and retry or cancel.
            MsgBox("Unable to update taxes" & Environment.NewLine & ex.Message)
            Exit Sub
        End Try

        ' Reached only when the save or post did not throw.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

#End Region

#Region "Selected Value Changed in room member combobox"

    Private Sub cboRoomMember_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboRoomMember.SelectedValueChanged
        ' All the logic, including the _isLoaded gate, lives in RoomMemberChange.
        RoomMemberChange()
    End Sub

#End Region

End Class
