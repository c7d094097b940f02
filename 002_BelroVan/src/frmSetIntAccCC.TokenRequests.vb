' Rewrites stored credit-card numbers from a data table. Each number either goes to the card
' processor to be tokenized or detokenized, or is replaced by a stored value that needs no
' processor call. MultiTokenize and MultiTokenize25 walk the rows, decrypt or trim each number,
' choose its outcome, and collect future-transaction cards into batches of up to 50 or 25. A batch
' of one goes to GetSingleToken and larger batches go to GetMultiTokens or GetMultiTokens25. Those
' methods clear and fill the shared Globals.CC_Interface, call ProcessCC and parse its reply.
' Results are saved through CreditCard.UpdateCCAuthToken: the processor's value on success, or a
' number masked to its last four digits on failure.
Option Compare Text

Imports System.Data
Imports BelroVan.Business
Imports BelroVan.Business.Globals

Partial Public Class frmSetIntAccCC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles each row of dtDB once and advances prgTokenize one step per row. mblnTokenized sets
    ''' the direction: False sends cards that are not yet tokens, and True sends cards that already
    ''' are tokens. blnBackToDefault makes encrypted numbers go through DecryptOldData and turns on
    ''' the re-save branches further down. Future-transaction cards are sent in batches of up to 50.
    ''' </summary>
    Private Sub MultiTokenize(ByRef dtDB As DataTable, ByRef prgTokenize As ProgressBar, blnBackToDefault As Boolean, mblnTokenized As Boolean)
        Dim intCCType As Integer
        Dim rowTokenize As DataRow
        Dim strNewMaskNum As String
        ' intRowCount is compared with intTotalRows so that the last row can flush a partial batch
        ' without waiting for the loop to end.
        Dim intRowCount As Integer = 0
        Dim intTotalRows As Integer = dtDB.Rows.Count
        Dim listCCs As New List(Of CCEntity)

        For Each rowTokenize In dtDB.Rows
            Dim entityCC As CCEntity

            intRowCount += 1

            ' Values shorter than 24 characters are taken as plain text and only trimmed. Longer
            ' values are decrypted: with DecryptOldData in back-to-default mode, and with
            ' DecryptData otherwise.
            If Len(CStr(rowTokenize.Item("CCNum"))) < 24 Then
                strNewMaskNum = Trim(rowTokenize.Item("CCNum"))
            Else
                If blnBackToDefault Then
                    strNewMaskNum = Crypto2011.DecryptOldData(rowTokenize.Item("CCNum"))
                Else
                    strNewMaskNum = Crypto2011.DecryptData(rowTokenize.Item("CCNum"))
                End If
            End If

            ' An empty number skips all processing for the row, but the progress bar still
            ' advances.
            If strNewMaskNum <> "" Then
                ' intCCType is declared outside the loop and passed to IsValidCard. The value it
                ' holds afterwards is stored as the entity's CardType.
                If CreditCard.IsValidCard(strNewMaskNum, intCCType) Then
                    Dim blnCardAlreadyTokenized As Boolean = CreditCard.IsToken(strNewMaskNum)
                    ' The row is sent only when the card's state matches the mode. For example,
                    ' with mblnTokenized False, a plain card number is sent, while a number that
                    ' is already a token falls to the Else branch below.
                    If (Not mblnTokenized AndAlso Not blnCardAlreadyTokenized) OrElse (mblnTokenized AndAlso blnCardAlreadyTokenized) Then
                        ' Only rows flagged as future transactions reach the processor. Other
                        ' matching rows are masked right away instead.
                        If CBool(rowTokenize.Item("IsFutureTransaction")) Then
                            entityCC = New CCEntity
                            entityCC.CCAuthID = rowTokenize.Item("CCAuthID")
                            entityCC.CCNum = strNewMaskNum
                            entityCC.CCExp = rowTokenize.Item("ExpDate")
                            ' The optional link IDs and the name are copied only when they are not
                            ' DBNull. GetSingleToken later picks the first ID that is greater than
                            ' zero.
                            If Not IsDBNull(rowTokenize.Item("ResSubFolioID")) Then
                                entityCC.ResSubFolioID = rowTokenize.Item("ResSubFolioID")
                            End If
                            If Not IsDBNull(rowTokenize.Item("GroupSubFolioID")) Then
                                entityCC.GroupSubFolioID = rowTokenize.Item("GroupSubFolioID")
                            End If
                            If Not IsDBNull(rowTokenize.Item("CashTransLogID")) Then
                                entityCC.CashTransLogID = rowTokenize.Item("CashTransLogID")
                            End If
                            entityCC.CardType = intCCType
                            If Not IsDBNull(rowTokenize.Item("NameOnCard")) Then
                                entityCC.NameOnCard = rowTokenize.Item("NameOnCard")
                            End If
                            listCCs.Add(entityCC)
                            ' A batch is flushed when it reaches 50 cards or on the final row. For
                            ' example, 120 eligible rows are sent as 50, 50 and 20.
                            If listCCs.Count = 50 OrElse intRowCount = intTotalRows Then
                                ' A lone card goes through GetSingleToken, which sends its folio
                                ' or cash-log link, its name and its type. The batch path sends
                                ' none of these.
                                If listCCs.Count = 1 Then
                                    GetSingleToken(listCCs(0))
                                Else
                                    GetMultiTokens(listCCs)
                                End If
                                ' Clearing the list means the check after the loop only sees cards
                                ' that have not been sent yet.
                                listCCs.Clear()
                            End If
                        Else
                            ' A non-future card is saved masked, with no processor call and with
                            ' empty token fields. For example, a 16-character number becomes
                            ' twelve X characters followed by its last four digits.
                            CreditCard.UpdateCCAuthToken(rowTokenize.Item("CCAuthID"), Crypto2011.EncryptData(StrDup(Len(strNewMaskNum) - 4, "X") & Strings.Right(strNewMaskNum, 4)), "", "", CreditCard.CCType.Unknown, "", "", "")
                        End If
                    Else
                        ' The card's state does not match the mode. Only in back-to-default mode
                        ' is the decrypted number re-encrypted with EncryptData and saved;
                        ' otherwise the row is left as it is.
                        If blnBackToDefault Then
                            CreditCard.UpdateCCAuthToken(rowTokenize.Item("CCAuthID"), Crypto2011.EncryptData(strNewMaskNum), "", "", CreditCard.CCType.Unknown, "", "", "")
                        End If
                    End If
                Else
                    ' The number failed IsValidCard. Back-to-default mode re-saves it with
                    ' EncryptData only when it begins with "XXXX".
                    If blnBackToDefault Then
                        If strNewMaskNum <> "" AndAlso Strings.Left(strNewMaskNum, 4) = "XXXX" Then
                            CreditCard.UpdateCCAuthToken(rowTokenize.Item("CCAuthID"), Crypto2011.EncryptData(strNewMaskNum), "", "", CreditCard.CCType.Unknown, "", "", "")
                        End If
                    End If
                End If
            End If

            ' Application.DoEvents runs on every tenth progress value and processes pending window
            ' messages, so the form keeps repainting during a long run.
            prgTokenize.PerformStep()
            prgTokenize.Refresh()
            If prgTokenize.Value Mod 10 = 0 Then
                Me.Refresh()
                Application.DoEvents()
            End If
        Next

        ' Sends the cards collected after the last flush, for example when the final rows were not
        ' eligible and the last-row check never fired.
        If listCCs.Count = 1 Then
            GetSingleToken(listCCs(0))
        ElseIf listCCs.Count > 1 Then
            GetMultiTokens(listCCs)
        End If
    End Sub

    ''' <summary>
    ''' Handles rows exactly like MultiTokenize, except that batches hold at most 25 cards and
    ''' larger batches go to GetMultiTokens25. A change to the row handling in one method also needs
    ''' to be made in the other.
    ''' </summary>
    Private Sub MultiTokenize25(ByRef dtDB As DataTable, ByRef prgTokenize As ProgressBar, blnBackToDefault As Boolean, mblnTokenized As Boolean)
        Dim intCCType As Integer
        Dim rowTokenize As DataRow
        Dim strNewMaskNum As String
        Dim intRowCount As Integer = 0
        Dim intTotalRows As Integer = dtDB.Rows.Count
        Dim listCCs As New List(Of CCEntity)

        For Each rowTokenize In dtDB.Rows
            Dim entityCC As CCEntity

            intRowCount += 1

            If Len(CStr(rowTokenize.Item("CCNum"))) < 24 Then
                strNewMaskNum = Trim(rowTokenize.Item("CCNum"))
            Else
                If blnBackToDefault Then
                    strNewMaskNum = Crypto2011.DecryptOldData(rowTokenize.Item("CCNum"))
                Else
                    strNewMaskNum = Crypto2011.DecryptData(rowTokenize.Item("CCNum"))
                End If
            End If

            If strNewMaskNum <> "" Then
                If CreditCard.IsValidCard(strNewMaskNum, intCCType) Then
                    Dim blnCardAlreadyTokenized As Boolean = CreditCard.IsToken(strNewMaskNum)
                    If (Not mblnTokenized AndAlso Not blnCardAlreadyTokenized) OrElse (mblnTokenized AndAlso blnCardAlreadyTokenized) Then
                        If CBool(rowTokenize.Item("IsFutureTransaction")) Then
                            entityCC = New CCEntity
                            entityCC.CCAuthID = rowTokenize.Item("CCAuthID")
                            entityCC.CCNum = strNewMaskNum
                            entityCC.CCExp = rowTokenize.Item("ExpDate")
                            If Not IsDBNull(rowTokenize.Item("ResSubFolioID")) Then
                                entityCC.ResSubFolioID = rowTokenize.Item("ResSubFolioID")
                            End If
                            If Not IsDBNull(rowTokenize.Item("GroupSubFolioID")) Then
                                entityCC.GroupSubFolioID = rowTokenize.Item("GroupSubFolioID")
                            End If
                            If Not IsDBNull(rowTokenize.Item("CashTransLogID")) Then
                                entityCC.CashTransLogID = rowTokenize.Item("CashTransLogID")
                            End If
                            entityCC.CardType = intCCType
                            If Not IsDBNull(rowTokenize.Item("NameOnCard")) Then
                                entityCC.NameOnCard = rowTokenize.Item("NameOnCard")
                            End If
                            listCCs.Add(entityCC)
                            ' With 60 eligible rows, batches of 25, 25 and 10 are sent. The last
                            ' one goes when intRowCount reaches intTotalRows.
                            If listCCs.Count = 25 OrElse intRowCount = intTotalRows Then
                                If listCCs.Count = 1 Then
                                    GetSingleToken(listCCs(0))
                                Else
                                    GetMultiTokens25(listCCs)
                                End If
                                listCCs.Clear()
                            End If
                        Else
                            CreditCard.UpdateCCAuthToken(rowTokenize.Item("CCAuthID"), Crypto2011.EncryptData(StrDup(Len(strNewMaskNum) - 4, "X") & Strings.Right(strNewMaskNum, 4)), "", "", CreditCard.CCType.Unknown, "", "", "")
                        End If
                    Else
                        If blnBackToDefault Then
                            CreditCard.UpdateCCAuthToken(rowTokenize.Item("CCAuthID"), Crypto2011.EncryptData(strNewMaskNum), "", "", CreditCard.CCType.Unknown, "", "", "")
                        End If
                    End If
                Else
                    If blnBackToDefault Then
                        If strNewMaskNum <> "" AndAlso Strings.Left(strNewMaskNum, 4) = "XXXX" Then
                            CreditCard.UpdateCCAuthToken(rowTokenize.Item("CCAuthID"), Crypto2011.EncryptData(strNewMaskNum), "", "", CreditCard.CCType.Unknown, "", "", "")
                        End If
                    End If
                End If
            End If

            prgTokenize.PerformStep()
            prgTokenize.Refresh()
            If prgTokenize.Value Mod 10 = 0 Then
                Me.Refresh()
                Application.DoEvents()
            End If
        Next

        If listCCs.Count = 1 Then
            GetSingleToken(listCCs(0))
        ElseIf listCCs.Count > 1 Then
            GetMultiTokens25(listCCs)
        End If
    End Sub

    ''' <summary>
    ''' Sends one card to the processor with the GetTokenCC function at high priority and saves the
    ''' outcome. The three ID locals stay at zero unless their branch is chosen, and the failure
    ''' logging relies on that to decide which reservation or group to look up.
    ''' </summary>
    Private Sub GetSingleToken(entityCC As CCEntity)
        Dim intResSubFolioID As Integer = 0
        Dim intGroupSubFolioID As Integer = 0
        Dim intCashTransID As Integer = 0
        Globals.CC_Interface.CC_Clear()
        ' The link IDs are checked in order: reservation folio, then group folio, then cash log.
        ' For example, ResSubFolioID 0 and GroupSubFolioID 42 give CC_AuthCodeID "42" and program
        ' code "2". When all three are zero, neither field is set here.
        If entityCC.ResSubFolioID > 0 Then
            intResSubFolioID = entityCC.ResSubFolioID
            Globals.CC_Interface.CC_AuthCodeID = intResSubFolioID.ToString
            Globals.CC_Interface.CCD_SpecialProgCode = "1"
        ElseIf entityCC.GroupSubFolioID > 0 Then
            intGroupSubFolioID = entityCC.GroupSubFolioID
            Globals.CC_Interface.CC_AuthCodeID = intGroupSubFolioID.ToString
            Globals.CC_Interface.CCD_SpecialProgCode = "2"
        ElseIf entityCC.CashTransLogID > 0 Then
            intCashTransID = entityCC.CashTransLogID
            Globals.CC_Interface.CC_AuthCodeID = intCashTransID.ToString
            Globals.CC_Interface.CCD_SpecialProgCode = "3"
        End If
        ' The card number is set with argument False. GetMultiTokens uses True when it sets a
        ' comma-joined list.
        Globals.CC_Interface.CC_CardNum(False) = entityCC.CCNum
        Globals.CC_Interface.CC_Exp = entityCC.CCExp
        Globals.CC_Interface.CCD_NameOnCard = entityCC.NameOnCard
        Globals.CC_Interface.CCD_CardType = CStr(entityCC.CardType)
        Globals.CC_Interface.CCD_MLTranID = CStr(entityCC.CCAuthID)
        Globals.CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
        Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName
        ' Each request takes a fresh sequence number from GetNextTransSeqNum.
        Globals.CC_Interface.CCD_TransID = CreditCard.GetNextTransSeqNum(1).ToString
        ' Elavon and ElavonM7 set only the date. Non-hybrid TLINK also sets the lane, then the MAC
        ' found from that lane, so the lane must be set first. Ingenico, and any setup where
        ' IsHybrid is true (including hybrid TLINK), uses the OTA-format date and the ML lane.
        ' Other processors set none of these fields.
        If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon OrElse CreditCard.CCProcessorType() = CreditCard.CCProcessor.ElavonM7 Then
            Globals.CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Utility.ServerTimeStamp)
        ElseIf CreditCard.CCProcessorType() = CreditCard.CCProcessor.TLINK AndAlso Not CreditCard.IsHybrid() Then
            Globals.CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Utility.ServerTimeStamp)
            Globals.CC_Interface.CCD_TL_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, True)
            Globals.CC_Interface.CCD_ClientMAC = CreditCard.GetCLientMACByLane(Globals.CC_Interface.CCD_TL_Lane)
        ElseIf CreditCard.CCProcessorType() = CreditCard.CCProcessor.Ingenico OrElse CreditCard.IsHybrid() Then
            Globals.CC_Interface.CCD_TransDate = VM_Xml.VB2OTADate(Utility.ServerTimeStamp)
            Globals.CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
        End If
        ' If ProcessCC returns False, the card goes to the final Else, where it is logged and
        ' masked.
        If Globals.CC_Interface.ProcessCC(enFNCodesToCLI.GetTokenCC, True, enQuePrio.High, 180000) Then
            ' Only replies that begin with "AA" are parsed. Any other reply takes the logging and
            ' masking path.
            If Mid(Globals.CC_Interface.CC_RawData, 1, 2) = "AA" Then
                Dim NewMaskCCNum As String = ""
                Dim TokenRaw As String = ""
                Dim arrResponse() As String

                ' The fields start at character 10 (Mid counts from 1) and are separated by
                ' backticks. Field 0 is the new masked number and field 1 is the token. A field
                ' that is missing stays an empty string.
                arrResponse = Mid(Globals.CC_Interface.CC_RawData, 10).Split("`")
                If UBound(arrResponse) >= 0 Then
                    NewMaskCCNum = arrResponse(0)
                End If
                If UBound(arrResponse) >= 1 Then
                    TokenRaw = arrResponse(1)
                End If

                Dim PurchAuth As Integer = entityCC.CCAuthID
                ' Characters 4 to 8 must read "TOKEN". An "AA" reply without that marker saves
                ' nothing and logs nothing for this card.
                If Mid(Globals.CC_Interface.CC_RawData, 4, 5) = "TOKEN" Then
                    If NewMaskCCNum <> "" AndAlso TokenRaw <> "" Then
                        If UBound(arrResponse) >= 7 Then
                            ' The eighth field (index 7) gives the row ID to update; the "0"
                            ' prefix turns an empty field into 0. If the reply has fewer fields,
                            ' PurchAuth keeps the card's CCAuthID.
                            PurchAuth = CInt("0" & arrResponse(7))
                        End If
                        CreditCard.UpdateCCAuthToken(PurchAuth, Crypto2011.EncryptData(NewMaskCCNum), TokenRaw, "", CreditCard.CCType.Unknown, "", "", "")
                    Else
                        ' Both fields are needed. If either one is empty, the card is logged with
                        ' its ResID or GroupID looked up from its folio link; cash-log cards get
                        ' no extra ID. The number goes through MaskCCNum before it is logged. It
                        ' is then saved masked to its last four digits, so StrDup needs a number
                        ' of at least four characters.
                        Dim intResID As Integer = 0
                        Dim intGroupID As Integer = 0
                        Dim strLogEntry As String = ""
                        If intResSubFolioID > 0 Then
                            intResID = Reservation.GetResIDFromResSubFolioID(intResSubFolioID)
                            strLogEntry = String.Concat(" ResID: ", intResID.ToString)
                        ElseIf intGroupSubFolioID > 0 Then
                            intGroupID = Reservation.GetGroupIDFromGroupSubFolioID(intGroupSubFolioID)
                            strLogEntry = String.Concat(" GroupID: ", intGroupID.ToString)
                        End If
                        Log(String.Concat("Failed to [De]Tokenize CCAuthID: ", CStr(entityCC.CCAuthID), " CCNum: ", MaskCCNum(entityCC.CCNum), strLogEntry))
                        CreditCard.UpdateCCAuthToken(entityCC.CCAuthID, Crypto2011.EncryptData(StrDup(Len(entityCC.CCNum) - 4, "X") & Strings.Right(entityCC.CCNum, 4)), "", "", CreditCard.CCType.Unknown, "", "", "")
                    End If
                End If
            Else
                ' A reply that does not start with "AA" gets the same logging and masked save.
                Dim intResID As Integer = 0
                Dim intGroupID As Integer = 0
                Dim strLogEntry As String = ""
                If intResSubFolioID > 0 Then
                    intResID = Reservation.GetResIDFromResSubFolioID(intResSubFolioID)
                    strLogEntry = String.Concat(" ResID: ", intResID.ToString)
                ElseIf intGroupSubFolioID > 0 Then
                    intGroupID = Reservation.GetGroupIDFromGroupSubFolioID(intGroupSubFolioID)
                    strLogEntry = String.Concat(" GroupID: ", intGroupID.ToString)
                End If
                Log(String.Concat("Failed to [De]Tokenize CCAuthID: ", CStr(entityCC.CCAuthID), " CCNum: ", MaskCCNum(entityCC.CCNum), strLogEntry))
                CreditCard.UpdateCCAuthToken(entityCC.CCAuthID, Crypto2011.EncryptData(StrDup(Len(entityCC.CCNum) - 4, "X") & Strings.Right(entityCC.CCNum, 4)), "", "", CreditCard.CCType.Unknown, "", "", "")
            End If
        Else
            ' A failed ProcessCC call gets the same logging and masked save.
            Dim intResID As Integer = 0
            Dim intGroupID As Integer = 0
            Dim strLogEntry As String = ""
            If intResSubFolioID > 0 Then
                intResID = Reservation.GetResIDFromResSubFolioID(intResSubFolioID)
                strLogEntry = String.Concat(" ResID: ", intResID.ToString)
            ElseIf intGroupSubFolioID > 0 Then
                intGroupID = Reservation.GetGroupIDFromGroupSubFolioID(intGroupSubFolioID)
                strLogEntry = String.Concat(" GroupID: ", intGroupID.ToString)
            End If
            Log(String.Concat("Failed to [De]Tokenize CCAuthID: ", CStr(entityCC.CCAuthID), " CCNum: ", MaskCCNum(entityCC.CCNum), strLogEntry))
            CreditCard.UpdateCCAuthToken(entityCC.CCAuthID, Crypto2011.EncryptData(StrDup(Len(entityCC.CCNum) - 4, "X") & Strings.Right(entityCC.CCNum, 4)), "", "", CreditCard.CCType.Unknown, "", "", "")
        End If
    End Sub

    ''' <summary>
    ''' Sends every card in the list as a single request. No link ID, name or card type is sent;
    ''' those fields are set to "0", empty or 0. Numbers and expiry dates are comma-joined in list
    ''' order, and the reply is matched to cards by position in that same order.
    ''' </summary>
    Private Sub GetMultiTokens(ByRef ccEntities As List(Of CCEntity))
        Dim entityCC As CCEntity
        Dim strCards As String = ""
        Dim strExps As String = ""
        Dim idx As Integer
        For idx = 0 To ccEntities.Count - 1
            entityCC = ccEntities.Item(idx)
            ' IIf adds a comma before every item except the first. For example, three cards give
            ' "n1,n2,n3".
            strCards += IIf(strCards.Length = 0, "", ",") + entityCC.CCNum
            strExps += IIf(strExps.Length = 0, "", ",") + entityCC.CCExp
        Next
        Globals.CC_Interface.CC_Clear()
        Globals.CC_Interface.CC_AuthCodeID = "0"
        Globals.CC_Interface.CCD_SpecialProgCode = "0"
        Globals.CC_Interface.CC_CardNum(True) = strCards
        Globals.CC_Interface.CC_Exp = strExps
        Globals.CC_Interface.CCD_TransID = CreditCard.GetNextTransSeqNum(1).ToString
        Globals.CC_Interface.CCD_NameOnCard = ""
        Globals.CC_Interface.CCD_CardType = CStr(0)
        Globals.CC_Interface.CCD_MLTranID = CStr(0)
        Globals.CC_Interface.CCD_ClientID = VM_EmpLogIn.EmpLogIn
        Globals.CC_Interface.CCD_WorkStation = System.Environment.MachineName
        If CreditCard.CCProcessorType() = CreditCard.CCProcessor.Elavon OrElse CreditCard.CCProcessorType() = CreditCard.CCProcessor.ElavonM7 Then
            Globals.CC_Interface.CCD_TransDate = CreditCard.VB2EVDate(Utility.ServerTimeStamp)
        ElseIf CreditCard.CCProcessorType() = CreditCard.CCProcessor.TLINK AndAlso Not CreditCard.IsHybrid() Then
            Globals.CC_Interface.CCD_TransDate = CreditCard.VB2TLDate(Utility.ServerTimeStamp)
            Globals.CC_Interface.CCD_TL_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, True)
            Globals.CC_Interface.CCD_ClientMAC = CreditCard.GetCLientMACByLane(Globals.CC_Interface.CCD_TL_Lane)
        ElseIf CreditCard.CCProcessorType() = CreditCard.CCProcessor.Ingenico OrElse CreditCard.IsHybrid() Then
            Globals.CC_Interface.CCD_TransDate = VM_Xml.VB2OTADate(Utility.ServerTimeStamp)
            Globals.CC_Interface.CCD_ML_Lane = CreditCard.GetCCLaneByWorkStation(Globals.CC_Interface.CCD_WorkStation, True, False)
        End If
        If Globals.CC_Interface.ProcessCC(enFNCodesToCLI.GetTokenCC, True, enQuePrio.High, 180000) Then
            If Mid(Globals.CC_Interface.CC_RawData, 1, 2) = "AA" Then
                Dim TokenRaw As String = ""
                Dim arrResponse(), arrTokens() As String

                ' Field 0 holds comma-separated results, one for each card in batch order. The
                ' single token string in field 1 is saved for every card in the batch.
                arrResponse = Mid(Globals.CC_Interface.CC_RawData, 10).Split("`")
                If UBound(arrResponse) >= 0 Then arrTokens = arrResponse(0).Split(",")
                If UBound(arrResponse) >= 1 Then TokenRaw = arrResponse(1)

                If Mid(Globals.CC_Interface.CC_RawData, 4, 5) = "TOKEN" Then
                    For idx = 0 To ccEntities.Count - 1
                        entityCC = ccEntities.Item(idx)
                        ' A card succeeds only when the reply has an entry at its position, that
                        ' entry is not empty and it passes IsValidCard. Continue For then skips
                        ' the failure lines. If the reply list is shorter than the batch, the
                        ' remaining cards fail.
                        If idx <= UBound(arrTokens) AndAlso Not IsNothing(arrTokens(idx)) AndAlso arrTokens(idx) <> "" Then
                            Dim intCCType As Integer
                            If CreditCard.IsValidCard(arrTokens(idx), intCCType) Then
                                CreditCard.UpdateCCAuthToken(entityCC.CCAuthID, Crypto2011.EncryptData(arrTokens(idx)), TokenRaw, "", CreditCard.CCType.Unknown, "", "", "")
                                Continue For
                            End If
                        End If
                        ' This card had no usable result, so it is logged and saved masked to its
                        ' last four digits.
                        Log(String.Concat("Failed to [De]Tokenize CCAuthID: ", CStr(entityCC.CCAuthID), " CCNum: ", MaskCCNum(entityCC.CCNum)))
                        CreditCard.UpdateCCAuthToken(entityCC.CCAuthID, Crypto2011.EncryptData(StrDup(Len(entityCC.CCNum) - 4, "X") & Strings.Right(entityCC.CCNum, 4)), "", "", CreditCard.CCType.Unknown, "", "", "")
                    Next
                End If
            Else
                ' The reply does not start with "AA", so every card in the batch is logged and
                ' masked.
                For Each entityCC In ccEntities
                    Log(String.Concat("Failed to [De]Tokenize CCAuthID: ", CStr(entityCC.CCAuthID), " CCNum: ", MaskCCNum(entityCC.CCNum)))
                    CreditCard.UpdateCCAuthToken(entityCC.CCAuthID, Crypto2011.EncryptData(StrDup(Len(entityCC.CCNum) - 4, "X") & Strings.Right(entityCC.CCNum, 4)), "", "", CreditCard.CCType.Unknown, "", "", "")
                Next
            End If
        Else
            ' ProcessCC failed, so every card in the batch is logged and masked.
            For Each entityCC In ccEntities
                Log(String.Concat("Failed to [De]Tokenize CCAuthID: ", CStr(entityCC.CCAuthID), " CCNum: ", MaskCCNum(entityCC.CCNum)))
                CreditCard.UpdateCCAuthToken(entityCC.CCAuthID, Crypto2011.EncryptData(StrDup(Len(entityCC.CCNum) - 4, "X") & Strings.Right(entityCC.CCNum, 4)), "", "", CreditCard.CCType.Unknown, "", "", "")
            Next
        End If
    End Sub

End Class
