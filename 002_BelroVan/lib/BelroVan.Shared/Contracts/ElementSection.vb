Namespace Contracts.Enums
    ''' <summary>The part of the electronic invoice an element belongs to.</summary>
    Public Enum ElementSection
        Invoice = 1
        DownloadInvoice = 2
        Reservation = 3
    End Enum
End Namespace
