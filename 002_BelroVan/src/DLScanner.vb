' Parses the barcode text of an identification card with the IdParser library and keeps the
' holder's name, address, ID number and birth date in shared properties. Callers pass the raw
' scanner input to Scan and then read the properties. Because the storage is Shared, the whole
' process holds one set of values, and each successful scan overwrites the previous one.
Imports IdParser

Public Class DLScanner

    Public Shared Property NameFirst() As String
        Get
            Return _NameFirst
        End Get
        Set(ByVal Value As String)
            _NameFirst = Value
        End Set
    End Property

    Public Shared Property NameLast() As String
        Get
            Return _NameLast
        End Get
        Set(ByVal Value As String)
            _NameLast = Value
        End Set
    End Property

    Public Shared Property Address() As String
        Get
            Return _Address
        End Get
        Set(ByVal Value As String)
            _Address = Value
        End Set
    End Property

    Public Shared Property Address2() As String
        Get
            Return _Address2
        End Get
        Set(ByVal Value As String)
            _Address2 = Value
        End Set
    End Property

    Public Shared Property City() As String
        Get
            Return _City
        End Get
        Set(ByVal Value As String)
            _City = Value
        End Set
    End Property

    Public Shared Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal Value As String)
            _State = Value
        End Set
    End Property

    Public Shared Property Zip() As String
        Get
            Return _Zip
        End Get
        Set(ByVal Value As String)
            _Zip = Value
        End Set
    End Property

    Public Shared Property Id() As String
        Get
            Return _Id
        End Get
        Set(ByVal Value As String)
            _Id = Value
        End Set
    End Property

    Public Shared Property DateOfBirth() As Date
        Get
            Return _DateOfBirth
        End Get
        Set(ByVal Value As Date)
            _DateOfBirth = Value
        End Set
    End Property

   ''' <summary>
   ''' Backing fields for the shared properties; the strings stay Nothing and the date stays at its
   ''' default until a scan with an ID number succeeds.
   ''' </summary>
   Private Shared _NameFirst As String
   Private Shared _NameLast As String
   Private Shared _Address As String
   Private Shared _Address2 As String
   Private Shared _City As String
   Private Shared _State As String
   Private Shared _Zip As String
   Private Shared _Id As String
   Private Shared _DateOfBirth As Date

    ''' <summary>
    ''' Parses with Strict validation. Fields are copied only when the parsed card has a non-blank
    ''' ID number; otherwise the properties keep what the previous scan stored, so the values alone
    ''' cannot show that this scan produced nothing. State receives the address's jurisdiction code.
    ''' </summary>
    Public Shared Sub Scan(ByVal inputString As String)
        Dim oIDCard As IdParser.IdentificationCard
        oIDCard = IdParser.Barcode.Parse(inputString, IdParser.Validation.Strict)
        If Not String.IsNullOrWhiteSpace(oIDCard.IdNumber) Then
            Id = oIDCard.IdNumber
            NameFirst = oIDCard.Name.First
            NameLast = oIDCard.Name.Last
            Address = oIDCard.Address.StreetLine1
            Address2 = oIDCard.Address.StreetLine2
            City = oIDCard.Address.City
            State = oIDCard.Address.JurisdictionCode
            Zip = oIDCard.Address.PostalCode
            DateOfBirth = oIDCard.DateOfBirth
        End If
    End Sub

End Class
