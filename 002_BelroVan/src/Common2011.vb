''' <summary>
''' Offers a grid-colouring entry point that returns immediately, leaving the grid unchanged.
''' </summary>
Public Class Common2011
    Public Shared Sub SetGridColor(ByRef ctrl As C1.Win.C1FlexGrid.C1FlexGrid)
        Exit Sub
    End Sub
End Class
