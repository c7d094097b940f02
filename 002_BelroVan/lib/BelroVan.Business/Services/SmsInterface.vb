' Reads and writes the text message settings and sends texts to guests. The settings live in SQL
' tables: SmsConfiguration has one row per provider Format, while SmsTemplateSettings and
' SmsAlsoNotifyNumber each hold a single row with ID 1 that is deleted and re-inserted on every
' save. Both settings screens go through SmsStore to read. To send a guest text,
' GuestTextMessagingManager checks the stored flag for that kind of text. SendTextMessage then
' takes the active provider and the reservation's guest row, fills in the template's fields and
' passes the result to SmsProvider.Send, which posts it over HTTP and turns a refusal into an
' exception.
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Services.Common

Namespace Managements.SmsInterface

    ''' <summary>The credentials of one text message provider (table SmsConfiguration, keyed by Format).</summary>
    Public Class SmsConfigurationModel
        ''' <summary>
        ''' Key of the SmsConfiguration table; it also builds the appSettings key of the provider's
        ''' address and names the provider in the log.
        ''' </summary>
        Public Property Format As String
        ''' <summary>
        ''' Nullable; when saving, Nothing is written as 0 through GetValueOrDefault.
        ''' </summary>
        Public Property Active As Boolean?
        Public Property Sid As String
        ''' <summary>
        ''' Together with Sid, it forms the Basic credentials that SmsProvider.Send puts in the
        ''' Authorization header.
        ''' </summary>
        Public Property AuthToken As String
        ''' <summary>
        ''' Sent as the From number of every text.
        ''' </summary>
        Public Property PhoneNumber As String
    End Class

    ''' <summary>Which guest texts are sent and their templates (table SmsTemplateSettings, one row).</summary>
    Public Class SmsTemplateSettingsModel
        ''' <summary>
        ''' Also turns on the request-filled text, and AllowGuestTextRequests() needs it together
        ''' with an active provider.
        ''' </summary>
        Public Property AllowGuestTextRequests As Boolean
        Public Property IsSendWelcomeTextEnabled As Boolean
        Public Property WelcomeTextTemplate As String
        Public Property UnSubscribeTextTemplate As String
        Public Property ReSubscribeTextTemplate As String
        Public Property GuestTextRequestTemplate As String
        Public Property GuestTextRequestFilledTextTemplate As String
        Public Property IsSendRoomReadyTextEnabled As Boolean
        Public Property RoomReadyTextTemplate As String
        Public Property IsSendRoomCheckOutTextEnabled As Boolean
        Public Property RoomCheckOutTextTemplate As String
        Public Property DefaultReplayTextTemplate As String
    End Class

    ''' <summary>The settings screen's whole set: the provider's configuration and the templates.</summary>
    Public Class SmsConfigurationSettingModel
        ''' <summary>
        ''' Nothing when no row is stored for the format; UpdateSmsConfigurationSettings reads its
        ''' members directly, so it must be set before saving.
        ''' </summary>
        Public Property ActiveConfiguration As SmsConfigurationModel
        ''' <summary>
        ''' Starts as an empty model, so saving a model that was built without templates writes
        ''' False flags and Nothing texts instead of failing.
        ''' </summary>
        Public Property SmsTemplateSettings As New SmsTemplateSettingsModel
    End Class

    ''' <summary>The extra number the on-call guest texts also go to (table SmsAlsoNotifyNumber, one row).</summary>
    Public Class SmsAlsoNotifyNumber
        Public Property IsAlsoNotifyEnabled As Boolean
        ''' <summary>
        ''' Empty by default; GetSmsAlsoNotifyNumber also turns a null column into an empty string.
        ''' </summary>
        Public Property AlsoNotifyNumber As String = ""
    End Class

    ''' <summary>Reads and writes the text message settings of the settings screen.</summary>
    Public Class SmsCommunicationActions

        ''' <summary>The configuration stored for the provider sFormat (Nothing when none is) and the templates.</summary>
        Public Function GetSmsConfigurationSettings(ByVal sFormat As String) As SmsConfigurationSettingModel
            ' Loads the configuration by the format given, not the active one, so the screen can
            ' show and edit a provider that is switched off.
            Return New SmsConfigurationSettingModel With {
                .ActiveConfiguration = SmsStore.GetConfiguration(sFormat),
                .SmsTemplateSettings = SmsStore.GetTemplates()}
        End Function

        ''' <summary>Stores the configuration under sFormat and the templates.</summary>
        Public Sub UpdateSmsConfigurationSettings(ByVal sFormat As String, ByVal oSettings As SmsConfigurationSettingModel)
            Dim c As SmsConfigurationModel = oSettings.ActiveConfiguration
            ' A single parameter array serves both the UPDATE and the INSERT, so @p0 to @p4 mean
            ' the same in each; Active is stored as 1 or 0.
            Dim a As Object() = {sFormat, If(c.Active.GetValueOrDefault(), 1, 0), c.Sid, c.AuthToken, c.PhoneNumber}
            ' The returned count is compared with 0: when no row exists for the format yet, the
            ' UPDATE matches nothing and the row is inserted instead.
            If DataAccess.Current.Execute("UPDATE SmsConfiguration SET Active = @p1, Sid = @p2, AuthToken = @p3, PhoneNumber = @p4 WHERE Format = @p0", a) = 0 Then
                DataAccess.Current.Execute("INSERT INTO SmsConfiguration (Format, Active, Sid, AuthToken, PhoneNumber) VALUES (@p0, @p1, @p2, @p3, @p4)", a)
            End If
            Dim t As SmsTemplateSettingsModel = oSettings.SmsTemplateSettings
            ' One batch deletes the single template row and inserts it again with ID 1, so every
            ' column is rewritten from the model on each save; @p0 to @p11 follow the order of the
            ' values after the SQL, with the flags stored as 1 or 0.
            DataAccess.Current.Execute("DELETE FROM SmsTemplateSettings WHERE SmsTemplateSettingsID = 1 INSERT INTO SmsTemplateSettings (SmsTemplateSettingsID, AllowGuestTextRequests, IsSendWelcomeTextEnabled, WelcomeTextTemplate, " &
                                       "UnSubscribeTextTemplate, ReSubscribeTextTemplate, GuestTextRequestTemplate, GuestTextRequestFilledTextTemplate, IsSendRoomReadyTextEnabled, " &
                                       "RoomReadyTextTemplate, IsSendRoomCheckOutTextEnabled, RoomCheckOutTextTemplate, DefaultReplayTextTemplate) " &
                                       "VALUES (1, @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
                                       If(t.AllowGuestTextRequests, 1, 0), If(t.IsSendWelcomeTextEnabled, 1, 0), t.WelcomeTextTemplate, t.UnSubscribeTextTemplate,
                                       t.ReSubscribeTextTemplate, t.GuestTextRequestTemplate, t.GuestTextRequestFilledTextTemplate, If(t.IsSendRoomReadyTextEnabled, 1, 0),
                                       t.RoomReadyTextTemplate, If(t.IsSendRoomCheckOutTextEnabled, 1, 0), t.RoomCheckOutTextTemplate, t.DefaultReplayTextTemplate)
        End Sub
    End Class

    ''' <summary>The on-call screen's text settings: whether guest texting is on and the also-notify number.</summary>
    Public Class SmsCommunicationSettingsAction

        ''' <summary>Guest text requests are allowed when a provider is active and the setting is on.</summary>
        Public Function AllowGuestTextRequests() As Boolean
            ' Needs both an active provider row of any format and the stored flag; with no
            ' template row, GetTemplates gives False.
            Return SmsStore.GetActiveConfiguration() IsNot Nothing AndAlso SmsStore.GetTemplates().AllowGuestTextRequests
        End Function

        ''' <summary>The stored number, or Nothing when none was saved.</summary>
        Public Function GetSmsAlsoNotifyNumber() As SmsAlsoNotifyNumber
            Dim dt As DataTable = DataAccess.Current.Query("SELECT IsAlsoNotifyEnabled, AlsoNotifyNumber FROM SmsAlsoNotifyNumber WHERE SmsAlsoNotifyNumberID = 1")
            ' Returns Nothing rather than an empty model, so a caller can tell a number that was
            ' never saved from one saved as off.
            If dt.Rows.Count = 0 Then Return Nothing
            Return New SmsAlsoNotifyNumber With {
                .IsAlsoNotifyEnabled = DataAccess.Field(Of Boolean)(dt.Rows(0), "IsAlsoNotifyEnabled"),
                .AlsoNotifyNumber = If(DataAccess.Field(Of String)(dt.Rows(0), "AlsoNotifyNumber"), "")}
        End Function

        Public Sub UpdateSmsAlsoNotifyNumber(ByVal oNumber As SmsAlsoNotifyNumber)
            ' Uses the same single-row delete-and-insert as the templates, always with ID 1.
            DataAccess.Current.Execute("DELETE FROM SmsAlsoNotifyNumber WHERE SmsAlsoNotifyNumberID = 1 INSERT INTO SmsAlsoNotifyNumber (SmsAlsoNotifyNumberID, IsAlsoNotifyEnabled, AlsoNotifyNumber) VALUES (1, @p0, @p1)",
                                       If(oNumber.IsAlsoNotifyEnabled, 1, 0), oNumber.AlsoNotifyNumber)
        End Sub
    End Class

    ''' <summary>The stored text message settings.</summary>
    Friend Module SmsStore

        ''' <summary>
        ''' Shared by both configuration reads so that a row always maps the same way.
        ''' </summary>
        Private Function ToConfiguration(ByVal dr As DataRow) As SmsConfigurationModel
            Return New SmsConfigurationModel With {
                .Format = DataAccess.Field(Of String)(dr, "Format"),
                .Active = DataAccess.Field(Of Boolean)(dr, "Active"),
                .Sid = DataAccess.Field(Of String)(dr, "Sid"),
                .AuthToken = DataAccess.Field(Of String)(dr, "AuthToken"),
                .PhoneNumber = DataAccess.Field(Of String)(dr, "PhoneNumber")}
        End Function

        Public Function GetConfiguration(ByVal sFormat As String) As SmsConfigurationModel
            ' When several rows share the format, the first row returned is used.
            Dim dt As DataTable = DataAccess.Current.Query("SELECT * FROM SmsConfiguration WHERE Format = @p0", sFormat)
            Return If(dt.Rows.Count = 0, Nothing, ToConfiguration(dt.Rows(0)))
        End Function

        ''' <summary>The provider switched on, or Nothing.</summary>
        Public Function GetActiveConfiguration() As SmsConfigurationModel
            ' When several rows are active, the query sets no order among them.
            Dim dt As DataTable = DataAccess.Current.Query("SELECT TOP 1 * FROM SmsConfiguration WHERE Active = 1")
            Return If(dt.Rows.Count = 0, Nothing, ToConfiguration(dt.Rows(0)))
        End Function

        Public Function GetTemplates() As SmsTemplateSettingsModel
            Dim dt As DataTable = DataAccess.Current.Query("SELECT * FROM SmsTemplateSettings WHERE SmsTemplateSettingsID = 1")
            ' With no row stored, every flag is False, so no guest text of any kind is sent.
            If dt.Rows.Count = 0 Then Return New SmsTemplateSettingsModel()
            Dim dr As DataRow = dt.Rows(0)
            Return New SmsTemplateSettingsModel With {
                .AllowGuestTextRequests = DataAccess.Field(Of Boolean)(dr, "AllowGuestTextRequests"),
                .IsSendWelcomeTextEnabled = DataAccess.Field(Of Boolean)(dr, "IsSendWelcomeTextEnabled"),
                .WelcomeTextTemplate = DataAccess.Field(Of String)(dr, "WelcomeTextTemplate"),
                .UnSubscribeTextTemplate = DataAccess.Field(Of String)(dr, "UnSubscribeTextTemplate"),
                .ReSubscribeTextTemplate = DataAccess.Field(Of String)(dr, "ReSubscribeTextTemplate"),
                .GuestTextRequestTemplate = DataAccess.Field(Of String)(dr, "GuestTextRequestTemplate"),
                .GuestTextRequestFilledTextTemplate = DataAccess.Field(Of String)(dr, "GuestTextRequestFilledTextTemplate"),
                .IsSendRoomReadyTextEnabled = DataAccess.Field(Of Boolean)(dr, "IsSendRoomReadyTextEnabled"),
                .RoomReadyTextTemplate = DataAccess.Field(Of String)(dr, "RoomReadyTextTemplate"),
                .IsSendRoomCheckOutTextEnabled = DataAccess.Field(Of Boolean)(dr, "IsSendRoomCheckOutTextEnabled"),
                .RoomCheckOutTextTemplate = DataAccess.Field(Of String)(dr, "RoomCheckOutTextTemplate"),
                .DefaultReplayTextTemplate = DataAccess.Field(Of String)(dr, "DefaultReplayTextTemplate")}
        End Function
    End Module

End Namespace

Namespace GuestText

    ''' <summary>
    ''' Sends the guest texts of a reservation (welcome, room ready, check-out, request filled)
    ''' through the active text message provider, with the template's fields filled in. A text is
    ''' sent only when a provider is active, its kind is switched on and the guest has a number.
    ''' A text the provider refuses fails with its reason.
    ''' </summary>
    Public Class GuestTextMessagingManager

        Public Sub SendWelcomeMessage(ByVal iResID As Integer)
            Dim t As Managements.SmsInterface.SmsTemplateSettingsModel = Managements.SmsInterface.SmsStore.GetTemplates()
            ' The last argument is the text type ID, which only goes into the log line: 1 welcome,
            ' 2 room ready, 3 check-out, 20 request filled.
            If t.IsSendWelcomeTextEnabled Then SendTextMessage(iResID, t.WelcomeTextTemplate, 1)
        End Sub

        Public Sub SendRoomReadyMessage(ByVal iResID As Integer)
            Dim t As Managements.SmsInterface.SmsTemplateSettingsModel = Managements.SmsInterface.SmsStore.GetTemplates()
            If t.IsSendRoomReadyTextEnabled Then SendTextMessage(iResID, t.RoomReadyTextTemplate, 2)
        End Sub

        Public Sub SendRoomCheckOutMessage(ByVal iResID As Integer)
            Dim t As Managements.SmsInterface.SmsTemplateSettingsModel = Managements.SmsInterface.SmsStore.GetTemplates()
            If t.IsSendRoomCheckOutTextEnabled Then SendTextMessage(iResID, t.RoomCheckOutTextTemplate, 3)
        End Sub

        Public Sub SendRequestFilledMessage(ByVal iResID As Integer)
            Dim t As Managements.SmsInterface.SmsTemplateSettingsModel = Managements.SmsInterface.SmsStore.GetTemplates()
            ' Request-filled texts depend on AllowGuestTextRequests, not on a send flag of their
            ' own.
            If t.AllowGuestTextRequests Then SendTextMessage(iResID, t.GuestTextRequestFilledTextTemplate, 20)
        End Sub

        ''' <summary>Sends strTextMessage (its @@fields@@ filled from the reservation) to the guest of lResID.</summary>
        Public Sub SendTextMessage(ByVal lResID As Integer, ByVal strTextMessage As String, ByVal lTextTypeID As Integer)
            Dim oProvider As Managements.SmsInterface.SmsConfigurationModel = Managements.SmsInterface.SmsStore.GetActiveConfiguration()
            ' Exits quietly, with no error, when no provider is active or the template is blank.
            If oProvider Is Nothing OrElse String.IsNullOrWhiteSpace(strTextMessage) Then Exit Sub
            ' The left joins still give a row when the reservation has no guest or no room; those
            ' fields then read as Nothing.
            Dim dt As DataTable = DataAccess.Current.Query(
                "SELECT g.FirstName, g.LastName, g.AreaCode, g.Telephone, rm.RoomNumber FROM Reservation r " &
                "LEFT JOIN GuestHistory g ON g.GuestHistoryID = r.GuestHistoryID LEFT JOIN Room rm ON rm.RoomID = r.RoomID WHERE r.ResID = @p0", lResID)
            If dt.Rows.Count = 0 Then Exit Sub
            Dim dr As DataRow = dt.Rows(0)
            ' Joins the area code straight onto the telephone with no separator or country code:
            ' "555" and "1234567" give "5551234567". A reservation with neither gets no text.
            Dim sNumber As String = (If(DataAccess.Field(Of String)(dr, "AreaCode"), "") & If(DataAccess.Field(Of String)(dr, "Telephone"), "")).Trim()
            If sNumber = "" Then Exit Sub
            ' The placeholders must match exactly (String.Replace is ordinal), a missing value
            ' becomes an empty string, and @@ConfNum@@ is the ResID itself; "Hi @@FName@@" with
            ' FirstName Ann becomes "Hi Ann".
            Dim sText As String = strTextMessage.Replace("@@FName@@", If(DataAccess.Field(Of String)(dr, "FirstName"), "")) _
                                                .Replace("@@LName@@", If(DataAccess.Field(Of String)(dr, "LastName"), "")) _
                                                .Replace("@@ConfNum@@", lResID.ToString()) _
                                                .Replace("@@RoomNum@@", If(DataAccess.Field(Of String)(dr, "RoomNumber"), "")) _
                                                .Replace("@@HotelName@@", Utility.GetHotelName())
            ' Send throws when the address is not set or the provider refuses, so the log line
            ' below is written only for texts the provider accepted.
            Dim sSid As String = SmsProvider.Send(oProvider, sNumber, sText)
            ' sSid may be Nothing when the answer carried no Message/Sid.
            UtilityLogger.TextLog("Text message " & sSid & " (type " & lTextTypeID & ") sent to " & sNumber & " through " & oProvider.Format & ".", "BelroVan.log")
        End Sub
    End Class

    ''' <summary>
    ''' The text message provider's messages resource: a text is a POST of To, From and Body to
    ''' "Accounts/{Sid}/Messages" of the provider's API (version 2010-04-01), signed in with the
    ''' account Sid and its auth token; the provider answers with the message (its Sid and status)
    ''' or with a RestException that says why it refused. The API's address is the appSettings key
    ''' "&lt;provider&gt;.ServiceUrl" (e.g. Twilio.ServiceUrl).
    ''' </summary>
    Friend NotInheritable Class SmsProvider

        ''' <summary>
        ''' Private, because the class has only shared members.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>Sends sBody to sTo from the provider's number; the message's Sid.</summary>
        Public Shared Function Send(ByVal oProvider As Managements.SmsInterface.SmsConfigurationModel, ByVal sTo As String, ByVal sBody As String) As String
            ' Looks up the key formed from Format plus ".ServiceUrl"; trailing slashes are trimmed
            ' so that adding the path does not give "//".
            Dim sBase As String = If(Configuration.ConfigurationManager.AppSettings(oProvider.Format & ".ServiceUrl"), "").Trim().TrimEnd("/"c)
            If sBase = "" Then Throw New InvalidOperationException("The address of the text message provider " & oProvider.Format & " is not set (appSettings " & oProvider.Format & ".ServiceUrl).")
            ' The Sid is escaped as a path segment; & "" turns Nothing into an empty string.
            Dim oRequest As Net.HttpWebRequest = CType(Net.WebRequest.Create(sBase & "/2010-04-01/Accounts/" & Uri.EscapeDataString(oProvider.Sid & "") & "/Messages"), Net.HttpWebRequest)
            oRequest.Method = "POST"
            oRequest.ContentType = "application/x-www-form-urlencoded"
            ' Sets the Basic header itself, as the Base64 of "Sid:AuthToken" in UTF-8, so the
            ' credentials go out with the first request rather than after a challenge.
            oRequest.Headers(Net.HttpRequestHeader.Authorization) = "Basic " & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(oProvider.Sid & ":" & oProvider.AuthToken))
            ' The body is form-encoded, with each value escaped by EscapeDataString; a "+" in a
            ' number becomes %2B and is not read as a space.
            Dim aBody() As Byte = Text.Encoding.UTF8.GetBytes("To=" & Uri.EscapeDataString(sTo) & "&From=" & Uri.EscapeDataString(oProvider.PhoneNumber & "") & "&Body=" & Uri.EscapeDataString(sBody))
            Using s As IO.Stream = oRequest.GetRequestStream()
                s.Write(aBody, 0, aBody.Length)
            End Using
            Dim oAnswer As XElement
            Try
                Using oResponse As Net.WebResponse = oRequest.GetResponse()
                    ' An answer that is not XML throws here, and that error leaves the method
                    ' without being caught by the handler below.
                    oAnswer = XElement.Load(oResponse.GetResponseStream())
                End Using
            Catch ex As Net.WebException When ex.Response IsNot Nothing
                ' The WebException's own message is kept unless the error body parses and holds
                ' RestException/Message; any failure while reading that body keeps the default.
                Dim sReason As String = ex.Message
                Try
                    sReason = XElement.Load(ex.Response.GetResponseStream()).Descendants("RestException").Elements("Message").First().Value
                Catch
                End Try
                ' Keeps the WebException as the inner exception.
                Throw New InvalidOperationException("The text message to " & sTo & " was refused by " & oProvider.Format & ": " & sReason, ex)
            End Try
            ' The Sid of the first Message element in the answer, or Nothing when there is none.
            Return oAnswer.Descendants("Message").Elements("Sid").Select(Function(x) x.Value).FirstOrDefault()
        End Function
    End Class

End Namespace
