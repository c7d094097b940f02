Namespace Services.Common.EntityFramework.Entities

    Public Class Room
    End Class

End Namespace
Namespace Services.UtilityServices.Grid
    Public Class SortableBindingList(Of T)
        Inherits System.ComponentModel.BindingList(Of T)
    End Class
End Namespace
Namespace Services.Common.EntityFramework
    Public Class EntityFrameworkRepository(Of T)
    End Class
End Namespace
Namespace Contracts.Enums
    ''' <summary>The part of the electronic invoice an element belongs to.</summary>
    Public Enum ElementSection
        Invoice = 1
        DownloadInvoice = 2
        Reservation = 3
    End Enum
End Namespace
