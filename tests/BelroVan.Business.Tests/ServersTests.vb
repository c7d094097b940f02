' Tests the program's exchanges with outside servers by standing up local fakes and driving real
' business calls against them. FakeDeviceServer takes one raw TCP link on loopback port 47361, and
' FakeWebService serves an HttpListener prefix; each records what the program sends and replies
' through a function the test supplies. The constructor gives each test a new SQLite database in
' its own temp folder and points the device server address at the loopback, and Dispose takes the
' link and the database down again. Tests write settings rows, start a fake, call the program,
' then check both the recorded request text and what the program made of the reply. The
' environment variable, DeviceServer's event and CC_Interface are shared by the whole process, so
' the class sits in the Database collection, whose tests xUnit runs one at a time.
Imports System.Collections.Concurrent
Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Services.Common
Imports BelroVan.Shared.Services.Mexico.InvoiceOne
Imports Xunit

''' <summary>
''' The program's side of its exchanges with the servers and devices outside it: the device
''' server (card processor, PBX, pin pads), the corporate reporting and stamping services, the
''' text message provider, the weather, rate shopping, revenue management and catering services.
''' Each test listens on this machine where the settings point (App.config, or the database).
''' </summary>
<Collection("Database")>
Public Class ServersTests
    Implements IDisposable

    ''' <summary>
    ''' Temp folder that holds this test's database file; a new Guid in its name keeps it apart from
    ''' the folders of other tests and earlier runs.
    ''' </summary>
    Private ReadOnly mFolder As String

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvsrv" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        ' The database path is set before SQLServer.Init, so Init opens the file in this test's
        ' folder.
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
        DataAccess.Current = New Global.BelroVan.Data.SqliteDataAccess()
        ' Points the program's device link at this machine, where FakeDeviceServer listens on port
        ' 47361.
        SQLServer.ExecSQL("UPDATE DeviceSRV SET ServerIP = '127.0.0.1'")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closes the program's device link before the database goes away, in case a test left one
        ' open.
        DeviceServer.StopSCK(True)
        ' The database is disposed before its folder is deleted, and the variable is cleared so
        ' nothing later in the process points at the deleted file.
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

#Region "Device server"
    ''' <summary>
    ''' Shows that ProcessCC returns True whenever the processor answers, declined or not; approval
    ''' shows only in the Ret_ fields. The fake declines card 4000000000000002 and approves any
    ''' other card for 40.00 of the 50.00 asked.
    ''' </summary>
    <Fact>
    Public Sub CardPaymentIsApprovedOrDeclinedAsTheProcessorAnswers()
        Dim lstShown As New List(Of String)
        ' ShowData is raised once for each answer, with the raw text after "1|CC|".
        Dim oShow As New DeviceServer.ShowDataEventHandler(Sub(s, v) lstShown.Add(s))
        Using oServer As New FakeDeviceServer(Function(m) If(m.Contains("CC_CardNum=4000000000000002"),
                                                              "1|CC|ND:DECLINED" & vbLf & "Ret_AuthCodeXTRA=Do not honour",
                                                              "1|CC|AA:654321" & vbLf & "Ret_AuthCode=654321" & vbLf & "Ret_v_PartialAuth=True" & vbLf & "Ret_v_PartialAuthAmt=40.00"))
            ' ShowData is a shared event, so the handler is removed in Finally; a handler left
            ' behind would keep adding to this test's list during later tests.
            AddHandler DeviceServer.ShowData, oShow
            Try
                CC_Interface.CC_Clear()
                CC_Interface.CC_CardNum(False) = "4111111111111111"
                CC_Interface.CC_Amount = "50.00"
                CC_Interface.Ret_v_RevTACode = "10"
                Assert.True(CC_Interface.ProcessCC(enFNCodesToCLI.CLI_Auth, False, enQuePrio.Normal, 5000))
                Dim sRequest As String = oServer.NextMessage()
                ' A card request is "1|CC|" followed by key=value fields, each closed by a
                ' backtick, with the card number last and unclosed.
                Assert.StartsWith("1|CC|", sRequest)
                Assert.Contains("CC_Amount=50.00`", sRequest)
                Assert.Contains("Ret_v_RevTACode=10`", sRequest)
                Assert.EndsWith("`CC_CardNum=4111111111111111", sRequest)
                ' The first line of the answer after the prefix becomes CC_RawData, and each later
                ' line of the form key=value fills the field of that name:
                ' "Ret_v_PartialAuthAmt=40.00" gives 40D.
                Assert.Equal("AA:654321", CC_Interface.CC_RawData)
                Assert.Equal("654321", CC_Interface.Ret_AuthCode)
                Assert.True(CC_Interface.Ret_v_PartialAuth)
                Assert.Equal(40D, CC_Interface.Ret_v_PartialAuthAmt)

                ' CC_Clear leaves no amount and no auth code from the approved request;
                ' Ret_AuthCode stays "" because the decline sends none.
                CC_Interface.CC_Clear()
                CC_Interface.CC_CardNum(False) = "4000000000000002"
                Assert.True(CC_Interface.ProcessCC(enFNCodesToCLI.CLI_Auth, False, enQuePrio.Normal, 5000))
                Assert.Equal("ND:DECLINED", CC_Interface.CC_RawData)
                Assert.Equal("Do not honour", CC_Interface.Ret_AuthCodeXTRA)
                Assert.Equal("", CC_Interface.Ret_AuthCode)
                Assert.Equal({"AA:654321", "ND:DECLINED"}, lstShown.ToArray())
            Finally
                RemoveHandler DeviceServer.ShowData, oShow
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The card screen's ShowData handler updates its label with Invoke. ProcessCC is called on the
    ''' form's own thread from Shown, so the answer must reach the handler on that thread before
    ''' ProcessCC returns. If it were raised on another thread while the screen thread waits inside
    ''' ProcessCC, Invoke would wait on a thread that is itself waiting.
    ''' </summary>
    <Fact>
    Public Sub CardAnswerReachesTheScreenOnItsThreadBeforeTheRequestReturns()
        Using oServer As New FakeDeviceServer(Function(m) "1|CC|AA:111111" & vbLf & "Ret_AuthCode=111111")
            Dim frm As New Windows.Forms.Form With {.ShowInTaskbar = False}
            Dim lblStatus As New Windows.Forms.Label
            frm.Controls.Add(lblStatus)
            Dim iScreenThread, iRaisedOn As Integer
            Dim sStatusAfter As String = Nothing
            ' As the card screen does: its handler sets the status through Invoke.
            Dim oShow As New DeviceServer.ShowDataEventHandler(Sub(s, v)
                                                                   iRaisedOn = Thread.CurrentThread.ManagedThreadId
                                                                   lblStatus.Invoke(Sub() lblStatus.Text = s)
                                                               End Sub)
            AddHandler frm.Shown, Sub()
                                      iScreenThread = Thread.CurrentThread.ManagedThreadId
                                      CC_Interface.CC_Clear()
                                      ' The label is read only after ProcessCC returns True, so
                                      ' "AA:111111" proves the update came before the return.
                                      If CC_Interface.ProcessCC(enFNCodesToCLI.CLI_Auth, False, enQuePrio.Normal, 5000) Then sStatusAfter = lblStatus.Text
                                      ' Closing the form ends Application.Run, so the assertions
                                      ' below run after the whole exchange.
                                      frm.Close()
                                  End Sub
            AddHandler DeviceServer.ShowData, oShow
            Try
                ' Application.Run pumps messages on the test's thread, which becomes the screen
                ' thread that Shown and Invoke run on.
                Windows.Forms.Application.Run(frm)
            Finally
                RemoveHandler DeviceServer.ShowData, oShow
            End Try
            Assert.Equal("AA:111111", sStatusAfter)
            Assert.Equal(iScreenThread, iRaisedOn)
        End Using
    End Sub

    ''' <summary>
    ''' Both ProcessCC and sbSend return False when no link is made, and ProcessCC also returns
    ''' False when the link is made but the time limit passes without an answer.
    ''' </summary>
    <Fact>
    Public Sub CardRequestWithoutAnAnswerIsNotApproved()
        ' No device server: nothing is sent.
        Assert.False(CC_Interface.ProcessCC(enFNCodesToCLI.CLI_Auth, False, enQuePrio.Normal, 500))
        Assert.False(DeviceServer.sbSend(enFNCodesToSRV.frmFroRooWak, "PBX~Added~101~0700"))
        ' A processor that does not answer in time.
        Using oServer As New FakeDeviceServer(Function(m) Nothing)
            CC_Interface.CC_Clear()
            Assert.False(CC_Interface.ProcessCC(enFNCodesToCLI.CLI_Auth, False, enQuePrio.Normal, 300))
            ' A request that times out leaves CC_RawData empty, not holding a partial answer.
            Assert.Equal("", CC_Interface.CC_RawData)
        End Using
    End Sub

    ''' <summary>
    ''' The fake answers a PBX question with two messages in one write, separated by ChrW(1): first
    ''' a server message "9|SRV|...", then the PBX's own "0|PBX|1".
    ''' </summary>
    <Fact>
    Public Sub WakeUpCallReachesThePbxAndItsStatusIsAsked()
        Using oServer As New FakeDeviceServer(Function(m) If(m.StartsWith("0|PBX|"), "9|SRV|ROOM 101 DND" & ChrW(1) & "0|PBX|1", Nothing))
            Assert.True(DeviceServer.sbSend(enFNCodesToSRV.frmFroRooWak, "PBX~Added~101~0705"))
            ' sbSend sends its text unchanged after the "11|SRV|" prefix that the test expects for
            ' this request.
            Assert.Equal("11|SRV|PBX~Added~101~0705", oServer.NextMessage())
            ' Another interface's message that comes first is not the PBX's answer.
            Assert.True(DeviceServer.isDevActive("PBX", 5000))
            ' isDevActive asks with "0|PBX|STATUS" and must pass over the SRV message to reach
            ' "0|PBX|1".
            Assert.Equal("0|PBX|STATUS", oServer.NextMessage())
        End Using
    End Sub

    ''' <summary>
    ''' Covers the pin pad's two requests, its asynchronous answer, and the drawing of a signature
    ''' in each of two coordinate formats.
    ''' </summary>
    <Fact>
    Public Sub PinPadAsksTheGuestAndItsSignatureIsDrawn()
        Dim lstShown As New List(Of String)
        Dim oShow As New DeviceServer.ShowDataEventHandler(Sub(s, v) lstShown.Add(s))
        Dim oPad As ISigCapture = New SigCapture_Elavon()
        ' Only the prompt with YES and NO buttons is answered; the signature request gets no
        ' reply.
        Using oServer As New FakeDeviceServer(Function(m) If(m.Contains("~YES~NO~"), "1|PAD|AA:MLOK00001YES", Nothing))
            AddHandler DeviceServer.ShowData, oShow
            Try
                oPad.DisplayLines("$ 50.00 will be charged||Is this correct?", "YES", "NO", "L1", "00:11")
                ' Pad requests carry the pad type, the two values passed last to the call, then
                ' the buttons and the prompt, joined by tildes.
                Assert.Equal("1|PAD|Elavon~L1~00:11~YES~NO~$ 50.00 will be charged||Is this correct?", oServer.NextMessage())
                oPad.GetSigImage("L1", "00:11")
                Assert.Equal("3|PAD|Elavon~L1~00:11~", oServer.NextMessage())
                ' The pad's answer comes when the guest presses, after the send.
                Dim dEnd As Date = Date.Now.AddSeconds(5)
                ' Polls for up to five seconds, because DisplayLines returns once the request is
                ' sent and the answer is raised later through ShowData.
                Do While lstShown.Count = 0 AndAlso Date.Now < dEnd
                    Thread.Sleep(10)
                Loop
                Assert.Equal({"AA:MLOK00001YES"}, lstShown.ToArray())
            Finally
                RemoveHandler DeviceServer.ShowData, oShow
            End Try
        End Using
        ' Two strokes: (10,20)-(30,20)-(30,60), then (50,5). Elavon counts y from the bottom.
        Dim sSig As String = Point3BA(10, 20) & Point3BA(30, 20) & Point3BA(30, 60) & "=" & Point3BA(50, 5)
        ' Points are three characters each and "=" starts a new stroke, so the three points of the
        ' first stroke plus one of the second give 4.
        Assert.Equal(4, oPad.CountPlotPoints(sSig, SigImageFormat.PCCharge))
        Using bmp As Bitmap = CType(oPad.Convert3BAToImage(sSig, Nothing, SigImageFormat.PCCharge), Bitmap)
            Assert.Equal(New Size(49, 64), bmp.Size)
            ' The image begins 4 pixels before the leftmost and topmost points: (20,20) is at (14,19).
            Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(14, 19).ToArgb())
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(14, 40).ToArgb())
        End Using
        ' In the Elavon format the same points are drawn with y flipped, so the pixel black in
        ' PCCharge is white here and another one is black.
        Using bmp As Bitmap = CType(oPad.Convert3BAToImage(sSig, Nothing, SigImageFormat.Elavon), Bitmap)
            Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(14, 44).ToArgb())
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(14, 19).ToArgb())
        End Using
        ' A string that is not a whole number of three-character points, such as "AB", must throw
        ' FormatException.
        Assert.Throws(Of FormatException)(Function() oPad.CountPlotPoints("AB", SigImageFormat.PCCharge))
    End Sub

    ''' <summary>
    ''' Builds one three-character signature point the way the pad sends it: x and y are packed into
    ''' 18 bits and written as three 6-bit digits of the base64 alphabet. For (10,20), v = 10*512+20
    ''' = 5140, giving digits 1, 16 and 20, that is "BQU". y must be below 512 so it does not reach
    ''' x's bits, and x below 512 so the first digit stays within the 64 characters.
    ''' </summary>
    Private Shared Function Point3BA(ByVal x As Integer, ByVal y As Integer) As String
        Const sDigits As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789+/"
        Dim v As Integer = (x << 9) Or y
        Return sDigits(v >> 12) & sDigits((v >> 6) And 63) & sDigits(v And 63)
    End Function
#End Region

#Region "Web services"
    ''' <summary>
    ''' The corporate service address and serial number come from SystemParam, and a SOAP fault from
    ''' the service must surface as a WebException that carries the fault string.
    ''' </summary>
    <Fact>
    Public Sub CorporateServiceIsReachedAtTheSettingsAddressAndItsFaultRead()
        Dim sUrl As String = "http://127.0.0.1:" & FreePort() & "/"
        SQLServer.ExecSQL("UPDATE SystemParam SET wsURL = '" & sUrl & "wsCorpReporting.asmx', SerialNum = '4242'")
        Using oService As New FakeWebService(sUrl, Function(sPath, sBody)
                                                        If sBody.Contains("<FldName>Nothing</FldName>") Then
                                                            Return Answer(500, "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body><soap:Fault><faultcode>soap:Client</faultcode><faultstring>Unknown field Nothing</faultstring></soap:Fault></soap:Body></soap:Envelope>")
                                                        End If
                                                        Return Answer(200, "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body><GetPropertiesTableValueByFldNameResponse xmlns=""http://tempuri.org/""><GetPropertiesTableValueByFldNameResult>P-17</GetPropertiesTableValueByFldNameResult></GetPropertiesTableValueByFldNameResponse></soap:Body></soap:Envelope>")
                                                    End Function)
            Assert.True(NightAudit.WSCanConnect())
            ' Single both reads the request and proves that WSCanConnect made exactly one call,
            ' asking for PropID with the serial number from the settings.
            Dim sRequest As String = oService.Requests.Single()
            Assert.StartsWith("POST /wsCorpReporting.asmx", sRequest)
            Assert.Contains("<GetPropertiesTableValueByFldName xmlns=""http://tempuri.org/""><SerialNum>4242</SerialNum><FldName>PropID</FldName>", sRequest)
            Assert.Equal("P-17", New CorpReporting(sUrl & "wsCorpReporting.asmx").GetPropertiesTableValueByFldName("4242", "PropID"))
            ' The fake answers a field of "Nothing" with status 500 and a soap:Fault; its
            ' faultstring has to reach the exception's message.
            Dim ex As WebException = Assert.Throws(Of WebException)(Function() New CorpReporting(sUrl & "wsCorpReporting.asmx").GetPropertiesTableValueByFldName("4242", "Nothing"))
            Assert.Contains("Unknown field Nothing", ex.Message)
        End Using
    End Sub

    ''' <summary>
    ''' The fake stamps an invoice by inserting a tfd element before "&lt;/cfdi&gt;" and refuses
    ''' receiver "XAXX" with status 400 and a plain-text reason.
    ''' </summary>
    <Fact>
    Public Sub InvoiceIsSentForItsStampAndARefusalGivesTheReason()
        Dim sUrl As String = "http://127.0.0.1:" & FreePort() & "/"
        Using oService As New FakeWebService(sUrl, Function(sPath, sBody) If(sBody.Contains("Rfc=""XAXX"""),
                                                                              Answer(400, "Receptor RFC not registered"),
                                                                              Answer(200, sBody.Replace("</cfdi>", "<tfd UUID=""1""/></cfdi>"))))
            Dim oStamping As New InvoiceOneWebservices(New StampingSettings With {.Url = sUrl & "stamp"})
            Assert.Equal("<cfdi Rfc=""AAA""><tfd UUID=""1""/></cfdi>", oStamping.Stamp("<cfdi Rfc=""AAA""></cfdi>"))
            ' The user name and password from the settings provider go out as HTTP Basic
            ' authorization, base64 of "user:secret".
            Assert.Equal("Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes("user:secret")), oService.Authorization)
            ' A refusal becomes InvalidOperationException with the service's body text in its
            ' message.
            Dim ex As InvalidOperationException = Assert.Throws(Of InvalidOperationException)(Function() oStamping.Stamp("<cfdi Rfc=""XAXX""></cfdi>"))
            Assert.Contains("Receptor RFC not registered", ex.Message)
        End Using
    End Sub

    ''' <summary>
    ''' Settings provider for the stamping client: the address is set by the test, and the user name
    ''' and password are fixed.
    ''' </summary>
    Private Class StampingSettings
        Implements IMexTaxWebserviceSettingsProvider
        Public Url As String
        Public Function ServiceUrl() As String Implements IMexTaxWebserviceSettingsProvider.ServiceUrl
            Return Url
        End Function
        Public Function Username() As String Implements IMexTaxWebserviceSettingsProvider.Username
            Return "user"
        End Function
        Public Function Password() As String Implements IMexTaxWebserviceSettingsProvider.Password
            Return "secret"
        End Function
    End Class

    ''' <summary>
    ''' A text goes to the provider's Messages resource for account Sid AC1 with the guest's number,
    ''' the hotel's number and the filled-in message as a form body. The guest's number is AreaCode
    ''' and Telephone joined, "+1555" and "0100" giving "+15550100", sent encoded as "%2B15550100".
    ''' </summary>
    <Fact>
    Public Sub GuestTextGoesToTheProviderAndARefusalGivesItsReason()
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, FirstName, LastName, AreaCode, Telephone) VALUES (1, 'Ada', 'Byron', '+1555', '0100')")
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber) VALUES (5, '101')")
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, ArrivalDate, DepartureDate, ResStatusID, GuestHistoryID, RoomID) VALUES (3, '2026-01-01', '2026-01-04', 1, 1, 5)")
        SQLServer.ExecSQL("INSERT INTO SmsConfiguration (Format, Active, Sid, AuthToken, PhoneNumber) VALUES ('Twilio', 1, 'AC1', 'tok', '+15550000')")
        Dim iCalls As Integer = 0
        ' Unlike the tests that write their address into the settings, this one listens on fixed
        ' port 47362 and writes no address.
        Using oService As New FakeWebService("http://127.0.0.1:47362/", Function(sPath, sBody)
                                                                            iCalls += 1
                                                                            ' The first call is accepted with status 201; each
                                                                            ' later call is refused with 400 and a
                                                                            ' RestException.
                                                                            If iCalls = 1 Then Return Answer(201, "<TwilioResponse><Message><Sid>SM9</Sid><Status>queued</Status></Message></TwilioResponse>")
                                                                            Return Answer(400, "<TwilioResponse><RestException><Code>21211</Code><Message>The 'To' number is not valid.</Message></RestException></TwilioResponse>")
                                                                        End Function)
            Dim oTexts As New GuestText.GuestTextMessagingManager()
            oTexts.SendTextMessage(3, "Welcome @@FName@@, room @@RoomNum@@", 1)
            ' @@FName@@ and @@RoomNum@@ are filled from reservation 3's guest and room, and in the
            ' form body spaces become %20 and commas %2C.
            Assert.Equal("POST /2010-04-01/Accounts/AC1/Messages" & vbLf & "To=%2B15550100&From=%2B15550000&Body=Welcome%20Ada%2C%20room%20101", oService.Requests.Single())
            ' The account Sid and auth token from SmsConfiguration are the Basic authorization
            ' pair.
            Assert.Equal("Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes("AC1:tok")), oService.Authorization)
            ' The provider's refusal message has to reach the caller in the exception.
            Dim ex As InvalidOperationException = Assert.Throws(Of InvalidOperationException)(Sub() oTexts.SendTextMessage(3, "Hello", 1))
            Assert.Contains("The 'To' number is not valid.", ex.Message)
        End Using
    End Sub

    ''' <summary>
    ''' Weather needs the property's zip code: without it ProcessWeatherDetails throws a settings
    ''' exception. With it, the forecast for each projected date is stored and shown by
    ''' GetRevDetails.
    ''' </summary>
    <Fact>
    Public Sub RevenueDetailsShowTheWeatherOfTheService()
        Assert.Throws(Of RevManWeatherSettingException)(Sub() RevMan.ProcessWeatherDetails(Nothing, Nothing))
        SQLServer.ExecSQL("UPDATE PropertyInfo SET Zip = '10001'")
        SQLServer.ExecSQL("INSERT INTO tblRevMgmtSetupGeneralSettings (Description, ParamValue) VALUES ('Forecastdays', '2')")
        ' Two projected dates are set up, and the fake forecasts only the first, so the second
        ' must come out empty.
        SQLServer.ExecSQL("INSERT INTO RevMng_Data (ReportDate, ProjectedDate) VALUES ('2026-12-14', '2026-12-15'), ('2026-12-14', '2026-12-16')")
        Using oService As New FakeWebService("http://127.0.0.1:47364/", Function(sPath, sBody) Answer(200, "<weather><forecast date=""2026-12-15"" low=""3"" high=""11"" condition=""Rain""/></weather>"))
            RevMan.ProcessWeatherDetails(Nothing, Nothing)
            ' The zip goes out as location and Forecastdays as days; a GET has no body, so the
            ' recorded request ends at the line feed.
            Assert.Equal("GET /weather?location=10001&days=2" & vbLf, oService.Requests.Single())
        End Using
        Dim dt As DataTable = RevMan.GetRevDetails(#12/15/2026#, #12/16/2026#, "1111111", 0, False, True)
        ' A forecast is shown as its condition, a line feed, then low / high: 3 and 11 give "3 /
        ' 11".
        Assert.Equal("Rain" & vbLf & "3 / 11", dt.Rows(0)("Weather"))
        Assert.Equal("", dt.Rows(1)("Weather"))
        ' The revenue details screen shows its column 11 under the weather caption.
        Assert.Equal(11, dt.Columns("Weather").Ordinal)
    End Sub

    ''' <summary>
    ''' Rate shopping reads its comp set, channel, rate type and day count from the general
    ''' settings, and stores the hotels and rates the service returns. The first call runs with none
    ''' of these settings and no service; the test passes only if it does not throw.
    ''' </summary>
    <Fact>
    Public Sub CompetitorRatesAreShoppedForTheCompetitiveSet()
        RevMan.OTAInsight()
        SQLServer.ExecSQL("INSERT INTO tblRevMgmtSetupGeneralSettings (Description, ParamValue) VALUES ('Comp Set ID', '77'), ('Channel', 'bookingdotcom'), ('Rate Type', 'lowest'), ('Forecastdays', '3')")
        Using oService As New FakeWebService("http://127.0.0.1:47363/", Function(sPath, sBody) Answer(200, "<rates><hotel id=""12"" name=""Harbour Inn""><rate date=""2026-12-15"" value=""129.50""/><rate date=""2026-12-16"" value=""99""/></hotel></rates>"))
            RevMan.OTAInsight()
            Dim dFrom As Date = Utility.AccountingTimeStamp().Date
            ' The range starts at the accounting date, and Forecastdays 3 makes it end two days
            ' later, three days in all.
            Assert.Equal("GET /rates?compsetId=77&ota=bookingdotcom&rateType=lowest&from=" & dFrom.ToString("yyyy-MM-dd") & "&to=" & dFrom.AddDays(2).ToString("yyyy-MM-dd") & vbLf,
                         oService.Requests.Single())
        End Using
        Assert.Equal("Harbour Inn", RevMan.GetHotels(0).Rows(0)("HotelName"))
        Dim dtRates As DataTable = SQLServer.ExecSQLReturnDT("SELECT RateDate, HotelID, Rate FROM RevMgmtCompetitorRates ORDER BY RateDate")
        Assert.Equal(2, dtRates.Rows.Count)
        ' Rates are stored as decimals, so "129.50" comes back as 129.5.
        Assert.Equal(129.5D, CDec(dtRates.Rows(0)("Rate")))
    End Sub

    ''' <summary>
    ''' Banquet charges are fetched for the group's HSP id, and only codes mapped to an account code
    ''' are posted. Running the post twice must not record a charge a second time.
    ''' </summary>
    <Fact>
    Public Sub BanquetChargesOfTheGroupsEventAreRecordedOnce()
        Dim sUrl As String = "http://127.0.0.1:" & FreePort() & "/"
        SQLServer.ExecSQL("INSERT INTO DeviceInterface_BC (INTID, acnt_type, Keycode, PC, Opt, url, is_used) VALUES (1, 'HSP', 'K1', 'P1', '', '" & sUrl & "hsp', 1)")
        SQLServer.ExecSQL("INSERT INTO DeviceInterface_BC_AcctCode (INTID, AcctCodeBC, AcctCodeID) VALUES (1, 'BQ', 40)")
        SQLServer.ExecSQL("INSERT INTO GroupAllocation (GroupAllocationID, GroupName, HSP_GroupID) VALUES (8, 'Smith wedding', 500)")
        Using oService As New FakeWebService(sUrl, Function(sPath, sBody) Answer(200, "<Charges>" &
                                                       "<Charge><id>c1</id><group_id>500</group_id><date>2026-12-15</date><code>BQ</code><description>Dinner</description><amount>250.00</amount></Charge>" &
                                                       "<Charge><id>c2</id><group_id>500</group_id><date>2026-12-15</date><code>XX</code><description>Flowers</description><amount>10</amount></Charge></Charges>"))
            Dim sWarnings As String = Catering.PostBanquetCharges(8, #12/14/2026#, #12/17/2026#)
            ' The unmapped code is reported in the returned warnings instead of being posted.
            Assert.Contains("banquet code XX", sWarnings)
            Catering.PostBanquetCharges(8, #12/14/2026#, #12/17/2026#)
            ' The query uses the group's HSP_GroupID 500, not its own id 8, and the dates as
            ' yyyy-MM-dd; Requests(0) is the first of the two fetches.
            Assert.Equal("GET /hsp?keycode=K1&pc=P1&opt=&charges=500&from=2026-12-14&to=2026-12-17" & vbLf, oService.Requests(0))
        End Using
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT GroupID, AcctCodeID, Description, Amount FROM ResActivity")
        ' One row after two runs: c2 was never posted, and c1 was not posted again on the second
        ' run.
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(250D, CDec(dt.Rows(0)("Amount")))
        Assert.Equal(40, CInt(dt.Rows(0)("AcctCodeID")))
        Assert.Equal("Dinner", dt.Rows(0)("Description"))
    End Sub

    ''' <summary>
    ''' Recommendations are fetched with the interface's user and password as Basic authorization
    ''' and stored once even when fetched twice. The stored one shows its tier and is marked as
    ''' applied.
    ''' </summary>
    <Fact>
    Public Sub RevenueManagementRecommendationsAreTakenOnce()
        Dim sUrl As String = "http://127.0.0.1:" & FreePort() & "/"
        SQLServer.ExecSQL("INSERT INTO DeviceInterface_RM (INTID, acnt_type, url, UserID, Password, is_used) VALUES (1, 'EasyRMS', '" & sUrl & "recommendations', 'hotel1', 'pw', 1)")
        Using oService As New FakeWebService(sUrl, Function(sPath, sBody) Answer(200, "<Recommendations><Recommendation id=""31"" type=""1"" posted=""2026-12-14"" from=""2026-12-20"" thru=""2026-12-22"" discount=""-1"" roomtype=""2"" tier=""4"" status=""0"" nights=""1""/></Recommendations>"))
            EasyRMS.CheckForUpload()
            EasyRMS.CheckForUpload()
            Assert.Equal("Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes("hotel1:pw")), oService.Authorization)
        End Using
        Dim dt As DataTable = Concierge.GetRecommendations(Nothing, Nothing, Nothing, Nothing, 0, 0, 0, -1, 0)
        ' Recommendation 31 comes back on both fetches but is kept only once.
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(4, CInt(dt.Rows(0)("TierLevel")))
        Assert.Equal("YES", dt.Rows(0)("Applied"))
    End Sub
#End Region

#Region "Servers on this machine"
    ''' <summary>
    ''' Asks the system for a free loopback port by binding port 0, reads the port it was given, and
    ''' releases it for the fake web service to take.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim iPort As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return iPort
    End Function

    ''' <summary>
    ''' Pairs an HTTP status with a response body, the form FakeWebService's answer function
    ''' returns.
    ''' </summary>
    Private Shared Function Answer(ByVal iStatus As Integer, ByVal sBody As String) As KeyValuePair(Of Integer, String)
        Return New KeyValuePair(Of Integer, String)(iStatus, sBody)
    End Function

    ''' <summary>
    ''' A device server on the port of the settings for one test: it takes the program's link,
    ''' keeps each message and sends what fAnswer gives for it (Nothing: no answer).
    ''' </summary>
    Private Class FakeDeviceServer
        Implements IDisposable

        ''' <summary>
        ''' The device server port the program connects to, as set in the constructor's DeviceSRV
        ''' settings.
        ''' </summary>
        Private ReadOnly mListener As New TcpListener(IPAddress.Loopback, 47361)
        Private ReadOnly mAnswer As Func(Of String, String)
        ''' <summary>
        ''' Messages in the order they arrived; NextMessage takes them one at a time.
        ''' </summary>
        Private ReadOnly mMessages As New BlockingCollection(Of String)
        ''' <summary>
        ''' The single link the program makes; kept so Dispose can close it.
        ''' </summary>
        Private mClient As TcpClient

        Public Sub New(ByVal fAnswer As Func(Of String, String))
            mAnswer = fAnswer
            mListener.Start()
            ' Accepting and reading run on a background thread so the constructor returns at once,
            ' and the thread cannot keep the test process alive.
            Call New Thread(AddressOf Run) With {.IsBackground = True}.Start()
        End Sub

        ''' <summary>
        ''' Serves one link: it reads bytes up to each 1, which ends a message, and decodes them as
        ''' UTF-8. A byte of 1 never occurs inside a multibyte UTF-8 character, so it can mark the
        ''' end safely. ReadByte returns -1 when the program closes its side, which ends the loop.
        ''' </summary>
        Private Sub Run()
            Try
                mClient = mListener.AcceptTcpClient()
                Dim s As NetworkStream = mClient.GetStream()
                Dim ms As New MemoryStream
                Dim b As Integer = s.ReadByte()
                While b >= 0
                    If b = 1 Then
                        Dim sMessage As String = Encoding.UTF8.GetString(ms.ToArray())
                        ms.SetLength(0)
                        ' The message is queued before the answer is made, so NextMessage sees it
                        ' even when mAnswer gives Nothing.
                        mMessages.Add(sMessage)
                        Dim sAnswer As String = mAnswer(sMessage)
                        If sAnswer IsNot Nothing Then
                            ' Each answer is closed with a 1, the same mark the program uses.
                            Dim buf() As Byte = Encoding.UTF8.GetBytes(sAnswer & ChrW(1))
                            s.Write(buf, 0, buf.Length)
                        End If
                    Else
                        ms.WriteByte(CByte(b))
                    End If
                    b = s.ReadByte()
                End While
            Catch
            End Try
        End Sub

        Public Function NextMessage() As String
            Dim sMessage As String = Nothing
            ' Waits up to five seconds for the next message and fails the test if none comes.
            Assert.True(mMessages.TryTake(sMessage, 5000), "The device server got no message.")
            Return sMessage
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The program's link is stopped first, then the fake's side; closing them makes the
            ' reading thread's ReadByte return or throw, and the empty Catch ends that thread.
            DeviceServer.StopSCK(True)
            If mClient IsNot Nothing Then mClient.Close()
            mListener.Stop()
        End Sub
    End Class

    ''' <summary>
    ''' A web service at sPrefix for one test: it keeps each request ("METHOD path?query", a line
    ''' feed and the body) and its Authorization, and answers what fAnswer gives (status, body).
    ''' </summary>
    Private Class FakeWebService
        Implements IDisposable

        ''' <summary>
        ''' Handles one request at a time on a background thread, so requests are recorded in the
        ''' order they arrive.
        ''' </summary>
        Private ReadOnly mListener As New HttpListener
        Private ReadOnly mAnswer As Func(Of String, String, KeyValuePair(Of Integer, String))
        ''' <summary>
        ''' Each request as "METHOD path?query", a line feed, then the body; a GET records an empty
        ''' body, so it ends with the line feed.
        ''' </summary>
        Public ReadOnly Requests As New List(Of String)
        ''' <summary>
        ''' Holds the Authorization header of the latest request only, overwritten by each new one.
        ''' </summary>
        Public Authorization As String

        Public Sub New(ByVal sPrefix As String, ByVal fAnswer As Func(Of String, String, KeyValuePair(Of Integer, String)))
            mAnswer = fAnswer
            mListener.Prefixes.Add(sPrefix)
            mListener.Start()
            Call New Thread(AddressOf Run) With {.IsBackground = True}.Start()
        End Sub

        Private Sub Run()
            Try
                Do
                    Dim c As HttpListenerContext = mListener.GetContext()
                    Dim sBody As String
                    Using r As New StreamReader(c.Request.InputStream, Encoding.UTF8)
                        sBody = r.ReadToEnd()
                    End Using
                    ' The lock keeps a request and its Authorization header recorded together.
                    SyncLock Requests
                        Requests.Add(c.Request.HttpMethod & " " & c.Request.Url.PathAndQuery & vbLf & sBody)
                        Authorization = c.Request.Headers("Authorization")
                    End SyncLock
                    Dim kv As KeyValuePair(Of Integer, String) = mAnswer(c.Request.Url.PathAndQuery, sBody)
                    Dim buf() As Byte = Encoding.UTF8.GetBytes(kv.Value)
                    c.Response.StatusCode = kv.Key
                    c.Response.ContentType = "text/xml; charset=utf-8"
                    ' The length is set before writing so the program reads the whole body before
                    ' the response is closed.
                    c.Response.ContentLength64 = buf.Length
                    c.Response.OutputStream.Write(buf, 0, buf.Length)
                    c.Response.Close()
                Loop
            Catch
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Closing the listener makes GetContext throw, which ends the Do loop through the
            ' empty Catch and releases the prefix for later tests.
            mListener.Close()
        End Sub
    End Class
#End Region

End Class
