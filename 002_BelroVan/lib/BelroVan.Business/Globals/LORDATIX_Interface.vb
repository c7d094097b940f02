Imports System.Reflection
Imports System.Text

Partial Public Module Globals

    ''' <summary>
    ''' The loyalty member being looked up, enrolled or changed through the BW TwoWay adapter
    ''' (CR2) of the device server, and the XML the adapter sent back.
    ''' ProcessLORDATIX sends the member fields and puts the answer in LORDATIX_XML;
    ''' ProcessLORDATIX_WS sends the web-service request LORDATIX_WS_XML and puts the answer in
    ''' LORDATIX_WS_RET_XML.
    ''' </summary>
    Public Class LORDATIX_Interface
        Public Shared LORDATIX_XML As String = ""
        Public Shared LORDATIX_WS_XML As String = ""
        Public Shared LORDATIX_WS_RET_XML As String = ""
        Public Shared SecurityToken As String = ""
        Public Shared SecTokenTimeStamp As Date

        Public Shared Property MemberNumber As String = ""
        Public Shared ProgramCode As String = ""
        Public Shared ClubTier As String = ""
        Public Shared Title As String = ""
        Public Shared GivenName As String = ""
        Public Shared MiddleName As String = ""
        Public Shared SurName As String = ""
        Public Shared Suffix As String = ""
        Public Shared CompanyName As String = ""
        Public Shared AddressType As String = ""
        Public Shared AddressLine1 As String = ""
        Public Shared AddressLine2 As String = ""
        Public Shared City As String = ""
        Public Shared StateCode As String = ""
        Public Shared PostalCode As String = ""
        Public Shared CountryCode As String = ""
        Public Shared PhoneNumber As String = ""
        Public Shared PhoneUseType As String = ""
        Public Shared PhoneTechType As String = ""
        Public Shared FaxNumber As String = ""
        Public Shared EMailAddress As String = ""
        Public Shared EMailType As String = ""
        Public Shared FreqFlyerNumber As String = ""
        Public Shared PartnerCode As String = ""
        Public Shared AwardPreference As String = ""
        Public Shared CorpID As String = ""
        Public Shared FrontDeskCode As String = ""
        Public Shared RoomTypeComboYN As String = ""
        Public Shared PointsExpireDate As String = ""
        Public Shared LastUpdated As Date
        Public Shared PointBalance As Integer
        Public Shared NightsToNextTier As Integer
        Public Shared NightsToMaintainTier As Integer
        Public Shared BWPromotionCodeID As Integer
        Public Shared BWPartnerID As Integer
        Public Shared MailOptIn As Boolean
        Public Shared EMailOptIn As Boolean

        ''' <summary>Empties every field before a new request is prepared.</summary>
        Public Shared Sub LORDATIX_Clear()
            For Each fi As FieldInfo In GetType(LORDATIX_Interface).GetFields(BindingFlags.Public Or BindingFlags.Static)
                If fi.FieldType Is GetType(String) Then
                    fi.SetValue(Nothing, "")
                ElseIf fi.FieldType.IsValueType AndAlso fi.Name <> "SecTokenTimeStamp" AndAlso fi.Name <> "SecurityToken" Then
                    fi.SetValue(Nothing, Activator.CreateInstance(fi.FieldType))
                End If
            Next
            MemberNumber = ""
        End Sub

        ''' <summary>
        ''' Sends the member fields (function iFunction) and waits up to iWaitMs for the answer in
        ''' LORDATIX_XML. False when no answer came or the user cancelled the wait (DeviceEvent).
        ''' </summary>
        Public Shared Function ProcessLORDATIX(ByVal iFunction As Integer, ByVal iPriority As Integer, ByVal iWaitMs As Integer) As Boolean
            Dim sb As New StringBuilder
            For Each fi As FieldInfo In GetType(LORDATIX_Interface).GetFields(BindingFlags.Public Or BindingFlags.Static)
                If Not fi.Name.StartsWith("LORDATIX_") Then sb.Append(fi.Name).Append("=").Append(CStr(fi.GetValue(Nothing))).Append("`")
            Next
            sb.Append("MemberNumber=").Append(MemberNumber).Append("`")
            DeviceEvent.ResetEvent(enEvents.evCancel)
            Dim sAnswer As String = DeviceServer.Exchange(iFunction, "CR2", sb.ToString(), iWaitMs)
            If DeviceEvent.WaitEvent(enEvents.evCancel, 0) Then sAnswer = Nothing
            LORDATIX_XML = If(sAnswer, "")
            Return sAnswer IsNot Nothing
        End Function

        ''' <summary>
        ''' Sends the web-service request LORDATIX_WS_XML (function iFunction) and waits up to
        ''' iWaitMs for the answer in LORDATIX_WS_RET_XML. False when no answer came or the wait was cancelled.
        ''' </summary>
        Public Shared Function ProcessLORDATIX_WS(ByVal iFunction As Integer, ByVal iPriority As Integer, ByVal iWaitMs As Integer) As Boolean
            DeviceEvent.ResetEvent(enEvents.evCancel)
            Dim sAnswer As String = DeviceServer.Exchange(iFunction, "CR2", LORDATIX_WS_XML, iWaitMs)
            If DeviceEvent.WaitEvent(enEvents.evCancel, 0) Then sAnswer = Nothing
            LORDATIX_WS_RET_XML = If(sAnswer, "")
            Return sAnswer IsNot Nothing
        End Function
    End Class

End Module
