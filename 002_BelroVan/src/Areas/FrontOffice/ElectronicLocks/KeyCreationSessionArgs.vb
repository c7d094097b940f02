' Plain data holder for one key creation session: read-write properties with no validation,
' defaults being the language's zero values.
Imports BelroVan.Business
Namespace Areas.FrontOffice.ElectronicLocks
Public Class KeyCreationSessionArgs

    Public Property NumberOfKeys As Integer

    Public Property SelectedEncoder As String

    Public Property ResId As Integer

    Public Property RoomNumber As String

    Public Property DepartureDate As Date

    Public Property IsDuplicate As Boolean

End Class
End Namespace
