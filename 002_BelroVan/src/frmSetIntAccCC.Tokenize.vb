' Converts every stored card number between encrypted full numbers and processor tokens, in the
' direction set by mblnTokenized. The click handler first runs its guards: Ctrl-click only flips
' the flag, the run must be on the device server with exactly one user connected, a supported
' account type must be selected and checked, the last 30 accounting days must be settled, and
' detokenizing is refused for some processors. It then asks the card interface to switch and needs
' an "AA:" reply before it confirms, backs up, sets the token flag, may reset the keys, and hands
' the card rows to one of three routines. The Finally block restores the form and starts a restart
' when keys were reset. SingleTokenize is the per-row routine for processors not handled by the
' two multi routines.
Option Compare Text

#Region " Imports "

Imports System.Data
Imports System.Data.SqlClient

Imports BelroVan.Business.CreditCard
Imports BelroVan.Business.DatabaseI
Imports BelroVan.Business.NightAudit
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Language
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Crypto
Imports BelroVan.Business.Management
Imports System.Text
Imports BelroVan.Business

#End Region

Partial Public Class frmSetIntAccCC
    Inherits System.Windows.Forms.Form

#Region " LanguageSupport "

#End Region

#Region "Private Variabless"

#End Region

#Region "Buttons"

    Private Sub btnTokenize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTokenize.Click

        Dim sCmd As String = ""
        Dim dt As DataTable

        Dim sDateForBackup As String
        Dim blnResetEncByDefault As Boolean = False
        Dim nConnectedUsers As Integer
        ' This is a hidden way to convert sdb values from 0 <-> 1
        If ModifierKeys = Keys.Control Then
            ' Only the flag and the button change here; no rows are touched. The equality test
            ' means Ctrl must be the only modifier held.
            mblnTokenized = Not mblnTokenized
            ResetTokenButton(True)
            Exit Sub
        End If

        ' Under Option Compare Text the machine name comparison ignores case.
        If Environment.MachineName <> Utility.GetDeviceServer Then
            MsgBox(m_sMsg_67_This_utility_can_only_be_run_from_the_V, MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        Try
            nConnectedUsers = DeviceServer.GetConnectedUsers(VM_EmpLogIn.EmpLogIn, 30000)
        Catch
            ' A failed or timed-out query counts as zero users, so it fails the check below and an
            ' unreachable device server blocks the run.
            nConnectedUsers = 0
        End Try

        ' Exactly one connected user is required, meaning the operator running this.
        If nConnectedUsers <> 1 Then
            MsgBox(m_sMsg_54_All_users_must_be_logged_off_of_the_sys & " " & IIf(mblnTokenized, m_sMsg_11_Detokenize, m_sMsg_9_Tokenize), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' An item must be selected in lstAccType. Its text must match one of four names, ignoring
        ' case, and its check box must be ticked.
        If (lstAccType.Items(lstAccType.SelectedIndex) <> "MerchantLink" _
         AndAlso lstAccType.Items(lstAccType.SelectedIndex) <> "TransactionLink" _
         AndAlso lstAccType.Items(lstAccType.SelectedIndex) <> "Elavon" _
         AndAlso lstAccType.Items(lstAccType.SelectedIndex) <> "Elavon - EMV") _
         OrElse Not lstAccType.GetItemChecked(lstAccType.SelectedIndex) Then
            MsgBox(m_sMsg_69_Setup_info_for_MerchantLink_must_first_, MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        'Need to make sure all batches are settled before we decide to tokenize
        Dim dtSys As DataTable
        Dim dtmAcctDate As DateTime
        ' Starting at -1 and stopping once the counter drops below -30 checks the 30 days before
        ' the accounting date. The accounting day itself is not checked.
        Dim nSettleCtr As Integer = -1

        Do
            dtmAcctDate = AccountingTimeStamp()
            ' .Date drops the time part so that each offset lands on a whole day.
            dtmAcctDate = dtmAcctDate.Date
            If Not IsBatchSettled(dtmAcctDate.AddDays(nSettleCtr)) Then
                MsgBox(m_sMsg_Unsettled_batches_must_first_be_settled)

                Exit Sub
            End If

            nSettleCtr = nSettleCtr - 1
        Loop Until nSettleCtr < -30

        If mblnTokenized Then
            ' This refusal comes before any state changes, so nothing needs undoing.
            If CCProcessorType() = CCProcessor.Elavon_EMV OrElse CCProcessorType() = CCProcessor.Elavon Then
                MsgBox(m_sMsg_Cannot_Detokenize_on_Elavon)

                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()

        CC_Interface.CC_Clear()
        ' The next sequence number is padded to at least four digits: 7 becomes "0007", while
        ' 12345 stays "12345".
        CC_Interface.CCD_TransID = Format(GetNextTransSeqNum(1), "0000")
        CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
        CC_Interface.CCD_WorkStation = Environment.MachineName

        ' The date format and the lane fields depend on the processor. In hybrid setups the second
        ' branch's processor falls through to the last branch instead.
        If CCProcessorType() = CCProcessor.Elavon_EMV OrElse CCProcessorType() = CCProcessor.Elavon Then
            CC_Interface.CCD_TransDate = VB2EVDate(ServerTimeStamp)
        ElseIf CCProcessorType() = CCProcessor.MerchantLink AndAlso Not IsHybrid() Then
            CC_Interface.CCD_TransDate = VB2TLDate(ServerTimeStamp)

            ' A selected lane row supplies column 1 as the lane and column 3 as the client MAC.
            ' With no row selected (-1), the lane is looked up by workstation.
            If mintCCLaneRow >= 0 Then
                CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(mintCCLaneRow)(1).ToString
                CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(mintCCLaneRow)(3).ToString
            Else
                CC_Interface.CCD_TL_Lane = GetCCLaneByWorkStation(CC_Interface.CCD_WorkStation, True, True)
                CC_Interface.CCD_ClientMAC = GetCLientMACByLane(CC_Interface.CCD_TL_Lane)
            End If

            ' Fallback order is the selected row or workstation lookup, then the first lane row,
            ' then fixed defaults.
            If CC_Interface.CCD_TL_Lane = "" Then
                If Not mdtCCLane Is Nothing AndAlso mdtCCLane.Rows.Count > 0 Then
                    CC_Interface.CCD_TL_Lane = mdtCCLane.Rows(0)(1).ToString
                    CC_Interface.CCD_ClientMAC = mdtCCLane.Rows(0)(3).ToString
                Else
                    CC_Interface.CCD_TL_Lane = "L1"
                    CC_Interface.CCD_ClientMAC = "FFFFFFFFFFFF"
                End If
            End If
        ElseIf CCProcessorType() = CCProcessor.OrbitalParadise OrElse IsHybrid() Then
            CC_Interface.CCD_TransDate = VM_Xml.VB2OTADate(ServerTimeStamp)

            If mintCCLaneRow >= 0 Then
                CC_Interface.CCD_ML_Lane = mdtCCLane.Rows(mintCCLaneRow)(2).ToString
            Else
                CC_Interface.CCD_ML_Lane = GetCCLaneByWorkStation(CC_Interface.CCD_WorkStation, True, False)
            End If

            ' This uses the same fallback as above, but with column 2 and the default "001".
            If CC_Interface.CCD_ML_Lane = "" Then
                If Not mdtCCLane Is Nothing AndAlso mdtCCLane.Rows.Count > 0 Then
                    CC_Interface.CCD_ML_Lane = mdtCCLane.Rows(0)(2).ToString
                Else
                    CC_Interface.CCD_ML_Lane = "001"
                End If
            End If
        End If

        ' The switch must both succeed and return a reply starting with "AA:" (case ignored).
        ' Otherwise the run stops before any data changes.
        If Not CC_Interface.ProcessCC(enFNCodesToCLI.fnSwitchCCS, True, enQuePrio.pmNormal, 30000) _
        OrElse Strings.Left(CC_Interface.CC_RawData, 3) <> "AA:" Then
            Me.Cursor = Cursors.Default
            MsgBox(m_sMsg_66_MerchantLink_interface_is_not_active_C)

            Exit Sub
        End If

        Me.Cursor = Cursors.Default
        Me.Refresh()

        Try
            ' DefaultButton2 makes No the default answer, so pressing Enter does not start the
            ' conversion.
            If MsgBox(m_sMsg_24_Are_you_sure_you_want_to & " " & _
                      IIf(mblnTokenized, m_sMsg_10_Detokenize, m_sMsg_8_Tokenize) & " " & _
                      m_sMsg_24_all_of_the_Credit_Cards, _
                         MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then

                Me.Cursor = Cursors.WaitCursor
                Me.Refresh()

                lblTokenize.Visible = True
                prgTokenize.Visible = True
                btnTokenize.Visible = False

                lblTokenize.Text = m_sMsg_19_Backing_up_database & " ..."
                lblTokenize.Refresh()

                ' The stamp is twelve digits, two per field on a 24-hour clock, so backup names
                ' sort in time order.
                sDateForBackup = Format(ServerTimeStamp, "yyMMddHHmmss")

                ' The backup is taken before any key or card change, so it holds the state before
                ' conversion.
                BackupDatabase(VM_BackupDir() & "VM_TK_" & sDateForBackup & ".Dbk", True, True)

                'Need to make sure there are no extra Demons from VM_TW running
                KillTWProcs()

                'Need to set the Xml flag to true so that it fully decrypts any incoming cards until this process is complete
                SetTokenFlag(True)

                dtSys = GetSystemParamDT()
                If Not dtSys Is Nothing AndAlso dtSys.Rows.Count > 0 Then
                    Dim dtSysDate As DateTime = dtSys.Rows(0)("SystemDate")
                End If

                ' The key reset runs only in the tokenize direction, when e2011 decrypts to the
                ' marker text and ePubKey holds a value. Setting blnResetEncByDefault makes the
                ' card routines read with the old key. It also triggers the license pass, the key
                ' removal and the restart in Finally.
                If Not mblnTokenized _
                AndAlso Not IsDBNull(dtSys.Rows(0)("e2011")) _
                AndAlso System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(Globals.Crypto2011.DecryptKey(dtSys.Rows(0)("e2011")))) = "KeysChanged!" _
                AndAlso Not IsDBNull(dtSys.Rows(0)("ePubKey")) _
                AndAlso CStr(dtSys.Rows(0)("ePubKey")) <> "" Then
                    'if this is the first time de-Token is running, move the DEK back to e2011
                    Globals.Crypto2011.CopyOldDEK()
                    Globals.Crypto2011.Init("", "", "", dtSys.Rows(0)("SerialNum"), True, "")
                    blnResetEncByDefault = True
                End If

                lblTokenize.Text = IIf(mblnTokenized, m_sMsg_12_Detokenizing, m_sMsg_10_Tokenizing) & " " & m_sMsg_12_Credit_Cards & " ..."
                lblTokenize.Refresh()

                sCmd = "usp_VM_CC_GetForTokenize"
                ' Card rows come from the stored procedure into a table named "CCAuth".
                dt = Globals.SQLServer.ExecSPReturnDT(sCmd, Nothing, "CCAuth")
                ' When no card rows come back, only the card pass is skipped.
                If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                    ' The bar advances one step per card row.
                    prgTokenize.Step = 1
                    prgTokenize.Minimum = 0
                    prgTokenize.Maximum = dt.Rows.Count
                    prgTokenize.Value = 0

                    ' Two processor types use MultiTokenize, the other two use MultiTokenize25,
                    ' and any other uses SingleTokenize. All three receive the same rows and
                    ' flags.
                    If CCProcessorType() = CCProcessor.MerchantLink OrElse CCProcessorType() = CCProcessor.OrbitalParadise Then
                        MultiTokenize(dt, prgTokenize, blnResetEncByDefault, mblnTokenized)
                    ElseIf CCProcessorType() = CCProcessor.Elavon OrElse CCProcessorType() = CCProcessor.Elavon_EMV Then
                        MultiTokenize25(dt, prgTokenize, blnResetEncByDefault, mblnTokenized)
                    Else
                        SingleTokenize(dt, prgTokenize, blnResetEncByDefault, mblnTokenized)
                    End If
                End If

                    ' Driver's licenses are revisited only after a key reset. The 24-character
                    ' threshold matches the one SingleTokenize uses to tell encrypted values from
                    ' plain ones.
                    If blnResetEncByDefault Then
                        Try
                            sCmd = "Select * From GuestHistory Where Len(IsNull(DriverLicense,'')) >= 24"
                            dt = Globals.SQLServer.ExecSQLReturnDT(sCmd, "GuestHistory")

                            Dim sDL1 As String = ""
                            Dim sDL As String = ""
                            Dim sDL2 As String = ""
                            Dim sErr As String = ""

                            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                                lblTokenize.Text = "Reverting Driver's Licenses ..."
                                lblTokenize.Refresh()

                                prgTokenize.Maximum = dt.Rows.Count
                                prgTokenize.Value = 0

                                For Each dr As DataRow In dt.Rows
                                    prgTokenize.PerformStep()
                                    prgTokenize.Refresh()

                                    Try
                                        ' A value that fails to decrypt becomes empty, so that row
                                        ' is left unchanged and nothing is reported.
                                        sDL1 = Globals.Crypto2011.DecryptOldData(dr("DriverLicense"))
                                    Catch
                                        sDL1 = ""
                                    End Try

                                    If sDL1 <> "" Then
                                        ' Each license is encrypted with the current key and
                                        ' decrypted back. It is written only if the round trip
                                        ' returns the original, and otherwise the row is added to
                                        ' the error text.
                                        sDL = Globals.Crypto2011.EncryptData(sDL1)
                                        If sDL <> "" Then
                                            sDL2 = Globals.Crypto2011.DecryptData(sDL)

                                            If sDL1 = sDL2 Then
                                                dr("DriverLicense") = sDL
                                            Else
                                                sErr = sErr & m_sMsg_0x8c49b5cf_Failed_to_reencrypt_Drivers_Li & ": " & CStr(dr("DriverLicense")) & " !" & vbCrLf & vbCrLf
                                            End If
                                        Else
                                            sErr = sErr & m_sMsg_0x8c49b5cf_Failed_to_reencrypt_Drivers_Li & ": " & CStr(dr("DriverLicense")) & " !" & vbCrLf & vbCrLf
                                        End If
                                    End If
                                Next

                                ' All edited rows are saved in one call even when some rows
                                ' failed. The failed rows keep their old values.
                                Globals.SQLServer.UpdateByDataTable(dt, "")

                                If sErr <> "" Then
                                    MsgBox("Errors Reverting Driver's Licenses:" & vbCrLf & sErr)
                                End If
                            End If
                        Catch ex As Exception
                            MsgBox("Error Reverting Driver's Licenses: " & ex.Message)
                        End Try

                        Try
                            ' The public key is cleared and the key store deleted only after the
                            ' license pass. A failure here is shown but does not stop the flag
                            ' from being cleared.
                            dtSys.Rows(0)("ePubKey") = DBNull.Value
                            Globals.SQLServer.UpdateByDataTable(dtSys, "")

                            Globals.Crypto2011.DeleteKeyStore()
                        Catch ex As Exception
                            MsgBox(m_sMsg_19_Error_removing_keys & ": " & ex.Message)
                        End Try
                    End If

                    'We SHOULD be encrypting in the new way from this point on
                    SetTokenFlag(False)

                    ' This success message is reached only when no exception occurred in the card
                    ' or reset steps.
                    lblTokenize.Text = m_sMsg_30_Process_finished_successfully
                    MsgBox(lblTokenize.Text, MsgBoxStyle.OkOnly)
            End If

        Catch ex As Exception
            ' If the exception comes after SetTokenFlag(True), the False call is skipped. The flag
            ' then stays set, so the restart in Finally does not run.
            MsgBox(m_sMsg_5_Error & ": " & ex.Message)
        Finally
            lblTokenize.Visible = False
            prgTokenize.Visible = False
            btnTokenize.Visible = True

            ' This runs on every exit from the Try, including when the user answers No.
            ResetTokenButton(False)

            Me.Cursor = Cursors.Default
            Me.Refresh()

            ' The restart happens only when keys were reset and the token flag was cleared, which
            ' means the whole pass finished. The shutdown timer is enabled last.
            If blnResetEncByDefault AndAlso Not GetTokenFlag() Then
                MsgBox(m_sMsg_37_Encryption_has_been_reset_to_default & vbCrLf & vbCrLf & _
                       m_sMsg_46_Please_remove_the_Data_Encryption_Key_f & vbCrLf & _
                       m_sMsg_44_server_and_click_OK_to_restart_the_sy)

                DeviceServer.StopSCK(False)
                NewMain.TryToRun_vmRestartDevices()

                NewMain.tmrShutdown.Enabled = True
            End If
        End Try

    End Sub

    ''' <summary>
    ''' For each row the routine recovers the plain number and validates it. It then either
    ''' tokenizes, masks, or re-encrypts the number, writing the result through UpdateCCAuthToken or
    ''' GetSingleToken.
    ''' </summary>
    Private Sub SingleTokenize(ByRef dtDB As DataTable, ByRef prgTokenize As ProgressBar, ByVal blnBackToDefault As Boolean, ByVal mblnTokenized As Boolean)
        Dim sCCNum As String = ""
        Dim nCardType As Integer
        Dim oCC As CCEntity

        For Each dr As DataRow In dtDB.Rows
            prgTokenize.PerformStep()
            prgTokenize.Refresh()

            ' Every tenth row the form repaints and pending events are processed, so the window
            ' stays responsive during long runs.
            If prgTokenize.Value Mod 10 = 0 Then
                Me.Refresh()
                Application.DoEvents()
            End If

            ' Values shorter than 24 characters are taken as plain text. Longer ones are decrypted
            ' with the old key during a reset, and with the current key otherwise.
            If Len(dr("CCNum")) < 24 Then
                'No need to decrypt in this case
                sCCNum = Trim(dr("CCNum"))
            ElseIf blnBackToDefault Then
                sCCNum = Globals.Crypto2011.DecryptOldData(dr("CCNum"))
            Else
                sCCNum = Globals.Crypto2011.DecryptData(dr("CCNum"))
            End If

            If sCCNum <> "" Then
                If IsValidCard(sCCNum, nCardType) Then
                    Dim bIsToken As Boolean = IsToken(sCCNum)

                    ' A row is converted when its state is opposite to the target. For example, in
                    ' tokenize mode a plain number is converted, while an existing token goes to
                    ' the reset branch.
                    If (Not mblnTokenized AndAlso Not bIsToken) OrElse (mblnTokenized AndAlso bIsToken) Then
                        ' Future transactions get a real token built from the row, with null IDs
                        ' becoming 0 and a null name becoming "".
                        If dr("IsFutureTransaction") Then
                            oCC = New CCEntity
                            oCC.CCAuthID = dr("CCAuthID")
                            oCC.CCNum = sCCNum
                            oCC.CCExp = dr("ExpDate")
                            oCC.ResSubFolioID = If(IsDBNull(dr("ResSubFolioID")), 0, dr("ResSubFolioID"))
                            oCC.GroupSubFolioID = If(IsDBNull(dr("GroupSubFolioID")), 0, dr("GroupSubFolioID"))
                            oCC.CashTransLogID = If(IsDBNull(dr("CashTransLogID")), 0, dr("CashTransLogID"))
                            oCC.CardType = nCardType
                            oCC.NameOnCard = If(IsDBNull(dr("NameOnCard")), "", dr("NameOnCard"))

                            GetSingleToken(oCC)
                        Else
                            ' Other rows keep only a masked number. A 16-digit card becomes 12 X
                            ' characters followed by its last four digits, and only that masked
                            ' value is stored, encrypted.
                            UpdateCCAuthToken(dr("CCAuthID"), Globals.Crypto2011.EncryptData(StrDup(Len(sCCNum) - 4, "X") + Strings.Right(sCCNum, 4)))
                        End If
                    ElseIf blnBackToDefault Then
                        ' During a reset, rows that need no conversion are re-encrypted with the
                        ' current key so they stay readable once the old key is gone.
                        UpdateCCAuthToken(dr("CCAuthID"), Globals.Crypto2011.EncryptData(sCCNum))
                    End If
                End If
            End If

            'CC was previously detokenized due to error so re-encrypt
            If blnBackToDefault AndAlso sCCNum <> "" AndAlso Strings.Left(sCCNum, 4) = "XXXX" Then
                ' Masked values starting with "XXXX" (case ignored) are re-encrypted with the
                ' current key during a reset, whether or not the card check above passed.
                UpdateCCAuthToken(dr("CCAuthID"), Globals.Crypto2011.EncryptData(sCCNum))
            End If
        Next
    End Sub

#End Region

End Class
