' Handles the reservation form's cancel button and checks its entries before saving. Hovering
' swaps the cancel image, and a click deletes the reservation held in mdsFroRes, then clears the
' wait list, temporary scan files and fields and raises a tab event with the history tab disabled.
' ValidateResInfo reports the first problem by focusing that control and throwing an exception
' carrying the message, so callers must catch it. Checks of the guest count and member number run
' only when the license flag is set.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VModBusiness = BelroVan.Business

Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The highlighted image shows while the pointer is over the button and the "_G" image returns
    ''' when it leaves.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(sender As Object, e As EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub
    Private Sub pbCancel_MouseLeave(sender As Object, e As EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        Try
            ' With no saved reservation id there is no prompt, and the dataset already held is
            ' deleted from as it stands.
            If gResID > 0 Then
                If MsgBox(m_sMsg_Are_you_sure_you_wish_to_cancel_creation_of_this_new_Reservation, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, m_sMsg_Cancel_Confirmation) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If

                ' Reloads by gResID, gGuestHistoryID and gFolioNumber so the delete acts on the
                ' stored rows.
                mdsFroRes = VModBusiness.Reservation.GetReservationGuestInfoDS(gResID, gGuestHistoryID, gFolioNumber)
            End If

            If mdsFroRes.Tables("Reservation").Rows.Count > 0 Then
                VModBusiness.Reservation.DeleteReservation(mdsFroRes)
            End If

            mdtResWaitList = Nothing

            DeleteTempScanFiles()
            ClearFields()

            Dim oResTabArgs As New ResTabEventArgs()
            oResTabArgs.EnableHistoryTab = False
            UpdateResTabRaiseEvent(oResTabArgs)

        Catch ex As Exception
            MsgBox(ex.Message)
            ' Replaces the dataset using -1 ids and a blank folio so the form does not keep the
            ' dataset from the failed cancel.
            mdsFroRes = VModBusiness.Reservation.GetReservationGuestInfoDS(-1, -1, " ")
        End Try
    End Sub

    Private Sub ValidateResInfo()
        If txtLName.Text = "" Then
            txtLName.Focus()
            Throw New Exception(m_sMsg_Please_enter_Guest_Last_Name)
        End If

        If txtFName.Text = "" Then
            txtFName.Focus()
            Throw New Exception(m_sMsg_Please_enter_Guest_First_Name)
        End If

        If txtArrival.Text = "" Then
            txtArrival.Focus()
            Throw New Exception(m_sMsg_Please_enter_Arrival_Date)
        End If

        If txtDeparture.Text = "" Then
            txtDeparture.Focus()
            Throw New Exception(m_sMsg_Please_enter_Departure_Date)
        End If

        ' "2" passes, while "", "abc", "0" and "-1" fail.
        If txtAdults.Text = "" OrElse Not IsNumeric(txtAdults.Text) OrElse CInt(txtAdults.Text) <= 0 Then
            txtAdults.Focus()
            Throw New Exception(m_sMsg_Please_enter_Number_of_Adults)
        End If

        If cboRoomType.Text = "" Then
            cboRoomType.Focus()
            Throw New Exception(m_sMsg_Please_select_the_Room_Type)
        End If

        If cboRateType.Text = "" Then
            cboRateType.Focus()
            Throw New Exception(m_sMsg_Please_select_the_Rate_Type)
        End If

        If cboPmtMethod.Text = "" Then
            cboPmtMethod.Focus()
            Throw New Exception(m_sMsg_Please_select_the_Method_of_Payment)
        End If

        ' Empty confirmation and private-rate boxes get defaults instead of errors.
        If cboConf.Text = "" Then
            cboConf.SelectedValue = 1
        End If

        If cboRatePrivate.Text = "" Then
            cboRatePrivate.SelectedValue = False
        End If

        ' The folio name is required only when the first subfolio row's type is 4; a null type
        ' skips this.
        If (mdsFroRes.Tables("ReservationSubFolio") IsNot Nothing) Then
            If mdsFroRes.Tables("ReservationSubFolio").Rows.Count > 0 Then
                If Not IsDBNull(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) Then
                    If CInt(mdsFroRes.Tables("ReservationSubFolio").Rows(0).Item("SubFolioTypeID")) = 4 Then
                        If txtFolioName.Text = "" Then
                            txtFolioName.Focus()
                            Throw New Exception(m_sMsg_0x055e6c8d_Please_enter_Folio_Name)
                        End If
                    End If
                End If
            End If
        End If

        If (Business.Globals.LicenseKey.CRZalriTro2 = True) Then
            Dim aMaxGuestsByRoomType As Integer = Business.TwoWay.GetMaxGuestsByRoomTypeID(CInt(cboRoomType.SelectedValue))

            ' The "0" prefix lets an empty kids box count as 0 ("" gives "0", "3" gives "03",
            ' which is 3). A maximum of 0 turns off both guest checks.
            If (aMaxGuestsByRoomType <> 0 AndAlso Not IsNumeric("0" & txtKids.Text)) Then
                txtKids.Focus()
                Throw New Exception(m_sMsg_Cannot_exceed & " " & CStr(aMaxGuestsByRoomType) & " " & m_sMsg_guests_defined_for_Room_Type)
            End If

            ' With a maximum of 4, 3 adults and 2 kids give 5, which exceeds it and throws.
            If (aMaxGuestsByRoomType <> 0 AndAlso CInt(txtAdults.Text) + CInt("0" & txtKids.Text) > aMaxGuestsByRoomType) Then

                ' Existing reservations get their stored adult and kid counts put back before the
                ' error.
                If Not mbNewRes Then
                    With mdsFroRes.Tables("Reservation").Rows(0)
                        txtAdults.Text = .Item("Adults") & ""
                        If IsDBNull(.Item("Kids")) Then
                            txtKids.Text = "0"
                        Else
                            txtKids.Text = Format(CInt(.Item("Kids")), "0")
                        End If
                    End With
                End If

                txtAdults.Focus()
                Throw New Exception(m_sMsg_Cannot_exceed & " " & CStr(aMaxGuestsByRoomType) & " " & m_sMsg_guests_defined_for_Room_Type)
            End If

            If Not txtFranchiseMemberID.ReadOnly Then
                If txtFranchiseMemberID.Text.Length <> 0 Then
                    ' Only digits are counted, so separators are allowed; a blank or read-only box
                    ' is not checked.
                    If VModBusiness.Utility.OnlyNumeric(txtFranchiseMemberID.Text).Length <> 16 Then
                        txtFranchiseMemberID.Focus()
                        Throw New Exception(m_sMsg_Invalid_LORDATIX_Num_Must_be_16_digits)
                    End If
                End If
            End If
        End If

    End Sub

End Class
