Imports System.Drawing

Namespace Contracts

    ''' <summary>Reports the progress of a long job (e.g. onto a form's progress bar).</summary>
    Public Interface IProgressBar
        Property Maximum As Integer
        Property Value As Integer
        Sub PerformStep()
    End Interface

    ''' <summary>Writes the accommodation statistics of a period as the Swedish statistics office's file.</summary>
    Public Interface ISwedishAccomodationGenerator
        Function Generate(startDate As Date, endDate As Date) As String
        Function FileName(startDate As Date, endDate As Date) As String
    End Interface

    ''' <summary>Decrypts the values the POS keeps encrypted.</summary>
    Public Interface IPOS_Crypto
        Function DecryptData(inString As String) As String
    End Interface

    ''' <summary>The formats that pin pads send a signature in.</summary>
    Public Enum SigImageFormat
        Elavon = 1
        PCCharge = 2
    End Enum

    ''' <summary>A credit card lane (a workstation's pin pad connection).</summary>
    Public Class CCLaneInfo
        Public Property LaneID As Integer
        Public Property TL_Lane As String
        Public Property ClientMAC As String
        Public Property PinPadID As Integer
        Public Property SigCapture As Boolean
    End Class

    Public Class CCPinPad
        Public Property PinPadID As Integer
        Public Property PinPadDesc As String
    End Class

    ''' <summary>Signature capture on a lane's pin pad.</summary>
    Public Interface ISigCapture
        Function LaneHasSigCapture(lane As String) As Boolean
        Function GetCCLaneInfo(lane As String) As CCLaneInfo
        Function GetPinPadInfo(pinPadId As Integer) As CCPinPad
        Function Convert3BAToImage(answer As String, pinPad As CCPinPad, format As SigImageFormat) As Image
        Function CountPlotPoints(answer As String, format As SigImageFormat) As Integer
        Sub DisplayLines(text As String, leftButton As String, rightButton As String, lane As String, clientMac As String)
        Sub DisplayScroll(text As String, leftButton As String, rightButton As String, lane As String, clientMac As String)
        Sub GetSigImage(lane As String, clientMac As String)
    End Interface

    ''' <summary>The Spesometro (Italian VAT communication) settings.</summary>
    Public Class Spesometro
        Public Property InvoiceMax As Decimal?
        Public Property InvoiceNet As Boolean
        Public Property ReceiptMax As Decimal?
        Public Property ReceiptNet As Boolean
        Public Property ReceiptExcludeCC As Boolean
        Public Property CashMax As Decimal?
        Public Property CashNotEU As Boolean
        Public Property BlackListMax As Decimal?
        Public Property BlackListNet As Boolean
        Public Property InvComMax As Decimal?
        Public Property InvComNet As Boolean
        Public Property SP_AcctCodeID As Integer?
        Public Property SP_CreditAcctCodeID As Integer?
    End Class

    ''' <summary>A country, and whether it is on the Italian tax black list; the grid binds the properties in this order.</summary>
    Public Class BlackListCountry
        Public Property CountryID As Integer
        Public Property CountryName As String
        Public Property CountryCode As String
        Public Property ISOCode As String
        Public Property IRCode As String
        Public Property ItalyPoliceCode As String
        Public Property IsBlackListed As Boolean
        Public Property IsEU As Boolean
    End Class

    ''' <summary>The accounting codes split payments post to, with the texts of the first.</summary>
    Public Class SplitPaymentConfigInfo
        Public Property AcctCodeID As Integer?
        Public Property CreditAcctCodeID As Integer?
        Public Property AcctCodeDesc As String
        Public Property AcctCodeDesc2 As String
        Public Property AcctCodeDesc3 As String
    End Class

End Namespace

Namespace Contracts.Interfaces

    ''' <summary>The Italian police (alloggiati) report of the guests of a date.</summary>
    Public Interface IItalyPoliceReportGenerator
        Function CommaDelimited(reportDate As Date) As String
        Function PlainText(reportDate As Date) As String
    End Interface

    Public Interface IItalyPoliceReportService
        ''' <summary>The registration id the property files the police report under.</summary>
        Function GetPoliceTaxationRegistrationId() As Integer
    End Interface

End Namespace

Namespace Contracts.Models.RevMan

    ''' <summary>A rate level and whether to open or close it.</summary>
    Public Class RateLevelToOpenClose
        Public Property RateLevelID As Integer
        Public Property RateLevelDesc As String
        Public Property Open As Boolean
        Public Property Close As Boolean
        Public Property IsModified As Boolean
    End Class

End Namespace
