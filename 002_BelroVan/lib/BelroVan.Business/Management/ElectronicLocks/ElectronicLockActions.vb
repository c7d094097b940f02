Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading.Tasks
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts.Forms
Imports BelroVan.Shared.Services.Common.GeneralStorage.Contracts.ElectronicLocks
Imports ElectronicLocks.Cli.Wcf
Imports ElectronicLocks.Cli.Wcf.AssaAbloy
Imports ElectronicLocks.Common.Cli
Imports ElectronicLocks.Common.Cli.AssaAbloy
Imports ElectronicLocks.Common.Cli.MIWA
Imports ElectronicLocks.Common.Srv

Namespace Front_Office.ElectronicLocks

    ''' <summary>A request to encode one key card for a reservation's room.</summary>
    Public Class CreateKeyRequest
        Public Property RoomNumber As String
        Public Property DepartureDate As Date
        Public Property IsDuplicate As Boolean
        Public Property ResId As Integer
        Public Property SelectedEncoder As String
    End Class

    ''' <summary>What the key creation screen shows for a reservation.</summary>
    Public Class KeyCreationViewModel
        Public Property DefaultNumberOfKeys As Integer
        Public Property RoomNumber As String
        Public Property EncoderListing As List(Of String)
        Public Property DepartureDate As Date
    End Class

    ''' <summary>The choices of the group key encoding options screen.</summary>
    Public Class GroupEncodingOptionsViewModel
        Public Property Encoders As List(Of String)
        Public Property DefaultNumberOfKeys As Integer
    End Class

    ''' <summary>One reservation of a group's rooming list, and whether its keys were made.</summary>
    Public Class GroupRoomingListKeyItem
        Public Property IsPreKeyed As Boolean
        Public Property ResId As Integer
        Public Property RoomNumber As String
        Public Property LastName As String
        Public Property FirstName As String
        Public Property ArrivalDate As Date
        Public Property DepartureDate As Date
    End Class

    ''' <summary>An item of a combo box list (Id shown as Description).</summary>
    Public Class ComboBoxModel
        Public Property Id As Integer
        Public Property Description As String

        ''' <summary>Binds the items to the combo box and selects the item of iSelectedId.</summary>
        Public Shared Sub Configure(ByVal cbo As ComboBox, ByVal lstItems As List(Of ComboBoxModel), ByVal iSelectedId As Integer)
            cbo.DataSource = lstItems
            cbo.DisplayMember = "Description"
            cbo.ValueMember = "Id"
            cbo.SelectedItem = lstItems.FirstOrDefault(Function(x) x.Id = iSelectedId)
        End Sub
    End Class

    ''' <summary>
    ''' Electronic lock keys: the lock configuration (kept in the database), the checks before a key
    ''' is made, and the key card calls, made in this process through the lock encoder client
    ''' (ElectronicLockCli) on the vendor in use, one session for each key-creation screen.
    ''' </summary>
    Public Class ElectronicLockActions
        Private Const ConfigurationKey As String = "ElectronicLocksConfiguration"
        Private Const MiwaVendor As String = "MIWA"
        Private Const AssaAbloyVendor As String = "AssaAbloy"

        Private Shared Function P(ByVal sName As String, ByVal oValue As Object) As SqlParameter
            Return Management.Param(sName, oValue)
        End Function

#Region "Configuration"
        ''' <summary>The stored configuration (the defaults while none is stored).</summary>
        Public Function GetElectronicLocksConfiguration() As ElectronicLocksConfiguration
            Dim dt As DataTable = Management.ReadDT("SELECT StorageValue FROM [GeneralStorage] WHERE StorageKey = @Key", "GeneralStorage", P("@Key", ConfigurationKey))
            If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return New ElectronicLocksConfiguration
            Using r As New StringReader(CStr(dt.Rows(0)(0)))
                Return CType(New XmlSerializer(GetType(ElectronicLocksConfiguration)).Deserialize(r), ElectronicLocksConfiguration)
            End Using
        End Function

        Public Sub Save(ByVal oConfig As ElectronicLocksConfiguration)
            Dim sXml As String
            Using w As New StringWriter
                Dim xs As New XmlSerializer(GetType(ElectronicLocksConfiguration))
                xs.Serialize(w, oConfig)
                sXml = w.ToString
            End Using
            If Management.Exec("UPDATE [GeneralStorage] SET StorageValue = @Value WHERE StorageKey = @Key", P("@Value", sXml), P("@Key", ConfigurationKey)) = 0 Then
                Management.Exec("INSERT INTO [GeneralStorage] (StorageKey, StorageValue) VALUES (@Key, @Value)", P("@Key", ConfigurationKey), P("@Value", sXml))
            End If
        End Sub

        ''' <summary>The vendor in use: "MIWA", "AssaAbloy" or "" (none).</summary>
        Public Function GetVendor() As String
            Dim oConfig As ElectronicLocksConfiguration = GetElectronicLocksConfiguration()
            If oConfig.MIWA.IsUsed Then Return MiwaVendor
            If oConfig.AssaAbloy.IsUsed Then Return AssaAbloyVendor
            Return ""
        End Function

        Private Const NoVendor As String = "No electronic lock vendor is set up (Management, Interfaces, Electronic Locks)."

        ''' <summary>Fails (with the reason) unless a vendor is set up.</summary>
        Public Sub AssertIsConfigured()
            If GetVendor() = "" Then Throw New CommonValidationException(NoVendor)
        End Sub
#End Region

#Region "Reservations and keys"
        Private Function ReadReservationRoom(ByVal iResId As Integer) As DataRow
            Dim dt As DataTable = Management.ReadDT("SELECT r.ResID, r.ResStatusID, r.DepartureDate, rm.RoomNumber FROM [Reservation] r LEFT JOIN [Room] rm ON rm.RoomID = r.RoomID WHERE r.ResID = @ID",
                                                    "Reservation", P("@ID", iResId))
            If dt.Rows.Count = 0 Then Throw New CommonValidationException("Reservation " & iResId.ToString & " was not found.")
            Return dt.Rows(0)
        End Function

        ''' <summary>
        ''' Fails (with the reason) unless a key can be made for the reservation: locks set up, the
        ''' reservation not cancelled or checked out and with a room, and the lock system answering.
        ''' </summary>
        Public Sub AssertCanCreateKey(ByVal iResId As Integer)
            AssertIsConfigured()
            Dim dr As DataRow = ReadReservationRoom(iResId)
            Dim iStatus As Integer = CInt(dr("ResStatusID"))
            If iStatus = Reservation.enResStatus.CheckedOut OrElse iStatus = Reservation.enResStatus.Canceled Then Throw New CommonValidationException("Keys cannot be made for a reservation that is checked out or cancelled.")
            If IsDBNull(dr("RoomNumber")) OrElse CStr(dr("RoomNumber")) = "" Then Throw New CommonValidationException("The reservation has no room assigned.")
            If Not IsPinging() Then Throw New CommonNotificationException("The electronic lock system does not answer.")
        End Sub

        ''' <summary>Whether keys were already made for the reservation.</summary>
        Public Function IsKeyAlreadyCreated(ByVal iResId As Integer) As Boolean
            Return Management.Count("SELECT COUNT(*) FROM [ElectronicLockKey] WHERE ResID = @ID", P("@ID", iResId)) > 0
        End Function

        Public Function GetKeyCreateionFormViewModel(ByVal iResId As Integer) As KeyCreationViewModel
            Dim oConfig As ElectronicLocksConfiguration = GetElectronicLocksConfiguration()
            Dim dr As DataRow = ReadReservationRoom(iResId)
            Return New KeyCreationViewModel With {.DefaultNumberOfKeys = oConfig.DefaultNumberOfKeys, .RoomNumber = Convert.ToString(dr("RoomNumber")),
                                                  .DepartureDate = CDate(dr("DepartureDate")), .EncoderListing = GetEncoders(oConfig)}
        End Function

        Public Function GetGroupEncodingOptionsViewModel() As GroupEncodingOptionsViewModel
            Dim oConfig As ElectronicLocksConfiguration = GetElectronicLocksConfiguration()
            Return New GroupEncodingOptionsViewModel With {.DefaultNumberOfKeys = oConfig.DefaultNumberOfKeys, .Encoders = GetEncoders(oConfig)}
        End Function

        ''' <summary>The group's reservations that have a room (not cancelled), by room number.</summary>
        Public Function GetGroupRoomingListKeyItems(ByVal iGroupId As Integer) As List(Of GroupRoomingListKeyItem)
            Dim lst As New List(Of GroupRoomingListKeyItem)
            For Each dr As DataRow In Management.ReadDT("SELECT r.ResID, rm.RoomNumber, g.LastName, g.FirstName, r.ArrivalDate, r.DepartureDate, " &
                                                        "CASE WHEN EXISTS (SELECT 1 FROM [ElectronicLockKey] k WHERE k.ResID = r.ResID) THEN 1 ELSE 0 END AS IsPreKeyed " &
                                                        "FROM [Reservation] r JOIN [Room] rm ON rm.RoomID = r.RoomID LEFT JOIN [GuestHistory] g ON g.GuestHistoryID = r.GuestHistoryID " &
                                                        "WHERE r.GroupID = @Group AND r.ResStatusID NOT IN (2, 5) ORDER BY rm.RoomNumber", "Reservation", P("@Group", iGroupId)).Rows
                lst.Add(New GroupRoomingListKeyItem With {.ResId = CInt(dr("ResID")), .RoomNumber = Convert.ToString(dr("RoomNumber")), .LastName = Convert.ToString(dr("LastName")),
                        .FirstName = Convert.ToString(dr("FirstName")), .ArrivalDate = CDate(dr("ArrivalDate")), .DepartureDate = CDate(dr("DepartureDate")),
                        .IsPreKeyed = CInt(dr("IsPreKeyed")) = 1})
            Next
            Return lst
        End Function

        ''' <summary>
        ''' The encoders of a key-creation screen, whose lock session starts here, as the lock system
        ''' lists them; for MIWA, only its mapped encoders where any are mapped.
        ''' </summary>
        Private Function GetEncoders(ByVal oConfig As ElectronicLocksConfiguration) As List(Of String)
            Dim oClient As ElectronicLockCli = StartSession(oConfig)
            Dim oListing As TerminalListingResponseMessage = RunCall(Function() oClient.GetTerminalListing())
            If Not oListing.Success Then Throw New CommonNotificationException(oListing.ErrorMessage)
            Dim lstMapped As List(Of String) = oConfig.MIWA.EncoderMapping.Select(Function(x) x.EncoderName.Trim).ToList()
            If oConfig.MIWA.IsUsed AndAlso lstMapped.Any() Then Return oListing.Termainls.Where(Function(x) lstMapped.Contains(x)).ToList()
            Return oListing.Termainls
        End Function
#End Region

#Region "Lock encoder client"
        ''' <summary>The session of the key-creation screen open now (Nothing before the first one).</summary>
        Private Shared mSession As ElectronicLockCli
        Private Shared ReadOnly mSessionLock As New Object

        ''' <summary>Writes the lock client's entries to Logs\ElectronicLocks.log beside the program.</summary>
        Private Class LockClientLogger
            Implements ICliLogger
            Private Shared ReadOnly mFileLock As New Object

            Public Sub Log(ByVal action As String, ByVal message As String, Optional ByVal before As Integer = 0, Optional ByVal after As Integer = 0) Implements ICliLogger.Log
                SyncLock mFileLock
                    UtilityLogger.TextLog(action & " " & message, "ElectronicLocks.log")
                End SyncLock
            End Sub
        End Class

        ''' <summary>Runs a call of the lock client on a pool thread and waits for its result, so that its awaits never wait for the screen's thread.</summary>
        Private Shared Function RunCall(Of T)(ByVal fCall As Func(Of Task(Of T))) As T
            Return Task.Run(fCall).GetAwaiter().GetResult()
        End Function

        Private Shared Sub RunCall(ByVal fCall As Func(Of Task))
            Task.Run(fCall).GetAwaiter().GetResult()
        End Sub

        ''' <summary>The MIWA terminal's address as the settings screen stores it, "address:port".</summary>
        Private Shared Function ToMiwaConfig(ByVal oModel As MIWAModel) As MiwaConfig
            Dim sAddress As String = If(oModel.SocketAddress, "").Trim
            Dim i As Integer = sAddress.LastIndexOf(":"c)
            Dim iPort As Integer
            If i <= 0 OrElse Not Integer.TryParse(sAddress.Substring(i + 1), iPort) Then Throw New CommonValidationException("The MIWA socket address must be written as address:port.")
            Return New MiwaConfig With {.TcpAddress = sAddress.Substring(0, i), .TcpPort = iPort}
        End Function

        Private Shared Function ToAssaAbloyConfig(ByVal oModel As AssaAbloyModel) As AssaAbloyConfig
            Return New AssaAbloyConfig With {.HttpBaseAddress = oModel.HttpAddress, .Username = oModel.Username, .Password = oModel.Password, .EncodingFormat = oModel.EncodingFormat}
        End Function

        Private Shared Function NewClient() As ElectronicLockCli
            Dim oLogger As New LockClientLogger
            Return New ElectronicLockCli(oLogger, New HttpInvoker(oLogger))
        End Function

        ''' <summary>A lock client with a session opened on the vendor in use.</summary>
        Private Shared Function StartClient(ByVal oConfig As ElectronicLocksConfiguration) As ElectronicLockCli
            Dim oClient As ElectronicLockCli = NewClient()
            If oConfig.MIWA.IsUsed Then
                Dim oMiwa As MiwaConfig = ToMiwaConfig(oConfig.MIWA)
                RunCall(Function() oClient.StartMiwaSession(oMiwa))
            ElseIf oConfig.AssaAbloy.IsUsed Then
                Dim oAssaAbloy As AssaAbloyConfig = ToAssaAbloyConfig(oConfig.AssaAbloy)
                RunCall(Function() oClient.StartAssaAbloySession(oAssaAbloy))
            Else
                Throw New CommonValidationException(NoVendor)
            End If
            Return oClient
        End Function

        ''' <summary>Starts the session of a key-creation screen; the previous screen's session ends.</summary>
        Private Shared Function StartSession(ByVal oConfig As ElectronicLocksConfiguration) As ElectronicLockCli
            SyncLock mSessionLock
                EndSession()
                Try
                    mSession = StartClient(oConfig)
                Catch ex As Exception When Not TypeOf ex Is CommonValidationException
                    Throw LockSystemNotReached(ex)
                End Try
                Return mSession
            End SyncLock
        End Function

        ''' <summary>The open session, or one started from the stored configuration.</summary>
        Private Function CurrentSession() As ElectronicLockCli
            SyncLock mSessionLock
                If mSession IsNot Nothing Then Return mSession
                Return StartSession(GetElectronicLocksConfiguration())
            End SyncLock
        End Function

        Private Shared Sub EndSession()
            If mSession Is Nothing Then Return
            Dim oClient As ElectronicLockCli = mSession
            mSession = Nothing
            Try
                RunCall(Function() oClient.EndSession())
            Catch ex As Exception
                ' The lock system may have ended it already; the next session does not need it.
                Call New LockClientLogger().Log("EndSession", ex.Message)
            End Try
        End Sub

        Private Shared Function LockSystemNotReached(ByVal ex As Exception) As CommonNotificationException
            Return New CommonNotificationException("The electronic lock system did not answer: " & ex.Message)
        End Function

        ''' <summary>Whether the configured vendor's lock system answers (the status light of the interface screen).</summary>
        Public Function IsPinging() As Boolean
            Dim oConfig As ElectronicLocksConfiguration = GetElectronicLocksConfiguration()
            If Not oConfig.MIWA.IsUsed AndAlso Not oConfig.AssaAbloy.IsUsed Then Return False
            Try
                Dim oClient As ElectronicLockCli = StartClient(oConfig)
                RunCall(Function() oClient.EndSession())
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>The lock's own number of a hotel room: MIWA's room mapping where one is set, else the room number.</summary>
        Private Shared Function LockRoomNumber(ByVal oConfig As ElectronicLocksConfiguration, ByVal sRoomNumber As String) As String
            If Not oConfig.MIWA.IsUsed Then Return sRoomNumber
            Dim dt As DataTable = Management.ReadDT("SELECT RoomID FROM [Room] WHERE RoomNumber = @Room", "Room", P("@Room", sRoomNumber))
            If dt.Rows.Count = 0 Then Return sRoomNumber
            Dim iRoomId As Integer = CInt(dt.Rows(0)(0))
            Dim oMapping As MiwaRoomMapping = oConfig.MIWA.RoomMappings.FirstOrDefault(Function(x) x.RoomId = iRoomId AndAlso Not String.IsNullOrWhiteSpace(x.RoomNumber))
            Return If(oMapping Is Nothing, sRoomNumber, oMapping.RoomNumber.Trim)
        End Function

        ''' <summary>Encodes one key card for the room, valid until the departure, and records it for the reservation.</summary>
        Public Function CreateKey(ByVal oRequest As CreateKeyRequest) As ResponseMessage
            AssertIsConfigured()
            Dim oCard As New IssueCardRequest With {.Encoder = oRequest.SelectedEncoder, .RoomNumber = LockRoomNumber(GetElectronicLocksConfiguration(), oRequest.RoomNumber),
                                                    .Expires = oRequest.DepartureDate, .IsDuplicateCard = oRequest.IsDuplicate}
            Dim oClient As ElectronicLockCli = CurrentSession()
            Dim oResponse As ResponseMessage = RunCall(Function() oClient.IssueCard(oCard))
            If oResponse.Success Then
                Management.Exec("INSERT INTO [ElectronicLockKey] (ResID, RoomNumber, Encoder, IsDuplicate, CreatedDate, EmployeeID) VALUES (@ResID, @Room, @Encoder, @IsDuplicate, @Created, @Employee)",
                                P("@ResID", oRequest.ResId), P("@Room", oRequest.RoomNumber), P("@Encoder", oRequest.SelectedEncoder), P("@IsDuplicate", oRequest.IsDuplicate),
                                P("@Created", Date.Now), P("@Employee", VM_EmpLogIn.EmployeeID))
            End If
            Return oResponse
        End Function

        ''' <summary>Waits until the MIWA terminal (its number) is ready for the next card.</summary>
        Public Function BlockUntilTerminalReady(ByVal sEncoder As String) As ResponseMessage
            Dim oClient As ElectronicLockCli = CurrentSession()
            Return RunCall(Function() oClient.BlockUntilTerminalReady(Integer.Parse(sEncoder)))
        End Function

        ''' <summary>Stops the encoding on the encoder of the open session.</summary>
        Public Sub CancelCreateKeys(ByVal sEncoder As String)
            Dim oClient As ElectronicLockCli = mSession
            If oClient Is Nothing Then Return
            RunCall(Function() oClient.CancelEncoding(sEncoder))
        End Sub

        ''' <summary>The MIWA terminals that answer at the socket address as entered.</summary>
        Public Function GetMiwaEncoders(ByVal oConfig As ElectronicLocksConfiguration) As List(Of String)
            If String.IsNullOrEmpty(oConfig.MIWA.SocketAddress) Then Throw New CommonValidationException("Enter the MIWA socket address first.")
            Dim oMiwa As MiwaConfig = ToMiwaConfig(oConfig.MIWA)
            Dim oClient As ElectronicLockCli = NewClient()
            Try
                RunCall(Function() oClient.StartMiwaSession(oMiwa))
            Catch ex As Exception
                Throw LockSystemNotReached(ex)
            End Try
            Dim oListing As TerminalListingResponseMessage = RunCall(Function() oClient.GetTerminalListing())
            RunCall(Function() oClient.EndSession())
            If Not oListing.Success Then Throw New CommonNotificationException(oListing.ErrorMessage)
            Return oListing.Termainls
        End Function

        ''' <summary>The result of a communication test with the MIWA terminal at the socket address as entered, as a message.</summary>
        Public Function TestMiwaCommunication(ByVal oModel As MIWAModel) As String
            If String.IsNullOrEmpty(oModel.SocketAddress) Then Return "Communication failed: no socket address is set."
            Return TestCommunication(New ElectronicLocksConfiguration With {.MIWA = New MIWAModel With {.IsUsed = True, .SocketAddress = oModel.SocketAddress}})
        End Function

        ''' <summary>The result of a communication test with the Assa Abloy server as entered, as a message.</summary>
        Public Function TestAssaAbloyCommunication(ByVal oModel As AssaAbloyModel) As String
            If String.IsNullOrEmpty(oModel.HttpAddress) Then Return "Communication failed: no HTTP address is set."
            Dim oTest As New AssaAbloyModel With {.IsUsed = True, .HttpAddress = oModel.HttpAddress, .Username = oModel.Username, .Password = oModel.Password,
                                                  .EncodingFormat = oModel.EncodingFormat}
            Return TestCommunication(New ElectronicLocksConfiguration With {.AssaAbloy = oTest})
        End Function

        ''' <summary>Opens and ends a session on the vendor of the configuration, as a message.</summary>
        Private Shared Function TestCommunication(ByVal oConfig As ElectronicLocksConfiguration) As String
            Try
                Dim oClient As ElectronicLockCli = StartClient(oConfig)
                RunCall(Function() oClient.EndSession())
                Return "Communication succeeded."
            Catch ex As Exception
                Return "Communication failed: " & ex.Message
            End Try
        End Function
#End Region

    End Class

End Namespace
