Namespace Contracts

    ''' <summary>The tourist tax settings: the posting code and which rule kinds apply in which order.</summary>
    Public Class TouristTaxGeneralInfo
        Public Property Active As Boolean
        Public Property DefaultTax As Decimal?
        Public Property AcctCodeID As Integer?
        Public Property AcctCodeDesc As String
        Public Property AcctCodeDesc2 As String
        Public Property AcctCodeDesc3 As String
        Public Property RateActive As Boolean
        Public Property NetRate As Boolean
        Public Property RateOrder As Integer
        Public Property SeasonActive As Boolean
        Public Property SeasonOrder As Integer
        Public Property AgeActive As Boolean
        Public Property AgeOrder As Integer
        Public Property LOSActive As Boolean
        Public Property LOSOrder As Integer
    End Class

    ''' <summary>
    ''' A tourist tax range: within From..Thru the tax is Percent of the charge or Amount, or
    ''' TaxAmount added (+) or taken off (-). The grids bind the properties in this order.
    ''' </summary>
    Public MustInherit Class TouristTaxRange(Of T)
        Public Property ID As Integer
        Public Property Code As String
        Public Property From As T
        Public Property Thru As T
        Public Property Percent As Decimal?
        Public Property Amount As Decimal?
        Public Property PlusMinus As String
        Public Property TaxAmount As Decimal?
        Public Property DelInd As Boolean
        Public ReadOnly Property Description As String
            Get
                If ID = 0 AndAlso String.IsNullOrEmpty(Code) Then Return ""
                Return $"{Code} {From} - {Thru}"
            End Get
        End Property
    End Class

    ''' <summary>A range of room rates.</summary>
    Public Class RateRange
        Inherits TouristTaxRange(Of Decimal?)
    End Class

    ''' <summary>A range of days of the year, From and Thru as "MM/dd".</summary>
    Public Class SeasonRange
        Inherits TouristTaxRange(Of String)
    End Class

    ''' <summary>A range of guest ages in years.</summary>
    Public Class AgeRange
        Inherits TouristTaxRange(Of Integer?)
    End Class

    ''' <summary>A range of nights of the stay.</summary>
    Public Class LOSRange
        Inherits TouristTaxRange(Of Integer?)
    End Class

    ''' <summary>Guests younger (&lt;) or older (&gt;) than Value years pay no tourist tax.</summary>
    Public Class ExemptionAge
        Public Property ID As Integer
        Public Property Code As String
        Public Property Oper As String
        Public Property Value As Integer?
        Public Property DelInd As Boolean
        Public ReadOnly Property Description As String
            Get
                If ID = 0 AndAlso String.IsNullOrEmpty(Code) Then Return ""
                Return $"{Code} {Oper} {Value}"
            End Get
        End Property
    End Class

    ''' <summary>A personal exemption (e.g. a resident): the tax is reduced by Percent.</summary>
    Public Class ExemptionPersonal
        Public Property ID As Integer
        Public Property Code As String
        Public Property Desc As String
        Public Property Percent As Decimal?
        Public Property DelInd As Boolean
        Public ReadOnly Property Description As String
            Get
                If ID = 0 AndAlso String.IsNullOrEmpty(Code) Then Return ""
                Return $"{Code} {Desc}"
            End Get
        End Property
    End Class

    ''' <summary>No tourist tax after Nights nights of a stay arriving within From..Thru ("MM/dd").</summary>
    Public Class ExemptionMaxNights
        Public Property ID As Integer
        Public Property Code As String
        Public Property Nights As Integer?
        Public Property From As String
        Public Property Thru As String
        Public Property DelInd As Boolean
        Public ReadOnly Property Description As String
            Get
                If ID = 0 AndAlso String.IsNullOrEmpty(Code) Then Return ""
                Return $"{Code} {Nights} {From} - {Thru}"
            End Get
        End Property
    End Class

    ''' <summary>Which rules a tourist tax posting (CashTransLogID) of a room member was charged by.</summary>
    Public Class TouristTaxChargeBasis
        Public Property CashTransLogID As Integer?
        Public Property ResRoomMemberID As Integer?
        Public Property TT_RR_ID As Integer?
        Public Property TT_SR_ID As Integer?
        Public Property TT_AR_ID As Integer?
        Public Property TT_LR_ID As Integer?
        Public Property TT_EP_ID As Integer?
        Public Property TT_EA_ID As Integer?
        Public Property TT_EM_ID As Integer?
        Public Property RefuseToPay As Boolean?
    End Class

    ''' <summary>A guest of a folio that a tourist tax is charged for.</summary>
    Public Class FolioMember
        Public Property ResRoomMemberID As Integer
        Public Property FirstName As String
        Public Property LastName As String
        Public ReadOnly Property DisplayName As String
            Get
                Return Trim($"{FirstName} {LastName}")
            End Get
        End Property
    End Class

    ''' <summary>One posting of the cashiering transaction log.</summary>
    Public Class CashieringTransLog
        Public Property CashTransLogID As Integer
        Public Property PostedDate As Date
        Public Property PostingAmount As Decimal?
        Public Property OverrideAmt As Decimal?
        Public Property OverrideBy As Integer?
    End Class

    Public Class DateRange
        Public Property StartDate As Date
        Public Property EndDate As Date
    End Class

    ''' <summary>The result of checking a sub-folio's postings against the VAT exemptions.</summary>
    Public Class VatValidationResults
        Public Property HasUnappliedExemptions As Boolean
    End Class

End Namespace
