' Holds the electronic-lock settings as plain properties. The MIWA part has the encoder terminal,
' encoder names and room-to-lock mappings. The Assa Abloy part has the HTTP address, credentials
' and encoding format. Each part has its own IsUsed flag.
Imports ElectronicLocks.Common.Cli.AssaAbloy

Namespace Services.Common.GeneralStorage.Contracts.ElectronicLocks

    ''' <summary>The electronic-lock settings: one of the two vendors is used.</summary>
    Public Class ElectronicLocksConfiguration
        ''' <summary>
        ''' Both vendor parts start as empty models, so a new configuration holds no Nothing here
        ''' until a caller sets one.
        ''' </summary>
        Public Property MIWA As MIWAModel = New MIWAModel()
        Public Property AssaAbloy As AssaAbloyModel = New AssaAbloyModel()
        Public Property AutoPromptForKeyAtCheckIn As Boolean
        ''' <summary>
        ''' A new configuration starts at one key.
        ''' </summary>
        Public Property DefaultNumberOfKeys As Integer = 1
    End Class

    Public Class MIWAModel
        Public Property IsUsed As Boolean
        ''' <summary>The encoder terminal's address, "host:port".</summary>
        Public Property SocketAddress As String = ""
        Public Property EncoderMapping As List(Of MiwaEncoderMapping) = New List(Of MiwaEncoderMapping)()
        Public Property RoomMappings As List(Of MiwaRoomMapping) = New List(Of MiwaRoomMapping)()
    End Class

    Public Class MiwaEncoderMapping
        Public Property EncoderName As String
    End Class

    ''' <summary>The lock's own number (RoomNumber) for a room of the hotel (RoomId).</summary>
    Public Class MiwaRoomMapping
        Public Property RoomId As Integer
        Public Property RoomNumber As String
    End Class

    Public Class AssaAbloyModel
        Public Property IsUsed As Boolean
        Public Property HttpAddress As String = ""
        Public Property Username As String = ""
        Public Property Password As String = ""
        ''' <summary>
        ''' EncodingFormat has no initializer, so it starts at the zero value of that library enum.
        ''' </summary>
        Public Property EncodingFormat As EncodingFormat
    End Class

End Namespace
