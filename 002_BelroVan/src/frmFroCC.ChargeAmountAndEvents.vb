' Drives the card-payment dialog: it works out the amount to charge, fills the card fields from a
' swiped track, saves a captured signature, releases earlier authorizations and closes the dialog
' with a result. The handler that receives device results (CCResult) is attached to the shared
' device server on Load and detached on close. While it is attached, the form's fields
' (mblnProcessed, mstrRespCode, mintCCAuthID, mintCCSigCaptureID and the amount fields) carry
' state between the swipe handlers, the OK and Cancel buttons, Clear and the release routine.
' Clear and Cancel only act before mblnProcessed is set, and OK only acts after it. Option Compare
' Text makes every string comparison here case-insensitive, so a response code of "aa" counts the
' same as "AA".
Option Compare Text

Imports VMB = BelroVan.Business
Imports VMCT = BelroVan.Controls

Partial Public Class frmFroCC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setting the amount to zero asks for it to be computed from the attached folio. Any other
    ''' value is stored as given. The result always ends up in txtAmount with two decimals.
    ''' </summary>
    Public Property ChargeAmount() As Decimal
        Get
            Return mdecChargeAmount
        End Get
        Set(ByVal value As Decimal)
            Dim blnPreAuth As Boolean = False
            Dim blnVoidRefund As Boolean = False
            ' The computed amount is built up with +=, so it must start from zero on every set.
            mdecChargeAmount = 0
            If value = 0 Then
                ' Only a first-night or entire-stay pre-auth method asks the folio lookup for a
                ' pre-auth amount. Refund and Deposit modes then switch it off again.
                Select Case mintPreAuthMethod
                    Case VMB.CreditCard.PreAuthMethod.FirstNight, VMB.CreditCard.PreAuthMethod.EntireStay
                        blnPreAuth = True
                    Case Else
                        blnPreAuth = False
                End Select
                If Mode = VMB.CreditCard.CCFormMode.Refund OrElse Mode = VMB.CreditCard.CCFormMode.Deposit Then
                    blnPreAuth = False
                End If
                If Mode = VMB.CreditCard.CCFormMode.Refund OrElse Mode = VMB.CreditCard.CCFormMode.Void Then
                    blnVoidRefund = True
                End If
                ' A reservation sub-folio takes precedence over a group sub-folio. The second
                ' argument is 1 on the reservation path and 2 on the group path. With neither
                ' folio set, the amount stays at the zero that was passed in.
                If mintResSubFolioID <> 0 Then
                    Select Case Mode
                        Case VMB.CreditCard.CCFormMode.Void, VMB.CreditCard.CCFormMode.Refund
                            ' In Void and Refund modes the folio balance is added first, so the
                            ' final amount is balance plus charge. For example, a balance of 40.00
                            ' and a charge of 10.00 give 50.00, shown as "50.00".
                            mdecChargeAmount += VMB.CreditCard.GetFolioBalance(mintResSubFolioID, 1, False)
                    End Select
                    mdecChargeAmount += VMB.CreditCard.GetFolioCharge(mintResSubFolioID, 1, blnPreAuth, blnVoidRefund, PaymtMethodID)
                ElseIf mintGroupSubFolioID <> 0 Then
                    Select Case Mode
                        Case VMB.CreditCard.CCFormMode.Void, VMB.CreditCard.CCFormMode.Refund
                            mdecChargeAmount += VMB.CreditCard.GetFolioBalance(mintGroupSubFolioID, 2, False)
                    End Select
                    mdecChargeAmount += VMB.CreditCard.GetFolioCharge(mintGroupSubFolioID, 2, blnPreAuth, blnVoidRefund, PaymtMethodID)
                Else
                    mdecChargeAmount = value
                End If
            Else
                mdecChargeAmount = value
            End If
            txtAmount.Text = Format(mdecChargeAmount, "0.00")
            ' A negative result forces Adjustment mode. Any later check of Mode sees Adjustment,
            ' not the mode set by the caller.
            If mdecChargeAmount < 0 Then
                Mode = VMB.CreditCard.CCFormMode.Adjustment
            End If
            ' Re-runs the expiry-date validation with placeholder arguments so that it sees the
            ' new amount.
            txtExpDate_Validated(New Object, New System.EventArgs)
        End Set
    End Property

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''-------------------------------------------------------------------------------------------------------------------------
    '''PROCEDURE     : cmdOK_Click
    '''Description   : OnClick Event of cmdOK
    '''-------------------------------------------------------------------------------------------------------------------------
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                   Handles cmdOK.Click
        ' OK does nothing but show a message until a transaction has been processed.
        If mblnProcessed = True Then
            ' Only response code "AA" returns DialogResult.OK. Any other processed response closes
            ' the dialog with Cancel and skips the release and signature steps.
            If mstrRespCode = "AA" Then
                Select Case Mode
                    ' ReleasePrevAuths clears mblnProcessed while it works. This check has already
                    ' passed, so the dialog still closes afterwards.
                    Case VMB.CreditCard.CCFormMode.Void, VMB.CreditCard.CCFormMode.Refund
                        ' Release other Pre-Authorizations ... for Void and Refund
                        ReleasePrevAuths(mintCCAuthID)
                End Select
                ' An exception while saving the signature is caught and discarded, so the dialog
                ' still returns OK without the link.
                Try
                    'Save Signature..
                    If mintCCAuthID > 0 AndAlso mimgSignature IsNot Nothing Then
                        ' Passing the current capture ID lets SaveSignature overwrite that row
                        ' instead of adding a new one. The returned ID replaces the field.
                        mintCCSigCaptureID = SaveSignature(mimgSignature, mintCCSigCaptureID)
                        'Update CCAuth with CCSigCaptureID..
                        Dim dtCCAuth As DataTable = VMB.CreditCard.GetCCAuthByCCAuthID(mintCCAuthID)
                        If dtCCAuth IsNot Nothing AndAlso dtCCAuth.Rows.Count > 0 Then
                            ' A returned ID of 0 (no signature row) is written to the
                            ' authorization as DBNull, not as 0.
                            If mintCCSigCaptureID <> 0 Then
                                dtCCAuth.Rows(0)("CCSigCaptureID") = mintCCSigCaptureID
                            Else
                                dtCCAuth.Rows(0)("CCSigCaptureID") = DBNull.Value
                            End If
                            VMB.CreditCard.UpdateCCAuth(dtCCAuth)
                        End If
                    End If
                Catch ex As Exception
                End Try
                DialogResult = Windows.Forms.DialogResult.OK
            Else
                DialogResult = Windows.Forms.DialogResult.Cancel
            End If

            ' Both outcomes close the form, and the FormClosed handler then detaches CCResult.
            Me.Close()

        Else
            MsgBox(m_sMsg_0xb55fe97a_Processing_must_be_finished_bef)

        End If
    End Sub


    ''' <summary>
    ''' Loads the CCSigCapture row with the given ID. If no row has that ID, it adds a new one. It
    ''' writes the image as JPEG bytes, saves the table and returns the CCSigCaptureID read back
    ''' from the first row. It returns 0 if the query gives Nothing.
    ''' </summary>
    Private Function SaveSignature(ByRef imgSignature As System.Drawing.Image, ByVal intCCSigCaptureID As Integer) As Integer
        Dim stmImage As IO.MemoryStream
        Dim dtCCSigCapture As DataTable
        Dim drCCSigCapture As DataRow
        Dim strSQLSigCapture As String = ""

        SaveSignature = 0
        strSQLSigCapture = "Select * From CCSigCapture Where CCSigCaptureID = " & intCCSigCaptureID
        dtCCSigCapture = VMB.Globals.SQLServer.ExecSQLReturnDT(strSQLSigCapture, "CCSigCapture")


        If dtCCSigCapture IsNot Nothing Then
            stmImage = New IO.MemoryStream
            If dtCCSigCapture.Rows.Count > 0 Then
                drCCSigCapture = dtCCSigCapture.Rows(0)
            Else
                drCCSigCapture = dtCCSigCapture.NewRow
            End If
            ' The image is re-encoded as JPEG whatever format it arrived in.
            imgSignature.Save(stmImage, System.Drawing.Imaging.ImageFormat.Jpeg)
            drCCSigCapture("SignatureImage") = stmImage.ToArray

            ' Only a newly created row has to be added. An existing row was edited in place.
            If dtCCSigCapture.Rows.Count <= 0 Then
                dtCCSigCapture.Rows.Add(drCCSigCapture)
            End If

            VMB.Globals.SQLServer.UpdateByDataTable(dtCCSigCapture, "")
            ' The ID is read after UpdateByDataTable, so a newly inserted row reports whatever ID
            ' the update put into it.
            SaveSignature = dtCCSigCapture.Rows(0)("CCSigCaptureID")
            stmImage.Close()
            stmImage = Nothing
        End If
    End Function

    Private Sub cmdOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        ' The highlighted OK image appears only once processing is done, so the button looks
        ' inactive until then. MouseLeave always restores grey.
        If mblnProcessed Then
            cmdOK.Image = VMB.Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
        End If

    End Sub

    Private Sub cmdOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        cmdOK.Image = VMB.Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' After processing, Cancel is ignored, so the user has to leave through OK.
        If mblnProcessed = False Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

    End Sub

    Private Sub cmdCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        cmdCancel.Image = VMB.Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        cmdCancel.Image = VMB.Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub

#Region " Form Events "

    Private Sub frmFroCC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cmdOK.Image = VMB.Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
        Me.cmdCancel.Image = VMB.Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")

        'attach the ShowData event of the device server to CCResult subroutine in this form
        AddHandler VMB.Globals.DeviceServer.ShowData, AddressOf CCResult

        ' When the interface is offline in any mode other than Auth, the auth code box is unlocked
        ' so a voice authorization can be typed in.
        If mblnOnLine = False And mintFormMode <> VMB.CreditCard.CCFormMode.Auth Then
            lblStatus.Text = m_sMsg_0xb26a89fc_Interface_OffLine & vbCrLf & m_sMsg_0x5da4a268_Input_Voice_Authorization_
            txtAuthCode.ReadOnly = False
            txtAuthCode.Focus()
        End If

        'Hide Card Number
        If txtCCNum.Text.Length > 0 AndAlso txtBCCNum.Text = "" Then
            txtBCCNum.Text = VMB.Utility.GetCCMask(txtCCNum.Text, 4, "X", True, 4)
            txtCCNum.Visible = False
            txtBCCNum.Visible = True
        End If
    End Sub

    Private Sub frmFroCC_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        'Detach the ShowData event of the device server from CCResult subroutine in this form
        RemoveHandler VMB.Globals.DeviceServer.ShowData, AddressOf CCResult

        ' Restores the default cursor on close.
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub frmFroCC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            ' A '%' sentinel starts track one. The box is emptied and focused so the rest of the
            ' swipe lands there, and the sentinel itself is marked handled and not typed.
            Case "%"  '% = CC Trans Code
                '%/NAME/EXP/AM TRACK CODE
                '%B1234123412341234^CARDHOLDER/NAME     ^YYMMSS1110000000000000**XXX******?
                '; START SENTINEL CODE ; 1234123412341234 ACCOUNT NO
                '; / FIELD SEPARATOR 4214                EXPIRATION DATE
                '101                     SERVICE CODE
                '? END SENTINEL 99                      PIN VERIFICATION CODE

                txtTrackOne.Text = ""
                txtTrackOne.Focus()
                e.Handled = True

            ' Enter is swallowed and turned into Tab, so pressing Enter moves to the next field.
            Case ChrW(Keys.Enter)
                e.Handled = True
                SendKeys.Send("{tab}")

            ' A ';' sentinel starts track two and is handled the same way as '%'.
            Case ";"   '; = CC Track 2 Code
                txtTrackTwo.Text = ""
                txtTrackTwo.Focus()
                e.Handled = True

        End Select

    End Sub

#End Region

#Region " Textbox Events "

    ''' <summary>
    ''' Runs once track two has been received and parses track one (already in txtTrackOne) into the
    ''' card fields. For a track of "B4111...^DOE/JOHN^2512101...?", the first character of the
    ''' number field is dropped, the name parts are reversed into "JOHN DOE", and the expiry "2512"
    ''' becomes "1225".
    ''' </summary>
    Private Sub txtTrackTwo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTrackTwo.Validated
        Dim sTrackOne As String = txtTrackOne.Text
        Dim saTrackSplit() As String
        Dim saNameSplit() As String
        Dim intNameIndex As Integer
        Dim dtGstHS As DataTable

        Try
            ' Clears the previous card first. That only takes effect while txtCCNum is enabled and
            ' nothing has been processed.
            btnClear_Click(sender, e)


            ' Everything after the first '?' end sentinel is discarded, and the rest is split on
            ' '^' into number, name and expiry fields.
            saTrackSplit = sTrackOne.Split(New Char() {"?"c})
            saTrackSplit = saTrackSplit(0).Split(New Char() {"^"c})

            txtCCNum.Focus()
            txtCCNum.Focus()
            ' Fewer than three '^' fields, or a disabled card box, leaves the fields empty after
            ' the clear.
            If txtCCNum.Enabled AndAlso saTrackSplit.Length >= 3 Then

                If saTrackSplit(0) <> "" Then
                    ' Selecting all and assigning SelectedText replaces the whole card number with
                    ' the track number minus its first character.
                    txtCCNum.SelectionStart = 0
                    txtCCNum.SelectionLength = txtCCNum.Text.Length
                    txtCCNum.SelectedText = Mid(saTrackSplit(0), 2)
                    txtBCCNum.Text = VMB.Utility.GetCCMask(Mid(saTrackSplit(0), 2), 4, "X", True, 4)
                    txtNameOnCard.Text = ""
                    saNameSplit = saTrackSplit(1).Split(New Char() {"/"c})

                    ' Walks the '/' parts from last to first, so "DOE/JOHN" becomes "JOHN DOE".
                    ' LTrim removes the leading space added before the first part.
                    For intNameIndex = saNameSplit.GetUpperBound(0) To saNameSplit.GetLowerBound(0) Step -1
                        txtNameOnCard.Text = LTrim(txtNameOnCard.Text & " " & saNameSplit(intNameIndex))
                    Next
                    ' The track field starts with YYMM, and the box wants MMYY: Mid from position
                    ' 3 gives the month and Mid from 1 gives the year.
                    txtExpDate.Text = Mid(saTrackSplit(2), 3, 2) & Mid(saTrackSplit(2), 1, 2)
                    'Fix the sync issue of the expiration date of card and date validation. We need to wait 100 milliseconds.
                    VMB.Globals.DeviceServer.MySleep(100)
                    txtExpDate_Validated(sender, e)
                    Dim saTrackTwo As String() = txtTrackTwo.Text.Split(New Char() {"|"c})
                    ' Track two is split on '|'. Only when it has at least 10 parts is the stored
                    ' data built as number|part 9|part 2|part 3|.
                    If saTrackTwo.Length >= 10 Then
                        mstrEncryptedData = Mid(saTrackSplit(0), 2) & "|" & saTrackTwo(9) & "|" _
                            & saTrackTwo(2) & "|" & saTrackTwo(3) & "|"
                    End If
                    ' Guest history is looked up by the first positive ID among reservation
                    ' sub-folio, group sub-folio and cash transaction log. If none is set, the
                    ' table stays Nothing and the "does not exist" message is shown.
                    If mintResSubFolioID > 0 Then
                        dtGstHS = VMB.Reservation.GetGuestHistoryByResSubFolioID(mintResSubFolioID)
                    ElseIf mintGroupSubFolioID > 0 Then
                        dtGstHS = VMB.Reservation.GetGuestHistoryByGroupSubFolioID(mintGroupSubFolioID)
                    ElseIf mintCashTransLogID > 0 Then
                        dtGstHS = VMB.Reservation.GetGuestHistoryByCashTransLogID(mintCashTransLogID)
                    End If
                    If dtGstHS IsNot Nothing AndAlso dtGstHS.Rows.Count > 0 Then
                        ' A name mismatch only warns. The swiped data stays in the fields.
                        If IsValidCCName(dtGstHS.Rows(0).Item("FirstName"), dtGstHS.Rows(0).Item("LastName"), txtNameOnCard.Text) = False Then
                            MsgBox(m_sMsg_0x0865ad9d_Name_on_Card_does_not_match_Gue)
                        End If
                    Else
                        MsgBox(m_sMsg_0x4fcc0ff1_Guest_does_not_exists)
                    End If


                End If
            End If
        Catch ex As Exception
            ' Any parsing or lookup failure is shown to the user, and the fields keep whatever was
            ' filled in before it.
            MsgBox(ex.Message)
        End Try

    End Sub
#End Region


#Region " Button Events "

    ''' <summary>
    ''' Resets every card field and every piece of transaction state, but only while the card box is
    ''' enabled and nothing has been processed. After approval, Clear leaves the result untouched.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If txtCCNum.Enabled AndAlso Not mblnProcessed Then
            txtExpDate.Text = ""
            txtCCNum.SelectAll()
            txtCCNum.SelectedText = ""
            txtBCCNum.Text = ""
            txtNameOnCard.Text = ""
            txtAuxData.Text = ""
            txtAuthCode.Text = ""
            txtAuthAmount.Text = ""
            ' The amount box goes back to the last stored charge amount and is locked again, which
            ' undoes any edit made through Modify.
            txtAmount.Text = Format(mdecChargeAmount, "0.00")
            txtAmount.ReadOnly = True
            btnModify.Enabled = False

            mstrRespCode = ""
            mstrAuthCode = ""
            mstrAuxData = ""
            mstrOrigRespCode = ""
            mstrOrigAuthCode = ""
            mstrPrevCCResult = ""
            mstrEncryptedData = ""

            mdtCCAuthDtl = Nothing
            mintCCAuthID = 0
            mintCCAuthDtlID = 0
            mintCCSigCaptureID = 0
            mblnProcessed = False
            mblnCalculated = False
            mblnOverride = False
            ' AuthMode returns to Initialize, and the real number box is shown again in place of
            ' the masked one.
            AuthMode = VMB.CreditCard.CCAuthMode.Initialize
            txtSwiped.ForeColor = Color.Blue
            txtSwiped.Text = ""

            txtBCCNum.Visible = False
            txtCCNum.Visible = True
            txtCCNum.Focus()
        End If

    End Sub

    'Release previous Pre Auth Authorization
    Sub ReleasePrevAuths(ByVal intCurrentCCAuthID As Integer)
        ' For each earlier authorization returned for the current one, it works out the net
        ' approved amount from its detail rows and, when that is positive, posts a release through
        ' the card interface or a simulated approval. It then marks the authorization Cancelled.
        Dim dtCCAuth As DataTable
        Dim dtCCAuthDtl As DataTable
        Dim drCCAuth As DataRow
        Dim drCCAuthDtl As DataRow
        Dim dblTotalAmount As Decimal
        Dim intModeID As Integer
        Dim strCCNum As String
        Dim strExpDate As String
        Dim strPrevTxn As String = ""
        Dim strPrevInv As String = ""
        Dim intCCAuthID As Integer = 0
        dtCCAuth = VMB.CreditCard.GetPrevAuths(intCurrentCCAuthID)
        ' No earlier authorizations means nothing to release. The table itself is assumed not to
        ' be Nothing.
        If dtCCAuth.Rows.Count = 0 Then
            Exit Sub
        End If

        For Each drCCAuth In dtCCAuth.Rows
            lblStatus.Text = m_sMsg_0x78715438_Reversing_Previous_Authorizatio
            ' The processed flag is cleared before each release is posted.
            mblnProcessed = False
            dblTotalAmount = 0
            intCCAuthID = drCCAuth("CCAuthID")
            strCCNum = VMB.Globals.Crypto2011.DecryptData(drCCAuth("CCNum"))
            strExpDate = drCCAuth("ExpDate")
            ' The invoice number defaults to the authorization ID. The detail ID of the last
            ' approved Authorization row replaces it.
            strPrevInv = intCCAuthID
            dtCCAuthDtl = VMB.CreditCard.GetCCAuthDtl(intCCAuthID)

            mstrMLTranID1 = ""
            mstrMLTranID2 = ""
            strPrevTxn = ""
            ' Only online rows with response "AA" count. Authorization and Reversal amounts add,
            ' and Deposit and Collection subtract. For example, auths of 100 and 50 with a 30
            ' deposit give 120 to release.
            For Each drCCAuthDtl In dtCCAuthDtl.Rows
                If CStr(drCCAuthDtl("ResponseCode")) = "AA" AndAlso CBool(drCCAuthDtl("Offline")) = False Then
                    Select Case CInt(drCCAuthDtl("CCTransReqID"))
                        Case VMB.CreditCard.CCTransReq.Authorization
                            strPrevInv = drCCAuthDtl("CCAuthDtlID")

                            If Not IsDBNull(drCCAuthDtl("TxnNumber")) Then
                                strPrevTxn = drCCAuthDtl("TxnNumber")
                            End If
                            dblTotalAmount = dblTotalAmount + CDec(drCCAuthDtl("AuthAmount"))
                            ' For the two processor types tested, the last non-empty MLTranID of
                            ' an Authorization row is kept in mstrMLTranID1 and that of a Reversal
                            ' row in mstrMLTranID2. Later rows overwrite earlier ones.
                            If (VMB.CreditCard.CCProcessorType() = VMB.CreditCard.CCProcessor.Chase_Tandem OrElse VMB.CreditCard.CCProcessorType() = VMB.CreditCard.CCProcessor.Planetpayment) _
                                AndAlso Not IsDBNull(drCCAuthDtl("MLTranID")) AndAlso CStr(drCCAuthDtl("MLTranID")) <> "" Then
                                mstrMLTranID1 = drCCAuthDtl("MLTranID")
                            End If
                        Case VMB.CreditCard.CCTransReq.Reversal
                            dblTotalAmount = dblTotalAmount + CDec(drCCAuthDtl("AuthAmount"))
                            If (VMB.CreditCard.CCProcessorType() = VMB.CreditCard.CCProcessor.Chase_Tandem OrElse VMB.CreditCard.CCProcessorType() = VMB.CreditCard.CCProcessor.Planetpayment) _
                                AndAlso Not IsDBNull(drCCAuthDtl("MLTranID")) AndAlso CStr(drCCAuthDtl("MLTranID")) <> "" Then
                                mstrMLTranID2 = drCCAuthDtl("MLTranID")
                            End If
                        Case VMB.CreditCard.CCTransReq.Deposit, VMB.CreditCard.CCTransReq.Collection
                            dblTotalAmount = dblTotalAmount - CDec(drCCAuthDtl("AuthAmount"))
                    End Select
                End If
            Next
            ' A net amount of zero or less is skipped entirely, and that authorization's status is
            ' not changed.
            If dblTotalAmount > 0 Then
                'Release al Previous Authorization including Pre-Authorized Codes.

                If IsDBNull(drCCAuth("TrackOne")) OrElse CStr(drCCAuth("TrackOne")) = "" Then
                    intModeID = 3
                    ' Posts a detail row with mode ID 3 for the net amount, flagged offline when
                    ' the interface is offline. Its ID becomes the interface's auth code ID.
                    mintCCAuthDtlID = VMB.CreditCard.PostCCAuthDtl(intCCAuthID, intModeID, dblTotalAmount, 0, "", "", 0, Not mblnOnLine)
                    ' The full request is built for card type ID 3 under any processor except the
                    ' one excluded, or for any of the three processor types listed.
                    If (VMB.CreditCard.CCProcessorType() <> VMB.CreditCard.CCProcessor.Chase_Paymentech AndAlso CInt(drCCAuth("CreditCardTypeID")) = 3) OrElse _
                        (VMB.CreditCard.CCProcessorType() = VMB.CreditCard.CCProcessor.OmniToken OrElse VMB.CreditCard.CCProcessorType() = VMB.CreditCard.CCProcessor.Chase_Tandem _
                    OrElse VMB.CreditCard.CCProcessorType() = VMB.CreditCard.CCProcessor.Planetpayment) Then
                        VMB.Globals.CC_Interface.CC_Clear()
                        VMB.Globals.CC_Interface.CC_AuthCodeID = mintCCAuthDtlID
                        VMB.Globals.CC_Interface.CC_CardNum(False) = strCCNum
                        VMB.Globals.CC_Interface.CC_Exp = strExpDate
                        ' The new amount is "0.00" while CC_Amount carries the net total being
                        ' released.
                        VMB.Globals.CC_Interface.CC_NewAmount = "0.00"
                        VMB.Globals.CC_Interface.CC_AuthAux = drCCAuth("AuxData")
                        VMB.Globals.CC_Interface.CC_AuthCode = drCCAuth("AuthCode")
                        VMB.Globals.CC_Interface.CC_Amount = Format(dblTotalAmount, "0.00")

                        VMB.Globals.CC_Interface.Ret_v_RetACI = drCCAuth("ACI")
                        VMB.Globals.CC_Interface.Ret_v_RevTACode() = "10"
                        If VMB.CreditCard.CCProcessorType() = VMB.CreditCard.CCProcessor.ClubNet _
                            OrElse VMB.CreditCard.CCProcessorType() = VMB.CreditCard.CCProcessor.Chase_Tandem Then
                            ' The next sequence number is padded to 12 digits for two processor
                            ' types and to 4 for the rest. It is converted back to an integer for
                            ' CCD_TransID below.
                            VMB.Globals.CC_Interface.Ret_v_TransSeqNum = Format(VMB.CreditCard.GetNextTransSeqNum(1), "000000000000")
                        Else
                            VMB.Globals.CC_Interface.Ret_v_TransSeqNum = Format(VMB.CreditCard.GetNextTransSeqNum(1), "0000")
                        End If

                        If Not IsDBNull(drCCAuth("TrackOne")) AndAlso CStr(drCCAuth("TrackOne")) <> "" Then
                            VMB.Globals.CC_Interface.Ret_v_AcntDataSrc() = "H"
                            If LCase(Trim(drCCAuth("TrackOne"))) = "** card inserted **" Then
                                VMB.Globals.CC_Interface.CCD_CardEntryMode = "2"
                            ElseIf LCase(Trim(drCCAuth("TrackOne"))) = "** card swiped **" Then
                                VMB.Globals.CC_Interface.CCD_CardEntryMode = "2"
                            Else
                                VMB.Globals.CC_Interface.CCD_CardEntryMode = "1"
                            End If
                        Else
                            'Card is Manually Entered....
                            VMB.Globals.CC_Interface.CCD_CardEntryMode = "1"
                            VMB.Globals.CC_Interface.Ret_v_AcntDataSrc() = "X"
                        End If
                        VMB.Globals.CC_Interface.Ret_v_LocalTransDate() = drCCAuth("TransDate")
                        VMB.Globals.CC_Interface.Ret_v_LocalTransTime() = drCCAuth("TransTime")
                        VMB.Globals.CC_Interface.Ret_v_TransactionID() = drCCAuth("TransID")
                        VMB.Globals.CC_Interface.Ret_v_RetrievalRefNum() = drCCAuth("RetrievalRefNum")
                        VMB.Globals.CC_Interface.CCD_InvoiceNum = strPrevInv
                        VMB.Globals.CC_Interface.CCD_TxnNumber = strPrevTxn
                        VMB.Globals.CC_Interface.CCD_TransID = CInt(VMB.Globals.CC_Interface.Ret_v_TransSeqNum)
                        VMB.Globals.CC_Interface.CCD_MLTranID = mstrMLTranID1

                        ' The customer-present code is "0" when present and "1" when not. For one
                        ' processor type, CCD_CustomerPresent and the entry mode are set to "1"
                        ' further down regardless.
                        If VMB.CreditCard.IsCustomerPresent(intCCAuthID, False) = True Then
                            VMB.Globals.CC_Interface.CC_CustPresent() = "0"
                        Else
                            VMB.Globals.CC_Interface.CC_CustPresent() = "1"
                        End If

                        VMB.Globals.CC_Interface.CCD_ClientID = VMB.Globals.VM_EmpLogIn.EmpLogIn
                        VMB.Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName
                        If VMB.CreditCard.CCProcessorType() = VMB.CreditCard.CCProcessor.Planetpayment Then
                            VMB.Globals.CC_Interface.CCD_TransDate() = VMB.CreditCard.VB2EVDate(VMB.Utility.ServerTimeStamp)
                            VMB.Globals.CC_Interface.CCD_CardEntryMode = "1"
                            VMB.Globals.CC_Interface.CCD_CustomerPresent = "1"
                            VMB.Globals.CC_Interface.CCD_SpecialProgCode = VMB.NightAudit.SpecialProgramCode(intCCAuthID)
                        ElseIf VMB.CreditCard.CCProcessorType() = VMB.CreditCard.CCProcessor.Chase_Tandem OrElse VMB.CreditCard.IsHybrid Then
                            VMB.Globals.CC_Interface.CCD_TransDate() = VMB.VM_Xml.VB2OTADate(VMB.Utility.ServerTimeStamp)
                            VMB.Globals.CC_Interface.CCD_ML_Lane() = VMB.CreditCard.GetCCLaneByWorkStation(VMB.Globals.CC_Interface.CCD_WorkStation, True, False)
                        Else
                            VMB.Globals.CC_Interface.CCD_TransDate() = VMB.VM_Xml.VB2OTADate(VMB.Utility.ServerTimeStamp)
                        End If
                        ' The request is really sent only when card processing is licensed and not
                        ' tokenize-only, and, for one processor type, only when an MLTranID was
                        ' found. Otherwise the detail is marked by FakeProcessCC and CCResult is
                        ' fed an "AA:OK!" result directly.
                        If VMB.CreditCard.IsCCLicensed AndAlso VMB.Globals.LicenseKey.TokenizeOnly = False _
                            AndAlso (VMB.CreditCard.CCProcessorType() <> VMB.CreditCard.CCProcessor.Chase_Tandem OrElse VMB.Globals.CC_Interface.CCD_MLTranID <> "") Then
                            VMB.Globals.CC_Interface.ProcessCC(VMB.enFNCodesToCLI.Msg_5011, False, VMB.enQuePrio.Normal, 30000)
                        Else
                            VMB.CreditCard.FakeProcessCC(mintCCAuthDtlID)
                            CCResult("AA:OK!", Not mblnOnLine)
                        End If
                    ElseIf VMB.CreditCard.CCProcessorType() = VMB.CreditCard.CCProcessor.Chase_Paymentech AndAlso VMB.CreditCard.IsCCLicensed AndAlso VMB.Globals.LicenseKey.TokenizeOnly = False Then
                        VMB.Globals.CC_Interface.CC_Clear()
                        VMB.Globals.CC_Interface.CC_AuthCodeID = mintCCAuthDtlID
                        VMB.Globals.CC_Interface.CCD_InvoiceNum = strPrevInv
                        VMB.Globals.CC_Interface.CCD_TransAmount = Format(0D, "0.00")
                        VMB.Globals.CC_Interface.CCD_TxnNumber = strPrevTxn
                        VMB.Globals.CC_Interface.ProcessCC(VMB.enFNCodesToCLI.Msg_5020, False, VMB.enQuePrio.Normal, 30000)
                    Else
                        VMB.CreditCard.FakeProcessCC(mintCCAuthDtlID)
                        CCResult("AA:OK!", Not mblnOnLine)
                    End If
                    ' The authorization is marked Cancelled whichever of the three paths ran.
                    VMB.CreditCard.UpdateCCAuthStatus(intCCAuthID, VMB.CreditCard.CCAuthStatus.Cancelled, 0, mblnOverride)
                End If

            End If

        Next

    End Sub


    ''' <summary>
    ''' Lets only digits, '.', '-' and Backspace into the amount. It filters characters only and
    ''' does not check where '-' or '.' appear.
    ''' </summary>
    Private Sub txtAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Back) 'Backspace
                e.Handled = False

            Case "-"  ' For Adjustment and Refund Negative Amount

                e.Handled = False

            Case "."
                e.Handled = False

            Case "0" To "9"
                e.Handled = False

            Case Else
                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' Lets only digits and Backspace into the expiry date box, the only control this handler is
    ''' attached to.
    ''' </summary>
    Private Sub txtNumOnly_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtExpDate.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Back) 'Backspace
                e.Handled = False

            Case "0" To "9"
                e.Handled = False

            Case Else
                e.Handled = True

        End Select

    End Sub

#End Region


End Class
