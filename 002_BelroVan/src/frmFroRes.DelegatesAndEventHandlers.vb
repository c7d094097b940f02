' Handles events for a reservation form. It drives the two activity grids' hover tooltips and
' drill-down, saves an edited activity-detail row, shows or resets the offer panels after the
' e-mail field is validated, auto-advances the phone-number boxes, and opens the comments,
' key-creation, invoice and elite-reward dialogs. Most handlers stop early when gResID is zero or
' less, so they act only on a saved reservation. The two MouseMove handlers share mintMouseRow,
' mintMouseCol and mttToolTip. The e-mail, room-count and elite-reward code read or write the
' mdsFroRes dataset. Option Compare Text makes the string comparisons here ignore case.
Option Compare Text

Imports System.IO
Imports BelroVan.Business.Globals

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handler signatures that pair the sender with the form's own event-argument types.
    ''' </summary>
    Public Delegate Sub ChangeCancelButtonEventHandler(ByVal sender As Object, ByVal e As ChangeCancelButtonEventArgs)
    Public Delegate Sub ChangeResModeEventHandler(ByVal sender As Object, ByVal e As ResModeEventArgs)
    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As BelroVan.Controls.CasFolioEventArgs)
    Public Delegate Sub LoadMDIChildEventHandler(ByVal sender As Object, ByVal e As MDIChildEventArgs)
    Public Delegate Sub UpateResTabEventHandler(ByVal sender As Object, ByVal e As ResTabEventArgs)


    'User Forms Errors

    Private Enum AcctPostingType
        Cash = 12
        Check = 13
        GiftCert = 14
        DebitCard = 15
        CreditCard = 16
        CityLedger = 17
    End Enum

    ''' <summary>
    ''' Members are numbered from 0 in the order ArrivalDate, DepartureDate, Both.
    ''' </summary>
    Private Enum CalMode
        ArrivalDate = 0
        DepartureDate = 1
        Both = 2
    End Enum

#Region " Private Event Methods "

    ''' <summary>
    ''' Reloads the activity details and brings the detail grid forward. With no saved reservation
    ''' it does nothing, and the empty Catch keeps any error from reaching the user.
    ''' </summary>
    Private Sub btnShowActvDetailGrid_Click(sender As Object, e As EventArgs)
        Try
            If gResID <= 0 Then Exit Sub
            LoadActivityDetails(True)
            grdActivityDetails.BringToFront()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' mblnSettingupGrid stops a double-click that lands while the grid is being filled from
    ''' changing the selected activity or reloading details. The detail grid and its two buttons are
    ''' still shown in that case.
    ''' </summary>
    Private Sub grdActivities_DoubleClick(sender As Object, e As System.EventArgs) Handles grdActivities.DoubleClick
        Try
            If gResID <= 0 Then Exit Sub
            If Not mblnSettingupGrid Then
                SetActivityID()
                LoadActivityDetails(True)
            End If
            grdActivityDetails.BringToFront()
            btnReserveNewActv1.Visible = True
            btnShowExistingActv1.Visible = True
            Try
                ' Stays of seven days or less hide the four arrow images. For example, day 1 to
                ' day 8 is 7 and hides them, while day 1 to day 9 is 8 and shows them. If either
                ' box holds no valid date, CDate throws and the inner Catch leaves the arrows as
                ' they were.
                If DateDiff(DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text)) <= 7 Then
                    pbArrowL.Visible = False
                    pbArrowLL.Visible = False
                    pbArrowR.Visible = False
                    pbArrowRR.Visible = False
                Else
                    pbArrowL.Visible = True
                    pbArrowLL.Visible = True
                    pbArrowR.Visible = True
                    pbArrowRR.Visible = True
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Gives hover tooltips only on data rows (MouseRow above 0) in columns 3 and 16. The tooltip
    ''' is rebuilt only when the pointer enters a different cell, so moving inside one cell does not
    ''' restart its timing. Any other position is still recorded, so coming back to the same cell
    ''' rebuilds the tooltip.
    ''' </summary>
    Private Sub grdActivities_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles grdActivities.MouseMove

        Dim sToolText As String = ""
        If grdActivities.MouseRow > 0 Then
            If grdActivities.MouseCol = 3 OrElse grdActivities.MouseCol = 16 Then
                If grdActivities.MouseRow <> mintMouseRow OrElse grdActivities.MouseCol <> mintMouseCol Then
                    mintMouseRow = grdActivities.MouseRow
                    mintMouseCol = grdActivities.MouseCol
                    ' Each rebuild disposes the previous ToolTip before making a new one, so only
                    ' one is attached to the grid at a time.
                    If Not mttToolTip Is Nothing Then
                        mttToolTip.Dispose()
                    End If
                    mttToolTip = New ToolTip
                    'Important options
                    mttToolTip.ShowAlways = True
                    mttToolTip.AutoPopDelay = 3000 'show for three seconds
                    mttToolTip.InitialDelay = 400
                    mttToolTip.ReshowDelay = 400

                    mttToolTip.ShowAlways = True
                    ' A DBNull or Nothing cell leaves the text empty, and passing the empty string
                    ' to SetToolTip shows no tip.
                    If Not CObj(grdActivities.GetData(mintMouseRow, mintMouseCol)) Is System.DBNull.Value Then
                        If Not CObj(grdActivities.GetData(mintMouseRow, mintMouseCol)) Is Nothing Then
                            sToolText = CStr(grdActivities.GetData(mintMouseRow, mintMouseCol))
                        End If
                    End If
                    mttToolTip.SetToolTip(grdActivities, sToolText)
                End If
            Else
                mintMouseRow = grdActivities.MouseRow
                mintMouseCol = grdActivities.MouseCol
            End If
        Else
            mintMouseRow = grdActivities.MouseRow
            mintMouseCol = grdActivities.MouseCol
        End If
    End Sub

    ''' <summary>
    ''' Uses the same scheme as the activities grid and shares its row, column and tooltip fields.
    ''' Moving from one grid to the other therefore counts as a cell change. Columns 4 and 19 show
    ''' their own cell text. Column 16 shows a summary built from other columns of the same row.
    ''' </summary>
    Private Sub grdResActivityDetail_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles grdResActivityDetail.MouseMove

        Dim sToolText As String = ""
        If grdResActivityDetail.MouseRow > 0 Then
            If grdResActivityDetail.MouseCol = 4 OrElse grdResActivityDetail.MouseCol = 16 OrElse grdResActivityDetail.MouseCol = 19 Then
                If grdResActivityDetail.MouseRow <> mintMouseRow OrElse grdResActivityDetail.MouseCol <> mintMouseCol Then
                    mintMouseRow = grdResActivityDetail.MouseRow
                    mintMouseCol = grdResActivityDetail.MouseCol
                    If Not mttToolTip Is Nothing Then
                        mttToolTip.Dispose()
                    End If
                    mttToolTip = New ToolTip
                    'Important options
                    mttToolTip.ShowAlways = True
                    mttToolTip.AutoPopDelay = 3000 'show for three seconds
                    mttToolTip.InitialDelay = 400
                    mttToolTip.ReshowDelay = 400

                    mttToolTip.ShowAlways = True
                    If grdResActivityDetail.MouseCol = 4 OrElse grdResActivityDetail.MouseCol = 19 Then
                        If Not CObj(grdResActivityDetail.GetData(mintMouseRow, mintMouseCol)) Is System.DBNull.Value Then
                            If Not CObj(grdResActivityDetail.GetData(mintMouseRow, mintMouseCol)) Is Nothing Then
                                sToolText = CStr(grdResActivityDetail.GetData(mintMouseRow, mintMouseCol))
                            End If
                        End If
                    Else
                        With grdResActivityDetail
                            ' The summary is built only when column 2 of the row has display text,
                            ' which skips rows with nothing in them.
                            If Not CObj(.GetDataDisplay(mintMouseRow, 2)) Is String.Empty Then
                                If Not CObj(.GetDataDisplay(mintMouseRow, 2)) Is System.DBNull.Value Then
                                    If Not .GetDataDisplay(mintMouseRow, 2) Is Nothing Then
                                        ' Each non-blank column adds one labelled line ending in
                                        ' CRLF: 13 uses the item label, 14 the adult label, 15 the
                                        ' child label and 20 the posted-date label. For example,
                                        ' "10.00" in 13, blank in 14 and "5.00" in 15 give two
                                        ' lines, the item line and the child line.
                                        Dim sAdditonalCharge As String = ""
                                        If .GetDataDisplay(mintMouseRow, 13).Trim() <> "" Then
                                            sAdditonalCharge = sAdditonalCharge & m_sMsg_Charge_Item & ": " & .GetDataDisplay(mintMouseRow, 13) & vbCrLf
                                        End If
                                        If .GetDataDisplay(mintMouseRow, 14).Trim() <> "" Then
                                            sAdditonalCharge = sAdditonalCharge & m_sMsg_Charge_Adult & ": " & .GetDataDisplay(mintMouseRow, 14) & vbCrLf
                                        End If
                                        If .GetDataDisplay(mintMouseRow, 15).Trim() <> "" Then
                                            sAdditonalCharge = sAdditonalCharge & m_sMsg_Charge_Child & ": " & .GetDataDisplay(mintMouseRow, 15) & vbCrLf
                                        End If
                                        'Show the Posted Date
                                        If .GetDataDisplay(mintMouseRow, 20).Trim() <> "" Then
                                            sAdditonalCharge = sAdditonalCharge & m_sMsg_Posted_Date & ": " & .GetDataDisplay(mintMouseRow, 20) & vbCrLf
                                        End If
                                        sToolText = sAdditonalCharge
                                    End If
                                End If
                            End If
                        End With
                    End If
                    mttToolTip.SetToolTip(grdResActivityDetail, sToolText)
                End If
            Else
                mintMouseRow = grdResActivityDetail.MouseRow
                mintMouseCol = grdResActivityDetail.MouseCol
            End If
        Else
            mintMouseRow = grdResActivityDetail.MouseRow
            mintMouseCol = grdResActivityDetail.MouseCol
        End If
    End Sub

    ''' <summary>
    ''' Collects one detail-grid row and saves it through Business.Activity.SaveResActivityDetail,
    ''' then calls UpdateRateInfo. Values for the column being edited come from the editor's text,
    ''' because the typed value is not yet in the cell. Other columns come from the stored data.
    ''' Optional fields that are blank or DBNull stay at their defaults: 0 for numbers, an empty
    ''' string, or the default DateTime.
    ''' </summary>
    Private Sub SaveEditedResActivityData(ByVal row As Integer, ByVal col As Integer)
        'Save Date Changed
        Dim dtSysDateChanged As DateTime
        Dim sCashierReceiptText As String = ""
        Dim iMockBookingFolioID As Integer

        'Number of Adults
        Dim iRowNumAdults As Integer
        'Number of Children
        Dim iRowNumChildren As Integer
        'Number of Infants
        Dim iRowNumInfants As Integer
        Dim iResActivityDetailID As Integer

        With grdResActivityDetail
            'this value should matched the ReservationActivityDetailID
            If Not .GetData(row, 0) Is System.DBNull.Value Then
                If Not .GetData(row, 0) Is Nothing Then
                    If CStr(.Item(row, 0)) <> "" Then
                        iResActivityDetailID = CInt(.Item(row, 0))
                    End If
                End If
            End If

            'Date Changed
            If Not .GetData(row, 20) Is System.DBNull.Value Then
                If Not .GetData(row, 20) Is Nothing Then
                    If CStr(.Item(row, 20)) <> "" Then
                        dtSysDateChanged = CDate(.Item(row, 20))
                    End If
                End If
            End If


            ' When the receipt column (19) is the one being edited, its text comes from the
            ' editor. Otherwise it comes from the stored cell.
            If col = 19 Then
                If Not .Editor.Text Is Nothing OrElse .Editor.Text.Trim() <> "" Then
                    sCashierReceiptText = .Editor.Text
                End If
            Else
                If Not .GetData(row, 19) Is System.DBNull.Value AndAlso Not .GetData(row, 19) Is Nothing Then
                    sCashierReceiptText = CStr(.Item(row, 19))
                End If
            End If

            ' Column 21 is read as a string and then converted, so a numeric string such as "42"
            ' becomes 42. Blank leaves 0.
            If Not .GetData(row, 21) Is System.DBNull.Value Then
                If Not .GetData(row, 21) Is Nothing Then
                    If CStr(.Item(row, 21)) <> "" Then
                        iMockBookingFolioID = CInt(CStr(.Item(row, 21)))
                    End If
                End If
            End If

            'Get the Number of Adults
            If col = 10 Then
                If Not .Editor.Text Is Nothing AndAlso .Editor.Text.Trim() <> "" Then
                    iRowNumAdults = CInt(.Editor.Text)
                End If
            Else
                If Not .GetData(row, 10) Is System.DBNull.Value AndAlso Not .GetData(row, 10) Is Nothing Then
                    iRowNumAdults = CInt(.Item(row, 10))
                End If
            End If

            'Get the Number of Children
            If col = 11 Then
                If Not .Editor.Text Is Nothing AndAlso .Editor.Text.Trim() <> "" Then
                    iRowNumChildren = CInt(.Editor.Text)
                End If
            Else
                If Not .GetData(row, 11) Is System.DBNull.Value AndAlso Not .GetData(row, 11) Is Nothing Then
                    iRowNumChildren = CInt(.Item(row, 11))
                End If
            End If

            'Get the Number of Infants
            If col = 12 Then
                If Not .Editor.Text Is Nothing AndAlso .Editor.Text.Trim() <> "" Then
                    iRowNumInfants = CInt(.Editor.Text)
                End If
            Else
                If Not .GetData(row, 12) Is System.DBNull.Value AndAlso Not .GetData(row, 12) Is Nothing Then
                    iRowNumInfants = CInt(.Item(row, 12))
                End If
            End If

            ' Columns 2, 3, 6, 7, 8, 9, 13, 14 and 15 are converted without blank checks. They
            ' must hold values of the right type, or the conversion throws before anything is
            ' saved.
            Business.Activity.SaveResActivityDetail(gResID, gResGroupID, CInt(.Item(row, 2)), CInt(.Item(row, 3)), CDate(.Item(row, 6)), CDate(.Item(row, 7)), CType(.Item(row, 8), String), CStr(.Item(row, 9)), iRowNumAdults, CDbl(.Item(row, 13)), iRowNumChildren, CDbl(.Item(row, 14)), iRowNumInfants, CDbl(.Item(row, 15)), dtSysDateChanged, sCashierReceiptText, iResActivityDetailID, iMockBookingFolioID)

            'Update the the rates
            UpdateRateInfo()
        End With
    End Sub

#End Region

#Region " Validate Fields "

    'This reads textboxes - validates email
    Private Sub txtEmail_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.Validated

        ' And binds tighter than Or here, so the offers show in two cases. One is an e-mail
        ' entered under CRZalriTro2 where the member ID is blank, shorter than 6 characters, or
        ' does not start with 600663 in its numeric-only form. The other is the second licence
        ' flag plus IsLoyaltySignup returning True, whatever the e-mail.
        If txtEmail.Text <> "" AndAlso LicenseKey.CRZalriTro2 AndAlso ((Trim(txtFranchiseMemberID.Text) = "") OrElse (txtFranchiseMemberID.Text.Length < 6) OrElse (Strings.Left(Business.Utility.OnlyNumeric(txtFranchiseMemberID.Text), 6) <> "600663")) OrElse LicenseKey.Cendyn AndAlso Business.Cendyn.IsLoyaltySignup() Then
            ' When the offers apply, the panels are shown and the method leaves at once, so any
            ' opt-in answers already recorded are kept.
            grpBWOffer.Visible = True
            grpPartnerOffer.Visible = True
            grpBWOffer.Focus()
            Exit Sub
        End If

        ' When the offers do not apply, the stored opt-ins in the first GuestHistory row are set
        ' to DBNull and both Yes/No pairs are cleared, so an earlier answer does not persist. The
        ' chained checks avoid indexing a missing or empty table.
        If Not mdsFroRes Is Nothing AndAlso Not mdsFroRes.Tables("GuestHistory") Is Nothing AndAlso mdsFroRes.Tables("GuestHistory").Rows.Count > 0 Then
            mdsFroRes.Tables("GuestHistory").Rows(0)("BWOptIn") = DBNull.Value
            mdsFroRes.Tables("GuestHistory").Rows(0)("PartnerOptIn") = DBNull.Value
        End If
        rbtBWOfferY.Checked = False
        rbtBWOfferN.Checked = False
        rbtPartnerOfferY.Checked = False
        rbtPartnerOfferN.Checked = False
        grpBWOffer.Visible = False
        grpPartnerOffer.Visible = False

    End Sub

#End Region


#Region " Validate Key Strokes, Make Enterprise phone format "
    'Make proper phone format (xxx-xxx-xxxx)
    Private Sub txtMadeByPhone_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMadeByPhone.KeyUp
        ' Key codes 8 and 46 are Backspace and Delete. Example with iTelephonePart2 = 3:
        ' backspacing "555-" leaves "555", and this trims it to "55". Without the trim, the check
        ' below would see three digits and type the dash again right away.
        If e.KeyValue = 8 Or e.KeyValue = 46 Then
            If Len(Trim(txtMadeByPhone.Text)) = VM_App.iTelephonePart2 Then 'was  "3"
                txtMadeByPhone.Text = Strings.Left(txtMadeByPhone.Text, Len(txtMadeByPhone.Text) - 1)
                txtMadeByPhone.Select(txtMadeByPhone.TextLength, 0)
            End If

        End If

        ' SendKeys types into the focused control, which is this box during its own KeyUp. The
        ' IsNumeric test means the dash is added only while the text is digits alone.
        If Len(Trim(txtMadeByPhone.Text)) = VM_App.iTelephonePart2 AndAlso IsNumeric(Trim(txtMadeByPhone.Text)) Then 'was Len(...) = "3" 
            SendKeys.Send("-")
        End If
    End Sub

    ''' <summary>
    ''' Three numeric characters move focus to the next control in tab order, so typing continues
    ''' into the next part of the number.
    ''' </summary>
    Private Sub txtMadeByCountryCode_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMadeByCountryCode.KeyUp
        If Len(Trim(txtMadeByCountryCode.Text)) = 3 AndAlso IsNumeric(Trim(txtMadeByCountryCode.Text)) Then
            Dim oControl As Control
            oControl = GetNextControl(txtMadeByCountryCode, True)
            If oControl.CanFocus Then
                oControl.Focus()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Works like the country-code box, using the length in VM_App.iTelephonePart1.
    ''' </summary>
    Private Sub txtMadeByAreaCode_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMadeByAreaCode.KeyUp
        If Len(Trim(txtMadeByAreaCode.Text)) = VM_App.iTelephonePart1 AndAlso IsNumeric(Trim(txtMadeByAreaCode.Text)) Then 'was Len(...) = "3"             
            Dim oControl As Control
            oControl = GetNextControl(txtMadeByAreaCode, True)
            If oControl.CanFocus Then
                oControl.Focus()
            End If
        End If
    End Sub

    Private Sub btnCrsComments_Click(sender As System.Object, e As System.EventArgs) Handles btnCrsComments.Click

        ' Passing False opens the comments dialog in the mode used by this button. The
        ' lblPreRegistered handler passes True.
        Dim oComments As New frmFroResCrsComments(gResID, False)
        oComments.ShowDialog(Me)
        oComments.Dispose()

    End Sub

#Region "Room Key"

    ''' <summary>
    ''' Resolves the lock actions and the forms infrastructure from the container. Inside Execute,
    ''' AssertCanCreateKey runs first, so the key form opens only if that call returns without
    ''' throwing.
    ''' </summary>
    Private Sub roomKeyButton_Click(sender As Object, e As EventArgs) Handles roomKeyButton.Click

        BelroVan.Container.FormsHelper.WithDependency(Of Business.Front_Office.ElectronicLocks.ElectronicLockActions, Helpers.FormsInfrastructure)(
            Sub(actions, infrasctructure)

                infrasctructure.Execute(
                    Sub()
                        actions.AssertCanCreateKey(gResID)
                        Dim form As New Areas.FrontOffice.ElectronicLocks.KeyCreationForm(gResID)
                        form.ShowDialog(Me)
                    End Sub)

            End Sub)

    End Sub

#End Region

    ''' <summary>
    ''' Skipped before the form is loaded and when the box is blank. Text that is non-numeric or
    ''' converts below 1 shows a message, sets Cancel so focus stays in the box, and restores a
    ''' value. For example, "0" or "abc" is replaced by the saved NumberRooms of an existing
    ''' reservation when that field is not DBNull, and otherwise by "1". OrElse keeps CInt from
    ''' running on text that is not numeric.
    ''' </summary>
    Private Sub txtNoRoomResvd_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtNoRoomResvd.Validating

        If bLoaded = False OrElse txtNoRoomResvd.Text = "" Then Exit Sub

        If IsNumeric(txtNoRoomResvd.Text) = False OrElse CInt(txtNoRoomResvd.Text) < 1 Then
            txtNoRoomResvd.Focus()
            MsgBox(m_sMsg_Invalid_Num_Rooms_Must_Be_Greater_Than_0, MsgBoxStyle.Information)
            e.Cancel = True
            'force to minimum value of 1
            If gResID <> 0 AndAlso IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("NumberRooms")) = False Then
                txtNoRoomResvd.Text = CStr(mdsFroRes.Tables("Reservation").Rows(0)("NumberRooms"))
            Else
                txtNoRoomResvd.Text = "1"
            End If
        End If

    End Sub

#End Region

#Region " DigitalInvoice "

    Private Sub btnDigitalInvoice_Click(sender As Object, e As EventArgs) Handles btnDigitalInvoice.Click

        ' The container creates the invoice form, binding gResID by the name "resId". That name
        ' must match the form's constructor parameter name, or the value is not supplied through
        ' it.
        BelroVan.Container.FormsHelper.Create(Of frmFroRes_ItalyCustomInvoice)(New Autofac.NamedParameter("resId", gResID)).ShowDialog(Me)

    End Sub
#End Region


#Region "Elite Rewards"
    'PMS-407
    Private Sub SelectEliteReward()
        ' Runs only under CRZalriTro2 with the option enabled, when both tables have rows, the
        ' reservation and first sub-folio share GuestHistoryID, and the member ID starts with
        ' 600663.
        If LicenseKey.CRZalriTro2 AndAlso Business.TwoWay.GetBW_EnableOnReservation() = True Then
            ' Unlike the e-mail check, the member-ID prefix here is taken from the raw text, not a
            ' digits-only form. The GuestHistoryID comparison uses only the first row of each
            ' table.
            If Not mdsFroRes Is Nothing AndAlso Not mdsFroRes.Tables.Count <= 0 AndAlso Not mdsFroRes.Tables("Reservation") Is Nothing AndAlso Not mdsFroRes.Tables("Reservation").Rows.Count = 0 _
            AndAlso Not mdsFroRes.Tables("Reservation").Rows(0)("LORDATIXEliteRecognition") Is Nothing AndAlso Not mdsFroRes.Tables("ReservationSubFolio") Is Nothing AndAlso Not mdsFroRes.Tables("ReservationSubFolio").Rows.Count = 0 _
                AndAlso mdsFroRes.Tables("Reservation").Rows(0)("GuestHistoryID") = mdsFroRes.Tables("ReservationSubFolio").Rows(0)("GuestHistoryID") AndAlso txtFranchiseMemberID.Text <> "" AndAlso Strings.Left(txtFranchiseMemberID.Text, 6) = "600663" Then
                ' Only these four tier names open the popup, compared in upper case, so "gold"
                ' also matches. Any other tier does nothing.
                If UCase(mstrLORDATIXTier) = "GOLD" OrElse UCase(mstrLORDATIXTier) = "PLATINUM" OrElse UCase(mstrLORDATIXTier) = "DIAMOND" OrElse UCase(mstrLORDATIXTier) = "DIAMOND SELECT" Then
                    Dim oForm As frmFroResElitePop = New frmFroResElitePop
                    oForm.TierLevel = mstrLORDATIXTier
                    ' A stored 0 preselects snacks and 1 preselects points. DBNull clears both.
                    ' Any other number leaves the popup's own defaults.
                    If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0)("LORDATIXEliteRecognition")) Then
                        If CInt(mdsFroRes.Tables("Reservation").Rows(0)("LORDATIXEliteRecognition")) = 0 Then
                            oForm.rbSnacks.Checked = True
                        ElseIf CInt(mdsFroRes.Tables("Reservation").Rows(0)("LORDATIXEliteRecognition")) = 1 Then
                            oForm.rbPoints.Checked = True
                        End If
                    Else
                        oForm.rbPoints.Checked = False
                        oForm.rbSnacks.Checked = False
                    End If
                    ' The radio states are read after the modal dialog closes and before the form
                    ' is disposed. Snacks stores 0 and points stores 1. With neither chosen,
                    ' nothing is written, so the reservation is not updated or reloaded.
                    oForm.ShowDialog()
                    Dim blnUpdate As Boolean = True
                    If oForm.rbSnacks.Checked Then
                        mdsFroRes.Tables("Reservation").Rows(0)("LORDATIXEliteRecognition") = 0
                    ElseIf oForm.rbPoints.Checked Then
                        mdsFroRes.Tables("Reservation").Rows(0)("LORDATIXEliteRecognition") = 1
                    Else
                        blnUpdate = False
                    End If
                    oForm.Dispose()
                    If blnUpdate = True Then
                        ' Saves the whole dataset and then reloads the reservation, so the form
                        ' shows the stored values.
                        Business.Reservation.UpdateReservation(mdsFroRes)
                        LoadReservationByID()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtLORDATIXTier_DoubleClick(sender As Object, e As EventArgs) Handles txtLORDATIXTier.DoubleClick
        SelectEliteReward()
    End Sub

#End Region

    Private Sub lblPreRegistered_Click(sender As Object, e As EventArgs) Handles lblPreRegistered.Click
        ' Passing True opens the comments dialog in its other mode. The CRS-comments button passes
        ' False.
        Dim oComments As New frmFroResCrsComments(gResID, True)
        oComments.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Checking SMS sets the first phone-type box to the value 1. Unchecking it leaves that box as
    ''' it is.
    ''' </summary>
    Private Sub chkAllowSMS_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllowSMS.CheckedChanged
        If chkAllowSMS.Checked Then
            cboPhoneType1.SelectedValue = 1
        End If
    End Sub


End Class
