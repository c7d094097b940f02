''' <summary>
''' The statuses of a reservation and of its folios (Reservation.ResStatusID,
''' ReservationSubFolio.ResStatusID and the ResStatus table).
''' </summary>
Public NotInheritable Class ReservationStatus

    Private Sub New()
    End Sub

    Public Enum EnumReservationStatus
        CHKIN = 1
        CHKOUT = 2
        GTD = 3
        HLD = 4
        CXL = 5
    End Enum

    Public Const CheckedIn As Integer = EnumReservationStatus.CHKIN
    Public Const CheckedOut As Integer = EnumReservationStatus.CHKOUT
    Public Const Guaranteed As Integer = EnumReservationStatus.GTD
    Public Const Hold As Integer = EnumReservationStatus.HLD
    Public Const Canceled As Integer = EnumReservationStatus.CXL

End Class
