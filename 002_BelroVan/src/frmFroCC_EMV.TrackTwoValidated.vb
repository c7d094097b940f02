' Fills the card fields from a swiped card when the track-two box loses focus. It clears the form,
' parses track one into card number, name and expiry, and builds mstrEncryptedData from track-two
' fields. It then checks the card name against the guest found through the first positive folio or
' log ID.
Option Compare Text

Imports BelroVan.Business
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmFroCC_EMV
    Inherits System.Windows.Forms.Form

    Private Sub txtTrackTwo_Validated(sender As Object, e As System.EventArgs) Handles txtTrackTwo.Validated
        'Do validation
        Dim sTrackOneData As String = txtTrackOne.Text
        Try
            btnClear_Click(sender, e)
            ' Text before the first "?" is split on "^"; "B1234^DOE/JOHN^2512" gives "B1234",
            ' "DOE/JOHN" and "2512".
            Dim sTrackOneDatas() As String = sTrackOneData.Split("?")(0).Split("^")
            Dim stDates(), stWords() As String
            Dim cnt As Integer

            txtCCNum.Focus()
            txtCCNum.Focus()
            If txtCCNum.Enabled = True Then
                If sTrackOneDatas.Length >= 3 AndAlso sTrackOneDatas(0) <> "" Then
                    txtCCNum.SelectionStart = 0
                    txtCCNum.SelectionLength = txtCCNum.Text.Length
                    ' Mid from position 2 drops the leading character: "B1234" becomes "1234".
                    txtCCNum.SelectedText = Mid(sTrackOneDatas(0), 2)
                    txtNameOnCard.Text = ""
                    stDates = sTrackOneDatas(1).Split("/")
                    ' Walking the "/" parts backwards turns "DOE/JOHN" into "JOHN DOE"; LTrim
                    ' drops the space added before the first part.
                    For cnt = stDates.GetUpperBound(0) To stDates.GetLowerBound(0) Step -1
                        txtNameOnCard.Text = LTrim(txtNameOnCard.Text & " " & stDates(cnt))
                    Next
                    ' Swaps year-month to month-year: "2512" becomes "1225".
                    txtExpDate.Text = Mid(sTrackOneDatas(2), 3, 2) & Mid(sTrackOneDatas(2), 1, 2)
                    Globals.DeviceServer.MySleep(100)
                    txtExpDate_Validated(sender, e)

                    Dim stDelimiters() As String = txtTrackTwo.Text.Split("|")
                    ' With fewer than ten "|" fields, mstrEncryptedData keeps its previous value.
                    If stDelimiters.Length >= 10 Then
                        mstrEncryptedData = Mid(sTrackOneDatas(0), 2) & "|" & stDelimiters(9) & "|" & stDelimiters(2) & "|" & stDelimiters(3) & "|"
                    End If

                    '****Get Guest Name
                    Dim dtGuestHist As DataTable
                    ' If no ID is positive, dtGuestHist stays Nothing and the guest-missing
                    ' message is shown.
                    If mintResSubFolioID > 0 Then
                        dtGuestHist = Reservation.GetGuestHistoryByResSubFolioID(mintResSubFolioID)
                    ElseIf mintGroupSubFolioID > 0 Then
                        dtGuestHist = Reservation.GetGuestHistoryByGroupSubFolioID(mintGroupSubFolioID)
                    ElseIf mintCashTransLogID > 0 Then
                        dtGuestHist = Reservation.GetGuestHistoryByCashTransLogID(mintCashTransLogID)
                    End If
                    If Not dtGuestHist Is Nothing AndAlso dtGuestHist.Rows.Count > 0 Then
                        If Not IsValidCCName(CStr(dtGuestHist.Rows(0).Item("FirstName")), CStr(dtGuestHist.Rows(0).Item("LastName")), txtNameOnCard.Text) Then
                            MsgBox(m_sMsg_Name_on_Card_does_not_match_Gue)
                        End If
                    Else
                        MsgBox(m_sMsg_Guest_does_not_exists)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


#Region "Delegate"
#End Region
End Class
