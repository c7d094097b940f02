Namespace Contracts

    ''' <summary>A guest staying in a reservation's room (a room member), with the identity data the police report needs.</summary>
    Public Class RoomMember
        Public Property RoomMemberID As Integer
        Public Property ResRoomMemberID As Integer?
        Public Property ResID As Integer
        Public Property GuestHistoryID As Integer?
        Public Property FirstName As String
        Public Property LastName As String
        Public Property Address1 As String
        Public Property City As String
        Public Property ZipCode As String
        Public Property Country As Integer?
        Public Property DateOfBirth As Date?
        Public Property Gender As String
        Public Property GuestTypeID As Integer?
        Public Property Issuer As Issuer
    End Class

    ''' <summary>Who issued a guest's identity document.</summary>
    Public Class Issuer
        Public Property IssuerID As Integer
        Public Property Description As String

        ''' <summary>The text a list of issuers shows.</summary>
        Public Overrides Function ToString() As String
            Return If(Description, "")
        End Function
    End Class

    ''' <summary>A guest found in the room members and guest history; the search grid shows the properties in this order.</summary>
    Public Class RoomMemberHistory
        Public Property RoomMemberID As Integer?
        Public Property GuestHistoryID As Integer?
        Public Property LastName As String
        Public Property FirstName As String
        Public Property DateOfBirth As Date?
        Public Property Address1 As String
        Public Property City As String
        Public Property Gender As String
        Public Property ZipCode As String
        Public Property Country As String
    End Class

    ''' <summary>The reservation data the room members screen shows.</summary>
    Public Class ResRoomMemberInfo
        Public Property RoomNumber As String
        Public Property LastName As String
        Public Property NumAdults As Integer
        Public Property NumKids As Integer?
        Public Property TotalGuests As Integer
        Public Property ArrivalDate As Date
        Public Property DepartureDate As Date
        Public Property ResStatus As Integer
    End Class

End Namespace
