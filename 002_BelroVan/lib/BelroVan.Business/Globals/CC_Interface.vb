Imports System.Reflection

Partial Public Module Globals

    ''' <summary>
    ''' The card transaction being prepared for the card processor interface (CC, through the
    ''' device server) and the answer it returned. The screens fill the CC_/CCD_ fields, call
    ''' ProcessCC, and read CC_RawData and the Ret_ fields.
    ''' </summary>
    Public Class CC_Interface
        Public Shared CCLaneID As Integer
        Public Shared CC_Type As String = ""
        Public Shared CC_Exp As String = ""
        Public Shared CC_Amount As String = ""
        Public Shared CC_NewAmount As String = ""
        Public Shared CC_Swipe As String = ""
        Public Shared CC_Track1 As String = ""
        Public Shared Property CC_CustPresent As String = ""
        Public Shared CC_Duration As String = ""
        Public Shared CC_AuthCode As String = ""
        Public Shared CC_AuthCodeID As String = ""
        Public Shared CC_AuthAux As String = ""
        Public Shared CC_RawData As String = ""
        Public Shared CCS_FDMS_VendorID As String = ""
        Public Shared Elavon_COF As String = ""

        Public Shared Property CCD_TransDate As String = ""
        Public Shared CCD_WorkStation As String = ""
        Public Shared CCD_TL_Lane As String = ""
        Public Shared CCD_TL_IP_Address As String = ""
        Public Shared CCD_TL_IP_Port As String = ""
        Public Shared Property CCD_ML_Lane As String = ""
        Public Shared CCD_ML_EncryptedData As String = ""
        Public Shared CCD_MLTranID As String = ""
        Public Shared CCD_CardEntryMode As String = ""
        Public Shared CCD_ClientMAC As String = ""
        Public Shared CCD_ClientID As String = ""
        Public Shared CCD_InvoiceNum As String = ""
        Public Shared CCD_TransID As String = ""
        Public Shared CCD_SpecialProgCode As String = ""
        Public Shared CCD_CheckInDate As String = ""
        Public Shared CCD_CheckOutDate As String = ""
        Public Shared CCD_NameOnCard As String = ""
        Public Shared CCD_GuestName As String = ""
        Public Shared CCD_CardType As String = ""
        Public Shared CCD_CustomerPresent As String = ""
        Public Shared CCD_TxnNumber As String = ""
        Public Shared CCD_TransAmount As String = ""
        Public Shared CCD_TotalAmt As String = ""
        Public Shared CCD_RoomRate As String = ""
        Public Shared CCD_RoomNumber As String = ""
        Public Shared CCD_ExpDate As String = ""
        Public Shared CCD_Compliance As String = ""
        Public Shared CCD_NoShow As String = ""
        Public Shared CCD_CardNumber As String = ""
        Public Shared CCD_AuthCode As String = ""

        Public Shared Ret_AuthCode As String = ""
        Public Shared Ret_AuthCodeXTRA As String = ""
        Public Shared Ret_v_TransSeqNum As String = ""
        Public Shared Property Ret_v_AcntDataSrc As String = ""
        Public Shared Property Ret_v_TransactionID As String = ""
        Public Shared Property Ret_v_RevTACode As String = ""
        Public Shared Property Ret_v_RetrievalRefNum As String = ""
        Public Shared Ret_v_RetACI As String = ""
        Public Shared Property Ret_v_LocalTransDate As String = ""
        Public Shared Property Ret_v_LocalTransTime As String = ""
        Public Shared Ret_v_PartialAuth As Boolean
        Public Shared Ret_v_PartialAuthAmt As Decimal

        Private Shared mCardNum As String = ""

        ''' <summary>The card number (or the list of cards or tokens) of the transaction.</summary>
        Public Shared Property CC_CardNum(Optional ByVal bList As Boolean = False) As String
            Get
                Return mCardNum
            End Get
            Set(ByVal value As String)
                mCardNum = If(value, "")
            End Set
        End Property

        ''' <summary>Empties every field before a new transaction is prepared.</summary>
        Public Shared Sub CC_Clear()
            For Each fi As FieldInfo In GetType(CC_Interface).GetFields(BindingFlags.Public Or BindingFlags.Static)
                If fi.FieldType Is GetType(String) Then fi.SetValue(Nothing, "")
            Next
            For Each pi As PropertyInfo In GetType(CC_Interface).GetProperties(BindingFlags.Public Or BindingFlags.Static)
                If pi.PropertyType Is GetType(String) AndAlso pi.CanWrite AndAlso pi.GetIndexParameters().Length = 0 Then pi.SetValue(Nothing, "")
            Next
            CCLaneID = 0
            Ret_v_PartialAuth = False
            Ret_v_PartialAuthAmt = 0D
            mCardNum = ""
        End Sub

        ''' <summary>The Luhn (mod 10) check of a card number; spaces and dashes are ignored.</summary>
        Public Shared Function Mod10(ByVal sCardNum As String) As Boolean
            Dim sDigits As String = Replace(Replace(Trim(sCardNum & ""), " ", ""), "-", "")
            If sDigits.Length < 12 OrElse Not sDigits.All(AddressOf Char.IsDigit) Then Return False
            Dim iSum As Integer = 0
            Dim bDouble As Boolean = False
            For i As Integer = sDigits.Length - 1 To 0 Step -1
                Dim d As Integer = AscW(sDigits(i)) - AscW("0"c)
                If bDouble Then
                    d *= 2
                    If d > 9 Then d -= 9
                End If
                iSum += d
                bDouble = Not bDouble
            Next
            Return iSum Mod 10 = 0
        End Function

        ''' <summary>The voice-authorization flag of the request being processed; its answer is raised with it.</summary>
        Friend Shared VoiceAuth As Boolean

        ''' <summary>
        ''' Sends the prepared transaction (function iFunction) to the card interface of the device
        ''' server and waits up to iWaitMs for the processor's answer: its result line ("AA:123456",
        ''' "ND:...", ...) lands in CC_RawData, the values it returns in the Ret_ fields, and the
        ''' line is raised through DeviceServer.ShowData. False when no answer came.
        ''' </summary>
        Public Shared Function ProcessCC(ByVal iFunction As Integer, ByVal bVoiceAuth As Boolean, ByVal iPriority As Integer, ByVal iWaitMs As Integer) As Boolean
            VoiceAuth = bVoiceAuth
            Dim sRequest As String = RequestText()
            CC_RawData = ""
            Return DeviceServer.Exchange(iFunction, "CC", sRequest, iWaitMs) IsNot Nothing
        End Function

        ''' <summary>
        ''' The request: "Name=value" for each field and property the screens fill (the CC_, CCD_
        ''' and Ret_ values, the last ones for a reversal or release of an earlier answer) and the
        ''' card number, joined by "`".
        ''' </summary>
        Friend Shared Function RequestText() As String
            Dim lst As New List(Of String)
            For Each fi As FieldInfo In GetType(CC_Interface).GetFields(BindingFlags.Public Or BindingFlags.Static)
                If fi.Name <> "CC_RawData" Then lst.Add(fi.Name & "=" & Text(fi.GetValue(Nothing)))
            Next
            For Each pi As PropertyInfo In GetType(CC_Interface).GetProperties(BindingFlags.Public Or BindingFlags.Static)
                If pi.GetIndexParameters().Length = 0 Then lst.Add(pi.Name & "=" & Text(pi.GetValue(Nothing)))
            Next
            lst.Add("CC_CardNum=" & mCardNum)
            Return String.Join("`", lst)
        End Function

        Private Shared Function Text(ByVal o As Object) As String
            Return Convert.ToString(o, Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Reads a processor's answer: its first line is the result ("XX:" and the code, then any
        ''' further data), each other line a "Ret_Name=value" the processor returns. The result
        ''' line is kept in CC_RawData and returned.
        ''' </summary>
        Friend Shared Function ReadAnswer(ByVal sAnswer As String) As String
            Dim aLines() As String = sAnswer.Split(ChrW(10))
            For i As Integer = 1 To aLines.Length - 1
                Dim iEq As Integer = aLines(i).IndexOf("="c)
                If iEq <= 0 OrElse Not aLines(i).StartsWith("Ret_") Then Continue For
                Dim sName As String = aLines(i).Substring(0, iEq)
                Dim sValue As String = aLines(i).Substring(iEq + 1).TrimEnd(ChrW(13))
                Dim fi As FieldInfo = GetType(CC_Interface).GetField(sName, BindingFlags.Public Or BindingFlags.Static)
                Dim pi As PropertyInfo = GetType(CC_Interface).GetProperty(sName, BindingFlags.Public Or BindingFlags.Static)
                Dim t As Type = If(fi IsNot Nothing, fi.FieldType, If(pi IsNot Nothing, pi.PropertyType, Nothing))
                If t Is Nothing OrElse (sValue = "" AndAlso t IsNot GetType(String)) Then Continue For
                Dim o As Object = Convert.ChangeType(sValue, t, Globalization.CultureInfo.InvariantCulture)
                If fi IsNot Nothing Then fi.SetValue(Nothing, o) Else pi.SetValue(Nothing, o)
            Next
            CC_RawData = aLines(0).TrimEnd(ChrW(13))
            Return CC_RawData
        End Function
    End Class

End Module
