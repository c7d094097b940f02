''' <summary>
''' Who made (or holds the lock on) a reservation: Reservation.CentralResTypeID and the
''' CentralResTypeID of each interface holder (Globals.VM_TW, VM_SY, ...). None and Hotel both
''' mean the hotel itself; 1 and 2 are the hotel's own web booking and the Best Western CRS, the
''' higher values the third-party channels. The e... names are the ones the interface holders use.
''' </summary>
Public Enum CentralResType
    None = 0
    Hotel = 0
    WebLink = 1
    BestWestern = 2
    eCR2 = 2
    Expedia = 3
    SynXis = 4
    eSynXis = 4
    Cubilis = 5
    TravelClick = 6
    eTravelClick = 6
    GenaRes = 7
    eGenaRes = 7
    InnLink = 8
    eInnLink = 8
    WindSurfer = 9
    SiteMinder = 10
    EZ_Yield = 11
    eEZYield = 11
    Pegasus = 12
    ePegasus = 12
    eMakeRes = 13
    ReservIT = 14
    eInnPoints = 14
    BelroVan = 15
    eRateTiger = 15
    CityLedger = 16
End Enum

''' <summary>
''' The place of a message in the device server's queue: the higher the value, the sooner the
''' server handles it. The names are the callers' own; equal values are the same place.
''' </summary>
Public Enum enQuePrio
    Que_Low = -1
    Select_Low = -1
    Normal = 0
    enQP_normal = 0
    pmNormal = 0
    User = 0
    Guest = 0
    classFront = 0
    LuPrio = 0
    priLORDATIX = 0
    LORDATIX_WebServiceCall_Pri = 0
    MedPriority = 1
    ePrio3 = 1
    High = 2
    VeryHigh = 3
    HighestPriority = 4
    enQP_immediate = 4
    PtoP_Imm = 4
    Release_Request = 4
    eInsertAtHead = 5
End Enum
