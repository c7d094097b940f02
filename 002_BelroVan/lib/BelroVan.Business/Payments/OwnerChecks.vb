Partial Public Module Utility

    ''' <summary>Voids the owners' checks iStart to iEnd (see Owner.OwnerVoidChecks).</summary>
    Public Sub OwnerVoidChecks(ByVal iStartCheck As Integer, ByVal iEndCheck As Integer)
        Owner.OwnerVoidChecks(iStartCheck, iEndCheck)
    End Sub

    ''' <summary>Records an owners' check run or void in the log (see Owner.OwnerLogAction).</summary>
    Public Sub OwnerLogAction(ByVal eAction As Integer, ByVal iStartCheck As Integer, ByVal iCount As Integer, ByVal iEmployeeID As Integer, ByVal dDate As Date)
        Owner.OwnerLogAction(eAction, iStartCheck, iCount, iEmployeeID, dDate)
    End Sub

End Module
