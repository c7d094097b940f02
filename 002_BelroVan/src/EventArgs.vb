' Holds plain data carriers. Most classes derive from EventArgs, so a raiser can fill properties
' before raising an event and a handler can read them back. HSKPLostAndFoundSearch and
' WorkOrderEventLastSearch are ordinary classes that keep a set of search criteria. Every property
' reads or writes exactly one private field with no validation, so any value passes through
' unchanged, including Nothing or a negative ID. Fields without an initializer keep their type
' default: 0 for Integer, Date.MinValue for Date and Nothing for String. The only computed state
' is in WorkOrderEventLastSearch, whose date range is filled from the accounting period helpers
' when an instance is constructed.
Imports BelroVan.Business


''' <summary>
''' Bundles stay criteria (begin and end dates, room type, adults, children and discount) with
''' identifiers for a reservation, room, package or wait list entry, plus a FrmIndex slot, a
''' read-only flag and guest contact and profile details. A raiser sets only what it needs, and
''' everything else keeps its type default, so an unset ID reads as 0 and an unset date as
''' Date.MinValue.
''' </summary>
Public Class MDIChildEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Exposed as FrmIndex; nothing here gives the number a range, so any Integer is accepted.
    ''' </summary>
    Private iIndex As Integer
    Private iPerson As Integer
    Private iChildren As Integer
    ''' <summary>
    ''' Backs DiscountCodeID; the field name drops the ID suffix but holds the same identifier.
    ''' </summary>
    Private iDiscountCode As Integer
    Private iRoomTypeID As Integer
    Private iWaitListID As Integer
    Private dBeginDate As Date
    Private dEndDate As Date
    Private sRoomType As String
    Private sLName As String
    Private sFName As String
    ''' <summary>
    ''' Backs ReadOnlyMode; storing the flag does not lock anything by itself, because the receiving
    ''' code must act on it.
    ''' </summary>
    Private bReadOnly As Boolean


    ''' <summary>
    ''' Exposed as ResID, RoomID, Package and PackageDate; Package maps to iPackageId despite the
    ''' shorter property name.
    ''' </summary>
    Private iResID As Integer
    Private iRoomID As Integer
    Private iPackageId As Integer
    Private dPackageDate As Date

    'New Fields
    Private iCompanyID As Integer
    Private sAddr1 As String
    Private sAddr2 As String
    Private sCity As String
    Private sState As String
    Private sZip As String
    Private sPhone As String
    Private sEmail As String
    Private iCountryID As Integer
    Private iMarketSegmentID As Integer
    Private iReferralCodeID As Integer
    Private iReasonCodeID As Integer
    Private iPaymentMethodID As Integer
    Private iPhoneTypeID As Integer
    Private bWalkIn As Boolean
    Private sDriversLicense As String
    Private sDriversLicenseState As String
    ''' <summary>
    ''' Backs BirthDate; with no initializer it stays Date.MinValue until set, so an unset birth
    ''' date cannot be told apart from that value.
    ''' </summary>
    Private dBirthDate As Date


    'DATE ARGUMENT DEFINITIONS
    Public Property Package As Integer
        Get
            ' Assigning to the property name sets the getter's implicit return value, which has
            ' the same effect as the Return form used by the other properties.
            Package = iPackageId
        End Get
        Set(ByVal Value As Integer)
            iPackageId = Value
        End Set
    End Property
    Public Property PackageDate As Date
        Get
            PackageDate = dPackageDate
        End Get
        Set(ByVal Value As Date)
            dPackageDate = Value
        End Set
    End Property
    Public Property FrmIndex As Integer
        Get
            Return iIndex
        End Get
        Set(ByVal Value As Integer)
            iIndex = Value
        End Set
    End Property
    Public Property BeginDate As Date
        Get
            Return dBeginDate
        End Get
        Set(ByVal dValue As Date)
            dBeginDate = dValue
        End Set
    End Property
    Public Property EndDate As Date
        Get
            Return dEndDate
        End Get
        Set(ByVal dValue As Date)
            dEndDate = dValue
        End Set
    End Property
    Public Property RoomType As String
        Get
            Return sRoomType
        End Get
        Set(ByVal sValue As String)
            sRoomType = sValue
        End Set
    End Property
    ''' <summary>
    ''' Persons reads and writes iPerson, and Children has its own field, so the two counts are
    ''' independent and nothing here sums them.
    ''' </summary>
    Public Property Persons As Integer
        Get
            Return iPerson
        End Get
        Set(ByVal iValue As Integer)
            iPerson = iValue
        End Set
    End Property
    Public Property Children As Integer
        Get
            Return iChildren
        End Get
        Set(ByVal iValue As Integer)
            iChildren = iValue
        End Set
    End Property
    Public Property DiscountCodeID As Integer
        Get
            Return iDiscountCode
        End Get
        Set(ByVal iValue As Integer)
            iDiscountCode = iValue
        End Set
    End Property
    Public Property RoomTypeID As Integer
        Get
            Return iRoomTypeID
        End Get
        Set(ByVal iValue As Integer)
            iRoomTypeID = iValue
        End Set
    End Property
    Public Property RoomID As Integer
        Get
            Return iRoomID
        End Get
        Set(ByVal iValue As Integer)
            iRoomID = iValue
        End Set
    End Property
    Public Property WaitListID As Integer
        Get
            Return iWaitListID
        End Get
        Set(ByVal iValue As Integer)
            iWaitListID = iValue
        End Set
    End Property
    Public Property ReadOnlyMode As Boolean
        Get
            Return bReadOnly
        End Get
        Set(ByVal bValue As Boolean)
            bReadOnly = bValue
        End Set
    End Property
    Public Property ResID As Integer
        Get
            Return iResID
        End Get
        Set(ByVal intValue As Integer)
            iResID = intValue
        End Set
    End Property

    'New Fields
    Public Property CompanyID As Integer
        Get
            Return iCompanyID
        End Get
        Set(ByVal intValue As Integer)
            iCompanyID = intValue
        End Set
    End Property
    ''' <summary>
    ''' FName and LName are backed by sFName and sLName, which are declared in the first group of
    ''' fields, while the remaining guest details use the fields added after them.
    ''' </summary>
    Public Property FName As String
        Get
            Return sFName
        End Get
        Set(ByVal strValue As String)
            sFName = strValue
        End Set
    End Property
    Public Property LName As String
        Get
            Return sLName
        End Get
        Set(ByVal strValue As String)
            sLName = strValue
        End Set
    End Property
    Public Property Addr1 As String
        Get
            Return sAddr1
        End Get
        Set(ByVal strValue As String)
            sAddr1 = strValue
        End Set
    End Property
    Public Property Addr2 As String
        Get
            Return sAddr2
        End Get
        Set(ByVal strValue As String)
            sAddr2 = strValue
        End Set
    End Property
    Public Property City As String
        Get
            Return sCity
        End Get
        Set(ByVal strValue As String)
            sCity = strValue
        End Set
    End Property
    Public Property State As String
        Get
            Return sState
        End Get
        Set(ByVal strValue As String)
            sState = strValue
        End Set
    End Property
    Public Property Zip As String
        Get
            Return sZip
        End Get
        Set(ByVal strValue As String)
            sZip = strValue
        End Set
    End Property
    Public Property PhoneTypeID As Integer
        Get
            Return iPhoneTypeID
        End Get
        Set(ByVal intValue As Integer)
            iPhoneTypeID = intValue
        End Set
    End Property
    Public Property Phone As String
        Get
            Return sPhone
        End Get
        Set(ByVal strValue As String)
            sPhone = strValue
        End Set
    End Property
    Public Property Email As String
        Get
            Return sEmail
        End Get
        Set(ByVal strValue As String)
            sEmail = strValue
        End Set
    End Property
    ''' <summary>
    ''' The setter parameter is named strValue but is typed Date, so only Date values are stored.
    ''' </summary>
    Public Property BirthDate As Date
        Get
            Return dBirthDate
        End Get
        Set(ByVal strValue As Date)
            dBirthDate = strValue
        End Set
    End Property
    Public Property DriversLicense As String
        Get
            Return sDriversLicense
        End Get
        Set(ByVal strValue As String)
            sDriversLicense = strValue
        End Set
    End Property
    Public Property DriversLicenseState As String
        Get
            Return sDriversLicenseState
        End Get
        Set(ByVal strValue As String)
            sDriversLicenseState = strValue
        End Set
    End Property
    Public Property CountryID As Integer
        Get
            Return iCountryID
        End Get
        Set(ByVal intValue As Integer)
            iCountryID = intValue
        End Set
    End Property
    Public Property MarketSegmentID As Integer
        Get
            Return iMarketSegmentID
        End Get
        Set(ByVal intValue As Integer)
            iMarketSegmentID = intValue
        End Set
    End Property
    Public Property ReferralCodeID As Integer
        Get
            Return iReferralCodeID
        End Get
        Set(ByVal intValue As Integer)
            iReferralCodeID = intValue
        End Set
    End Property
    Public Property ReasonCodeID As Integer
        Get
            Return iReasonCodeID
        End Get
        Set(ByVal intValue As Integer)
            iReasonCodeID = intValue
        End Set
    End Property
    Public Property PaymentMethodID As Integer
        Get
            Return iPaymentMethodID
        End Get
        Set(ByVal intValue As Integer)
            iPaymentMethodID = intValue
        End Set
    End Property
    ''' <summary>
    ''' WalkIn is a plain flag with no link to the other fields; setting it neither clears nor fills
    ''' any reservation ID.
    ''' </summary>
    Public Property WalkIn As Boolean
        Get
            Return bWalkIn
        End Get
        Set(ByVal bValue As Boolean)
            bWalkIn = bValue
        End Set
    End Property

End Class

''' <summary>
''' Carries a single Integer, SubFunctionIdx, stored in its own iIndex field, which is unrelated to
''' MDIChildEventArgs.FrmIndex.
''' </summary>
Public Class SubFunctionEventArgs
    Inherits EventArgs

    Private iIndex As Integer
    Public Property SubFunctionIdx As Integer
        Get
            Return iIndex
        End Get
        Set(ByVal Value As Integer)
            iIndex = Value
        End Set
    End Property
End Class
''' <summary>
''' Carries one flag, EnableHistoryTab, which stays False when the raiser does not set it.
''' </summary>
Public Class ResTabEventArgs
    Inherits EventArgs

    Private bEnableTab As Boolean
    Public Property EnableHistoryTab As Boolean
        Get
            Return bEnableTab
        End Get
        Set(ByVal bValue As Boolean)
            bEnableTab = bValue
        End Set
    End Property
End Class

''' <summary>
''' Carries two independent flags, IsNewRes and GTDMenuIsAllowed; both default to False and neither
''' is derived from the other.
''' </summary>
Public Class ResModeEventArgs
    Inherits EventArgs

    Private bNewRes As Boolean
    Public Property IsNewRes As Boolean
        Get
            Return bNewRes
        End Get
        Set(ByVal Value As Boolean)
            bNewRes = Value
        End Set
    End Property
    '*** Guarantee Menu LED
    Private bGuaranteeMenuIsAllowed As Boolean
    Public Property GTDMenuIsAllowed As Boolean
        Get
            Return bGuaranteeMenuIsAllowed
        End Get
        Set(ByVal Value As Boolean)
            bGuaranteeMenuIsAllowed = Value
        End Set
    End Property
End Class

''' <summary>
''' Carries an Image together with an Integer Mode; nothing here ties a mode number to a particular
''' image.
''' </summary>
Public Class ChangeCancelButtonEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Image is a reference type, so the handler receives the same object the raiser set, and
    ''' disposing it on either side affects both.
    ''' </summary>
    Private imgNewImage As Image
    Public Property NewImage As Image
        Get
            Return imgNewImage
        End Get
        Set(ByVal Value As Image)
            imgNewImage = Value
        End Set
    End Property
    Private iMode As Integer
    Public Property Mode As Integer
        Get
            Return iMode
        End Get
        Set(ByVal Value As Integer)
            iMode = Value
        End Set
    End Property
End Class

''' <summary>
''' Holds one Integer slot per kind of record identifier, so a single instance can report several
''' IDs at once; every slot that is not set stays 0.
''' </summary>
Public Class SelectSearchIDEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Declares two Integer fields in one statement; PKey and PKey1 are separate values with no
    ''' order or link between them.
    ''' </summary>
    Private iPKey, iPKey1 As Integer
    Private iResID As Integer
    Private iGuestHistoryID As Integer
    Private iWorkOrderID As Integer
    Private iAccountCodeID As Integer
    Private iGenID As Integer
    Private iCLID As Integer
    Private iResSubfolioID As Integer
    Private iWarrantyItemID As Integer

    Public Property PKey1 As Integer
        Get
            Return iPKey1
        End Get
        Set(ByVal Value As Integer)
            iPKey1 = Value
        End Set
    End Property
    Public Property PKey As Integer
        Get
            Return iPKey
        End Get
        Set(ByVal Value As Integer)
            iPKey = Value
        End Set
    End Property

    Public Property ResID As Integer
        Get
            Return iResID
        End Get
        Set(ByVal Value As Integer)
            iResID = Value
        End Set
    End Property

    Public Property GuestHistoryID As Integer
        Get
            Return iGuestHistoryID
        End Get
        Set(ByVal Value As Integer)
            iGuestHistoryID = Value
        End Set
    End Property

    Public Property WorkOrderID As Integer
        Get
            Return iWorkOrderID
        End Get
        Set(ByVal Value As Integer)
            iWorkOrderID = Value
        End Set
    End Property
    '*** Post Charges to AR
    Public Property AccountCodeID As Integer
        Get
            Return iAccountCodeID
        End Get
        Set(ByVal Value As Integer)
            iAccountCodeID = Value
        End Set
    End Property

    Public Property GenID As Integer
        Get
            Return iGenID
        End Get
        Set(ByVal Value As Integer)
            iGenID = Value
        End Set
    End Property
    '--------------------------------------------
    ' System is not using Payments Rutime for Pay
    ' Charges. It is cabable to work with several
    ' systems and now is using Feature Pay Charges
    ' activated by Business Component (CL)
    '--------------------------------------------
    Public Property CLID As Integer
        Get
            Return iCLID
        End Get
        Set(ByVal Value As Integer)
            iCLID = Value
        End Set
    End Property

    ''' <summary>
    ''' GuestFolio reads and writes iResSubfolioID, so the property and field names differ but refer
    ''' to the same value.
    ''' </summary>
    Public Property GuestFolio As Integer
        Get
            Return iResSubfolioID
        End Get
        Set(ByVal Value As Integer)
            iResSubfolioID = Value
        End Set
    End Property

    Public Property WarrantyItemID As Integer
        Get
            Return iWarrantyItemID
        End Get
        Set(ByVal Value As Integer)
            iWarrantyItemID = Value
        End Set
    End Property
End Class


''' <summary>
''' Carries only a CLID, kept in its own field and separate from the CLID slot of
''' SelectSearchIDEventArgs.
''' </summary>
Public Class CatchCLID_PayEventArgs
    Inherits EventArgs

    Private iCLID4Pay As Integer

    Public Property CLID As Integer
        Get
            Return iCLID4Pay
        End Get
        Set(ByVal Value As Integer)
            iCLID4Pay = Value
        End Set
    End Property

End Class

''' <summary>
''' Not an EventArgs but an ordinary object that keeps a set of lost and found search criteria: a
''' flag, combo indexes, text and dates. The index fields start at -1, which for a ComboBox
''' SelectedIndex means no selection. The text fields start as empty strings rather than Nothing.
''' </summary>
Public Class HSKPLostAndFoundSearch

    Private bPublicArea As Boolean = False
    Private intIdxRoom As Integer = -1
    Private mstrName As String = ""
    Private mstrKeyItems As String = ""
    ''' <summary>
    ''' The dates have no initializer, so both stay Date.MinValue until set.
    ''' </summary>
    Private m_StartDate As Date
    Private m_EndDate As Date
    Private intIdxStatus As Integer = -1
    Private intIdxByFind As Integer = -1

    Public Property HSKPPublicAreaLastSearch() As Boolean
        Get
            Return bPublicArea
        End Get
        Set(ByVal value As Boolean)
            bPublicArea = value
        End Set
    End Property
    Public Property HSKPCboRoomLastSearch() As Integer
        Get
            Return intIdxRoom
        End Get
        Set(ByVal value As Integer)
            intIdxRoom = value
        End Set
    End Property
    Public Property HSKPNameObjectSearch() As String
        Get
            Return mstrName
        End Get
        Set(ByVal value As String)
            mstrName = value
        End Set
    End Property
    Public Property HSKPKeyItemsSearch() As String
        Get
            Return mstrKeyItems
        End Get
        Set(ByVal value As String)
            mstrKeyItems = value
        End Set
    End Property
    Public Property HSKPStartDateLastSearch() As Date
        Get
            Return m_StartDate
        End Get

        Set(ByVal Value As Date)
            m_StartDate = Value
        End Set
    End Property

    Public Property HSKPEndDateLastSearch() As Date
        Get
            Return m_EndDate
        End Get

        Set(ByVal Value As Date)
            m_EndDate = Value
        End Set
    End Property

    Public Property HSKPCboStatusLastSearch() As Integer
        Get
            Return intIdxStatus
        End Get
        Set(ByVal value As Integer)
            intIdxStatus = value
        End Set
    End Property

    Public Property HSKPCboByFindLastSearch() As Integer
        Get
            Return intIdxByFind
        End Get
        Set(ByVal value As Integer)
            intIdxByFind = value
        End Set
    End Property

End Class

''' <summary>
''' Keeps work order search criteria like HSKPLostAndFoundSearch does, but with non-empty defaults.
''' The search-by text starts as PENDING, the three Integer selections start at 1, and the dates are
''' computed when the instance is created.
''' </summary>
Public Class WorkOrderEventLastSearch
    Private mstrWorkOrderSearchBy As String = "PENDING"
    Private miWorkOrderCboRoomLast As Integer = 1
    ''' <summary>
    ''' Field name kept as spelled; it backs WorkOrderCoomonAreaLastSearch.
    ''' </summary>
    Private WorkOrderCoomonAreaLast As Integer = 1
    Private WorkOrderAssignedToLast As Integer = 1
    ''' <summary>
    ''' Field initializers run once per instance at construction, so this holds the result of
    ''' PeriodStartDate(GetSysCurrentPeriod()) at that moment, and a later period change does not
    ''' move it.
    ''' </summary>
    Private m_StartDate As Date = PeriodStartDate(GetSysCurrentPeriod())
    ''' <summary>
    ''' Also evaluated once when the object is built, so the end date keeps that timestamp until a
    ''' caller sets it.
    ''' </summary>
    Private m_EndDate As Date = AccountingTimeStamp()

    'define solo properties para simular registro
    Public Property WorkOrderLastSearchBy() As String
        Get
            Return mstrWorkOrderSearchBy
        End Get
        Set(ByVal value As String)
            mstrWorkOrderSearchBy = value
        End Set
    End Property

    Public Property WorkOrderCboRoomLastSearch() As Integer
        Get
            Return miWorkOrderCboRoomLast
        End Get
        Set(ByVal value As Integer)
            miWorkOrderCboRoomLast = value
        End Set
    End Property

    Public Property WorkOrderCoomonAreaLastSearch() As Integer
        Get
            Return WorkOrderCoomonAreaLast
        End Get
        Set(ByVal value As Integer)
            WorkOrderCoomonAreaLast = value
        End Set
    End Property

    Public Property WorkOrderAssignedToLastSearch() As Integer
        Get
            Return WorkOrderAssignedToLast
        End Get
        Set(ByVal value As Integer)
            WorkOrderAssignedToLast = value
        End Set
    End Property

    Public Property WorkOrderStartDateLastSearch() As Date
        Get
            Return m_StartDate
        End Get

        Set(ByVal Value As Date)
            m_StartDate = Value
        End Set
    End Property

    Public Property WorkOrderEndDateLastSearch() As Date
        Get
            Return m_EndDate
        End Get

        Set(ByVal Value As Date)
            m_EndDate = Value
        End Set
    End Property

End Class

''' <summary>
''' Carries a reservation ID, a guest history ID and a folio number. The fields are initialized
''' explicitly, so an unset FolioNum reads as an empty string rather than Nothing, and string
''' operations on it need no null check.
''' </summary>
Public Class ResEventArgs
    Inherits System.EventArgs

    Private intResID As Integer = 0
    Private intGuestHistoryID As Integer = 0
    Private strFolioNum As String = ""

    Public Property ResID As Integer
        Get
            Return intResID
        End Get
        Set(ByVal Value As Integer)
            intResID = Value
        End Set
    End Property

    Public Property GuestHistoryID As Integer
        Get
            Return intGuestHistoryID
        End Get
        Set(ByVal Value As Integer)
            intGuestHistoryID = Value
        End Set
    End Property

    Public Property FolioNum As String
        Get
            Return strFolioNum
        End Get
        Set(ByVal Value As String)
            strFolioNum = Value
        End Set
    End Property

End Class
