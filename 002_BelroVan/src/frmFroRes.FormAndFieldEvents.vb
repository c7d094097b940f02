Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports BelroVan.Controls

Partial Public Class frmFroRes
	Inherits System.Windows.Forms.Form


    Private Sub frmFroRes_Closed(sender As Object, e As EventArgs) Handles Me.FormClosed

        clsSLib = Nothing
        clsImageEx = Nothing
        clsOcr = Nothing
        clsIdData = Nothing

        DeleteTempScanFiles()

    End Sub

    ''' <summary>
    ''' As the account and rooming-list screens save their edits when focus leaves them, an
    ''' existing reservation is validated and saved here. A new reservation is saved only through
    ''' pbSave.
    ''' </summary>
    Private Sub frmFroRes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Try
            If gResID <> 0 AndAlso mbNewRes = False Then
                ValidateAll()
                UpdateTables(False, False, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub btnGotoFolio_Click(sender As Object, e As EventArgs) Handles btnGotoFolio.Click

        Dim objTabEvent As New CasFolioEventArgs
        Dim bPostPreCheckIn As Boolean

        bPostPreCheckIn = Utility.IsAllowPostPreCheckIn()

        ' When posting before check-in is allowed, every status except 5 may open the folio.
        ' Otherwise only statuses 1 and 2 may.
        If (bPostPreCheckIn = True AndAlso miResStatus <> 5) OrElse (bPostPreCheckIn = False AndAlso (miResStatus = 1 OrElse miResStatus = 2)) Then
            If Not (mdsFroRes.Tables("Reservation") Is Nothing) Then
                If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                    If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("ResID")) Then
                        ' Only a positive ResID opens a folio.
                        If CInt(mdsFroRes.Tables("Reservation").Rows(0).Item("ResID")) > 0 Then
                            gResID = mdsFroRes.Tables("Reservation").Rows(0).Item("ResID")
                            ' A blank or "X" folio letter is replaced by "A". This changes the
                            ' global value for later screens too.
                            If gFolioNumber = "" OrElse gFolioNumber = "X" Then
                                gFolioNumber = "A"
                            End If

                            objTabEvent.FolioID = Cashiering.GetSubFolioID(gResID, gFolioNumber, 1)
                            objTabEvent.FolioType = Globals.FolioTypes.REGULAR_FOLIO
                            objTabEvent.FolioStatus = miResStatus
                            sbLoadCashDtl(objTabEvent)
                        End If
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' The paths are relative to the current working directory, not the program folder. Any error,
    ''' such as a file still in use, is ignored and the file stays.
    ''' </summary>
    Private Sub DeleteTempScanFiles()

        Try

            Dim strPath As String

            ' id scan file
            strPath = ".\ID_Scan.jpg"
            Try
                If System.IO.File.Exists(strPath) Then
                    System.IO.File.Delete(strPath)
                End If
            Catch
            End Try

            ' id picture file
            strPath = ".\ID_Pic.jpg"
            Try
                If System.IO.File.Exists(strPath) Then
                    System.IO.File.Delete(strPath)
                End If
            Catch
            End Try

            ' id signture file
            strPath = ".\ID_Sig.jpg"
            Try
                If System.IO.File.Exists(strPath) Then
                    System.IO.File.Delete(strPath)
                End If
            Catch
            End Try


        Catch ex As Exception
        End Try


    End Sub


    Private Sub txtCountryCode_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCountryCode.MouseHover
        Select Case CType(sender, Control).Name
            Case "txtCountryCode"


        End Select
    End Sub


    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click

        ConfirmLetterDeposit()

    End Sub

    Private Sub chkDoNotMove_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDoNotMove.CheckedChanged
        If bLoaded Then
            ' Changes are saved only after bLoaded is set and at least one sub-folio row exists.
            If mdsFroRes IsNot Nothing AndAlso mdsFroRes.Tables.Count <> 0 AndAlso mdsFroRes.Tables("ReservationSubFolio").Rows.Count >= 1 Then
                UpdateTables(True, False, False)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Unlike the do-not-move box, this save does not wait for bLoaded.
    ''' </summary>
    Private Sub cboCustomConfLetter_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCustomConfLetter.SelectionChangeCommitted
        If Not mdsFroRes Is Nothing Then
            If mdsFroRes.Tables.Count <> 0 Then
                If mdsFroRes.Tables("ReservationSubFolio").Rows.Count >= 1 Then
                    UpdateTables(True, False, False)
                End If
            End If
        End If
    End Sub



    ''' <summary>
    ''' Searches on every focus loss, whether or not the ID was edited.
    ''' </summary>
    Private Sub txtGuestID_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGuestID.LostFocus
        SearchGuestID()
    End Sub


    Private Sub txtFranchiseMemberID_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtFranchiseMemberID.KeyUp

        If Globals.LicenseKey.CRZalriTro2 Then
            If txtFranchiseMemberID.ReadOnly = False Then
                ' Only digits are compared, so retyping the same number with different dashes
                ' restores the saved tier instead of clearing it.
                If Utility.OnlyNumeric(mstrFranchiseMemberID) <> Utility.OnlyNumeric(CStr(txtFranchiseMemberID.Text)) Then
                    ' clear lordatix tier if user changes a lordatix #
                    txtLORDATIXTier.Text = ""
                Else
                    txtLORDATIXTier.Text = mstrLORDATIXTier
                End If
                ' enter a dash every 4 digits
                Select Case CInt(Len(CStr(Utility.OnlyNumeric(txtFranchiseMemberID.Text))))
                    Case 4, 8, 12
                        ' KeyUp fires for every key, including Shift or the arrows. Without this
                        ' check a second dash would be added while the count stays at 4, 8 or 12.
                        If Strings.Right(txtFranchiseMemberID.Text, 1) = "-" Then

                        Else
                            SendKeys.Send("-") ' this will trigger a validated event
                        End If

                End Select
            End If
        End If

    End Sub
    Private Sub txtNights_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNights.Leave
    End Sub

    Private Sub CalcNights()

        ' If either date is blank, the nights value is left as it was.
        If txtArrival.Text = "" Or txtDeparture.Text = "" Then

        Else
            ' DateDiff counts day boundaries, so arrival on the 1st and departure on the 4th give
            ' 3. A departure before the arrival gives a negative count.
            txtNights.Text = DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(txtArrival.Text), CDate(txtDeparture.Text))
        End If

    End Sub

    Private Sub frmFroRes_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' check for start of track 1 swipe
        ' if swipe is happening, then ignore
        ' the enter event and tab to the next control
        Select Case eventArgs.KeyChar
            ' Enter in the swipe box is always swallowed. Only the first Enter after a "%" tabs
            ' out, which moves focus and raises txtLORDATIXSwipe.Validated.
            Case ChrW(Keys.Enter)
                If Me.ActiveControl.Name = "txtLORDATIXSwipe" Then
                    eventArgs.Handled = True
                    If mblnStartTrack1 = True Then
                        SendKeys.Send("{tab}")
                        mblnStartTrack1 = False
                    End If
                End If
            ' A "%" anywhere on the form begins a swipe. It is consumed, both swipe boxes are
            ' cleared, focus moves to the first one, and the flag arms the Enter handling above.
            Case "%"
                txtLORDATIXSwipe.Text = ""
                txtLORDATIXSwipe2.Text = ""
                txtLORDATIXSwipe.Focus()
                eventArgs.Handled = True
                mblnStartTrack1 = True
        End Select
    End Sub

    Private Sub txtLORDATIXSwipe_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLORDATIXSwipe.Validated

        Dim strSwipe As String
        Dim oSwipe() As String

        Dim tmpFName As String
        Dim tmpLName As String
        Dim tmpLORDATIXNumber As String

        Dim iPos As Integer

        Dim tmpLORDATIXNumberCurrent As String
        Dim tmpLORDATIXNumberCurrentGH As String

        ' Stop processing on the thread and wait for the message loop to empty.
        ' This allows keypress events to slip into the event queue before
        ' processing the swipe. Otherwise, unregistered events such as
        ' carriage returns may pass many characters into the swipe text box.
        Dim dDelay As Single = 2000.0F
        Globals.DeviceServer.MySleep(dDelay)
        System.Windows.Forms.Application.DoEvents()


        ' The text is read only after the delay and DoEvents, so keystrokes still queued from the
        ' reader are included.
        strSwipe = txtLORDATIXSwipe.Text

        Try

            ' Only the text before the first "?" is used, and it is split on "/": part 0 is the
            ' member number and part 1 the full name. A swipe with no "/" has no part 1, so the
            ' index fails and the empty Catch ends the handler with nothing changed.
            oSwipe = Split(strSwipe, "?")(0).Split("/")

            tmpLORDATIXNumber = oSwipe(0)
            tmpFName = oSwipe(1)

            ' just check for the 600663 hotel code. not the entire length.
            ' brands have different length membership id numbers.
            If Mid(tmpLORDATIXNumber, 2, 6) = "600663" Then

                ' Drops the leading character, so a 17-character value keeps 16 characters that
                ' begin with "600663".
                tmpLORDATIXNumber = Mid(tmpLORDATIXNumber, 2)
                ' The name is split at its last space, so "SMITH JOHN" gives last name "SMITH" and
                ' first name "JOHN". With no space iPos is 0, Left gets -1 and throws, and the
                ' Catch swallows it.
                iPos = InStrRev(tmpFName, " ")
                tmpLName = Strings.Left(tmpFName, iPos - 1)
                tmpFName = Mid(tmpFName, iPos + 1)

                tmpLORDATIXNumberCurrent = ""
                Dim oResGuestHistoryDS As DataSet
                tmpLORDATIXNumberCurrentGH = ""

                ' The current name and digits-only member code are captured before any branch
                ' reloads history or overwrites the text boxes. The mod log below compares against
                ' these values.
                If Not mbNewRes Then
                    If mdsFroRes.Tables("GuestHistory").Rows.Count > 0 Then
                        tmpLORDATIXNumberCurrent = Trim(CType(mdsFroRes.Tables("GuestHistory").Rows(0).Item("FirstName") & "", String)) & " " & Trim(CType(mdsFroRes.Tables("GuestHistory").Rows(0).Item("LastName") & "", String))
                        'code might be trimmed before it is saved, and the guest history will not be the originally displayed id
                        tmpLORDATIXNumberCurrentGH = Utility.OnlyNumeric(Trim(CType(mdsFroRes.Tables("GuestHistory").Rows(0).Item("FranchiseMemberCode") & "", String)))
                    End If
                End If
                oResGuestHistoryDS = Reservation.GetGuestHistoryByIncentiveCode(tmpLORDATIXNumber)
                If Not oResGuestHistoryDS.Tables(0) Is Nothing Then
                    If oResGuestHistoryDS.Tables(0).Rows.Count > 0 Then
                        Dim oTable As DataTable = oResGuestHistoryDS.Tables(0)

                        If gGuestHistoryID = 0 Then ' no guest history selected for this reservation
                            ' When several history rows share the card number, the first one is
                            ' taken.
                            gGuestHistoryID = CInt(oTable.Rows(0).Item("GuestHistoryID"))
                            LoadGuestHistoryInfo()
                            Dim tabevent As New ResTabEventArgs
                            tabevent.EnableHistoryTab = True
                            UpdateResTabRaiseEvent(tabevent)
                        ElseIf Not mdsFroRes.Tables("GuestHistory") Is Nothing Then
                            If mdsFroRes.Tables("GuestHistory").Rows.Count > 0 Then
                                If CInt(oTable.Rows(0).Item("GuestHistoryID")) <> CInt(mdsFroRes.Tables("GuestHistory").Rows(0).Item("GuestHistoryID")) Then
                                    If mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 Then
                                        If Not IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("GroupID")) Then
                                            ' Reads row 0 of the group allocation, so the group
                                            ' data set must be loaded whenever the reservation has
                                            ' a GroupID.
                                            If CInt(mdsFroGro.Tables("GroupAllocation").Rows(0).Item("GuaranteeType")) <> Globals.GuaranteeTypes.NO_BILL Then
                                                ' A group that guarantees charges on a regular or
                                                ' roomless folio blocks the change. Leaving here
                                                ' also skips the mod log.
                                                If CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = Globals.FolioTypes.REGULAR_FOLIO OrElse CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = Globals.FolioTypes.ROOMLESS_FOLIO Then
                                                    MsgBox(m_sMsg_Groups_Guarantee_Type_is_paying_charges_Cannot_change_guest_history_name_Please_change_or_create_a_name_only_folio_instead, MsgBoxStyle.OkOnly)
                                                    Exit Sub
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' Name-only and incidental folios may not switch guest
                                    ' history. Each type gets its own message, and both leave
                                    ' without logging.
                                    If mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 AndAlso (CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = Globals.FolioTypes.NAME_ONLY_FOLIO OrElse CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = Globals.FolioTypes.INCIDENTAL_FOLIO) Then
                                        Select Case CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID"))
                                            Case Globals.FolioTypes.INCIDENTAL_FOLIO
                                                MsgBox(m_sMsg_Cannot_change_Guest_History_information_Folio_Type_is_Incidental, MsgBoxStyle.OkOnly)
                                            Case Globals.FolioTypes.NAME_ONLY_FOLIO
                                                MsgBox(m_sMsg_Cannot_change_Guest_History_information_Folio_Type_is_Name_Only_Please_change_in_Folio_Name_field, MsgBoxStyle.OkOnly)
                                        End Select
                                        Exit Sub
                                    Else
                                        ' No is the default button, so an Enter keystroke keeps
                                        ' the current guest. Choosing No ends the handler without
                                        ' touching the names or the mod log.
                                        If MsgBox(m_sMsg_Loyalty_Club_Card_does_NOT_match_current_Guest_Change_Guest_to_match_Card, (MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2), m_sMsg_Change_Guest) = MsgBoxResult.Yes Then
                                            gGuestHistoryID = CInt(oTable.Rows(0).Item("GuestHistoryID"))
                                            LoadGuestHistoryInfo()
                                            Dim tabevent As New ResTabEventArgs
                                            tabevent.EnableHistoryTab = True
                                            UpdateResTabRaiseEvent(tabevent)
                                        Else
                                            Exit Sub
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' No history has this card number. The card name fills the boxes, and the
                        ' member number replaces the whole text by selecting all of it and setting
                        ' SelectedText.
                        txtFName.Text = tmpFName
                        txtLName.Text = tmpLName
                        GuestValidation(False)
                        txtFranchiseMemberID.SelectionStart = 0
                        txtFranchiseMemberID.SelectionLength = txtFranchiseMemberID.Text.Length
                        txtFranchiseMemberID.SelectedText = tmpLORDATIXNumber

                    End If
                    ' The no-history branch has just copied the names from the card, so this
                    ' prompt appears only on the branches where a history was found.
                    If txtFName.Text <> tmpFName _
                    OrElse txtLName.Text <> tmpLName _
                    Then
                        If MsgBox(m_sMsg_0x47403c6e_Info_on_Card_is_different_Upda, (MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2), m_sMsg_0x4e11894e_Replace_Guest_Info) = MsgBoxResult.Yes Then
                            txtFName.Text = tmpFName
                            txtLName.Text = tmpLName
                        Else
                            ' display this warning if an airline agent swipes a lordatix card
                            ' but goes with the name on the account.
                            ' an airline agent would be more likely to do this unknowingly
                            If Globals.LicenseKey.CRZalriTro2 Then
                                ' The warning shows only when the member number now differs from
                                ' the one held in mstrFranchiseMemberID.
                                If Utility.OnlyNumeric(mstrFranchiseMemberID) <> Utility.OnlyNumeric(CStr(txtFranchiseMemberID.Text)) Then
                                    MsgBox(m_sMsg_0x14bedc3b_If_Guest_Name_and_LORDATIX_do_not_, MsgBoxStyle.OkOnly, m_sMsg_0x0279deec_Two_Way_Warning)
                                End If
                            End If

                        End If
                    End If

                    If Not mbNewRes Then
                        If tmpLORDATIXNumberCurrent <> "" Then
                            ' Names are compared as "First Last" with each part trimmed, matching
                            ' how tmpLORDATIXNumberCurrent was built.
                            If tmpLORDATIXNumberCurrent <> (Trim(txtFName.Text) & " " & Trim(txtLName.Text)) Then
                                AddNewModDetailRow_GuestName(tmpLORDATIXNumberCurrent, Trim(txtFName.Text) & " " & Trim(txtLName.Text))
                            End If
                        End If
                        ' Both sides are digits only, so dashes added while typing do not count as
                        ' a change.
                        If tmpLORDATIXNumberCurrentGH <> Utility.OnlyNumeric(Trim(txtFranchiseMemberID.Text)) Then
                            If Globals.LicenseKey.CRZalriTro2 AndAlso Not Globals.VM_TW.IsLormeRel Then
                                AddNewModDetailRow("LORDATIX #", tmpLORDATIXNumberCurrentGH, Utility.OnlyNumeric(Trim(txtFranchiseMemberID.Text)), 0)
                            Else
                                AddNewModDetailRow(m_sMsg_0xb0f3c790_Loyalty_Club_, tmpLORDATIXNumberCurrentGH, Utility.OnlyNumeric(Trim(txtFranchiseMemberID.Text)), 0)
                            End If
                        End If
                        ' Runs for every existing reservation that reaches this point, even when
                        ' no row was added.
                        Reservation.UpdateModLog(mdsFroRes.Tables("ResModLog"))
                    End If

                End If
            End If
        Catch

        End Try

    End Sub

    Private Sub cboExtra2_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboExtra2.SelectionChangeCommitted

        ' the 'extra' has been selected
        ' make sure the arrival and departure dates have been selected
        If cboExtra2.SelectedValue > 0 And IsDate(txtArrival.Text) And IsDate(txtDeparture.Text) Then

            ' the 'extra' has changed
            ' check to see if there are more available times to
            ' add the 'extra' for the date range selected
            If cboExtra2.SelectedValue <> If(IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("ExtraTwoID")),
                                                                         0, mdsFroRes.Tables("Reservation").Rows(0).Item("ExtraTwoID")) Then
                Dim blnCurrentExtra As Integer

                If cboExtra1.SelectedValue > 0 AndAlso cboExtra1.SelectedValue = cboExtra2.SelectedValue Then
                    ' this is in anticipation of being able to check in more than one of the
                    ' same type of extra/activity.  since we are validating both extra types, one
                    ' of them will be the same as the extra being validated and the number of available
                    ' extras will be reduced by one.
                    ' if the same extra has been selected for both validations, let the validation know 
                    ' so the number of available extras can be adjusted accordingly - 
                    ' increased by one - for the prior extra that has been selected
                    blnCurrentExtra = 1
                Else
                    blnCurrentExtra = 0
                End If

                ' check # of available extras & inform user of alternatives
                If Not Reservation.ValidateExtras(CInt(cboExtra2.SelectedValue), gResID, CDate(txtArrival.Text), CDate(txtDeparture.Text), blnCurrentExtra) Then
                    MsgBox(m_sMsg_0x8a91de50_There_are_no_more & " " & cboExtra2.Text.Trim() & " " & m_sMsg_0x15fd45eb_left_in_inventory, MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            End If
        Else
            ' A choice made without a positive value and two valid dates is cleared, so an extra
            ' is kept only once both dates are set.
            cboExtra2.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Same rules as cboExtra2, mirrored: ExtraOneID is the saved value and cboExtra2 is the other
    ''' selection.
    ''' </summary>
    Private Sub cboExtra1_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboExtra1.SelectionChangeCommitted

        ' the 'extra' has been selected
        ' make sure the arrival and departure dates have been selected
        If cboExtra1.SelectedValue > 0 And IsDate(txtArrival.Text) And IsDate(txtDeparture.Text) Then

            ' the 'extra' has changed
            ' check to see if there are more available times to
            ' add the 'extra' for the date range selected
            If cboExtra1.SelectedValue <> If(IsDBNull(mdsFroRes.Tables("Reservation").Rows(0).Item("ExtraOneID")),
                                                                         0, mdsFroRes.Tables("Reservation").Rows(0).Item("ExtraOneID")) Then
                Dim blnCurrentExtra As Integer

                If cboExtra2.SelectedValue > 0 AndAlso cboExtra1.SelectedValue = cboExtra2.SelectedValue Then
                    ' this is in anticipation of being able to check in more than one of the
                    ' same type of extra/activity.  since we are validating both extra types, one
                    ' of them will be the same as the extra being validated and the number of available
                    ' extras will be reduced by one.
                    ' if the same extra has been selected for both validations, let the validation know 
                    ' so the number of available extras can be adjusted accordingly - 
                    ' increased by one - for the prior extra that has been selected
                    blnCurrentExtra = 1
                Else
                    blnCurrentExtra = 0
                End If

                ' check # of available extras & inform user of alternatives
                If Not Reservation.ValidateExtras(CInt(cboExtra1.SelectedValue), gResID, CDate(txtArrival.Text), CDate(txtDeparture.Text), blnCurrentExtra) Then
                    MsgBox(m_sMsg_0x8a91de50_There_are_no_more & " " & cboExtra1.Text.Trim() & " " & m_sMsg_0x15fd45eb_left_in_inventory, MsgBoxStyle.OkOnly)
                    Exit Sub
                End If

            End If
        Else
            cboExtra1.SelectedIndex = -1
        End If

    End Sub

    Private Sub cboLanguage_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboLanguage.SelectionChangeCommitted

    End Sub

    Public Sub UndoCheckInSubFolios(ByVal ResID As Integer)

    End Sub

    ''' <summary>
    ''' Hovering shows the pbPrint image, and leaving restores pbPrint_G.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(sender As Object, e As EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPrint")
    End Sub

    Private Sub pbPrint_MouseLeave(sender As Object, e As EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPrint_G")
    End Sub

End Class
