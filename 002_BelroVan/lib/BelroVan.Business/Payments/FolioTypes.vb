''' <summary>The mode of a cashiering folio panel (BelroVan.Controls.CasSubFolio).</summary>
Public Enum SubFolioMode
    View = 0
    Standard = 1
    Edit = 2
    Maintenance = 3
    Display = 4
End Enum

''' <summary>
''' The kind of folio a cashiering screen shows (its FolioType): 1 a reservation's folio, 2 a
''' group's, 3 a house account. A master folio is the reservation's own folio A.
''' </summary>
Public Enum FolioType
    Reservation = 1
    Master = 1
    Group = 2
    HouseAcct = 3
End Enum

''' <summary>The kind of folio an accounting screen opens: a cash (house) folio.</summary>
Public Enum EnumFolioType
    Cash = FolioType.HouseAcct
    FolioCash = FolioType.HouseAcct
End Enum

''' <summary>The state of a folio opened in the cashiering detail (the reservation statuses 2 checked out).</summary>
Public Enum EnumFolioStatus
    CheckOut = 2
    Closed = 2
End Enum

''' <summary>The payment methods (PaymentMethodID) the screens test for.</summary>
Public Enum PaymentMethod
    Cash = 12
    eCash = 12
    CreditCard = 16
    eCC = 16
    CC_Swipe = 16
    eCL = 17
    ElectServ = 17
    eEMV = 18
    CC_Fax = 19
End Enum

''' <summary>The folio lists of the night audit.</summary>
Public Class FolioMaster

    Private Sub New()
    End Sub

    ''' <summary>Which folios a night audit list opens: those in house (1) or arriving (2).</summary>
    Public Enum FolTypes
        ACTIVE = 1
        ARRIVAL = 2
    End Enum

End Class

''' <summary>The kind of a guest folio (ReservationSubFolio.SubFolioTypeID).</summary>
Public Enum SubFolioType
    Regular = 1
    AdvancedDeposit = 2
    All = 3
    TaxOnRoom = 4
    Incidentals = 5
    Name = 6
End Enum

''' <summary>The folio a posting is transferred from or to: a guest's, a group's or the master (house) account.</summary>
Public Enum SF_FolioType
    Guest = FolioType.Reservation
    Group = FolioType.Group
    Master = FolioType.HouseAcct
End Enum

''' <summary>The kind of folio the cashiering detail shows (as FolioType).</summary>
Public Enum enFolioType
    Reservation = FolioType.Reservation
End Enum

''' <summary>A room's folio opened from the room rack (as FolioType).</summary>
Public Enum eFolio
    FOLIO = FolioType.Reservation
End Enum

''' <summary>The payment methods (PaymentMethodID) of a folio's payment, as PaymentMethod.</summary>
Public Enum PaymentMethodEnum
    CityLedger = PaymentMethod.eCL
End Enum

Public Enum PaymentMethodType
    CC = PaymentMethod.CreditCard
End Enum

''' <summary>Why an owner's share of a posting is overridden.</summary>
Public Enum enOverRideReasonCode
    ClosingVoid = 1
End Enum

''' <summary>What is checked out (Cashiering.CheckOutFolio's folio type): a room's guest folio.</summary>
Public Enum enCheckOutType
    ROOM_CHECKOUT = FolioType.Reservation
End Enum
