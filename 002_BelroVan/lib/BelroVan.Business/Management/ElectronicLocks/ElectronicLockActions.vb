Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Contracts.Forms
Imports BelroVan.Shared.Services.Common.GeneralStorage.Contracts.ElectronicLocks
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
    ''' is made, and the key card calls, which go to the workstation's lock encoder service
    ''' (IElectronicLockCli). That service's host is not part of this installation, so every call that
    ''' needs it fails with a notification, and IsPinging reports it as not running. Licensed (LicenseKey.ElectricLocks).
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

        ''' <summary>Fails (with the reason) unless electronic locks are licensed and a vendor is set up.</summary>
        Public Sub AssertIsConfigured()
            If Not LicenseKey.ElectricLocks Then Throw New CommonValidationException("Electronic locks are not licensed.")
            If GetVendor() = "" Then Throw New CommonValidationException("No electronic lock vendor is set up (Management, Interfaces, Electronic Locks).")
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
        ''' reservation not cancelled or checked out and with a room, and the lock service running.
        ''' </summary>
        Public Sub AssertCanCreateKey(ByVal iResId As Integer)
            AssertIsConfigured()
            Dim dr As DataRow = ReadReservationRoom(iResId)
            Dim iStatus As Integer = CInt(dr("ResStatusID"))
            If iStatus = 2 OrElse iStatus = 5 Then Throw New CommonValidationException("Keys cannot be made for a reservation that is checked out or cancelled.")
            If IsDBNull(dr("RoomNumber")) OrElse CStr(dr("RoomNumber")) = "" Then Throw New CommonValidationException("The reservation has no room assigned.")
            If Not IsPinging() Then Throw LockServiceNotRunning()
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
                                                        "EXISTS (SELECT 1 FROM [ElectronicLockKey] k WHERE k.ResID = r.ResID) AS IsPreKeyed " &
                                                        "FROM [Reservation] r JOIN [Room] rm ON rm.RoomID = r.RoomID LEFT JOIN [GuestHistory] g ON g.GuestHistoryID = r.GuestHistoryID " &
                                                        "WHERE r.GroupID = @Group AND r.ResStatusID NOT IN (2, 5) ORDER BY rm.RoomNumber", "Reservation", P("@Group", iGroupId)).Rows
                lst.Add(New GroupRoomingListKeyItem With {.ResId = CInt(dr("ResID")), .RoomNumber = Convert.ToString(dr("RoomNumber")), .LastName = Convert.ToString(dr("LastName")),
                        .FirstName = Convert.ToString(dr("FirstName")), .ArrivalDate = CDate(dr("ArrivalDate")), .DepartureDate = CDate(dr("DepartureDate")),
                        .IsPreKeyed = CInt(dr("IsPreKeyed")) = 1})
            Next
            Return lst
        End Function

        ''' <summary>The encoders: MIWA's mapped encoders; Assa Abloy's terminals are listed by the lock service.</summary>
        Private Function GetEncoders(ByVal oConfig As ElectronicLocksConfiguration) As List(Of String)
            If oConfig.MIWA.IsUsed Then Return oConfig.MIWA.EncoderMapping.Select(Function(x) x.EncoderName).ToList()
            Throw LockServiceNotRunning()
        End Function
#End Region

#Region "Lock encoder service"
        Private Const ServiceNotRunning As String = "The electronic lock encoder service is not running on this workstation."

        ''' <summary>The failure of a call to the lock encoder service, whose host program is not installed here.</summary>
        Private Shared Function LockServiceNotRunning() As CommonNotificationException
            Return New CommonNotificationException(ServiceNotRunning)
        End Function

        ''' <summary>Whether the lock encoder service answers (the status light of the interface screen): its host is not installed here.</summary>
        Public Function IsPinging() As Boolean
            Return False
        End Function

        ''' <summary>Encodes one key card (through the lock encoder service).</summary>
        Public Function CreateKey(ByVal oRequest As CreateKeyRequest) As ResponseMessage
            AssertIsConfigured()
            Throw LockServiceNotRunning()
        End Function

        ''' <summary>Waits until the encoder is ready for the next card (through the lock encoder service).</summary>
        Public Function BlockUntilTerminalReady(ByVal sEncoder As String) As ResponseMessage
            Throw LockServiceNotRunning()
        End Function

        ''' <summary>Stops the encoding on the encoder; with no lock service running no encoding runs, so there is none to stop.</summary>
        Public Sub CancelCreateKeys(ByVal sEncoder As String)
        End Sub

        ''' <summary>The MIWA terminals that answer at the configured address, listed by the lock service.</summary>
        Public Function GetMiwaEncoders(ByVal oConfig As ElectronicLocksConfiguration) As List(Of String)
            If String.IsNullOrEmpty(oConfig.MIWA.SocketAddress) Then Throw New CommonValidationException("Enter the MIWA socket address first.")
            Throw LockServiceNotRunning()
        End Function

        ''' <summary>The result of a communication test with the MIWA terminal (through the lock service), as a message.</summary>
        Public Function TestMiwaCommunication(ByVal oModel As MIWAModel) As String
            If String.IsNullOrEmpty(oModel.SocketAddress) Then Return "Communication failed: no socket address is set."
            Return "Communication failed: " & ServiceNotRunning
        End Function

        ''' <summary>The result of a communication test with the Assa Abloy server (through the lock service), as a message.</summary>
        Public Function TestAssaAbloyCommunication(ByVal oModel As AssaAbloyModel) As String
            If String.IsNullOrEmpty(oModel.HttpAddress) Then Return "Communication failed: no HTTP address is set."
            Return "Communication failed: " & ServiceNotRunning
        End Function
#End Region

    End Class

End Namespace
