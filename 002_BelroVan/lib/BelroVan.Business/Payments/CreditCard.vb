Imports System.Data.SqlClient
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts

''' <summary>
''' The card authorizations of the folios and the settings of the card processor. An
''' authorization is a CCAuth row (the card, encrypted, and what it belongs to: a guest folio,
''' group folio, house account or cash posting); each amount asked of the processor is a CCAuthDtl
''' row. The processor in use is the DeviceInterface_CC row with is_used set; its lanes (the pin
''' pads of the workstations) are the CCLane rows. Only the card interface (CC_Interface, through
''' the device server) talks to the processor: a request that cannot reach it is not approved.
''' </summary>
Partial Public Module CreditCard

#Region "Processor settings"

    ''' <summary>
    ''' True when the licence grants the card processor interface (LicenseKey.CC), or its
    ''' tokenize-only form (TokenizeOnly), with which the screens tokenize cards but send no
    ''' payment to the processor. Only a verified product key switches either on; without a key
    ''' it is off.
    ''' </summary>
    Public Function IsCCLicensed() As Boolean
        Return LicenseKey.CC OrElse LicenseKey.TokenizeOnly
    End Function

    ''' <summary>The processor settings in use (the DeviceInterface_CC row with is_used set).</summary>
    Public Function GetCCParms() As DataTable
        Return QueryDT("SELECT * FROM DeviceInterface_CC WHERE is_used = 1 ORDER BY INTID", "DeviceInterface_CC")
    End Function

    ''' <summary>The processor in use; 0 when none is set up.</summary>
    Public Function CCProcessorType() As CCProcessor
        Return CType(ScalarInt("SELECT TOP 1 INTID FROM DeviceInterface_CC WHERE is_used = 1 ORDER BY INTID"), CCProcessor)
    End Function

    ''' <summary>True when the card interface is licensed and a processor is set up to be used.</summary>
    Public Function IsCCActive() As Boolean
        Return IsCCLicensed() AndAlso CInt(CCProcessorType()) <> 0
    End Function

    ''' <summary>True when the processor in use runs in hybrid mode (pin pad lanes for every kind of card).</summary>
    Public Function IsHybrid() As Boolean
        Dim o As Object = Scalar("SELECT TOP 1 IsHybrid FROM DeviceInterface_CC WHERE is_used = 1 ORDER BY INTID")
        Return o IsNot Nothing AndAlso CBool(o)
    End Function

    ''' <summary>True while the stored card numbers are still being changed into tokens.</summary>
    Public Function GetTokenFlag() As Boolean
        Dim o As Object = Scalar("SELECT TOP 1 TokenFlag FROM DeviceInterface_CC WHERE is_used = 1 ORDER BY INTID")
        Return o IsNot Nothing AndAlso CBool(o)
    End Function

    ''' <summary>
    ''' The next number of a transaction sequence (CCTransSeq), starting at 1. The number is
    ''' taken and stored in one step, so two workstations never get the same one.
    ''' </summary>
    Public Function GetNextTransSeqNum(ByVal iSeqType As Integer) As Long
        SyncLock BelroVan.Data.DataGlobals.SQLServer
            If FrontOfficeDb.Exec("UPDATE CCTransSeq SET SeqNum = SeqNum + 1 WHERE SeqType = @Type", P("@Type", iSeqType)) = 0 Then
                FrontOfficeDb.Exec("INSERT INTO CCTransSeq (SeqType, SeqNum) VALUES (@Type, 1)", P("@Type", iSeqType))
            End If
            Return CLng(Scalar("SELECT SeqNum FROM CCTransSeq WHERE SeqType = @Type", P("@Type", iSeqType)))
        End SyncLock
    End Function

    ''' <summary>A date and time as the TransactionLink lane reads it: yyyyMMddHHmmss.</summary>
    Public Function VB2TLDate(ByVal dDate As Date) As String
        Return dDate.ToString("yyyyMMddHHmmss", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>A date and time as the EMV (Elavon) lane reads it: MMddyyyy HHmmss.</summary>
    Public Function VB2EVDate(ByVal dDate As Date) As String
        Return dDate.ToString("MMddyyyy HHmmss", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Sets or clears the flag that stored card numbers are being changed into tokens.</summary>
    Public Sub SetTokenFlag(ByVal bOn As Boolean)
        FrontOfficeDb.Exec("UPDATE DeviceInterface_CC SET TokenFlag = @On WHERE is_used = 1", P("@On", bOn))
    End Sub

    ''' <summary>The name of the processor in use (its acnt_type), which the card interface is told; "" when none.</summary>
    Public Function GetCCType() As String
        Return ScalarStr("SELECT TOP 1 ISNULL(acnt_type, '') FROM DeviceInterface_CC WHERE is_used = 1 ORDER BY INTID")
    End Function

#End Region

#Region "Lanes"

    ''' <summary>
    ''' The lanes (iCCLaneID 0: all of them; bActiveOnly: the active ones), in the column order the
    ''' lane screens read: ID, TL lane, ML lane, MAC, signature capture, pin pad, active, IP
    ''' address, IP port, then the workstation and the default flag.
    ''' </summary>
    Public Function GetCCLane(ByVal iCCLaneID As Integer, ByVal bActiveOnly As Boolean) As DataTable
        Dim sSQL As String = "SELECT CCLaneID, TL_Lane, ML_Lane, ClientMAC, SigCapture, PinPadID, Active, TL_IP_Address, TL_IP_Port, WorkStation, IsDefault FROM CCLane WHERE (@ID = 0 OR CCLaneID = @ID)"
        If bActiveOnly Then sSQL &= " AND Active = 1"
        Return QueryDT(sSQL & " ORDER BY CCLaneID", "CCLane", P("@ID", iCCLaneID))
    End Function

    ''' <summary>The lane of a workstation; 0 when it has none.</summary>
    Public Function GetCCLaneIDByWorkStation(ByVal sWorkStation As String) As Integer
        Return ScalarInt("SELECT TOP 1 CCLaneID FROM CCLane WHERE WorkStation = @WS ORDER BY CCLaneID", P("@WS", sWorkStation))
    End Function

    ''' <summary>
    ''' The lane name a workstation sends on: the TransactionLink lane (bTL) or the MerchantLink
    ''' lane. With bUseDefault, a workstation that has no lane of its own uses the default lane.
    ''' "" when there is none.
    ''' </summary>
    Public Function GetCCLaneByWorkStation(ByVal sWorkStation As String, Optional ByVal bUseDefault As Boolean = True, Optional ByVal bTL As Boolean = True) As String
        Dim sCol As String = If(bTL, "TL_Lane", "ML_Lane")
        Dim s As String = ScalarStr("SELECT TOP 1 " & sCol & " FROM CCLane WHERE WorkStation = @WS ORDER BY CCLaneID", P("@WS", sWorkStation))
        If s = "" AndAlso bUseDefault Then s = ScalarStr("SELECT TOP 1 " & sCol & " FROM CCLane WHERE IsDefault = 1 ORDER BY CCLaneID")
        Return s
    End Function

    ''' <summary>The MAC address of the client that serves a TransactionLink lane.</summary>
    Public Function GetCLientMACByLane(ByVal sLane As String) As String
        Return ScalarStr("SELECT TOP 1 ClientMAC FROM CCLane WHERE TL_Lane = @Lane ORDER BY CCLaneID", P("@Lane", sLane))
    End Function

    ''' <summary>Gives a workstation the lane iCCLaneID (a workstation has one lane at most).</summary>
    Public Sub SetCCLaneForWorkStation(ByVal sWorkStation As String, ByVal iCCLaneID As Integer)
        FrontOfficeDb.Exec("UPDATE CCLane SET WorkStation = NULL WHERE WorkStation = @WS", P("@WS", sWorkStation))
        FrontOfficeDb.Exec("UPDATE CCLane SET WorkStation = @WS WHERE CCLaneID = @ID", P("@WS", sWorkStation), P("@ID", iCCLaneID))
    End Sub

#End Region

#Region "Cards"

    ''' <summary>
    ''' True when sCardNum is a card number that passes the check digit (Luhn); iCCType is set to
    ''' the card kind its first digits give (Unknown when none of the known ones).
    ''' </summary>
    Public Function IsValidCard(ByVal sCardNum As String, ByRef iCCType As Integer) As Boolean
        Dim sDigits As String = Digits(sCardNum)
        iCCType = CardTypeOf(sDigits)
        Return iCCType <> CCType.Unknown AndAlso CC_Interface.Mod10(sDigits)
    End Function

    ''' <summary>A card number without its spaces and dashes ("" for none).</summary>
    Private Function Digits(ByVal sCardNum As String) As String
        Return (sCardNum & "").Trim().Replace(" ", "").Replace("-", "")
    End Function

    Private Function CardTypeOf(ByVal sDigits As String) As Integer
        If sDigits.Length < 2 OrElse Not sDigits.All(AddressOf Char.IsDigit) Then Return CCType.Unknown
        Dim i2 As Integer = CInt(sDigits.Substring(0, 2))
        Dim i4 As Integer = If(sDigits.Length >= 4, CInt(sDigits.Substring(0, 4)), 0)
        Dim i3 As Integer = If(sDigits.Length >= 3, CInt(sDigits.Substring(0, 3)), 0)
        If sDigits(0) = "4"c AndAlso (sDigits.Length = 13 OrElse sDigits.Length = 16 OrElse sDigits.Length = 19) Then Return CCType.VISA
        If (i2 >= 51 AndAlso i2 <= 55 OrElse i4 >= 2221 AndAlso i4 <= 2720) AndAlso sDigits.Length = 16 Then Return CCType.MASTERCARD
        If (i2 = 34 OrElse i2 = 37) AndAlso sDigits.Length = 15 Then Return CCType.AMEX
        If (i4 = 6011 OrElse i2 = 65 OrElse i3 >= 644 AndAlso i3 <= 649) AndAlso sDigits.Length >= 16 Then Return CCType.DISC
        Return CCType.Unknown
    End Function

    ''' <summary>The card kind of a card number by its first digits (Unknown when none of the known ones).</summary>
    Public Function CreditCardType(Optional ByVal sCardNum As String = "") As CCType
        Return CType(CardTypeOf(Digits(sCardNum)), CCType)
    End Function

    ''' <summary>
    ''' True when s is a processor's token and not a card number: it has letters other than the
    ''' X of a masked number.
    ''' </summary>
    Public Function IsToken(ByVal s As String) As Boolean
        Dim sText As String = Digits(s)
        If sText = "" Then Return False
        Dim sUnmasked As String = sText.TrimStart("X"c, "x"c, "*"c)
        Return sUnmasked.Any(AddressOf Char.IsLetter)
    End Function

    ''' <summary>
    ''' True when the (encrypted) card number was charged before at this property. The stored
    ''' numbers are encrypted each with its own padding, so they are compared decrypted.
    ''' </summary>
    Public Function IsPreviousCharge(ByVal sEncryptedCCNum As String) As Boolean
        Dim sNum As String = Digits(Crypto2011.DecryptData(sEncryptedCCNum & ""))
        If sNum = "" Then Return False
        Dim dt As DataTable = QueryDT("SELECT DISTINCT A.CCNum FROM CCAuthDtl D JOIN CCAuth A ON A.CCAuthID = D.CCAuthID WHERE D.CCTransReqID = @Charge AND ISNULL(A.CCNum, '') <> ''",
                                      "CCAuth", P("@Charge", CInt(CCTransReq.Charge)))
        For Each dr As DataRow In dt.Rows
            If Digits(Crypto2011.DecryptData(CStr(dr("CCNum")))) = sNum Then Return True
        Next
        Return False
    End Function

#End Region

#Region "Authorizations"

    ''' <summary>
    ''' Stores a card for a folio (or a cash posting, house account or ticket) and returns the new
    ''' CCAuthID. The card number is stored encrypted (Crypto2011).
    ''' </summary>
    Public Function PostCCAuth(ByVal dDatePosted As Date, ByVal iCCTypeID As Integer, ByVal sCCNum As String, ByVal sExpDate As String,
                                      Optional ByVal sTrackOne As String = "", Optional ByVal sAuxData As String = "",
                                      Optional ByVal iCCAuthStatusID As Integer = CCAuthStatus.Pending, Optional ByVal iResSubFolioID As Integer = 0,
                                      Optional ByVal iGroupSubFolioID As Integer = 0, Optional ByVal iCashTransLogID As Integer = 0,
                                      Optional ByVal sNameOnCard As String = "", Optional ByVal bOverride As Boolean = False,
                                      Optional ByVal sDriverLicense As String = "", Optional ByVal iHouseAcctID As Integer = 0,
                                      Optional ByVal iTicketID As Integer = 0, Optional ByVal sPOSDataCode As String = "") As Integer
        Return InsertRow("INSERT INTO CCAuth (DatePosted, CreditCardTypeID, CCNum, ExpDate, TrackOne, AuxData, CCAuthStatusID, ResSubFolioID, GroupSubFolioID, " &
                         "CashTransLogID, NameOnCard, IsOverride, DriverLicense, HouseAcctID, TicketID, POSDataCode, EmployeeID) VALUES " &
                         "(@Date, @Type, @Num, @Exp, @Track, @Aux, @Status, @Res, @Grp, @Cash, @Name, @Ovr, @DL, @House, @Ticket, @ML, @Emp)",
                         P("@Date", dDatePosted), P("@Type", iCCTypeID), P("@Num", Crypto2011.EncryptData(sCCNum & "")), P("@Exp", sExpDate & ""),
                         P("@Track", sTrackOne & ""), P("@Aux", sAuxData & ""), P("@Status", iCCAuthStatusID), P("@Res", NullIfZero(iResSubFolioID)),
                         P("@Grp", NullIfZero(iGroupSubFolioID)), P("@Cash", NullIfZero(iCashTransLogID)), P("@Name", sNameOnCard & ""),
                         P("@Ovr", bOverride), P("@DL", sDriverLicense & ""), P("@House", NullIfZero(iHouseAcctID)), P("@Ticket", NullIfZero(iTicketID)),
                         P("@ML", sPOSDataCode & ""), P("@Emp", VM_EmpLogIn.EmployeeID))
    End Function

    Private Function NullIfZero(ByVal i As Integer) As Object
        If i = 0 Then Return DBNull.Value
        Return i
    End Function

    ''' <summary>
    ''' The authorizations of a guest folio, group folio, cash posting or house account (see
    ''' CCAuthScopeType), oldest first; iCCTypeID (not 0) keeps one card kind, iTicketID one ticket.
    ''' </summary>
    Public Function GetCCAuth(ByVal iID As Integer, ByVal iScope As Integer, Optional ByVal iCCTypeID As Integer = 0, Optional ByVal iTicketID As Integer = 0) As DataTable
        Dim sCol As String
        Select Case iScope
            Case CCAuthScopeType.ResSubFolio : sCol = "ResSubFolioID"
            Case CCAuthScopeType.GroupSubFolio : sCol = "GroupSubFolioID"
            Case CCAuthScopeType.CashTransLog : sCol = "CashTransLogID"
            Case Else : sCol = "HouseAcctID"
        End Select
        Dim sSQL As String = "SELECT * FROM CCAuth WHERE " & sCol & " = @ID"
        If iCCTypeID > 0 Then sSQL &= " AND CreditCardTypeID = @Type"
        If iTicketID <> 0 Then sSQL &= " AND TicketID = @Ticket"
        Return QueryDT(sSQL & " ORDER BY CCAuthID", "CCAuth", P("@ID", iID), P("@Type", iCCTypeID), P("@Ticket", iTicketID))
    End Function

    Public Function GetCCAuthByCCAuthID(ByVal iCCAuthID As Integer) As DataTable
        Return QueryDT("SELECT * FROM CCAuth WHERE CCAuthID = @ID", "CCAuth", P("@ID", iCCAuthID))
    End Function

    ''' <summary>The authorization a payment posting (CashieringTransLog row) was charged on.</summary>
    Public Function GetCCAuthByTransLogID(ByVal iTransLogID As Integer) As DataTable
        Return QueryDT("SELECT A.* FROM CCAuth A WHERE A.CashTransLogID = @ID OR A.CCAuthID IN (SELECT CCAuthID FROM CCAuthDtl WHERE TransLogID = @ID) ORDER BY A.CCAuthID",
                       "CCAuth", P("@ID", iTransLogID))
    End Function

    ''' <summary>The requests of an authorization, oldest first.</summary>
    Public Function GetCCAuthDtl(ByVal iCCAuthID As Integer) As DataTable
        Return QueryDT("SELECT * FROM CCAuthDtl WHERE CCAuthID = @ID ORDER BY CCAuthDtlID", "CCAuthDtl", P("@ID", iCCAuthID))
    End Function

    ''' <summary>
    ''' The earlier authorizations of the folio that iCurrentCCAuthID belongs to that still hold
    ''' an amount (not voided, reversed, cancelled or ended), newest first.
    ''' </summary>
    Public Function GetPrevAuths(ByVal iCurrentCCAuthID As Integer) As DataTable
        Return QueryDT("SELECT P.* FROM CCAuth P JOIN CCAuth C ON C.CCAuthID = @ID WHERE P.CCAuthID < C.CCAuthID AND " &
                       "((C.ResSubFolioID IS NOT NULL AND P.ResSubFolioID = C.ResSubFolioID) OR (C.GroupSubFolioID IS NOT NULL AND P.GroupSubFolioID = C.GroupSubFolioID) " &
                       "OR (C.HouseAcctID IS NOT NULL AND P.HouseAcctID = C.HouseAcctID)) AND P.CCAuthStatusID NOT IN (@V, @C, @R, @E) ORDER BY P.CCAuthID DESC",
                       "CCAuth", P("@ID", iCurrentCCAuthID), P("@V", CInt(CCAuthStatus.Voided)), P("@C", CInt(CCAuthStatus.Cancelled)),
                       P("@R", CInt(CCAuthStatus.Reversed)), P("@E", CInt(CCAuthStatus.Ended)))
    End Function

    ''' <summary>Writes back the changed rows of a CCAuth table.</summary>
    Public Function UpdateCCAuth(ByVal dt As DataTable) As Integer
        Return SaveTable(dt, "CCAuth", "CCAuthID")
    End Function

    ''' <summary>Sets the state of an authorization; iParentID (not 0) is the posting or authorization it went on to.</summary>
    Public Sub UpdateCCAuthStatus(ByVal iCCAuthID As Integer, ByVal eStatus As CCAuthStatus, Optional ByVal iParentID As Integer = 0, Optional ByVal bOverride As Boolean = False)
        FrontOfficeDb.Exec("UPDATE CCAuth SET CCAuthStatusID = @Status, ParentID = CASE WHEN @Parent <> 0 THEN @Parent ELSE ParentID END, " &
             "IsOverride = CASE WHEN @Ovr = 1 THEN 1 ELSE IsOverride END WHERE CCAuthID = @ID",
             P("@Status", CInt(eStatus)), P("@Parent", iParentID), P("@Ovr", If(bOverride, 1, 0)), P("@ID", iCCAuthID))
    End Sub

    ''' <summary>
    ''' Replaces the stored card of an authorization with its token or masked number (already
    ''' encrypted by the caller). An empty value, or CCType.Unknown, leaves that column as it is.
    ''' </summary>
    Public Sub UpdateCCAuthToken(ByVal iCCAuthID As Integer, ByVal sEncryptedCCNum As String, Optional ByVal sToken As String = "",
                                        Optional ByVal sExpDate As String = "", Optional ByVal iCCTypeID As Integer = CCType.Unknown,
                                        Optional ByVal sNameOnCard As String = "", Optional ByVal sAuxData As String = "", Optional ByVal sTrackOne As String = "")
        FrontOfficeDb.Exec("UPDATE CCAuth SET CCNum = @Num, Token = CASE WHEN @Token = '' THEN Token ELSE @Token END, " &
             "ExpDate = CASE WHEN @Exp = '' THEN ExpDate ELSE @Exp END, CreditCardTypeID = CASE WHEN @Type < 0 THEN CreditCardTypeID ELSE @Type END, " &
             "NameOnCard = CASE WHEN @Name = '' THEN NameOnCard ELSE @Name END, AuxData = CASE WHEN @Aux = '' THEN AuxData ELSE @Aux END, " &
             "TrackOne = CASE WHEN @Track = '' THEN TrackOne ELSE @Track END WHERE CCAuthID = @ID",
             P("@Num", sEncryptedCCNum & ""), P("@Token", sToken & ""), P("@Exp", sExpDate & ""), P("@Type", iCCTypeID), P("@Name", sNameOnCard & ""),
             P("@Aux", sAuxData & ""), P("@Track", sTrackOne & ""), P("@ID", iCCAuthID))
    End Sub

    ''' <summary>
    ''' Records a request of an authorization (what it asks, the amount to hold and the amount
    ''' charged, the answer's response and approval codes when known) and returns the new
    ''' CCAuthDtlID. bOffline marks a request that was not sent to the processor.
    ''' </summary>
    Public Function PostCCAuthDtl(ByVal iCCAuthID As Integer, ByVal iCCTransReqID As Integer, ByVal decAuthAmount As Decimal, ByVal decChargeAmount As Decimal,
                                         ByVal sResponseCode As String, ByVal sAuthCode As String, Optional ByVal iDuration As Integer = 0, Optional ByVal bOffline As Boolean = False) As Integer
        Return InsertRow("INSERT INTO CCAuthDtl (CCAuthID, CCTransReqID, AuthAmount, ChargeAmount, ResponseCode, AuthCode, Duration, Offline, DatePosted, EmployeeID) " &
                         "VALUES (@Auth, @Req, @Amt, @Chg, @Resp, @Code, @Dur, @Off, @Date, @Emp)",
                         P("@Auth", iCCAuthID), P("@Req", iCCTransReqID), P("@Amt", decAuthAmount), P("@Chg", decChargeAmount), P("@Resp", sResponseCode & ""),
                         P("@Code", sAuthCode & ""), P("@Dur", iDuration), P("@Off", bOffline), P("@Date", Utility.ServerTimeStamp()), P("@Emp", VM_EmpLogIn.EmployeeID))
    End Function

    ''' <summary>
    ''' Records the answer to a request: its response code, approval code (a voice authorization
    ''' is one the clerk got by telephone and typed in), and what else the answer gave. An
    ''' empty text or a 0 leaves that column as it is.
    ''' </summary>
    Public Sub UpdateCCAuthDtl(ByVal iCCAuthDtlID As Integer, ByVal sResponseCode As String, ByVal sAuthCode As String, ByVal bVoiceAuth As Boolean,
                               Optional ByVal decAuthAmount As Decimal = 0, Optional ByVal sMLTranID As String = "", Optional ByVal sTxnNumber As String = "",
                               Optional ByVal sRetrievalRefNum As String = "", Optional ByVal iDuration As Integer = 0, Optional ByVal sNameOnCard As String = "",
                               Optional ByVal sTrackData As String = "", Optional ByVal sPOSDataCode As String = "")
        FrontOfficeDb.Exec("UPDATE CCAuthDtl SET ResponseCode = @Resp, AuthCode = @Code, VoiceAuth = @Voice, AuthAmount = CASE WHEN @Amt = 0 THEN AuthAmount ELSE @Amt END, " &
             "MLTranID = CASE WHEN @ML = '' THEN MLTranID ELSE @ML END, TxnNumber = CASE WHEN @Txn = '' THEN TxnNumber ELSE @Txn END, " &
             "RetrievalRefNum = CASE WHEN @Ref = '' THEN RetrievalRefNum ELSE @Ref END, Duration = CASE WHEN @Dur = 0 THEN Duration ELSE @Dur END WHERE CCAuthDtlID = @ID",
             P("@Resp", sResponseCode & ""), P("@Code", sAuthCode & ""), P("@Voice", bVoiceAuth), P("@Amt", decAuthAmount), P("@ML", sMLTranID & ""),
             P("@Txn", sTxnNumber & ""), P("@Ref", sRetrievalRefNum & ""), P("@Dur", iDuration), P("@ID", iCCAuthDtlID))
        If sNameOnCard <> "" OrElse sTrackData <> "" OrElse sPOSDataCode <> "" Then
            FrontOfficeDb.Exec("UPDATE CCAuth SET NameOnCard = CASE WHEN @Name = '' THEN NameOnCard ELSE @Name END, TrackOne = CASE WHEN @Track = '' THEN TrackOne ELSE @Track END, " &
                 "POSDataCode = CASE WHEN @POS = '' THEN POSDataCode ELSE @POS END WHERE CCAuthID = (SELECT CCAuthID FROM CCAuthDtl WHERE CCAuthDtlID = @ID)",
                 P("@Name", sNameOnCard & ""), P("@Track", sTrackData & ""), P("@POS", sPOSDataCode & ""), P("@ID", iCCAuthDtlID))
        End If
    End Sub

    ''' <summary>Makes an authorization the current card of a guest folio (1) or group folio (2).</summary>
    Public Sub UpdateCurrentCCAuth(ByVal iFolioID As Integer, ByVal iFolioType As Integer, ByVal iCCAuthID As Integer)
        If iFolioType = FolioType.Group Then
            FrontOfficeDb.Exec("UPDATE GroupSubFolio SET CurrentCCAuthID = @A WHERE GroupSubFolioID = @ID", P("@A", iCCAuthID), P("@ID", iFolioID))
        Else
            FrontOfficeDb.Exec("UPDATE ReservationSubFolio SET CurrentCCAuthID = @A WHERE ResSubFolioID = @ID", P("@A", iCCAuthID), P("@ID", iFolioID))
        End If
    End Sub

    ''' <summary>
    ''' Records locally a request that is not sent to a processor (no card licence, or a request
    ''' the processor needs a transaction ID for): the row is marked offline and gets no approval
    ''' code, so it never counts as approved by a processor.
    ''' </summary>
    Public Sub FakeProcessCC(ByVal iCCAuthDtlID As Integer)
        FrontOfficeDb.Exec("UPDATE CCAuthDtl SET Offline = 1, AuthCode = '', ResponseText = @Text WHERE CCAuthDtlID = @ID",
             P("@Text", "Recorded locally; not sent to a card processor"), P("@ID", iCCAuthDtlID))
    End Sub

    ''' <summary>Lowers the amount held by an authorization's last request to decAmount (an override of the posting).</summary>
    Public Sub UpdateCredit(ByVal iCCAuthID As Integer, ByVal decAmount As Decimal)
        FrontOfficeDb.Exec("UPDATE CCAuthDtl SET AuthAmount = @Amt WHERE CCAuthDtlID = (SELECT MAX(CCAuthDtlID) FROM CCAuthDtl WHERE CCAuthID = @ID)",
             P("@Amt", decAmount), P("@ID", iCCAuthID))
    End Sub

    ''' <summary>True when the card of an authorization was swiped (its first track was read).</summary>
    Public Function WasSwiped(ByVal iCCAuthID As Integer) As Boolean
        Return ScalarStr("SELECT ISNULL(TrackOne, '') FROM CCAuth WHERE CCAuthID = @ID", P("@ID", iCCAuthID)) <> ""
    End Function

    ''' <summary>
    ''' True when the card holder is present: now (bPresentNow), or the card was swiped on the
    ''' day it was stored and that is today.
    ''' </summary>
    Public Function IsCustomerPresent(ByVal iCCAuthID As Integer, ByVal bPresentNow As Boolean) As Boolean
        If bPresentNow Then Return True
        Dim dt As DataTable = GetCCAuthByCCAuthID(iCCAuthID)
        If dt.Rows.Count = 0 Then Return False
        Dim dr As DataRow = dt.Rows(0)
        Return (dr("TrackOne") & "") <> "" AndAlso Not IsDBNull(dr("DatePosted")) AndAlso CDate(dr("DatePosted")).Date = Utility.ServerTimeStamp().Date
    End Function

    ''' <summary>The nights of the stay of an authorization's reservation (1 when it has none).</summary>
    Public Function Duration(ByVal iCCAuthID As Integer) As Integer
        Dim dt As DataTable = GetResByCCAuthID(iCCAuthID)
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)("ArrivalDate")) OrElse IsDBNull(dt.Rows(0)("DepartureDate")) Then Return 1
        Return Math.Max(1, CInt((CDate(dt.Rows(0)("DepartureDate")).Date - CDate(dt.Rows(0)("ArrivalDate")).Date).TotalDays))
    End Function

    ''' <summary>The reservation an authorization's guest folio belongs to (no row for others).</summary>
    Public Function GetResByCCAuthID(ByVal iCCAuthID As Integer) As DataTable
        Return QueryDT("SELECT R.* FROM CCAuth A JOIN ReservationSubFolio S ON S.ResSubFolioID = A.ResSubFolioID JOIN Reservation R ON R.ResID = S.ResID WHERE A.CCAuthID = @ID",
                       "Reservation", P("@ID", iCCAuthID))
    End Function

    ''' <summary>The guest's name ("First Last") of an authorization's folio; the name on the card when there is no guest.</summary>
    Public Function GetGuestNameByCCAuthID(ByVal iCCAuthID As Integer) As String
        Dim s As String = ScalarStr("SELECT LTRIM(RTRIM(ISNULL(G.FirstName, '') + ' ' + ISNULL(G.LastName, ''))) FROM CCAuth A " &
                                    "JOIN ReservationSubFolio S ON S.ResSubFolioID = A.ResSubFolioID JOIN Reservation R ON R.ResID = S.ResID " &
                                    "JOIN GuestHistory G ON G.GuestHistoryID = R.GuestHistoryID WHERE A.CCAuthID = @ID", P("@ID", iCCAuthID))
        If s = "" Then s = ScalarStr("SELECT ISNULL(NameOnCard, '') FROM CCAuth WHERE CCAuthID = @ID", P("@ID", iCCAuthID))
        Return s
    End Function

    ''' <summary>The room rate of a reservation's first night (its ResRateTier); 0 when none.</summary>
    Public Function GetRoomRate(ByVal iResID As Integer) As Decimal
        Return ScalarDec("SELECT TOP 1 " & Reports.NightRate("ResRateTier") & " FROM ResRateTier WHERE ResID = @ID ORDER BY TierDate", P("@ID", iResID))
    End Function

    ''' <summary>The room number of a guest folio, a group folio's first room, or a cash posting's folio.</summary>
    Public Function GetRoomNumByIDs(ByVal iResSubFolioID As Integer, ByVal iGroupSubFolioID As Integer, ByVal iCashTransLogID As Integer) As String
        If iResSubFolioID = 0 AndAlso iCashTransLogID <> 0 Then
            iResSubFolioID = ScalarInt("SELECT ISNULL(ResSubFolioID, 0) FROM CashieringTransLog WHERE CashTransLogID = @ID", P("@ID", iCashTransLogID))
        End If
        If iResSubFolioID <> 0 Then
            Return ScalarStr("SELECT M.RoomNumber FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID JOIN Room M ON M.RoomID = R.RoomID WHERE S.ResSubFolioID = @ID",
                             P("@ID", iResSubFolioID))
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The invoice number sent with a card request: the folio's ID and letter ("1234A"), or for
    ''' a cash posting "C" and its ID.
    ''' </summary>
    Public Function GetInvoiceNumByIDs(ByVal iResSubFolioID As Integer, ByVal iGroupSubFolioID As Integer, ByVal iCashTransLogID As Integer) As String
        If iResSubFolioID <> 0 Then
            Return ScalarStr("SELECT CAST(ResID AS nvarchar(50)) + FolioNumber FROM ReservationSubFolio WHERE ResSubFolioID = @ID", P("@ID", iResSubFolioID))
        ElseIf iGroupSubFolioID <> 0 Then
            Return "G" & iGroupSubFolioID.ToString()
        ElseIf iCashTransLogID <> 0 Then
            Return "C" & iCashTransLogID.ToString()
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Fills the arrival and departure dates (MMddyyyy) and the stay's length in days that the
    ''' card request of an authorization's stay sends. With no authorization (iCCAuthID 0) the
    ''' reservation iResID or the group iGroupID gives them; with none of them, today and one day.
    ''' </summary>
    Public Sub GetElavonArrDepDur(ByVal iCCAuthID As Integer, ByRef sCheckIn As String, ByRef sCheckOut As String, ByRef sDuration As String,
                                         ByVal iFunction As Integer, Optional ByVal eMode As CCFormMode = CCFormMode.NONE,
                                         Optional ByVal iResID As Integer = 0, Optional ByVal iGroupID As Integer = 0)
        Dim dt As DataTable
        If iCCAuthID <> 0 Then
            dt = GetResByCCAuthID(iCCAuthID)
        ElseIf iResID <> 0 Then
            dt = QueryDT("SELECT ArrivalDate, DepartureDate FROM Reservation WHERE ResID = @ID", "Reservation", P("@ID", iResID))
        Else
            dt = QueryDT("SELECT ArrivalDate, DepartureDate FROM GroupAllocation WHERE GroupAllocationID = @ID", "GroupAllocation", P("@ID", iGroupID))
        End If
        Dim dArr As Date = Utility.ServerTimeStamp().Date
        Dim dDep As Date = dArr.AddDays(1)
        If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("ArrivalDate")) AndAlso Not IsDBNull(dt.Rows(0)("DepartureDate")) Then
            dArr = CDate(dt.Rows(0)("ArrivalDate")).Date
            dDep = CDate(dt.Rows(0)("DepartureDate")).Date
        End If
        sCheckIn = dArr.ToString("MMddyyyy", Globalization.CultureInfo.InvariantCulture)
        sCheckOut = dDep.ToString("MMddyyyy", Globalization.CultureInfo.InvariantCulture)
        sDuration = CStr(Math.Max(1, CInt((dDep - dArr).TotalDays)))
    End Sub

    ''' <summary>The card-on-file indicator the processor returned with the authorization ("" when none).</summary>
    Public Function GetElavonCOFByCCAuthID(ByVal iCCAuthID As Integer) As String
        Return ScalarStr("SELECT ISNULL(Elavon_COF, '') FROM CCAuth WHERE CCAuthID = @ID", P("@ID", iCCAuthID))
    End Function

    ''' <summary>
    ''' The authorizations that still hold an amount (approved or authorized, not settled) while
    ''' their guest folio is no longer in house, or that belong to no guest folio: the ones to reverse.
    ''' </summary>
    Public Function GetPendingAuths() As DataTable
        Return QueryDT("SELECT A.* FROM CCAuth A LEFT JOIN ReservationSubFolio S ON S.ResSubFolioID = A.ResSubFolioID LEFT JOIN Reservation R ON R.ResID = S.ResID " &
                       "WHERE A.CCAuthStatusID IN (@A, @Z) AND (R.ResID IS NULL OR R.ResStatusID <> 1) " &
                       "AND NOT EXISTS (SELECT 1 FROM CCAuthDtl D WHERE D.CCAuthID = A.CCAuthID AND D.CCBatchID IS NOT NULL) ORDER BY A.CCAuthID", "CCAuth",
                       P("@A", CInt(CCAuthStatus.Approved)), P("@Z", CInt(CCAuthStatus.Authorized)))
    End Function

    ''' <summary>True when an authorization still holds an amount that can be released (approved, not settled).</summary>
    Public Function IsReleasable(ByVal iCCAuthID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM CCAuth WHERE CCAuthID = @ID AND CCAuthStatusID IN (@A, @Z)", P("@ID", iCCAuthID),
                         P("@A", CInt(CCAuthStatus.Approved)), P("@Z", CInt(CCAuthStatus.Authorized))) > 0 AndAlso Not IsSettled(iCCAuthID)
    End Function

#End Region

#Region "Folio amounts"

    ''' <summary>The balance of a folio (1 guest, 2 group, else house account): the total of its postings that are not void.</summary>
    Public Function GetFolioBalance(ByVal iFolioID As Integer, ByVal iFolioType As Integer, ByVal bCreditsOnly As Boolean) As Decimal
        Dim sSQL As String = "SELECT ISNULL(SUM(PostingAmount), 0) FROM CashieringTransLog WHERE " & FolioColumn(iFolioType) & " = @ID AND Void = 0"
        If bCreditsOnly Then sSQL &= " AND PostingAmount < 0"
        Return ScalarDec(sSQL, P("@ID", iFolioID))
    End Function

    ''' <summary>
    ''' The charges of a folio still to be paid by card: its charges (postings above 0) less the
    ''' card payments already on it. bPreAuth counts the amounts held by its open authorizations
    ''' as paid; bVoidRefund with a payment method (not 0) counts only the card payments as paid.
    ''' </summary>
    Public Function GetFolioCharge(ByVal iFolioID As Integer, ByVal iFolioType As Integer, ByVal bPreAuth As Boolean, ByVal bVoidRefund As Boolean, ByVal iPaymentMethodID As Integer) As Decimal
        Dim sCol As String = FolioColumn(iFolioType)
        Dim decCharges As Decimal = ScalarDec("SELECT ISNULL(SUM(PostingAmount), 0) FROM CashieringTransLog WHERE " & sCol & " = @ID AND Void = 0 AND PostingAmount > 0", P("@ID", iFolioID))
        Dim sPay As String = "SELECT ISNULL(SUM(T.PostingAmount), 0) FROM CashieringTransLog T JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID WHERE T." & sCol & " = @ID AND T.Void = 0 AND T.PostingAmount < 0"
        If bVoidRefund AndAlso iPaymentMethodID <> 0 Then sPay &= " AND C.CreditCardTypeID IS NOT NULL"
        Dim decPaid As Decimal = -ScalarDec(sPay, P("@ID", iFolioID))
        If bPreAuth Then
            decPaid += ScalarDec("SELECT ISNULL(SUM(D.AuthAmount), 0) FROM CCAuthDtl D JOIN CCAuth A ON A.CCAuthID = D.CCAuthID WHERE A." & sCol & " = @ID " &
                                 "AND A.CCAuthStatusID IN (@A, @Z) AND ISNULL(D.ResponseCode, '') = 'AA'", P("@ID", iFolioID),
                                 P("@A", CInt(CCAuthStatus.Approved)), P("@Z", CInt(CCAuthStatus.Authorized)))
        End If
        Return Math.Max(0D, decCharges - decPaid)
    End Function

    ''' <summary>The folios of a group allocation (iType 2) or reservation (1) other than folio sExceptFolio that hold advance deposits.</summary>
    Public Function GetFoliosWAdvDeps(ByVal iID As Integer, ByVal sExceptFolio As String, ByVal iType As Integer) As DataTable
        If iType = 2 Then
            Return QueryDT("SELECT S.GroupSubFolioID, S.FolioNumber, T.CashTransLogID AS ParentTranslogID, -T.PostingAmount AS RefundAmount FROM GroupSubFolio S " &
                           "JOIN CashieringTransLog T ON T.GroupSubFolioID = S.GroupSubFolioID " &
                           "JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID WHERE S.GroupID = @ID AND ISNULL(S.FolioNumber, '') <> @Ex " &
                           "AND T.Void = 0 AND T.PostingAmount < 0 AND C.AcctTypeID = 2", "Folios", P("@ID", iID), P("@Ex", sExceptFolio))
        End If
        Return QueryDT("SELECT S.ResSubFolioID, S.FolioNumber, T.CashTransLogID AS ParentTranslogID, -T.PostingAmount AS RefundAmount FROM ReservationSubFolio S " &
                       "JOIN CashieringTransLog T ON T.ResSubFolioID = S.ResSubFolioID JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID " &
                       "WHERE S.ResID = @ID AND S.FolioNumber <> @Ex AND T.Void = 0 AND T.PostingAmount < 0 AND C.AcctTypeID = 2", "Folios", P("@ID", iID), P("@Ex", sExceptFolio))
    End Function

    ''' <summary>
    ''' Moves the advance deposits (payments) of a group's folios onto its bill folio
    ''' iBillFolioID when the group checks in: each moved posting keeps its amount and refers to
    ''' the one it came from.
    ''' </summary>
    Public Sub XferAdvDeps(ByVal iBillFolioID As Integer, ByVal iFolioType As Integer, ByVal dDate As Date, ByVal iEmployeeID As Integer)
        Dim sCol As String = FolioColumn(iFolioType)
        Dim iGroupID As Integer = ScalarInt("SELECT GroupID FROM GroupSubFolio WHERE GroupSubFolioID = @ID", P("@ID", iBillFolioID))
        Dim dt As DataTable = QueryDT("SELECT T.* FROM CashieringTransLog T JOIN GroupSubFolio S ON S.GroupSubFolioID = T.GroupSubFolioID " &
                                      "JOIN AccountingCode C ON C.AcctCodeID = T.AcctCodeID WHERE S.GroupID = @G AND T.GroupSubFolioID <> @Bill " &
                                      "AND T.Void = 0 AND T.PostingAmount < 0 AND C.AcctTypeID = 2 AND T.TransferSubFolioID IS NULL", "TransLog",
                                      P("@G", iGroupID), P("@Bill", iBillFolioID))
        For Each dr As DataRow In dt.Rows
            Cashiering.TransferPosting(CInt(dr("CashTransLogID")), sCol, iBillFolioID, dDate, iEmployeeID)
        Next
    End Sub

    ''' <summary>The payment accounting codes of a card kind (CreditCardTypeID), of the given debit/guest ledger kind.</summary>
    Public Function GetAcctCodesByPayType(ByVal iCCTypeID As Integer, ByVal bIsDebit As Boolean, ByVal bGuestLedger As Boolean) As DataTable
        Return QueryDT("SELECT * FROM AccountingCode WHERE AcctTypeID = 2 AND CreditCardTypeID = @Type AND IsDebit = @Debit AND GuestLedger = @GL AND Active = 1 ORDER BY AcctCode",
                       "AccountingCode", P("@Type", iCCTypeID), P("@Debit", bIsDebit), P("@GL", bGuestLedger))
    End Function

#End Region

#Region "Settlement and night audit"

    ''' <summary>True when an authorization's charges were settled with the processor.</summary>
    Public Function IsSettled(ByVal iCCAuthID As Integer) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM CCAuthDtl WHERE CCAuthID = @ID AND CCBatchID IS NOT NULL", P("@ID", iCCAuthID)) > 0
    End Function

    ''' <summary>
    ''' True when sPassword is the password that allows card batches to be settled again
    ''' (SystemParam.CCResettlePwd, kept encrypted). With none set, no password is accepted.
    ''' </summary>
    Public Function GetCCResettlePwd(ByVal sPassword As String) As Boolean
        Dim sStored As String = CStr(SystemParamValue("CCResettlePwd", "")) & ""
        If sStored = "" OrElse (sPassword & "") = "" Then Return False
        Return Crypto2011.DecryptData(sStored) = sPassword
    End Function

    ''' <summary>True when the card batch of a business day was settled.</summary>
    Public Function IsBatchSettled(ByVal dDate As Date) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM CCBatch WHERE BatchDate = @D AND Settled = 1", P("@D", dDate.Date)) > 0
    End Function

    ''' <summary>True when charges of a business day (or before) are not settled yet.</summary>
    Public Function AreUnSettledInBatch(ByVal dDate As Date) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM CCAuthDtl WHERE CCBatchID IS NULL AND ISNULL(Offline, 0) = 0 AND ResponseCode = 'AA' AND CCTransReqID IN (@Chg, @Cred, @Ref) AND DatePosted < @Next",
                         P("@Chg", CInt(CCTransReq.Charge)), P("@Cred", CInt(CCTransReq.CREDIT)), P("@Ref", CInt(CCTransReq.Refund)), P("@Next", dDate.Date.AddDays(1))) > 0
    End Function

    ''' <summary>
    ''' Settles the approved card charges of a business day (and earlier ones left over) with the
    ''' processor: the batch totals go through the card interface, and only an approved answer
    ''' ("AA") marks the charges settled. Fails when no processor is set up or the processor does
    ''' not approve.
    ''' </summary>
    Public Sub SettleCreditCards(ByVal dDate As Date, ByVal oProgress As IProgressBar)
        Dim dt As DataTable = QueryDT("SELECT CCAuthDtlID, ChargeAmount, AuthAmount, CCTransReqID FROM CCAuthDtl WHERE CCBatchID IS NULL AND ISNULL(Offline, 0) = 0 " &
                                      "AND ResponseCode = 'AA' AND CCTransReqID IN (@Chg, @Cred, @Ref) AND DatePosted < @Next ORDER BY CCAuthDtlID", "CCAuthDtl",
                                      P("@Chg", CInt(CCTransReq.Charge)), P("@Cred", CInt(CCTransReq.CREDIT)), P("@Ref", CInt(CCTransReq.Refund)), P("@Next", dDate.Date.AddDays(1)))
        If oProgress IsNot Nothing Then
            oProgress.Maximum = Math.Max(1, dt.Rows.Count)
            oProgress.Value = 0
        End If
        If dt.Rows.Count = 0 Then
            InsertRow("INSERT INTO CCBatch (BatchDate, Settled, ItemCount, TotalAmount) VALUES (@D, 1, 0, 0)", P("@D", dDate.Date))
            Return
        End If
        Dim decTotal As Decimal = 0
        For Each dr As DataRow In dt.Rows
            Dim decAmt As Decimal = Dec(dr("ChargeAmount"))
            If CInt(dr("CCTransReqID")) <> CCTransReq.Charge Then decAmt = -Math.Abs(decAmt)
            decTotal += decAmt
        Next
        SendToProcessor(enFNCodesToCLI.enFN_Totals, Format(decTotal, "0.00"), dDate)
        Dim iBatchID As Integer = InsertRow("INSERT INTO CCBatch (BatchDate, Settled, ItemCount, TotalAmount) VALUES (@D, 1, @N, @T)",
                                            P("@D", dDate.Date), P("@N", dt.Rows.Count), P("@T", decTotal))
        For Each dr As DataRow In dt.Rows
            FrontOfficeDb.Exec("UPDATE CCAuthDtl SET CCBatchID = @B WHERE CCAuthDtlID = @ID", P("@B", iBatchID), P("@ID", dr("CCAuthDtlID")))
            If oProgress IsNot Nothing Then oProgress.PerformStep()
        Next
    End Sub

    ''' <summary>
    ''' Sends one request to the processor through the card interface and fails unless it
    ''' answered with an approval ("AA").
    ''' </summary>
    Private Sub SendToProcessor(ByVal eFunction As enFNCodesToCLI, ByVal sAmount As String, ByVal dDate As Date)
        If CInt(CCProcessorType()) = 0 Then Throw New InvalidOperationException("No card processor is set up.")
        CC_Interface.CC_Amount = sAmount
        CC_Interface.CCD_TransDate = VB2TLDate(dDate)
        CC_Interface.CCD_WorkStation = Environment.MachineName
        If Not CC_Interface.ProcessCC(eFunction, False, enQuePrio.classFront, 30000) Then
            Throw New InvalidOperationException("The card processor could not be reached (device server not connected or no answer).")
        End If
        If Left(CC_Interface.CC_RawData, 2) <> "AA" Then
            Throw New InvalidOperationException("The card processor declined the request: " & CC_Interface.CC_RawData)
        End If
    End Sub

    ''' <summary>
    ''' Sends one authorization request of a stored card to the processor and records it: an
    ''' approved answer gives the row its approval code; otherwise the request stays unapproved
    ''' and the error is raised.
    ''' </summary>
    Private Sub AuthorizeCard(ByVal drAuth As DataRow, ByVal eReq As CCTransReq, ByVal eFunction As enFNCodesToCLI, ByVal decAmount As Decimal)
        Dim iDtlID As Integer = PostCCAuthDtl(CInt(drAuth("CCAuthID")), eReq, decAmount, 0, "", "", Duration(CInt(drAuth("CCAuthID"))), False)
        CC_Interface.CC_Clear()
        CC_Interface.CC_AuthCodeID = CStr(iDtlID)
        CC_Interface.CC_CardNum(False) = Crypto2011.DecryptData(drAuth("CCNum") & "")
        CC_Interface.CC_Exp = drAuth("ExpDate") & ""
        CC_Interface.CC_AuthAux = drAuth("AuxData") & ""
        CC_Interface.CCD_InvoiceNum = GetInvoiceNumByIDs(If(IsDBNull(drAuth("ResSubFolioID")), 0, CInt(drAuth("ResSubFolioID"))),
                                                         If(IsDBNull(drAuth("GroupSubFolioID")), 0, CInt(drAuth("GroupSubFolioID"))), 0)
        SendToProcessor(eFunction, Format(decAmount, "0.00"), Utility.ServerTimeStamp())
        FrontOfficeDb.Exec("UPDATE CCAuthDtl SET ResponseCode = 'AA', AuthCode = @Code WHERE CCAuthDtlID = @ID", P("@Code", CC_Interface.Ret_AuthCode & ""), P("@ID", iDtlID))
        UpdateCCAuthStatus(CInt(drAuth("CCAuthID")), CCAuthStatus.Approved, 0, False)
    End Sub

    ''' <summary>
    ''' Night audit: authorizes, for the guests arriving today whose folio holds a stored card
    ''' that is not authorized yet, the first night (bFirstNightOnly) or the whole stay. Each
    ''' card goes to the processor; the first one that fails stops the run with its error.
    ''' </summary>
    Public Sub GetInitialCharges(ByVal bFirstNightOnly As Boolean, ByVal oProgress As IProgressBar)
        Dim dt As DataTable = QueryDT("SELECT A.*, R.ResID FROM CCAuth A JOIN ReservationSubFolio S ON S.ResSubFolioID = A.ResSubFolioID JOIN Reservation R ON R.ResID = S.ResID " &
                                      "WHERE A.CCAuthStatusID = @P AND CONVERT(date, R.ArrivalDate) = CONVERT(date, @D)", "CCAuth", P("@P", CInt(CCAuthStatus.Pending)), P("@D", Utility.AccountingTimeStamp().Date))
        RunAuths(dt, oProgress, Function(dr As DataRow) As Decimal
                                    Dim decRate As Decimal = GetRoomRate(CInt(dr("ResID")))
                                    Return If(bFirstNightOnly, decRate, decRate * Duration(CInt(dr("CCAuthID"))))
                                End Function, CCTransReq.Authorization, enFNCodesToCLI.CC_Authorization)
    End Sub

    ''' <summary>Night audit: authorizes the stored cards of the in-house folios that have no authorization yet, for their folio's charges.</summary>
    Public Sub GetInitialAuths(ByVal oProgress As IProgressBar)
        Dim dt As DataTable = QueryDT("SELECT A.* FROM CCAuth A WHERE A.CCAuthStatusID = @P AND A.ResSubFolioID IS NOT NULL", "CCAuth", P("@P", CInt(CCAuthStatus.Pending)))
        RunAuths(dt, oProgress, Function(dr As DataRow) GetFolioCharge(CInt(dr("ResSubFolioID")), 1, False, False, 0), CCTransReq.Authorization, enFNCodesToCLI.CC_Authorization)
    End Sub

    ''' <summary>Night audit: raises the authorizations of the in-house folios whose charges went above the amount held.</summary>
    Public Sub GetIncrementals(ByVal oProgress As IProgressBar)
        Dim dt As DataTable = QueryDT("SELECT A.* FROM CCAuth A WHERE A.CCAuthStatusID IN (@A, @Z) AND A.ResSubFolioID IS NOT NULL", "CCAuth",
                                      P("@A", CInt(CCAuthStatus.Approved)), P("@Z", CInt(CCAuthStatus.Authorized)))
        RunAuths(dt, oProgress, Function(dr As DataRow) GetFolioCharge(CInt(dr("ResSubFolioID")), 1, True, False, 0), CCTransReq.Incremental, enFNCodesToCLI.CC_Incremental)
    End Sub

    Private Sub RunAuths(ByVal dt As DataTable, ByVal oProgress As IProgressBar, ByVal fAmount As Func(Of DataRow, Decimal), ByVal eReq As CCTransReq, ByVal eFunction As enFNCodesToCLI)
        If oProgress IsNot Nothing Then
            oProgress.Maximum = Math.Max(1, dt.Rows.Count)
            oProgress.Value = 0
        End If
        For Each dr As DataRow In dt.Rows
            Dim decAmount As Decimal = fAmount(dr)
            If decAmount > 0 Then AuthorizeCard(dr, eReq, eFunction, decAmount)
            If oProgress IsNot Nothing Then oProgress.PerformStep()
        Next
    End Sub

    ''' <summary>
    ''' Voids the card payments among the advance-deposit postings of dtTransLog (the rows of a
    ''' deposit and its children): a payment whose authorization was settled cannot be voided
    ''' (AlreadySettledException); the others get a void request recorded, sent to the processor
    ''' when the card interface is active, and their authorization is marked voided.
    ''' </summary>
    Public Sub ResAdvDepVoidHelperProcessCcAuths(ByVal dtTransLog As DataTable, ByVal dVoidDate As Date)
        For Each drLog As DataRow In dtTransLog.Rows
            Dim dtAuth As DataTable = GetCCAuthByTransLogID(CInt(drLog("CashTransLogID")))
            For Each drAuth As DataRow In dtAuth.Rows
                If IsSettled(CInt(drAuth("CCAuthID"))) Then Throw New AlreadySettledException("The card payment " & drLog("CashTransLogID").ToString() & " was already settled.")
            Next
        Next
        For Each drLog As DataRow In dtTransLog.Rows
            For Each drAuth As DataRow In GetCCAuthByTransLogID(CInt(drLog("CashTransLogID"))).Rows
                Dim decAmount As Decimal = Math.Abs(Dec(drLog("PostingAmount")))
                If IsCCActive() AndAlso Not LicenseKey.TokenizeOnly Then
                    Dim iDtlID As Integer = PostCCAuthDtl(CInt(drAuth("CCAuthID")), CCTransReq.VOID, decAmount, 0, "", "", 0, False)
                    CC_Interface.CC_Clear()
                    CC_Interface.CC_AuthCodeID = CStr(iDtlID)
                    CC_Interface.CC_CardNum(False) = Crypto2011.DecryptData(drAuth("CCNum") & "")
                    CC_Interface.CC_Exp = drAuth("ExpDate") & ""
                    SendToProcessor(enFNCodesToCLI.CC_Void, Format(decAmount, "0.00"), dVoidDate)
                    FrontOfficeDb.Exec("UPDATE CCAuthDtl SET ResponseCode = 'AA', AuthCode = @Code WHERE CCAuthDtlID = @ID", P("@Code", CC_Interface.Ret_AuthCode & ""), P("@ID", iDtlID))
                Else
                    FakeProcessCC(PostCCAuthDtl(CInt(drAuth("CCAuthID")), CCTransReq.VOID, decAmount, 0, "", "", 0, True))
                End If
                UpdateCCAuthStatus(CInt(drAuth("CCAuthID")), CCAuthStatus.Voided, 0, False)
            Next
        Next
    End Sub

#End Region

End Module
