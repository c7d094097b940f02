' Form-level helpers for a folio cashiering screen. They check the selected posting account and
' pick a CL account for it, release leftover credit card authorizations, post room and tax,
' preview, print or email folios, save the transaction log and apply VAT exemptions. The methods
' share the form's fields: mintFolioID and mintFolioType pick the folio, mintCLID, mintFolioCLID
' and mdecCLCreditAvailable carry the CL account choice, and mstrMLTranID1/2 carry processor IDs
' while authorizations are released. Several routines call LoadFormData after a change so the grid
' shows fresh data. Option Compare Text makes every string comparison here case-insensitive,
' including the response-code and TrackOne checks.
Option Compare Text
Option Strict Off
Option Explicit On

Imports ElectronicLocks.Common
Imports System.Collections.Generic
Imports System.Linq
Imports BelroVan.Business.MakeKeys
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility
Imports BelroVan.Business.CreditCard
Imports BelroVan.Business.VM_Xml
Imports BelroVan.Business.LicenseKey
Imports BelroVan.Business
Imports BelroVan.Business.NightAudit
Imports System.Web
Imports BelroVan.Controls
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Container
Imports BelroVan.Business.Models

Partial Class frmFroCasDet
    Inherits System.Windows.Forms.Form
    'Global variables
	

	Private Function LookingForAcc() As Boolean
		' Returns False only when the user cancels the guest list dialog; in every other case,
		' including no account selected, it returns True.
		Dim SelectedAcctDV As DataView
        Dim dtCLAccount As DataTable
        Dim SelectedAcct As DataRow
		Dim strChecklistTitle As String
		
		strChecklistTitle = ""
		LookingForAcc = True
		
		' Index 0 is treated as "no account", so selecting it skips all of the work below and
		' leaves the fields unchanged.
		If cboAcctCode.SelectedIndex > 0 Then
			
			SelectedAcctDV = dtAcctCodes.DefaultView()
			mintCurrentAcctCodeID = CInt(cboAcctCode.SelectedValue)
			
			' The filter is set on the table's shared DefaultView, so it stays in place after this
			' function returns.
			SelectedAcctDV.RowFilter = "AcctCodeID = " & mintCurrentAcctCodeID
			
			If SelectedAcctDV.Count > 0 Then
				txtDescription.Enabled = CBool(SelectedAcctDV(0)("AllowDesc"))
			End If
			txtDescription.Text = CStr(SelectedAcctDV(0)("Description"))
			cboAcctCode.Text = CStr(SelectedAcctDV(0)("AcctCode"))
			' The CL credit and ID are cleared first so that a choice made for an earlier account
			' never carries over to this one.
			mdecCLCreditAvailable = 0
			mintCLID = 0
			If CInt(SelectedAcctDV(0)("AcctTypeID")) = 2 AndAlso CInt(SelectedAcctDV(0)("AcctPostingTypeID")) = 17 Then
				dtCLAccount = Cashiering.GetCLAccount(mintFolioCLID)
				If dtCLAccount.Rows.Count > 0 Then
					SelectedAcct = dtCLAccount.Rows(0)
					strChecklistTitle = Trim(CStr(SelectedAcct.Item("CLAcct")) & " : " & CStr(SelectedAcct.Item("Company")))
					SelectedAcct = Nothing
				End If
				' The folio's own CL account is used only if it exists and the user confirms. A
				' folio with no CL account, or a Cancel, falls through to the guest list picker
				' instead.
				If mintFolioCLID <> 0 AndAlso MsgBox(m_sMsg_This_charge_will_be_bille & " " & strChecklistTitle, MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
					mintCLID = mintFolioCLID
                    mdecCLCreditAvailable = Cashiering.GetCLBalance(mintCLID)
                Else
                    Dim frmGuestList As GuestList = New GuestList
                    frmGuestList.FroResGuestMode = 1
                    ' The picker starts on the folio's CL account, and the account chosen there is
                    ' read back from the same property.
                    frmGuestList.miCLID = mintFolioCLID
                    If frmGuestList.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        mintCLID = frmGuestList.miCLID
                        mdecCLCreditAvailable = Cashiering.GetCLBalance(mintCLID)
                    Else
						' Cancelling the picker returns early, which leaves mintCLID at 0 and
						' skips the Tab and dirty-flag steps below.
						LookingForAcc = False
						Exit Function
					End If
                End If
                txtReference.Enabled = False
            ElseIf CInt(SelectedAcctDV(0)("AcctTypeID")) = 2 AndAlso CInt(SelectedAcctDV(0)("AcctPostingTypeID")) = 16 Then 'Added 9/30/2008
                txtReference.Enabled = False
            End If
            SelectedAcctDV = Nothing
                
            ' When both IDs are set, the folio's CL account wins over the chosen one for reading
            ' BillAll. If the lookup returns no rows, mblnBillAll keeps its previous value.
            If mintFolioCLID <> 0 Or mintCLID <> 0 Then
                dtCLAccount = Cashiering.GetCLAccount(IIf(mintFolioCLID = 0, mintCLID, mintFolioCLID))
                If dtCLAccount.Rows.Count > 0 Then
                    SelectedAcct = dtCLAccount.Rows(0)
                    mblnBillAll = CBool(SelectedAcct.Item("BillAll"))
                    SelectedAcct = Nothing
                End If
            End If
            ' mblnNoTab is a one-shot flag: it stops the automatic focus move once and is then
            ' cleared.
            If mblnNoTab Then
                mblnNoTab = False
            Else
                ' Sends a Tab keystroke so focus moves on to the next control once the account is
                ' accepted.
                SendKeys.Send("{TAB}")
            End If
            mblnDirty = True
        End If
	End Function
	
	''' <summary>
	''' For each authorization on the sub-folio, works out how much approved money is still held. A
	''' positive remainder is posted as a new detail row, sent to the processor, to a reverse
	''' request, or to a local-only record depending on the processor and card, and the
	''' authorization is then marked Ended.
	''' </summary>
	Private Sub ReleaseUnusedAuths(intSubFolioID As Integer, intFolioType As Integer)
        Dim decAuthAmount As Decimal
        Dim dtCCAuths, dtCCAuthDtls As DataTable
        Dim drCCAuth, drCCAuthDtl As DataRow
        Dim intCCAuthID As Integer
        Dim strCCNum As String
        Dim strExpDate As String
        Dim strCCAuthDtlID As String = ""
        Dim strLastCCARN As String = ""
        Dim intCCAuthStatusID As Integer
        Dim intNewCCAuthDtlID As Integer
        Dim bCustPresent As Boolean

        dtCCAuths = CreditCard.GetCCAuth(intSubFolioID, intFolioType, 0, 0)
        ' A sub-folio with no authorizations returns at once.
        If dtCCAuths.Rows.Count = 0 Then Exit Sub
        'releasing all auths
        For Each drCCAuth In dtCCAuths.Rows
            intCCAuthID = CInt(drCCAuth("CCAuthID"))
            strCCNum = Globals.Crypto2011.DecryptData(CStr(drCCAuth("CCNum")))
            strExpDate = CStr(drCCAuth("ExpDate"))
            ' These per-authorization values, including the form-level ML transaction fields, are
            ' reset so that IDs from the previous authorization are not sent with this one.
            mstrMLTranID1 = ""
            mstrMLTranID2 = ""
            strCCAuthDtlID = ""
            strLastCCARN = ""

            dtCCAuthDtls = CreditCard.GetCCAuthDtl(intCCAuthID)
            If dtCCAuthDtls.Rows.Count > 0 Then
                ' The remaining amount starts from zero and is adjusted row by row. For example,
                ' an approved online pre-auth of 150.00 and a check-in of 60.00 leave 90.00 to
                ' release.
                decAuthAmount = 0
                For Each drCCAuthDtl In dtCCAuthDtls.Rows
                    ' Only approved ("AA"), online detail rows change the remaining amount.
                    ' Declined or offline rows are skipped completely.
                    If CStr(drCCAuthDtl("ResponseCode")) = "AA" _
                            AndAlso Not CBool(drCCAuthDtl("Offline")) Then
                        Select Case DirectCast(CInt(drCCAuthDtl("CCTransReqID")), CreditCard.CCTransReq)
                            Case CreditCard.CCTransReq.InAuthOnly
                                strCCAuthDtlID = CStr(drCCAuthDtl("CCAuthDtlID"))
                                If Not IsDBNull(drCCAuthDtl("TxnNumber")) Then
                                    strLastCCARN = CStr(drCCAuthDtl("TxnNumber"))
                                End If
                                decAuthAmount += CDec(drCCAuthDtl("AuthAmount"))
                                ' AndAlso binds tighter than OrElse here. The ML ID is skipped
                                ' when the processor is none of the four listed, or when the row
                                ' has no MLTranID.
                                If CreditCard.CCProcessorType <> CreditCard.CCProcessor.Shift4Hybrid AndAlso _
                                 CreditCard.CCProcessorType <> CreditCard.CCProcessor.Shift4 AndAlso _
                                 CreditCard.CCProcessorType <> CreditCard.CCProcessor.Shift4EMV AndAlso _
                                CreditCard.CCProcessorType <> CreditCard.CCProcessor.IFC8 OrElse _
                                (IsDBNull(drCCAuthDtl("MLTranID")) OrElse CStr(drCCAuthDtl("MLTranID")) = "") Then
                                    Continue For
                                End If
                                mstrMLTranID1 = CStr(drCCAuthDtl("MLTranID"))
                                Continue For
                            ' Pre-auth amounts add to the hold in the same way as auth-only rows,
                            ' but their ML ID goes to the second field, which is not sent below.
                            Case CreditCard.CCTransReq.InPreAuth
                                decAuthAmount += CDec(drCCAuthDtl("AuthAmount"))
                                If CreditCard.CCProcessorType <> CreditCard.CCProcessor.Shift4Hybrid AndAlso _
                                 CreditCard.CCProcessorType <> CreditCard.CCProcessor.Shift4 AndAlso _
                                 CreditCard.CCProcessorType <> CreditCard.CCProcessor.Shift4EMV AndAlso _
                                CreditCard.CCProcessorType <> CreditCard.CCProcessor.IFC8 OrElse _
                                (IsDBNull(drCCAuthDtl("MLTranID")) OrElse CStr(drCCAuthDtl("MLTranID")) = "") Then
                                    Continue For
                                End If
                                mstrMLTranID2 = CStr(drCCAuthDtl("MLTranID"))
                                Continue For
                            ' Check-ins and ended auths use up part of the hold, and a check-in
                            ' reversal (next case) gives it back.
                            Case CreditCard.CCTransReq.InCheck, CreditCard.CCTransReq.EndAuth
                                decAuthAmount = decAuthAmount - CDec(drCCAuthDtl("AuthAmount"))
                                Continue For
                            Case CreditCard.CCTransReq.InCheckReversal
                                decAuthAmount = decAuthAmount + CDec(drCCAuthDtl("AuthAmount"))
                                Continue For
                            ' This case has no body, so it leaves the Select and reaches the
                            ' subtraction below. Every other unlisted request type is skipped by
                            ' Case Else.
                            Case CreditCard.CCTransReq.EndAuthInCheck
                            Case Else
                                Continue For
                        End Select
                        decAuthAmount = decAuthAmount - CDec(drCCAuthDtl("AuthAmount"))
                    End If
                Next
                ' Zero or a negative remainder means nothing is left to release, and the
                ' authorization's status is left as it is.
                If decAuthAmount > 0 Then
                    intCCAuthStatusID = 3
                    ' The new detail row is posted before any processor call, and its ID goes to
                    ' the interface or to FakeProcessCC as the auth code ID.
                    intNewCCAuthDtlID = CreditCard.PostCCAuthDtl(intCCAuthID, intCCAuthStatusID, _
                        decAuthAmount, 0, "", "", 0, False)
                    If (CreditCard.CCProcessorType <> CreditCard.CCProcessor.Sigm_Vnet AndAlso _
                    CInt(drCCAuth("CreditCardTypeID")) = 3) _
                    OrElse _
                    CreditCard.CCProcessorType = CreditCard.CCProcessor.Vital OrElse _
                    CreditCard.CCProcessorType = CreditCard.CCProcessor.Shift4 OrElse _
                    CreditCard.CCProcessorType = CreditCard.CCProcessor.Shift4EMV OrElse _
                    CreditCard.CCProcessorType = CreditCard.CCProcessor.IFC8 Then

                        Globals.CC_Interface.CC_Clear()
                        Globals.CC_Interface.CC_AuthCodeID = CStr(intNewCCAuthDtlID)
                        Globals.CC_Interface.CC_CardNum(False) = strCCNum
                        Globals.CC_Interface.CC_Exp = strExpDate
                        Globals.CC_Interface.CC_NewAmount = "0.00"
                        Globals.CC_Interface.CC_AuthAux = CStr(drCCAuth("AuxData"))
                        Globals.CC_Interface.CC_AuthCode = CStr(drCCAuth("AuthCode"))

                        ' The amount to release goes out as the current amount, while the new
                        ' amount is always "0.00". For example, a remainder of 90 is sent as
                        ' "90.00".
                        Globals.CC_Interface.CC_Amount = Format(decAuthAmount, "0.00")

                        Globals.CC_Interface.Ret_v_RetACI = CStr(drCCAuth("ACI"))
                        Globals.CC_Interface.Ret_v_RevTACode = "10" 'CCTRXSUCCESS

                        If CreditCard.CCProcessorType = CreditCard.CCProcessor.Shift4 OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.Shift4Hybrid Then
                            ' Shift4 and Shift4Hybrid take a 12-digit zero-padded sequence number
                            ' and other processors take 4 digits. For example, sequence 42 becomes
                            ' "000000000042" or "0042".
                            Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(1), "000000000000")
                        Else
                            Globals.CC_Interface.Ret_v_TransSeqNum = Format(CreditCard.GetNextTransSeqNum(1), "0000")
                        End If

                        ' A non-empty TrackOne marks the account data source "H". Inserted or
                        ' swiped cards get entry mode "2", and any other track text or a missing
                        ' track gets "1".
                        If Not IsDBNull(drCCAuth("TrackOne")) AndAlso CStr(drCCAuth("TrackOne")) <> "" Then
                            Globals.CC_Interface.Ret_v_AcntDataSrc = "H"
                            If LCase(Trim(CStr(drCCAuth("TrackOne")))) = "** card inserted **" Then
                                Globals.CC_Interface.CCD_CardEntryMode = "2"
                            ElseIf LCase(Trim(CStr(drCCAuth("TrackOne")))) = "** card swiped **" Then
                                Globals.CC_Interface.CCD_CardEntryMode = "2"
                            Else
                                Globals.CC_Interface.CCD_CardEntryMode = "1"
                            End If
                        Else
                            Globals.CC_Interface.CCD_CardEntryMode = "1"
                            Globals.CC_Interface.Ret_v_AcntDataSrc = "X"
                        End If

                        Globals.CC_Interface.Ret_v_LocalTransDate = CStr(drCCAuth("TransDate"))
                        Globals.CC_Interface.Ret_v_LocalTransTime = CStr(drCCAuth("TransTime"))
                        Globals.CC_Interface.Ret_v_TransactionID = CStr(drCCAuth("TransID"))
                        Globals.CC_Interface.Ret_v_RetrievalRefNum = CStr(drCCAuth("RetrievalRefNum"))
                        'Modify the below to move the InvoiceNumber to header lelvel, since the date element is specific to the transaction
                        'and should be withing the transaction node, not at header level
                        If intFolioType = 1 Then
                            Globals.CC_Interface.CCD_InvoiceNum = CreditCard.GetInvoiceNumByIDs(intSubFolioID, 0, 0)
                        Else
                            Globals.CC_Interface.CCD_InvoiceNum = CreditCard.GetInvoiceNumByIDs(0, intSubFolioID, 0)
                        End If
                        Globals.CC_Interface.CCD_TxnNumber = strLastCCARN
                        ' Converting the padded sequence number through CInt strips the leading
                        ' zeros, so "0042" is sent as "42".
                        Globals.CC_Interface.CCD_TransID = CStr(CInt(Globals.CC_Interface.Ret_v_TransSeqNum))

                        Globals.CC_Interface.CCD_MLTranID = mstrMLTranID1

                        Globals.CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
                        Globals.CC_Interface.CCD_WorkStation = Environment.MachineName

                        ' For Shift4EMV and IFC8 the entry mode worked out from TrackOne above is
                        ' overwritten with "1".
                        If CreditCard.CCProcessorType = CreditCard.CCProcessor.Shift4EMV _
                            OrElse CreditCard.CCProcessorType = CreditCard.CCProcessor.IFC8 Then

                            'Change the way the element is updated since it can change depending on the context (NightAudit for example)
                            Globals.CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(ServerTimeStamp)

                            'field type E3
                            Globals.CC_Interface.CCD_CardEntryMode = "1"

                            Globals.CC_Interface.CCD_CustomerPresent = "1"
                            'field type E7
                            Globals.CC_Interface.CCD_SpecialProgCode = NightAudit.SpecialProgramCode(intCCAuthID)
                        ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.Shift4 AndAlso Not CreditCard.IsHybrid() Then
                            'For non-hybrid Shift4
                            Globals.CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(ServerTimeStamp())
                            ' Non-hybrid Shift4 looks up a lane for this workstation and then the
                            ' client MAC for that lane. The MAC lookup depends on the lane, so the
                            ' order matters.
                            Globals.CC_Interface.CCD_TL_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, True)
                            Globals.CC_Interface.CCD_ClientMAC = CreditCard.GetCLientMACByLane(Globals.CC_Interface.CCD_TL_Lane)
                        ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.Shift4Hybrid OrElse CreditCard.IsHybrid() Then
                            'For Shift4 Hybrid
                            Globals.CC_Interface.CCD_TransDate = VB2OTADate(ServerTimeStamp)
                            Globals.CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
                        End If

                        'Use the function IsCustomerPresent instead of a default CustPresent = "0"
                        bCustPresent = CreditCard.IsCustomerPresent(intCCAuthID, False)

                        If bCustPresent Then
                            Globals.CC_Interface.CC_CustPresent = "0"
                        Else
                            Globals.CC_Interface.CC_CustPresent = "1"
                        End If

                        'Changed to Data Express Tokenize Only
                        If isCCLicensed AndAlso _
                        (Globals.LicenseKey.TokenizeOnly = False) Then
                            ' Shift4 and Shift4Hybrid go to the processor only when an ML
                            ' transaction ID was captured. Without one, and whenever the license
                            ' is missing or set to tokenize only, the release is recorded locally
                            ' through FakeProcessCC.
                            If (CreditCard.CCProcessorType <> CreditCard.CCProcessor.Shift4 AndAlso _
                                CreditCard.CCProcessorType <> CreditCard.CCProcessor.Shift4Hybrid) OrElse _
                            Globals.CC_Interface.CCD_MLTranID <> "" Then
                                Globals.CC_Interface.ProcessCC(FNCodesToCLI.DCnn_Begin + DCtoHOSTOprCd.DCtoHOST_EndAuth,
                                    False, enQuePrio.Que_Low, 30000)
                            Else
                                CreditCard.FakeProcessCC(intNewCCAuthDtlID)
                            End If
                        Else
                            CreditCard.FakeProcessCC(intNewCCAuthDtlID)
                        End If
                    ElseIf CreditCard.CCProcessorType = CreditCard.CCProcessor.Sigm_Vnet _
                        AndAlso isCCLicensed AndAlso _
                        (Globals.LicenseKey.TokenizeOnly = False) Then
                        'clearing info in CC_Interface
                        Globals.CC_Interface.CC_Clear()
                        ' For Sigm_Vnet the invoice number field carries the last auth-only detail
                        ' ID rather than an invoice number, and a zero amount is sent as a reverse
                        ' request.
                        Globals.CC_Interface.CC_AuthCodeID = CStr(intNewCCAuthDtlID)
                        Globals.CC_Interface.CCD_InvoiceNum = strCCAuthDtlID
                        'sending reverse.
                        Globals.CC_Interface.CCD_TransAmount = Format(0D, "0.00")
                        Globals.CC_Interface.CCD_TxnNumber = strLastCCARN

                        Globals.CC_Interface.ProcessCC(FNCodesToCLI.DCnn_Begin + DCtoHOSTOprCd.DCtoHOST_ReverseChargeAuth,
                            False, enQuePrio.Que_Low, 30000)
                    Else
                        CreditCard.FakeProcessCC(intNewCCAuthDtlID)
                    End If
                    ' Runs after every path above, whether it sent a request, sent a reverse or
                    ' made a local record, so the authorization is marked Ended in every case
                    ' where a remainder was found.
                    CreditCard.UpdateCCAuthStatus(intCCAuthID, CreditCard.CCAuthStatus.Ended, 0, False)
                End If
            End If
        Next
    End Sub
	
	''' <summary>
	''' Posts room and tax only for a reservation folio (type 1) whose reservation is checked in;
	''' other folios get no action and no message.
	''' </summary>
	Public Sub PostRoom()
		
		Dim lngPostResult As Integer
		Dim strHotelPMSReplyMsg As String
        Dim membersNotSetup As List(Of String)
		
		strHotelPMSReplyMsg = ""
		
		If mintFolioType = 1 Then
			
			'check if reservation is checked in
			If getResStatus() = "IN" Then
				Try
                    If isItalyLocal Then
                        ' Only for the Italian locale: the first member not yet set up is thrown
                        ' as an exception, so the Catch below shows its message and nothing is
                        ' posted.
                        membersNotSetup = roomMemberValidation.HaveRoomMembersBeenSetupForThisReservation(mintResID)
                        If membersNotSetup.Count > 0 Then
                            Throw New Exception(membersNotSetup(0))
                        End If
                    End If

                    'Checks GUCHR for any post flags=1 in TN=SYSTEM_USE
                    'If flags found, TN=SYSTEM_USE flag=0 and rate code not found in GUCHR
                    'Check to see if amount = 0 and try to create GUCHR record
                    If mintResID <> 0 Then
                        ' If mintResID is 0 or the user answers No, lngPostResult stays 0. No
                        ' message bits are set then, and the form simply reloads.
                        If MsgBox(m_sMsg_Are_you_sure_you_want_to, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            lngPostResult = Cashiering.PostRoomAndTax(mintResID, VM_EmpLogIn.EmployeeID, False, False, Nothing)
                        End If
                    End If

                    ' The post result is a bit mask, and each set bit adds one line to the
                    ' message. For example, a result of 10 (2 + 8) reports missing room rates and
                    ' room and tax already posted.
                    If CBool(lngPostResult And 1) Then
						strHotelPMSReplyMsg = strHotelPMSReplyMsg & m_sMsg_Post_Flags_not_found & vbNewLine
					End If

					If CBool(lngPostResult And 2) Then
						strHotelPMSReplyMsg = strHotelPMSReplyMsg & m_sMsg_Room_Rates_not_found_Cann & vbNewLine
					End If

					If CBool(lngPostResult And 4) Then
						strHotelPMSReplyMsg = strHotelPMSReplyMsg & m_sMsg_Package_has_already_been & vbNewLine
					End If

					If CBool(lngPostResult And 8) Then
						strHotelPMSReplyMsg = strHotelPMSReplyMsg & m_sMsg_Room_and_Tax_have_already & vbNewLine
					End If

					If CBool(lngPostResult And 16) Then
						strHotelPMSReplyMsg = strHotelPMSReplyMsg & m_sMsg_An_Unexpected_Error_Occur & vbNewLine
					End If

					' The form reloads only when no bit was set; any reported condition is shown
					' instead and the grid is not refreshed.
					If strHotelPMSReplyMsg <> "" Then
						MsgBox(strHotelPMSReplyMsg, MsgBoxStyle.Information)
					Else
						LoadFormData(mintFolioID, mintFolioType, "")
						
					End If
				Catch excep As Exception
					MsgBox(excep.Message, MsgBoxStyle.Information)
				End Try
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Works out whether to show the email/print choice dialog and which charge to limit the folio
	''' to, sets the date and posting filters, then prints or emails a reservation (1), group (2) or
	''' other (3) folio.
	''' </summary>
	Public Sub Preview()
		Dim objFolio As CashieringFolio = New CashieringFolio
		Dim Result As System.Windows.Forms.DialogResult
		Dim lngTranLogID As Integer
        Dim Needed_Keyword As Integer
		
		Dim frm As frmFroEmailFolio
        Dim strGuestEmail As String
		Dim strEmail As String
		Dim intGuestHistoryID As Integer
		
		Dim intResStatusID As Integer
		Dim blnGroupMbr As Boolean
		
		frm = New frmFroEmailFolio
		blnGroupMbr = False
		
		If mintFolioType = 1 Or mintFolioType = 2 Then
			
			' When a mexican hotel with the feature enabled is trying to print a folio
			' verify if ther is already stamped
            If isMexicoLocal AndAlso Not isDataExpress Then
                Dim mexService As IMexTaxService = FormsHelper.Create(Of IMexTaxService)()
                ' When a Mexican folio is already stamped and the user agrees to resend, the CFDI
                ' is printed or emailed instead, and the normal preview is skipped.
                If mexService.IsFolioStamped(mintFolioID, mintFolioType) AndAlso MsgBox("¿Imprimir/Mandar de nuevo el Recibo Digital Certificado?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' Imrpimir y Mandar el RDC 
                    PrintEmailCFDI(mexService)
                    Exit Sub
                End If
                mexService = Nothing
            End If
            '... Mexico CFDI 1/16/2015 

			frm.RatePrivate_Reservation = m_bRatePrivate_Reservation
			
			' Retreive GustHistoryID and email from dtFolio 
			intGuestHistoryID = CInt(dtFolio.Rows(0).Item("GuestHistoryID"))
			' Both values come from the first row of dtFolio, so the folio data must already be
			' loaded.
			intResStatusID = CInt(dtFolio.Rows(0).Item("ResStatusID"))
			
			'allow select charges for both IN and RS folio statuses
			If intResStatusID = 2 OrElse intResStatusID = 1 Then
				' With no guest history ID, EmailFolio is not set here and keeps whatever default
				' the new dialog has.
				If intGuestHistoryID > 0 Then
					strGuestEmail = Reservation.GetGuestEmail(intGuestHistoryID)
					If Trim(strGuestEmail) <> "" Then
						frm.EmailAddress = strGuestEmail
						frm.EmailFolio = True
					Else
						frm.EmailFolio = False
					End If
				End If
				blnGroupMbr = True
			Else
				blnGroupMbr = False
				frm.EmailFolio = False
				frm.PrintFolio = True
			End If
			
		ElseIf mintFolioType = 3 Then
			blnGroupMbr = False
			frm.EmailFolio = False
			frm.PrintFolio = True
		End If
		
		
		
		' Statuses other than 1 and 2, and folio type 3, skip the dialog with an automatic OK and
		' print only.
		If blnGroupMbr = False Then
			'do not show selection form, go directly to preview.
			Result = System.Windows.Forms.DialogResult.OK
		Else
			Result = frm.ShowDialog		
		End If
		
		If Result <> System.Windows.Forms.DialogResult.Cancel Then
			
			' If only one charge is selected ask them if they want to print all charges or just selected charge
			If grdCharges.SelectedRows.Count() > 0 Then
				' Both branches read the CashTransLogID of the grid's current row. The second
				' branch also needs an account code chosen and a non-null ID.
				lngTranLogID = CInt(grdCharges.Columns("CashTransLogID").Value)
				
			ElseIf cboAcctCode.SelectedValue IsNot Nothing AndAlso _
			cboAcctCode.SelectedValue <> 0 AndAlso _
			Not IsNothing(grdCharges.Columns("CashTransLogID")) AndAlso _
			Not IsDBNull(grdCharges.Columns("CashTransLogID").Value) Then
				lngTranLogID = CInt(grdCharges.Columns("CashTransLogID").Value)
			Else
				lngTranLogID = 0
			End If
			
			If lngTranLogID > 0 Then
				Needed_Keyword = MsgBox(m_sMsg_Click_YES_to_print_only_t & "..." & vbCrLf & m_sMsg_Click_NO_to_print_ALL, MsgBoxStyle.YesNo)
				' Anything but Yes resets the ID to 0, which the print calls treat as all charges.
				If Needed_Keyword <> MsgBoxResult.Yes Then
					lngTranLogID = 0
				End If
			End If
			
			objFolio.Preview_CheckoutONLY = False
			objFolio.Preview_ApplyFilters = True
			' The date filter uses the entered dates only when the from-date is a valid date, and
			' an invalid to-date then falls back to the default date.
			' Otherwise both ends fall back to the default date.
			If IsDate(Trim(txtDateFrom.Text)) Then
				objFolio.Preview_DateFrom = CDate(Trim(txtDateFrom.Text))
                objFolio.Preview_DateTo = If(IsDate(Trim(txtDateThru.Text)), CDate(Trim(txtDateThru.Text)), VM_Date.gdatDefaultDate)
            Else
                objFolio.Preview_DateFrom = VM_Date.gdatDefaultDate
                objFolio.Preview_DateTo = VM_Date.gdatDefaultDate
            End If
            objFolio.Preview_PostingCodeID = CInt(cboPostingCodes.SelectedValue)
            ' The posting type is passed as the combo's index position, while the posting code is
            ' passed as its selected value.
            objFolio.Preview_PostingTypeID = cboPostingTypes.SelectedIndex
			objFolio.CheckOut = False
			
			If mintFolioType = 1 Then
				objFolio.ResSubFolioID = mintFolioID
				' The mail addresses are set only when emailing was chosen: from the hotel
				' address, to the address entered in the dialog.
				If frm.EmailFolio = True Then
					strEmail = frm.EmailAddress
					
					strGuestEmail = GetHotelEmail
					objFolio.MailFrom = strGuestEmail
					objFolio.MailTo = strEmail
				End If
				
                objFolio.PrintCashieringFolio(mintFolioID, lngTranLogID, False, frm.EmailFolio, frm.PrintFolio, True, False, "", "", 0, True, 0)
            ElseIf mintFolioType = 2 Then
                objFolio.GroupSubFolioID = mintFolioID
                If frm.EmailFolio = True Then
                    strEmail = frm.EmailAddress

                    strGuestEmail = GetHotelEmail
                    objFolio.MailFrom = strGuestEmail
                    objFolio.MailTo = strEmail
                End If

                objFolio.PrintGroupCashieringFolio(mintFolioID, lngTranLogID, frm.EmailFolio, frm.PrintFolio, True, False, "", "", True)
            ElseIf mintFolioType = 3 Then
                ' Folio type 3 is printed through the same routine as reservation folios, but with
                ' True as the third argument, and no sub-folio ID is set first.
                objFolio.PrintCashieringFolio(mintFolioID, lngTranLogID, True, frm.EmailFolio, frm.PrintFolio, True, False, "", "", 0, True, 0)
            End If
	
			' The folio object is closed only on this path. A Cancel from the dialog leaves it
			' untouched.
			objFolio.Close()
		End If
		
	End Sub
	
	Public Sub SaveTransLog()
		' Writes the form's dsTransLog dataset back through the cashiering layer.
		Cashiering.UpdateSubFolio(dsTransLog, "")
		
	End Sub
	
	Public Sub DeductTax()
        Dim objVatExempt As BelroVan.Business.VatPostExemptions = New BelroVan.Business.VatPostExemptions
        ' The VAT exemptions are posted first and the form is then reloaded so that the changed
        ' amounts show in the grid.
        objVatExempt.Post(mintFolioID)
        LoadFormData(mintFolioID, mintFolioType, "")
    End Sub
	
	Public Sub MexTax(Optional mexService As IMexTaxService = Nothing)
	End Sub
	
End Class
