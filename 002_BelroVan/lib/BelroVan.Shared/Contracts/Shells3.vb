Namespace Contracts.Interfaces

    Public Interface IPOSService
    End Interface

    Public Interface IItalyPoliceReportGenerator
    End Interface

    Public Interface IItalyPoliceReportService
    End Interface

End Namespace
