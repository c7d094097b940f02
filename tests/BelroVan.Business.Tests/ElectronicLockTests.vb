' Drives key card creation through ElectronicLockActions on a new database. The data holds two
' rooms, one guest, and two reservations of group 7: one checked in to room 101 and one without a
' room. SaveMiwa stores the MIWA lock settings that the actions read back, pointing them at a
' terminal listening on the loopback address. A key can only be encoded after those settings are
' saved.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports BelroVan.Business.Front_Office.ElectronicLocks
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts.Forms
Imports BelroVan.Shared.Services.Common.GeneralStorage.Contracts.ElectronicLocks
Imports MiwaTerminal
Imports Xunit

''' <summary>
''' Key cards through ElectronicLockActions as the key screens call it, on a new database file, with the MIWA
''' terminal stand-in listening on this machine at the socket address the settings store.
''' </summary>
<Collection("Database")>
Public Class ElectronicLockTests
    Implements IDisposable

    Private ReadOnly mFolder As String

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvel" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber) VALUES (1, '101'), (2, '102')")
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, LastName, FirstName) VALUES (1, 'Smith', 'Ann')")
        ' Checked in to room 101 in group 7; booked without a room.
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, RoomID, ArrivalDate, DepartureDate, ResStatusID, GroupID) VALUES " &
                          "(10, 1, 1, '2026-12-21 00:00:00', '2026-12-23 00:00:00', 1, 7), (11, 1, NULL, '2026-12-21 00:00:00', '2026-12-23 00:00:00', 3, 7)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>
    ''' The saved socket address is the loopback IP joined to iPort by a colon. It has one encoder
    ''' named 2 and maps room 1 to lock number 1101, so keys for room 101 are cut for 1101.
    ''' </summary>
    Private Shared Sub SaveMiwa(ByVal iPort As Integer)
        Dim oConfig As New ElectronicLocksConfiguration
        oConfig.MIWA.IsUsed = True
        oConfig.MIWA.SocketAddress = IPAddress.Loopback.ToString & ":" & iPort
        oConfig.MIWA.EncoderMapping.Add(New MiwaEncoderMapping With {.EncoderName = "2"})
        oConfig.MIWA.RoomMappings.Add(New MiwaRoomMapping With {.RoomId = 1, .RoomNumber = "1101"})
        Call New ElectronicLockActions().Save(oConfig)
    End Sub

    ''' <summary>The key screen's path: checks, the screen's encoders (its session), the card, the wait for the terminal.</summary>
    <Fact>
    Public Sub MiwaKeyIsEncodedForTheLockNumberOfTheRoomAndTheDeparture()
        Dim oPrinted As New StringWriter
        ' Port 0 lets the system choose a free port, which Port reports once Start has bound it.
        Dim oTerminals As New TerminalController(IPAddress.Loopback, 0, 2, oPrinted)
        oTerminals.Start()
        Try
            ' Settings are saved only after the terminal is listening, since they carry its port.
            SaveMiwa(oTerminals.Port)
            Dim oActions As New ElectronicLockActions

            oActions.AssertCanCreateKey(10)
            Dim oView As KeyCreationViewModel = oActions.GetKeyCreateionFormViewModel(10)
            Dim oResponse = oActions.CreateKey(New CreateKeyRequest With {.RoomNumber = oView.RoomNumber, .DepartureDate = oView.DepartureDate, .ResId = 10,
                                                                          .SelectedEncoder = oView.EncoderListing(0)})

            Assert.True(oResponse.Success, oResponse.ErrorMessage)
            ' The wait on encoder 2 comes before the printed output is read, so the checks below
            ' see the terminal's line.
            Assert.True(oActions.BlockUntilTerminalReady("2").Success)
            ' The card is cut for lock number 1101 from the room mapping, not room number 101, and
            ' it ends at reservation 10's departure.
            Assert.Contains("Terminal 02: 1 new guest card(s) GA for room 1101, valid ", oPrinted.ToString)
            Assert.Contains(" to 2026-12-23 00:00", oPrinted.ToString)
            Assert.True(oActions.IsKeyAlreadyCreated(10))
            ' Group 7 holds reservations 10 and 11, but only the one with a room is listed, now
            ' marked as pre-keyed.
            Dim oRooming = Assert.Single(oActions.GetGroupRoomingListKeyItems(7))
            Assert.Equal("101", oRooming.RoomNumber)
            Assert.True(oRooming.IsPreKeyed)
        Finally
            oTerminals.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub KeyIsRefusedWithoutVendorRoomOrAnsweringTerminal()
        Dim oActions As New ElectronicLockActions
        ' No settings have been saved yet, so the vendor check fails first.
        Assert.Contains("No electronic lock vendor is set up", Assert.Throws(Of CommonValidationException)(Sub() oActions.AssertCanCreateKey(10)).Message)
        Assert.False(oActions.IsPinging())

        ' A port of this machine where nothing listens.
        Dim oProbe As New TcpListener(IPAddress.Loopback, 0)
        oProbe.Start()
        Dim iPort As Integer = CType(oProbe.LocalEndpoint, IPEndPoint).Port
        oProbe.Stop()
        SaveMiwa(iPort)

        ' A reservation without a room fails validation with a fixed message, before any terminal
        ' is contacted.
        Assert.Equal("The reservation has no room assigned.", Assert.Throws(Of CommonValidationException)(Sub() oActions.AssertCanCreateKey(11)).Message)
        ' Reservation 10 passes the room check, so the unreachable terminal raises a notification
        ' rather than a validation error.
        Assert.Throws(Of CommonNotificationException)(Sub() oActions.AssertCanCreateKey(10))
        Assert.StartsWith("Communication failed: ", oActions.TestMiwaCommunication(New MIWAModel With {.SocketAddress = IPAddress.Loopback.ToString & ":" & iPort}))
    End Sub
End Class
