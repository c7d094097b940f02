Namespace Contracts.Models.RevMan

    Public Class RateLevelToOpenClose
    End Class

End Namespace
