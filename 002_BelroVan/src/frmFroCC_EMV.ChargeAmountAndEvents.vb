' Option Compare Text makes the string = tests in this file case-insensitive, so a response code
' of "aa" counts as "AA". Setting ChargeAmount fills the amount box and may switch the form to
' CreditRefund. The OK click acts only after processing: on approval it reverses earlier
' authorizations through ReleasePrevAuths and stores a signature through UpdateSignature and
' SaveSignature. Load subscribes CCResult to the device server's ShowData event and the FormClosed
' handler removes it. The Clear button resets the card and authorization fields so a new card can
' be entered.
Option Compare Text

Imports FluentValidation.Results
Imports I18N = BelroVan.Business.Globals.Translate
Imports BelroVan.Business.Globals
Imports BelroVan.Business
Imports BelroVan.Business.CreditCard
Imports BelroVan.[Shared].Contracts

Partial Public Class frmFroCC_EMV
    Inherits System.Windows.Forms.Form

#Region " vbVM "
#End Region


#Region " Property "


    ''' <summary>
    ''' A nonzero value is stored as given; zero means the amount is worked out from the reservation
    ''' sub-folio or else the group sub-folio.
    ''' </summary>
    Public Property ChargeAmount As Decimal
        Get
            Return mdecChargeAmount
        End Get
        Set
            ' The liability-shift flag is True only for the AMS or Both pre-auth methods and never
            ' in UnAuthorizeVoid or Adjust mode; the new-amount flag is True only in
            ' UnAuthorizeVoid and Authorize modes.
            Dim blnLiabShift As Boolean = False
            Dim blnNewAmount As Boolean = False

            ' Reset first because the folio branches add into this field with +=.
            mdecChargeAmount = 0
            If Value = 0 Then
                Select Case mintPreAuthMethod
                    Case PreAuthMethod.AMS, PreAuthMethod.Both
                        blnLiabShift = True
                    Case Else
                        blnLiabShift = False
                End Select
                If Mode = CCFormMode.UnAuthorizeVoid OrElse
                        Mode = CCFormMode.Adjust Then
                    blnLiabShift = False
                End If
                If Mode = CCFormMode.UnAuthorizeVoid OrElse
                        Mode = CCFormMode.Authorize Then
                    blnNewAmount = True
                End If
                ' The reservation sub-folio wins when both IDs are set; GetFolioBalance and
                ' GetFolioCharge get 1 for it and 2 for the group sub-folio.
                If mintResSubFolioID <> 0 Then
                    Select Case Mode
                        Case CCFormMode.UnAuthorizeVoid, CCFormMode.Authorize

                            ' In UnAuthorizeVoid and Authorize modes the balance is added before
                            ' the charge, e.g. a balance of 120.00 and a charge of 30.00 give
                            ' 150.00; other modes use the charge alone.
                            mdecChargeAmount += GetFolioBalance(mintResSubFolioID, 1, False)
                    End Select

                    mdecChargeAmount += GetFolioCharge(mintResSubFolioID, 1, blnLiabShift, blnNewAmount, PaymtMethodID)

                ElseIf mintGroupSubFolioID <> 0 Then
                    Select Case Mode
                        Case CCFormMode.UnAuthorizeVoid, CCFormMode.Authorize
                            mdecChargeAmount += GetFolioBalance(mintGroupSubFolioID, 2, False)
                    End Select

                    mdecChargeAmount += GetFolioCharge(mintGroupSubFolioID, 2, blnLiabShift, blnNewAmount, PaymtMethodID)
                Else
                    ' No folio is linked and Value is zero here, so the amount stays 0.
                    mdecChargeAmount = Value
                End If
            Else
                mdecChargeAmount = Value
            End If
            txtAmount.Text = Format(mdecChargeAmount, "0.00")
            ' A negative result such as -25.00 shows as "-25.00" and switches the form to
            ' CreditRefund mode.
            If mdecChargeAmount < 0 Then
                Mode = CCFormMode.CreditRefund
            End If
            ' The expiry-date Validated handler is called directly, with no sender or args, after
            ' every amount change.
            Call txtExpDate_Validated(Nothing, Nothing)
        End Set

    End Property
#End Region

    ''' <summary>
    ''' Nothing happens until processing is done. Then the dialog closes with OK only when the
    ''' response code is "AA"; any other code closes it with Cancel.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim iSig As ISigCapture

        If mblnProcessed Then
            If mstrRespCode = "AA" Then
                Select Case Mode
                    Case CCFormMode.UnAuthorizeVoid, CCFormMode.Authorize
                        ' Passes the current authorization ID so GetPrevAuths can find the earlier
                        ' authorizations to reverse.
                        Call ReleasePrevAuths(mintCCAuthID)
                End Select

                ' Any exception during signature handling is swallowed, so an approved transaction
                ' still closes with OK.
                Try
                    If mintCCAuthID > 0 Then

                        ' An image already held in mimgSignature is saved as is; otherwise the
                        ' lane's signature device is asked.
                        If mimgSignature IsNot Nothing Then
                            Call UpdateSignature()
                        Else
                            ' With the blank lane entry selected, Exit Try skips signature capture
                            ' and the form still returns OK.
                            If cboLane.Text = "" Then Exit Try

                            Select Case CCProcessorType()
                                Case CCProcessor.TransactionLink
                                    iSig = New SigCapture_TransactionLink
                                Case CCProcessor.Elavon
                                    iSig = New SigCapture_Elavon
                            End Select

                            Dim objLaneInfo = iSig.GetCCLaneInfo(cboLane.Text)
                            If objLaneInfo IsNot Nothing Then
                                If objLaneInfo.SigCapture Then

                                    ' In AuthOnly and Validate modes the user is told to remove
                                    ' the card before the signature prompt.
                                    If mintAuthMode = CCAuthMode.Mode_AuthOnly OrElse
                                       mintAuthMode = CCAuthMode.Mode_Validate Then
                                        Call MsgBox(m_sMsg_Please_Remove_Card)
                                    End If

                                    ' OK stores the signature and No puts focus on the amount box;
                                    ' in every case the form then closes with OK.
                                    Select Case GetSignature()
                                        Case DialogResult.OK
                                            Call UpdateSignature()
                                        Case DialogResult.No
                                            Call txtAmount.Focus()
                                        Case Else

                                    End Select

                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try

                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
            Call Me.Close()
        Else
            Call MsgBox(m_sMsg_Processing_must_be_finished_bef)
        End If
    End Sub
    ''' <summary>
    ''' Saves the image, then links the resulting capture ID to the authorization row and writes
    ''' that row back with UpdateCCAuth.
    ''' </summary>
    Private Sub UpdateSignature()
        Dim dt As DataTable

        mintCCSigCaptureID = SaveSignature(mimgSignature, mintCCSigCaptureID)
        dt = GetCCAuthByCCAuthID(mintCCAuthID)
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            ' The integer is tested as a Boolean: any nonzero ID is stored, and 0 (SaveSignature's
            ' result when no table came back) stores DBNull.
            If mintCCSigCaptureID Then
                dt.Rows(0)("CCSigCaptureID") = mintCCSigCaptureID
            Else
                dt.Rows(0)("CCSigCaptureID") = DBNull.Value
            End If
            Call UpdateCCAuth(dt)
        End If

    End Sub
    ''' <summary>
    ''' Updates the CCSigCapture row with the given ID, or adds a new row when none matches, and
    ''' returns the CCSigCaptureID held in row 0 after UpdateByDataTable; it returns 0 when the
    ''' query gives no table.
    ''' </summary>
    Private Function SaveSignature(ByRef imgSignature As Image, ByVal intCCSigCaptureID As Integer) As Integer
        Dim strSQL As String = ""
        Dim SigDt As DataTable
        Dim mstream As IO.MemoryStream
        Dim Sigdr As DataRow

        SaveSignature = 0
        strSQL = "Select * From CCSigCapture Where CCSigCaptureID = " & intCCSigCaptureID
        SigDt = SQLServer.ExecSQLReturnDT(strSQL, "CCSigCapture")

        If SigDt IsNot Nothing Then
            mstream = New IO.MemoryStream()
            If SigDt.Rows.Count > 0 Then
                Sigdr = SigDt.Rows(0)
            Else
                Sigdr = SigDt.NewRow
            End If
            ' The image is encoded as JPEG into the memory stream, and those bytes go into the
            ' SignatureImage column.
            imgSignature.Save(mstream, System.Drawing.Imaging.ImageFormat.Jpeg)
            Sigdr("SignatureImage") = mstream.ToArray
            ' Only a newly created row is added; an existing row is changed in place.
            If SigDt.Rows.Count <= 0 Then SigDt.Rows.Add(Sigdr)
            Call SQLServer.UpdateByDataTable(SigDt, "")
            SaveSignature = SigDt.Rows(0)("CCSigCaptureID")
            mstream.Close()
            mstream = Nothing
        End If


    End Function
    ''' <summary>
    ''' The hover highlight appears only once processing is done; MouseLeave always restores the
    ''' grey image.
    ''' </summary>
    Private Sub cmdOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        If mblnProcessed Then cmdOK.Image = I18N.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub cmdOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        cmdOK.Image = I18N.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub
    ''' <summary>
    ''' handles the click event on the Cancel button
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' After processing, Cancel does nothing, so the outcome is always handled by the OK path.
        If mblnProcessed Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        cmdCancel.Image = I18N.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        cmdCancel.Image = I18N.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub


    ''' <summary>
    ''' Marking the sentinel keys as handled keeps the '%' or ';' out of the focused box, so the
    ''' rest of the reader's input lands in the cleared track field.
    ''' </summary>
    Private Sub frmFroCC_EMV_KeyPress(
        ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles Me.KeyPress

        Select Case e.KeyChar
            Case Chr(37)    '   Percent character -- indicates start of Track 1 of magnetic stripe
                txtTrackOne.Text = ""
                txtTrackOne.Focus()
                e.Handled = True

            Case Chr(13)    '   Enter character -- Tab to the next textbox
                e.Handled = True
                SendKeys.Send("{tab}")


            Case Chr(59)    '   Semicolon character -- indicates start of Track 2 of magnetic stripe
                txtTrackTwo.Text = ""
                txtTrackTwo.Focus()
                e.Handled = True

        End Select
    End Sub

    ''' <summary>
    ''' Sets the button images, selects this workstation's lane, hooks the device-result handler and
    ''' picks the starting field.
    ''' </summary>
    Private Sub frmFroCC_EMV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdOK.Image = I18N.GetTranslatedImage("frmPics", "pbOK_Grey")
        cmdCancel.Image = I18N.GetTranslatedImage("frmPics", "pbCancel_Grey")

        ' Lanes
        mintLaneID = GetCCLaneIDByWorkStation(Environment.MachineName)
        arrLane = Utility.BuildComboArray("CCLane", "TL_Lane", "LaneID", "", "", "Active=1", "", True)
        With cboLane
            ' The blank entry with ID 0 sits first, so a lane ID of 0 selects it and the OK path
            ' then skips signature capture.
            arrLane.Insert(0, New ComboArray("", 0))
            .DataSource = arrLane
            .DisplayMember = "Description"
            .ValueMember = "ID"
            .SelectedValue = mintLaneID
        End With
        AddHandler cboLane.KeyDown, AddressOf Utility.ComboKeyDown

        ' Paired with the RemoveHandler on close; without that, device results would keep reaching
        ' this form after it closes.
        AddHandler Globals.DeviceServer.ShowData, AddressOf CCResult

        ' When offline, outside Tokenize mode, the auth code box is made editable for a voice
        ' authorization.
        If Not mblnOnLine AndAlso mintFormMode <> CCFormMode.Tokenize Then
            lblStatus.Text = m_sMsg_Interface_OffLine & vbNewLine & m_sMsg_Input_Voice_Authorization_
            txtAuthCode.ReadOnly = False
            txtAuthCode.Focus()
        Else
            txtCCNum.Focus()
        End If

    End Sub

    Private Sub frmFroCC_EMV_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        RemoveHandler Globals.DeviceServer.ShowData, AddressOf CCResult

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Works only while the card number box is enabled and nothing has been processed. It returns
    ''' every card, response and authorization field to its empty state, ready for a new swipe.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If txtCCNum.Enabled AndAlso Not mblnProcessed Then
            txtExpDate.Text = ""
            txtCCNum.SelectAll()
            txtCCNum.SelectedText = ""
            txtNameOnCard.Text = ""
            txtAuxData.Text = ""
            txtAuthCode.Text = ""
            txtAuthAmount.Text = ""
            ' The amount box shows the stored charge again and goes back to read-only.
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
            mstrPOSDataCode = ""
            mstrTrackData = ""
            mstrNameOnCard = ""
            mdtCCAuthDtl = Nothing
            mintCCAuthID = 0
            mintCCAuthDtlID = 0
            mintCCSigCaptureID = 0
            mblnProcessed = False
            mblnCalculated = False
            mblnOverride = False
            mstrInputMethod = ""
            AuthMode = CCAuthMode.Mode_Unknown
            txtCCNum.Visible = True
            txtCCNum.Focus()
            lblStatus.Text = m_sMsg_Please_Swipe_or_Enter_Card
            mblnAuthorizing = False
            ' A negative original mode means none was recorded, so the current mode is kept.
            If mintOrigFormMode >= 0 Then
                Mode = mintOrigFormMode
            End If
            txtExpDate_Validated(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Each earlier authorization's open amount is the sum of its approved online Authorize and
    ''' Authorize_Complete rows minus its Void and Credit_Refund rows. For example, 100 authorized,
    ''' 20 completed and 30 voided leave 90 to reverse. A positive open amount on a valid keyed card
    ''' becomes a Void detail row sent through CC_Interface, and the authorization is then marked
    ''' Completed.
    ''' </summary>
    Public Sub ReleasePrevAuths(ByVal intCurrentCCAuthID As Integer)
        Dim dt As DataTable
        Dim dtTrans As DataTable
        Dim intCCAuthDtlID As Integer
        Dim drCCAuth As DataRow
        Dim drCCAuthDtl As DataRow
        Dim decAuthAmount As Decimal
        Dim intCCTransReq As Integer
        Dim strCCNum As String
        Dim strExpDate As String
        Dim strTxnNumber As String = ""
        Dim strInvoiceNum As String = ""
        Dim intCCAuthID As Integer = 0
        Dim intCCTypeID As Integer = 0
        Dim blnValidCard As Boolean

        dt = GetPrevAuths(intCurrentCCAuthID)
        ' GetPrevAuths must return a table here; an empty one ends the method.
        If dt.Rows.Count = 0 Then Exit Sub

        For Each drCCAuth In dt.Rows

            lblStatus.Text = m_sMsg_Reversing_Previous_Authorizatio
            ' The processed flag is cleared before each reversal, so the form counts as
            ' unprocessed while reversals run.
            mblnProcessed = False

            decAuthAmount = 0
            intCCAuthID = drCCAuth("CCAuthID")
            strCCNum = Crypto2011.DecryptData(drCCAuth("CCNum"))
            strExpDate = drCCAuth("ExpDate")

            ' The invoice number defaults to the authorization ID and is replaced by the detail ID
            ' of an Authorize row; with several Authorize rows the last one wins.
            strInvoiceNum = intCCAuthID
            strTxnNumber = ""
            dtTrans = GetCCAuthDtl(intCCAuthID)

            mstrMLTranID1 = ""
            For Each drCCAuthDtl In dtTrans.Rows
                ' Only approved ("AA") rows sent online count toward the open amount.
                If CStr(drCCAuthDtl("ResponseCode")) <> "AA" Then Continue For
                If drCCAuthDtl("Offline") Then Continue For

                intCCTransReq = drCCAuthDtl("CCTransReqID")
                Select Case intCCTransReq
                    Case CCTransReq.Authorize
                        strInvoiceNum = drCCAuthDtl("CCAuthDtlID")
                        If Not IsDBNull(drCCAuthDtl("TxnNumber")) Then
                            strTxnNumber = drCCAuthDtl("TxnNumber")
                        End If
                        decAuthAmount += CDec(drCCAuthDtl("AuthAmount"))
                        If (CCProcessorType() = CCProcessor.TransactionLink OrElse
                            CCProcessorType() = CCProcessor.Elavon) AndAlso
                            (Not IsDBNull(drCCAuthDtl("MLTranID")) AndAlso CStr(drCCAuthDtl("MLTranID")) <> "") Then
                            ' The MLTranID is kept only for TransactionLink or Elavon and only
                            ' when it is not blank.
                            mstrMLTranID1 = drCCAuthDtl("MLTranID") 'TTP-24260
                        End If
                    Case CCTransReq.Authorize_Complete
                        decAuthAmount += CDec(drCCAuthDtl("AuthAmount"))
                    Case CCTransReq.Void, CCTransReq.Credit_Refund
                        decAuthAmount -= CDec(drCCAuthDtl("AuthAmount"))
                End Select
            Next

            ' An authorization already fully reversed nets to 0 or less and is skipped.
            If decAuthAmount <= 0 Then Continue For

            ' Only authorizations with no track-one data are reversed here, and only when
            ' IsValidCard accepts the card number.
            If IsDBNull(drCCAuth("TrackOne")) OrElse
                CStr(drCCAuth("TrackOne")) = "" Then
                blnValidCard = IsValidCard(strCCNum, intCCTypeID)
                If blnValidCard Then

                    intCCTransReq = CCTransReq.Void

                    ' The Void detail row is posted first so its ID can go out as CC_AuthCodeID;
                    ' the last argument marks it offline when the form is not online.
                    mintCCAuthDtlID = PostCCAuthDtl(intCCAuthID,
                                                 intCCTransReq,
                                                 decAuthAmount, 0, "", "", 0, Not mblnOnLine)

                    With New CC_Interface
                        .CC_Clear()

                        .CC_AuthCodeID = mintCCAuthDtlID
                        .CC_CardNum(False) = strCCNum
                        .CC_Exp = strExpDate
                        ' A new amount of 0.00 against the full open amount asks for a complete
                        ' reversal.
                        .CC_NewAmount = "0.00"
                        .CC_AuthAux = drCCAuth("AuxData")
                        .CC_AuthCode = drCCAuth("AuthCode")
                        .CC_Amount = Format(decAuthAmount, "0.00")
                        .Ret_v_RetACI = drCCAuth("ACI")
                        .Ret_v_RevTACode = "10"
                        If CCProcessorType() = CCProcessor.TransactionLink Then
                            ' The sequence number is 12 digits wide for TransactionLink and 4 for
                            ' others, e.g. 37 becomes "000000000037" or "0037".
                            .Ret_v_TransSeqNum = Format(GetNextTransSeqNum(1), "000000000000")
                        Else
                            .Ret_v_TransSeqNum = Format(GetNextTransSeqNum(1), "0000")
                        End If

                        If Not IsDBNull(drCCAuth("TrackOne")) AndAlso
                            CStr(drCCAuth("TrackOne")) <> "" Then
                            .Ret_v_AcntDataSrc = "H"
                            If LCase(Trim(drCCAuth("TrackOne"))) = "** card inserted **" Then
                                .CCD_CardEntryMode = "3"
                            ElseIf LCase(Trim(drCCAuth("TrackOne"))) = "** card swiped **" Then
                                .CCD_CardEntryMode = "2"
                            Else
                                .CCD_CardEntryMode = "1"
                            End If
                        Else
                            .CCD_CardEntryMode = "1"
                            .Ret_v_AcntDataSrc = "X"
                        End If

                        .Ret_v_LocalTransDate = drCCAuth("TransDate")
                        .Ret_v_LocalTransTime = drCCAuth("TransTime")
                        .Ret_v_TransactionID = drCCAuth("TransID")
                        .Ret_v_RetrievalRefNum = drCCAuth("RetrievalRefNum")

                        ' CC_CustPresent is "0" when IsCustomerPresent returns True and "1"
                        ' otherwise.
                        If IsCustomerPresent(intCCAuthID, False) Then

                            .CC_CustPresent = "0"
                        Else
                            .CC_CustPresent = "1"
                        End If

                        .CCD_InvoiceNum = strInvoiceNum
                        .CCD_TxnNumber = strTxnNumber
                        .CCD_MLTranID = mstrMLTranID1
                        ' The transaction ID is the padded sequence number read back as an
                        ' integer, e.g. "0037" gives 37.
                        .CCD_TransID = CInt(.Ret_v_TransSeqNum)
                        .CCD_ClientID = VM_EmpLogIn.EmpLogIn
                        .CCD_WorkStation = System.Environment.MachineName

                        ' For Elavon, the entry mode and customer-present values are set to "1"
                        ' here, replacing anything set above.
                        If CCProcessorType() = CCProcessor.Elavon Then

                            .CCD_TransDate = VB2EVDate(Utility.ServerTimeStamp)
                            .CCD_CardEntryMode = "1"
                            .CCD_CustomerPresent = "1"
                            .CCD_SpecialProgCode = NightAudit.SpecialProgramCode(intCCAuthID)

                        ElseIf CCProcessorType() = CCProcessor.TransactionLink AndAlso Not IsHybrid() Then
                            .CCD_TransDate = VB2TLDate(Utility.ServerTimeStamp)
                            .CCD_TL_Lane = GetCCLaneByWorkStation(CC_Interface.CCD_WorkStation, True, True)
                            .CCD_ClientMAC = GetCLientMACByLane(CC_Interface.CCD_TL_Lane)
                        ElseIf CCProcessorType() = CCProcessor.MerchantLink OrElse IsHybrid() Then
                            .CCD_TransDate = VM_Xml.VB2OTADate(Utility.ServerTimeStamp)
                            .CCD_ML_Lane = GetCCLaneByWorkStation(CC_Interface.CCD_WorkStation, True, False)
                        End If


                        ' The request goes to the processor only when licensed, not tokenize-only,
                        ' and either not TransactionLink or with an MLTranID. Otherwise the detail
                        ' row is passed to FakeProcessCC and CCResult gets an approved "AA"
                        ' result.
                        If IsCCLicensed() AndAlso Not LicenseKey.TokenizeOnly AndAlso
                            (CCProcessorType() <> CCProcessor.TransactionLink OrElse .CCD_MLTranID <> "") Then
                            .ProcessCC(enFNCodesToCLI.CLIENT_Activate_incTrack, False, enQuePrio.Select_Low, 30000)
                        Else
                            CreditCard.FakeProcessCC(mintCCAuthDtlID)
                            CCResult("AA:OK!", Not mblnOnLine)
                        End If
                        ' The authorization is marked Completed once the reversal has gone through
                        ' either path.
                        UpdateCCAuthStatus(intCCAuthID, CCAuthStatus.Completed, 0, mblnOverride)

                    End With
                End If

            End If

        Next
    End Sub

    ''' <summary>
    ''' Allows only backspace, '.', '-' and the digits 0-9 in the amount box and drops every other
    ''' key.
    ''' </summary>
    Private Sub txtAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress
        Select Case e.KeyChar
            Case Chr(8), Chr(46), Chr(45), Chr(48), Chr(49), Chr(50), Chr(51), Chr(52), Chr(53), Chr(54), Chr(55), Chr(56), Chr(57)
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' The expiry date box takes only digits and backspace, so separators such as '/' cannot be
    ''' typed.
    ''' </summary>
    Private Sub txtNumOnly_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtExpDate.KeyPress
        Select Case e.KeyChar
            Case Chr(8), Chr(48), Chr(49), Chr(50), Chr(51), Chr(52), Chr(53), Chr(54), Chr(55), Chr(56), Chr(57)
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

End Class
