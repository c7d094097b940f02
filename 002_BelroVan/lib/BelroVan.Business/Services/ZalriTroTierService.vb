''' <summary>
''' The loyalty tiers of the ZalriTro CRS. The CRS gives a member's tier as a flex tier name made of
''' parts separated by "-" (the corporate tier first, then its level numbers); the screens show the
''' corporate tier with its description (LORDATIX_Tier).
''' </summary>
Public Class ZalriTroTierService

    ''' <summary>
    ''' The corporate tier of a flex tier name that matches sMask: the mask has as many "-" parts as
    ''' the name, "X" matches any part and any other part must be equal (so "X-2-X" takes only level
    ''' 2). The corporate tier is the name's first part, given by its description when LORDATIX_Tier
    ''' has one. A name that does not match is returned as it is.
    ''' </summary>
    Public Function GetCorporateTierNameFromFlexTierName(ByVal sFlexTierName As String, ByVal sMask As String) As String
        Dim sName As String = Trim(If(sFlexTierName, ""))
        Dim aName() As String = sName.Split("-"c)
        Dim aMask() As String = Trim(If(sMask, "")).Split("-"c)
        If sName = "" OrElse aName.Length <> aMask.Length OrElse aMask.Length < 2 Then Return sFlexTierName
        For i As Integer = 0 To aMask.Length - 1
            If Not String.Equals(aMask(i), "X", StringComparison.OrdinalIgnoreCase) AndAlso Not String.Equals(Trim(aName(i)), Trim(aMask(i)), StringComparison.OrdinalIgnoreCase) Then Return sFlexTierName
        Next
        Return TwoWay.GetBW_TierCodeDescription(Trim(aName(0)))
    End Function

End Class
