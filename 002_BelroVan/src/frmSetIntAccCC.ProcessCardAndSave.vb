' Option Compare Text makes every string "=" test in this file ignore case, including the
' empty-lane checks and the trailing "%" check on the card number. The form part drives a
' card-processing test panel. Process first clears the shared CC_Interface fields, then fills the
' ones the checked option needs and submits them through CC_Interface.ProcessCC, showing progress
' and raw replies in lblPacket. Swiping into txtTrack1 fills the card number and expiry boxes when
' it validates, and those boxes then feed the Mod10 check and the request. Save writes the
' settings and then reloads the screen, and the picture buttons swap images on hover.
Option Compare Text

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Graphics
Imports System.Environment
Imports System.Threading

Imports BelroVan.Shared.Services.Extensions
Imports BelroVan.Business.Globals
Imports BelroVan.Business

Partial Public Class frmSetIntAccCC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter and Leave fetch paired "_C" and "_G" images by key through Translate, so the hover
    ''' look depends on what that lookup returns.
    ''' </summary>
    Private Sub pbUpdate_MouseEnter(sender As Object, e As EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Translate.GetTranslatedImage("frmPics", "pbUpdate_C") 'Change to C graphic
    End Sub

    Private Sub pbUpdate_MouseLeave(sender As Object, e As EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Translate.GetTranslatedImage("frmPics", "pbUpdate_G") 'Change to G graphic
    End Sub

    ''' <summary>
    ''' Each option is tested in its own If rather than ElseIf, so every checked option would run in
    ''' turn against the same CC_Interface state that CC_Clear reset once at the top.
    ''' </summary>
    Private Sub btnProcess_Click(sender As Object, e As EventArgs) Handles btnProcess.Click
        'Process selected function
        Try
            'Initialize all interface variables
            CC_Interface.CC_Clear()

            'MT (Modem Test)
            If rbMT.Checked Then
                ' Only the five listed processor types can run the modem test; any other type gets
                ' an information message and nothing is sent.
                If CreditCard.CCProcessorType <> CreditCard.CCProcessor.enCCP_FDMS_SOUTH _
                    AndAlso CreditCard.CCProcessorType <> CreditCard.CCProcessor.enCCP_FDMS_NORTH _
                    AndAlso CreditCard.CCProcessorType <> CreditCard.CCProcessor.enCCP_TOTAL_LINK _
                    AndAlso CreditCard.CCProcessorType <> CreditCard.CCProcessor.enCCP_CONTINUUM _
                    AndAlso CreditCard.CCProcessorType <> CreditCard.CCProcessor.enCCP_GLOBAL_COMM Then
                    MsgBox(m_sMsg_46_Modem_test_only_active_on_FDMS_or_Merch, MsgBoxStyle.Information)
                Else
                    Me.lblPacket.Text = m_sMsg_15_Sending_Request & "..."

                    ' The transaction ID set here is kept for TOTAL_LINK and FDMS_NORTH, but the
                    ' GLOBAL_COMM and CONTINUUM branch replaces it with "1001".
                    CC_Interface.CC_AuthCodeID = "0"
                    CC_Interface.CCD_TransID = "123456789012"
                    CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
                    CC_Interface.CCD_WorkStation = Environment.MachineName

                    ' The lane ID starts at 0 and stays 0 when the fixed "L1" fallback is used,
                    ' because that fallback sets no lane ID.
                    CC_Interface.CCLaneID = 0 'Default to 0

                    ' Vers 4007  4-7-2011 to handle mulitiple lanes for EMoney
                    If CreditCard.CCProcessorType = CreditCard.CCProcessor.enCCP_GLOBAL_COMM _
                       OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.enCCP_CONTINUUM Then
                        ' The date format follows the processor: VB2EVDate here, VB2TLDate for
                        ' TOTAL_LINK and VB2OTADate for the FDMS_NORTH or hybrid branch.
                        CC_Interface.CCD_TransID = "1001"
                        CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Utility.ServerTimeStamp)
                        ' Vers 4009   added re-test of getting lane data if nothing in grid 
                        '             the grid may be empty if the lane is different from WorkStation
                        If mintCCLaneRow >= 0 Then
                            CC_Interface.CCLaneID = CInt(mdtCCLane.Rows(mintCCLaneRow)(0).ToString)
                            CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(mintCCLaneRow)(1).ToString
                            CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(mintCCLaneRow)(3).ToString
                            CC_Interface.CCD_TL_IP_Address = mdtCCLane.Rows(mintCCLaneRow)(7).ToString
                            CC_Interface.CCD_TL_IP_Port = mdtCCLane.Rows(mintCCLaneRow)(8).ToString
                        Else
                            ' With no grid row, the lane is looked up by this machine's name, and
                            ' its row is used only if it exists and its TL_Lane is not DBNull.
                            Dim lnCCLaneID As Long = CreditCard.GetCCLaneIDByWorkStation(CC_Interface.CCD_WorkStation)
                            Dim dt As DataTable = CreditCard.GetCCLane(lnCCLaneID, False)
                            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("TL_Lane")) Then
                                CC_Interface.CCLaneID = CInt(dt.Rows(0)(0).ToString)
                                CC_Interface.CCD_TL_Lane = dt.Rows(0)(1).ToString
                                CC_Interface.CCD_ClientMAC = dt.Rows(0)(3).ToString
                                CC_Interface.CCD_TL_IP_Address = dt.Rows(0)(7).ToString
                                CC_Interface.CCD_TL_IP_Port = dt.Rows(0)(8).ToString
                            End If
                        End If

                        ' default information if not found
                        If CC_Interface.CCD_TL_Lane = "" Then
                            ' If still empty, the first grid row is used, and with no grid data
                            ' fixed defaults fill the lane, MAC and blank IP and port.
                            If mdtCCLane IsNot Nothing AndAlso mdtCCLane.Rows.Count > 0 Then
                                CC_Interface.CCLaneID = CInt(mdtCCLane.Rows(0)(0).ToString)
                                CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(0)(1).ToString
                                CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(0)(3).ToString
                                CC_Interface.CCD_TL_IP_Address = mdtCCLane.Rows(0)(7).ToString
                                CC_Interface.CCD_TL_IP_Port = mdtCCLane.Rows(0)(8).ToString
                            Else
                                CC_Interface.CCD_TL_Lane = "L1"
                                CC_Interface.CCD_ClientMAC = "FFFFFFFFFFFF"
                                CC_Interface.CCD_TL_IP_Address = ""
                                CC_Interface.CCD_TL_IP_Port = ""
                            End If
                        End If
                    ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.enCCP_TOTAL_LINK AndAlso Not CreditCard.IsHybrid Then
                        CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Utility.ServerTimeStamp)
                        If mintCCLaneRow >= 0 Then
                            CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(mintCCLaneRow)(1).ToString
                            CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(mintCCLaneRow)(3).ToString
                        Else
                            ' This and the lookup for the ML lane differ only in the last flag
                            ' passed (True here, False there).
                            CC_Interface.CCD_TL_Lane = CreditCard.GetCCLaneByWorkStation(CC_Interface.CCD_WorkStation, True, True)
                            CC_Interface.CCD_ClientMAC = CreditCard.GetCLientMACByLane(CC_Interface.CCD_TL_Lane)
                        End If
                        If CC_Interface.CCD_TL_Lane = "" Then
                            If mdtCCLane IsNot Nothing AndAlso mdtCCLane.Rows.Count > 0 Then
                                CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(0)(1).ToString
                                CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(0)(3).ToString
                            Else
                                CC_Interface.CCD_TL_Lane = "L1"
                                CC_Interface.CCD_ClientMAC = "FFFFFFFFFFFF"
                            End If
                        End If
                    ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.enCCP_FDMS_NORTH OrElse CreditCard.IsHybrid Then

                        CC_Interface.CCD_TransDate = VM_Xml.VB2OTADate(Utility.ServerTimeStamp)
                        CC_Interface.CCD_WorkStation = Environment.MachineName
                        If mintCCLaneRow >= 0 Then
                            ' The ML lane comes from column 2 of the selected row, while the TL
                            ' branches read column 1.
                            CC_Interface.CCD_ML_Lane = mdtCCLane.Rows(mintCCLaneRow)(2).ToString
                        Else
                            CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(CC_Interface.CCD_WorkStation, True, False)
                        End If

                        ' default information if not found
                        If CC_Interface.CCD_ML_Lane = "" Then
                            If mdtCCLane IsNot Nothing AndAlso mdtCCLane.Rows.Count > 0 Then
                                CC_Interface.CCD_ML_Lane = mdtCCLane.Rows(0)(2).ToString
                            Else
                                CC_Interface.CCD_ML_Lane = "001"
                            End If
                        End If
                    End If
                    Me.lblPacket.Text = "" 'allow response to be sent

                    ' Unlike the card operations, the modem test copies CC_RawData into lblPacket
                    ' after ProcessCC and forces a repaint so the reply shows at once.
                    CC_Interface.ProcessCC(enFNCodesToCLI.enFN_FDMS_modem_test, True, enQuePrio.enQP_immediate, 30000)
                    Me.lblPacket.Text = CC_Interface.CC_RawData
                    Me.Refresh()
                End If
            End If

            'Tokenize
            If rbTokenize.Checked Then
                ' The check runs on txtCCnum even when a track is present; txtTrack1_Validating
                ' has usually filled that box from the swipe by then.
                If CC_Interface.Mod10(txtCCnum.Text) Then 'Passed Mod10 check
                    Me.lblPacket.Text = m_sMsg_15_Sending_Request & "..."

                    CC_Interface.CC_AuthCodeID = "0"
                    'If swiping card don't need card#, exp date
                    If txtTrack1.Text = "" Then
                        CC_Interface.CC_CardNum = txtCCnum.Text.Trim()
                        CC_Interface.CC_Exp = txtCCexp.Text
                        CC_Interface.CC_Amount = txtAmount.Text
                    Else
                        CC_Interface.CC_Track1 = txtTrack1.Text()
                        CC_Interface.CC_Amount = txtAmount.Text
                    End If
                    ' Tokenize and AUTH set the same fixed swipe, presence, duration and sequence
                    ' values and differ only in the function code passed to ProcessCC.
                    CC_Interface.CC_Swipe = "2"
                    CC_Interface.CC_CustPresent = "0"
                    CC_Interface.CC_Duration = "2"
                    CC_Interface.Ret_v_TransSeqNum = "10"
                    CC_Interface.ProcessCC(enFNCodesToCLI.enFN_FDMS_tokenize, False, enQuePrio.enQP_immediate, 30000)
                Else 'Failed Mod10 check
                    Me.lblPacket.Text = ""
                    MsgBox(m_sMsg_19_Invalid_card_number,
                           MsgBoxStyle.Information,
                           m_sMsg_23_Reenter_the_card_number)
                End If
            End If

            'AUTH
            If rbAUTH.Checked Then
                If CC_Interface.Mod10(txtCCnum.Text) Then 'Passed Mod10 check
                    Me.lblPacket.Text = m_sMsg_15_Sending_Request & "..."

                    CC_Interface.CC_AuthCodeID = "0"
                    'If swiping card don't need card#, exp date
                    If txtTrack1.Text = "" Then
                        CC_Interface.CC_CardNum = txtCCnum.Text.Trim()
                        CC_Interface.CC_Exp = txtCCexp.Text
                        CC_Interface.CC_Amount = txtAmount.Text
                    Else
                        CC_Interface.CC_Track1 = txtTrack1.Text()
                        CC_Interface.CC_Amount = txtAmount.Text
                    End If
                    CC_Interface.CC_Swipe = "2"
                    CC_Interface.CC_CustPresent = "0"
                    CC_Interface.CC_Duration = "2"
                    CC_Interface.Ret_v_TransSeqNum = "10"
                    CC_Interface.ProcessCC(enFNCodesToCLI.enFN_FDMS_swipe_auth, False, enQuePrio.enQP_immediate, 30000)
                Else 'Failed Mod10 check
                    Me.lblPacket.Text = ""
                    MsgBox(m_sMsg_19_Invalid_card_number,
                           MsgBoxStyle.Information,
                           m_sMsg_23_Reenter_the_card_number)
                End If
            End If

            'INC (Incremental Authorization)
            If rbINC.Checked Then
                ' Incremental auth shows the status before the Mod10 check and clears it on
                ' failure. It always sends the typed number and expiry, never Track1, together
                ' with the prior auth code from txtAuthCode.
                Me.lblPacket.Text = m_sMsg_15_Sending_Request & "..."
                If CC_Interface.Mod10(txtCCnum.Text) Then 'Passed Mod10 check
                    CC_Interface.CC_AuthCodeID = "0"
                    CC_Interface.CC_CardNum = txtCCnum.Text.Trim()
                    CC_Interface.CC_Exp = txtCCexp.Text
                    CC_Interface.CC_Amount = txtAmount.Text
                    CC_Interface.CC_AuthCode = txtAuthCode.Text
                    CC_Interface.CC_AuthAux = ""
                    CC_Interface.CC_Duration = "2"
                    CC_Interface.CC_CustPresent = "0"
                    CC_Interface.Ret_v_TransSeqNum = "10"
                    CC_Interface.Ret_v_TransactionID = ""
                    CC_Interface.ProcessCC(enFNCodesToCLI.enFN_FDMS_inc_auth, False, enQuePrio.enQP_immediate, 30000)
                Else 'Failed Mod10 check
                    Me.lblPacket.Text = ""
                    MsgBox(m_sMsg_19_Invalid_card_number,
                           MsgBoxStyle.Information,
                           m_sMsg_23_Reenter_the_card_number)
                End If
            End If

            'Reversal
            If rbReversal.Checked Then
                ' A failed Mod10 check here only clears the status and shows no message. The card
                ' number is sent untrimmed, with a fixed new amount of "1.00" and reversal code
                ' "59".
                Me.lblPacket.Text = m_sMsg_15_Sending_Request & "..."

                If CC_Interface.Mod10(txtCCnum.Text) Then 'Passed Mod10 check
                    CC_Interface.CC_AuthCodeID = "0"
                    CC_Interface.CC_CardNum = txtCCnum.Text
                    CC_Interface.CC_Exp = txtCCexp.Text
                    CC_Interface.CC_Amount = txtAmount.Text
                    CC_Interface.CC_NewAmount = "1.00"
                    CC_Interface.CC_AuthCode = txtAuthCode.Text
                    CC_Interface.CC_AuthAux = ""
                    CC_Interface.Ret_v_RevTACode = "59"
                    CC_Interface.Ret_v_TransSeqNum = "10"
                    CC_Interface.Ret_v_TransactionID = ""
                    CC_Interface.ProcessCC(enFNCodesToCLI.enFN_FDMS_reversal, False, enQuePrio.enQP_immediate, 30000)
                Else
                    Me.lblPacket.Text = ""
                End If 'Passed Mod10 check
            End If

            'Summary
            If rbSum.Checked Then
                Me.lblPacket.Text = m_sMsg_15_Sending_Request & "..."

                CC_Interface.CC_AuthCodeID = "0"
                ' CLng throws on empty or non-numeric input, which lands in the outer Catch that
                ' clears the status and shows the error; the format pads to at least four digits, e.g.
                ' 7 gives "0007" and 12345 stays "12345".
                CC_Interface.CCS_FDMS_VendorID = Format(CLng(txtServiceName.Text), "0000")
                ' Summary is the only option that checks ProcessCC's result and shows the raw
                ' reply only when it returns True. It also uses normal priority and 20000 instead
                ' of immediate and 30000.
                If CC_Interface.ProcessCC(enFNCodesToCLI.enFN_FDMS_sum_totals, True, enQuePrio.enQP_normal, 20000) Then
                    Me.lblPacket.Text = CC_Interface.CC_RawData
                End If
            End If

            'Detail
            If rbDetail.Checked Then
                ' Detail and Totals leave the "Sending Request..." text in place after the call,
                ' since this handler never replaces it for them.
                Me.lblPacket.Text = m_sMsg_15_Sending_Request & "..."
                CC_Interface.CC_AuthCodeID = "0"
                CC_Interface.ProcessCC(enFNCodesToCLI.enFN_FDMS_det_totals, False, enQuePrio.enQP_immediate, 30000)
            End If

            'Totals
            If rbTotals.Checked Then
                Me.lblPacket.Text = m_sMsg_15_Sending_Request & "..."

                CC_Interface.CC_AuthCodeID = "0"
                CC_Interface.ProcessCC(enFNCodesToCLI.enFN_Totals, True, enQuePrio.enQP_immediate, 30000)
            End If

            'Finished
            If rbFinished.Checked Then
                ' Finished sends its request without touching the status label.
                CC_Interface.CC_AuthCodeID = "0"
                CC_Interface.ProcessCC(enFNCodesToCLI.enFN_FDMS_finished, False, enQuePrio.enQP_immediate, 30000)
            End If

        Catch ex As Exception
            ' Any failure in any branch ends the handler here, clears the status and shows the error.
            Console.Write("ERROR")
            Me.lblPacket.Text = ""
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

#Region "SAVE PROCESSING"
    ''' <summary>
    ''' The screen is refilled for the account type still selected in lstAccType, after the save, so
    ''' it shows what was just written.
    ''' </summary>
    Private Sub pbSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSave.Click

        sbSaveData()
        sbFillScreen(lstAccType.SelectedIndex)

    End Sub

    Private Sub pbSave_MouseEnter(sender As Object, e As EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Translate.GetTranslatedImage("frmPics", "pbSave_C") 'Change to C graphic
    End Sub

    Private Sub pbSave_MouseLeave(sender As Object, e As EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Translate.GetTranslatedImage("frmPics", "pbSave_G") 'Change to G graphic
    End Sub
#End Region    'SAVE PROCESSING

    ''' <summary>
    ''' Pressing Enter sends a Tab keystroke, which moves focus to the next control like Tab does.
    ''' Other keys pass through unchanged, and the Enter key press itself is not marked handled.
    ''' </summary>
    Private Sub frmMain_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
            MyBase.KeyPress

        Select Case e.KeyChar
            Case Chr(13) 'ENTER
                System.Windows.Forms.SendKeys.Send("{tab}")
        End Select
    End Sub

    ''' <summary>
    ''' A trailing "%" clears the number and both track boxes and puts focus back in Track1 so the
    ''' card can be swiped again.
    ''' </summary>
    Private Sub txtCCnum_TextChanged(sender As Object, e As EventArgs) Handles txtCCnum.TextChanged
        'Chilkat reads an invalid, but scanned input and gives a %, this is probably due to a timeout.
        If Strings.Right(txtCCnum.Text, 1) = "%" Then
            txtCCnum.Text = ""
            txtTrack1.Text = ""
            txtTrack2.Text = ""
            txtTrack1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Text before the first "?" is split on "^". The first field minus its first character becomes
    ''' the card number, and the third field's first four characters are reordered: "2612..." gives
    ''' Mid 3-2 "12" plus Mid 1-2 "26", so "1226". With fewer than three fields the expiry is
    ''' cleared. Any exception is ignored and e.Cancel is never set, so focus can always leave the
    ''' box.
    ''' </summary>
    Private Sub txtTrack1_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTrack1.Validating
        Dim sTrack1 As String = txtTrack1.Text
        Dim strVal As String

        Try
            strVal = sTrack1.Split("?"c)(0)
            Dim arrTrack As String() = strVal.Split("^"c)

            txtCCnum.Text = Mid(arrTrack(0), 2)

            If UBound(arrTrack) >= 2 Then
                sTrack1 = Mid(arrTrack(2), 3, 2) & Mid(arrTrack(2), 1, 2)
                txtCCexp.Text = sTrack1
            Else
                txtCCexp.Text = ""
            End If
        Catch exp As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The auth code box gets Ret_AuthCode, plus "-" and the extra code when Ret_AuthCodeXTRA is
    ''' not empty; for example "A1" and "9" give "A1-9", and "A1" with an empty extra stays "A1".
    ''' </summary>
    Private Sub ShowData(sData As String, Optional blnVoiceAuth As Boolean = False)
        SafeSetStatus(sData)
        SafeSetAuthCode(CC_Interface.Ret_AuthCode + IIf(CC_Interface.Ret_AuthCodeXTRA = "", "", "-" & CC_Interface.Ret_AuthCodeXTRA))
    End Sub


End Class
