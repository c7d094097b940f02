Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The screens whose jobs end at a server or device: the card screen of a folio payment (behind
''' the card licence) and the PBX screen's guest search, on a new database after the program's
''' own start-up steps, with a device server on the port of the settings (App.config).
''' </summary>
<Collection("Database")>
Public Class ServersScreensTests
    Implements IDisposable

    Private ReadOnly mFolder As String
    Private ReadOnly mDataHome As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvsrs" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        ' The card key store of this database (the user's local application data).
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", mFolder)
        GetType(frmFroCC).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        ' A small hotel set up on the program's screens (HotelSetup.SmallHotel): room type KING, rooms 101 and 102.
        HotelSetup.CopyTo(Path.Combine(mFolder, "BelroVan.db"), "LEIS")
        SQLServer.Init(0, "")
        SQLServer.ExecSQL("UPDATE DeviceSRV SET ServerIP = '127.0.0.1'")
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName) VALUES (7, 'Lee', 'Ann')")
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, RoomID, ArrivalDate, DepartureDate, ResStatusID, Comments, InternalComment) VALUES (3, 7, 1, '2026-12-10', '2026-12-16', 1, '', '')")
        SQLServer.ExecSQL("INSERT INTO ReservationSubFolio (ResSubFolioID, ResID, FolioNumber, GuestHistoryID, RoomID, ResStatusID) VALUES (11, 3, 'A', 7, 1, 1)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        LicenseKey.CC = False
        DeviceServer.StopSCK(True)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", mDataHome)
        Directory.Delete(mFolder, True)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal frm As Form, ByVal sName As String) As T
        Return CType(frm.Controls.Find(sName, True).Single(), T)
    End Function

    ''' <summary>
    ''' The folio's card payment as the cashiering detail opens it (a charge on a Visa code of
    ''' the folio), with a card typed in and Authorize pressed; the status and code it shows.
    ''' </summary>
    Private Shared Function PayByCard(ByVal sCardNum As String) As String()
        Dim frm As New frmFroCC With {.Mode = CreditCard.CCFormMode.CCChargeNoDepDiff, .CCPayTypeID = CreditCard.CCType.VISA, .ResSubFolioID = 11, .ChargeAmount = 110D}
        Dim aShown() As String = Nothing
        AddHandler frm.Shown, Sub()
                                  Find(Of MaskedTextBox)(frm, "txtCCNum").Text = sCardNum
                                  Find(Of TextBox)(frm, "txtExpDate").Text = Date.Today.AddYears(1).ToString("MMyy")
                                  GetType(frmFroCC).GetMethod("txtExpDate_Validated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {frm, EventArgs.Empty})
                                  Find(Of Button)(frm, "btnAuthorize").PerformClick()
                                  aShown = {Find(Of Label)(frm, "lblStatus").Text, Find(Of TextBox)(frm, "txtAuthCode").Text}
                                  frm.Close()
                              End Sub
        Application.Run(frm)
        Return aShown
    End Function

    ''' <summary>
    ''' Behind the card licence (a verified key would set LicenseKey.CC; none verifies here) with
    ''' a processor in use: the payment is sent to the card interface, approved with the
    ''' processor's code and recorded as a charge of the folio's card; a declined card is reported
    ''' and nothing is charged.
    ''' </summary>
    <Fact>
    Public Sub FolioCardPaymentIsApprovedWithTheProcessorsCodeAndADeclineIsReported()
        SQLServer.ExecSQL("INSERT INTO DeviceInterface_CC (INTID, acnt_type, Is_Used) VALUES (4, 'Shift4', 1)")
        LicenseKey.CC = True
        Using oServer As New FakeDeviceServer(Function(m) If(m.EndsWith("CC_CardNum=4000000000000002"),
                                                              "1|CC|ND:DECLINED" & vbLf & "Ret_AuthCodeXTRA=Do not honour",
                                                              "1|CC|AA:654321" & vbLf & "Ret_AuthCode=654321"))
            Dim aApproved() As String = PayByCard("4111111111111111")
            Dim sRequest As String = oServer.NextMessage()
            Assert.StartsWith("1|CC|", sRequest)
            Assert.Contains("CC_Amount=110.00`", sRequest)
            Assert.Equal({"Card has been charged!", "654321"}, aApproved)
            Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT d.ResponseCode, d.AuthCode, d.ChargeAmount FROM CCAuthDtl d JOIN CCAuth a ON a.CCAuthID = d.CCAuthID WHERE a.ResSubFolioID = 11 AND d.ResponseCode = 'AA'", "T")
            Assert.Equal("654321", dt.Rows.Cast(Of DataRow)().Single()("AuthCode"))

            Dim aDeclined() As String = PayByCard("4000000000000002")
            Assert.StartsWith("Declined!", aDeclined(0))
            Assert.Equal("", aDeclined(1))
            Assert.Equal(1, SQLServer.ExecSQLReturnDT("SELECT d.CCAuthDtlID FROM CCAuthDtl d WHERE d.ResponseCode = 'AA'", "T").Rows.Count)
        End Using
    End Sub

    ''' <summary>
    ''' A reservation made here has no central confirmation number: the PBX screen lists its guest
    ''' under its own number, so a wake-up call can be set for the room.
    ''' </summary>
    <Fact>
    Public Sub PbxScreenListsALocalReservationUnderItsOwnNumber()
        Using frm As New frmFroPBXGue
            frm.Show()
            frm.RequestedResID = 3
            Application.DoEvents()

            Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdGuestInfo")
            Assert.Equal("Lee, Ann", grd(1, 0))
            Assert.Equal("3", grd(1, 1))
            Assert.Equal("3", Find(Of TextBox)(frm, "txtConfNum").Text)
        End Using
    End Sub

    ''' <summary>
    ''' The guest found by its reservation is in a room with do-not-disturb on: the DND button
    ''' turns it off.
    ''' </summary>
    <Fact>
    Public Sub PbxScreenTurnsOffTheDoNotDisturbOfAGuestFoundByReservation()
        SQLServer.ExecSQL("UPDATE Reservation SET DoNotDisturb = 1 WHERE ResID = 3")
        Using frm As New frmFroPBXGue
            frm.Show()
            frm.RequestedResID = 3
            Application.DoEvents()
            Assert.Equal(Drawing.Color.Red, Find(Of Button)(frm, "pbDND").ForeColor)
            frm.GetType().GetMethod("pbDND_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {frm, EventArgs.Empty})
            Assert.Equal(Drawing.Color.Black, Find(Of Button)(frm, "pbDND").ForeColor)
        End Using
        Assert.False(PBX.GetDNDStatusByRoomNumber("101"))
    End Sub

    ''' <summary>
    ''' A site's revenue management interface (its installation row, README) and the EasyRMS
    ''' stand-in: the recommendations screen's Process tells the password the service refuses; with
    ''' the one typed on the set-up screen it takes the recommendations, listed applied, the BAR
    ''' one as KING's tier 4 of its three nights.
    ''' </summary>
    <Fact>
    Public Sub RevenueManagementRecommendationsAreTakenAndAppliedWithThePasswordOfTheSetUp()
        SQLServer.ExecSQL("INSERT INTO DeviceInterface_RM (INTID, acnt_type, url, UserID, Password, PollingInterval, is_used) VALUES (1, 'EasyRMS', 'http://127.0.0.1:47815/recommendations', 'hotel1', 'secret', 10, 1)")
        Dim sExe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/EasyRMS/bin/Debug/net48/EasyRMS.exe"))
        Using rms As Process = Process.Start(New ProcessStartInfo("mono", """" & sExe & """ --port 47815 --user hotel1 --password pw") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Try
                rms.StandardOutput.ReadLine()
                VM_Date.VM_InitDates()
                HotelSetup.Run(New frmMain, "SignIn", 1)
                Dim frm As New frmFroSysIntRM
                frm.Show()
                Dim seen As List(Of String) = Answering(Sub() Press(frm, "pbProcess_Click"), sButtons:="Yes,OK")
                Using setup As New frmSetIntRM
                    setup.Show()
                    Find(Of TextBox)(setup, "txtPwd").Text = "pw"
                    Press(setup, "pbSave_Click")
                End Using
                seen.AddRange(Answering(Sub() Press(frm, "pbProcess_Click"), sButtons:="Yes"))
                Assert.Equal({frm.m_sMsg_Are_you_sure_you_want_to, "The revenue management service refused the request: The user name or password is not valid.", frm.m_sMsg_Are_you_sure_you_want_to}, seen)
                Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRecommends")
                Assert.Equal({"YES", "YES"}, {grd(1, 10), grd(2, 10)})
                Assert.Equal(3, SQLServer.ExecSQLReturnDT("SELECT COUNT(*) FROM RateTierByDate WHERE RoomTypeID = 1 AND TierLevel = 4").Rows(0)(0))
            Finally
                If Not rms.HasExited Then rms.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The revenue management service out of reach: Process fails, and its button and the progress
    ''' text are back for the next try.
    ''' </summary>
    <Fact>
    Public Sub RevenueManagementProcessIsOfferedAgainWhenTheServiceCannotBeReached()
        SQLServer.ExecSQL("INSERT INTO DeviceInterface_RM (INTID, acnt_type, url, UserID, Password, PollingInterval, is_used) VALUES (1, 'EasyRMS', 'http://127.0.0.1:47816/recommendations', 'hotel1', 'pw', 10, 1)")
        VM_Date.VM_InitDates()
        HotelSetup.Run(New frmMain, "SignIn", 1)
        Using frm As New frmFroSysIntRM
            frm.Show()
            Answering(Sub() Assert.ThrowsAny(Of Exception)(Sub() Press(frm, "pbProcess_Click")), sButtons:="Yes")
            Assert.True(Find(Of PictureBox)(frm, "pbProcess").Enabled)
            Assert.Equal("", Find(Of Label)(frm, "lblProgress").Text)
        End Using
    End Sub

    ''' <summary>
    ''' Front Office, Supervisor, Upgrade with the corporate reporting stand-in (its address typed on
    ''' the parameters screen, the serial number the site's installation row): ADMIN is offered the
    ''' property's Versions but the database's 1.0.0.0, and Process sends the one picked to the device
    ''' server stand-in; a Protected property is told its upgrade must be scheduled.
    ''' </summary>
    <Fact>
    Public Sub UpgradeListsTheCorporateVersionsAndSendsThePickedOneToTheDeviceServer()
        Dim sCorp As String = Path.Combine(mFolder, "corp"), sStubs As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/")
        Directory.CreateDirectory(sCorp)
        Dim sProperty As String = "<Property SerialNum='4711'><Values><Value Name='Versions'>0.9.0.0,1.0.0.0,1.1.0.0</Value>{0}</Values><Reports /></Property>"
        File.WriteAllText(Path.Combine(sCorp, "property-4711.xml"), String.Format(sProperty, ""))
        SQLServer.ExecSQL("UPDATE SystemParam SET SerialNum = 4711")
        Dim sOut As New ConcurrentQueue(Of String)
        Using corp As Process = Process.Start(New ProcessStartInfo("mono", """" & sStubs & "CorpReporting/bin/Debug/net48/CorpReporting.exe"" --port 47810 --data """ & sCorp & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}),
              dev As Process = Process.Start(New ProcessStartInfo("mono", """" & sStubs & "DeviceServer/bin/Debug/net48/DeviceServer.exe"" --port 47365") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            AddHandler dev.OutputDataReceived, Sub(s, e) sOut.Enqueue(e.Data)
            dev.BeginOutputReadLine()
            Try
                corp.StandardOutput.ReadLine()
                Threading.SpinWait.SpinUntil(Function() sOut.Count > 0, 5000)
                VM_Date.VM_InitDates()
                HotelSetup.Run(New frmMain, "SignIn", 1)
                Using mgmt As frmManagement = OpenModule(Of frmManagement)()
                    Dim par As frmSetProPar = OpenScreen(Of frmSetProPar)(mgmt, "Management.PropertyParameters")
                    HotelSetup.Run(par, "AddedKeyDownHandler", Find(Of Control)(par, "txtCorpRepURL"), New KeyEventArgs(Keys.H))
                    Find(Of Control)(par, "txtCorpRepURL").Text = "http://127.0.0.1:47810/wsCorpReporting.asmx"
                    par.Close()
                End Using
                Dim listed As String = ""
                Using fo As frmFrontOffice = OpenModule(Of frmFrontOffice)()
                    Dim seen As List(Of String) = Answering(Sub() Press(fo, "btnSupUpgrade_Click"),
                                                            Sub(f)
                                                                listed = String.Join(",", Find(Of ComboBox)(f, "cboVersion").Items.Cast(Of Object)())
                                                                Pick(Find(Of ComboBox)(f, "cboVersion"), "1.1")
                                                                Press(f, "pbProcess_Click")
                                                                Press(f, "pbCancel_Click")
                                                            End Sub)
                    Assert.True(Threading.SpinWait.SpinUntil(Function() sOut.Contains("Interface SRV, function 15: 1.1.0.0 admin"), 5000), String.Join(vbLf, sOut))
                    File.WriteAllText(Path.Combine(sCorp, "property-4711.xml"), String.Format(sProperty, "<Value Name='Protected'>true</Value>"))
                    ' The screen, closed from its Load, may be seen once more before it goes: only what it says is compared.
                    seen.AddRange(Answering(Sub() Press(fo, "btnSupUpgrade_Click")).Where(Function(s) s <> "frmFroSupUpgrade"))
                    Assert.Equal({"frmFroSupUpgrade", "You are about to run an Upgrade. Everyone should be off of the system before proceeding!",
                                  "This property's upgrade must be scheduled!" & vbCrLf & vbCrLf & "** Please contact an Image Supervisor ** "}, seen)
                End Using
                Assert.Equal("0.9.0.0,1.1.0.0", listed)
            Finally
                corp.Kill()
                dev.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A device server on the port of the settings for one test: it takes the program's link,
    ''' keeps each message and sends what fAnswer gives for it (Nothing: no answer).
    ''' </summary>
    Private Class FakeDeviceServer
        Implements IDisposable

        Private ReadOnly mListener As New TcpListener(IPAddress.Loopback, 47365)
        Private ReadOnly mAnswer As Func(Of String, String)
        Private ReadOnly mMessages As New BlockingCollection(Of String)
        Private mClient As TcpClient

        Public Sub New(ByVal fAnswer As Func(Of String, String))
            mAnswer = fAnswer
            mListener.Start()
            Call New Thread(AddressOf Run) With {.IsBackground = True}.Start()
        End Sub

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
                        Dim sAnswer As String = If(sMessage.Split("|"c)(1) = "CC", mAnswer(sMessage), Nothing)
                        If sAnswer IsNot Nothing Then
                            mMessages.Add(sMessage)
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
            Assert.True(mMessages.TryTake(sMessage, 5000), "The card processor got no request.")
            Return sMessage
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            DeviceServer.StopSCK(True)
            If mClient IsNot Nothing Then mClient.Close()
            mListener.Stop()
        End Sub
    End Class

End Class
