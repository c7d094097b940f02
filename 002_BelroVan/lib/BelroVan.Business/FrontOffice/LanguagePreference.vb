Imports BelroVan.Business.Globals

''' <summary>
''' The language letters and folios are printed in: the reservation's language
''' (Reservation.ResLanguage), else the property's (SystemParam.LangID).
''' </summary>
Partial Public NotInheritable Class LanguagePreference

    Private Sub New()
    End Sub

    ''' <summary>The property's language (SystemParam.LangID; 1 English when none is set).</summary>
    Public Shared Function GetDefaultLanguageID() As Integer
        Dim i As Integer = CInt(SystemParamValue("LangID", 1))
        Return If(i > 0, i, 1)
    End Function

    ''' <summary>The reservation's language, else the default.</summary>
    Public Shared Function GetLanguageIDByResID(ByVal iResID As Integer) As Integer
        Dim i As Integer = ScalarInt("SELECT ResLanguage FROM Reservation WHERE ResID = @ResID", P("@ResID", iResID))
        Return If(i > 0, i, GetDefaultLanguageID())
    End Function

    ''' <summary>
    ''' The language of a folio: a reservation's folio (iFolioType 1) follows its reservation; a
    ''' group's or house account's folio (2, 3) the default.
    ''' </summary>
    Public Shared Function GetLanguageIDBySubFolioID(ByVal iFolioType As Integer, ByVal iSubFolioID As Integer) As Integer
        If iFolioType = FolioType.Reservation Then
            Dim i As Integer = ScalarInt("SELECT R.ResLanguage FROM ReservationSubFolio S JOIN Reservation R ON R.ResID = S.ResID WHERE S.ResSubFolioID = @ID", P("@ID", iSubFolioID))
            If i > 0 Then Return i
        End If
        Return GetDefaultLanguageID()
    End Function

End Class
