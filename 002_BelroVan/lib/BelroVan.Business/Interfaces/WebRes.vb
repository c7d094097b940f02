Imports BelroVan.Business.Globals

''' <summary>
''' The settings of the hotel's own web booking pages (WebConfig, one row), the days the pages
''' take no bookings (WebCloseDay). The screen saves the tables it is given.
''' </summary>
Partial Public NotInheritable Class WebRes

    Private Sub New()
    End Sub

    ''' <summary>The web booking settings (no row until they are first saved).</summary>
    Public Shared Function GetWebConfig() As DataTable
        Return QueryDT("SELECT * FROM WebConfig", "WebConfig")
    End Function

    ''' <summary>The days closed to web bookings (CloseDate, Description), by date.</summary>
    Public Shared Function GetCloseDays() As DataTable
        Return QueryDT("SELECT CloseDate, Description FROM WebCloseDay ORDER BY CloseDate", "WebCloseDay")
    End Function

End Class

''' <summary>The web booking pages' style sheet file (WebStyleSheet) and the arrival times guests choose from (WebArrivalTime).</summary>
Partial Public NotInheritable Class WebLinkRes

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Keeps the style sheet file name ("" keeps none) and gives back its StyleSheetID in
    ''' iStyleSheetID (0 for none); a name already kept keeps its ID.
    ''' </summary>
    Public Shared Sub SaveStyleSheetFileName(ByVal sFileName As String, ByRef iStyleSheetID As Integer)
        sFileName = Trim(sFileName & "")
        iStyleSheetID = 0
        If sFileName = "" Then Exit Sub
        iStyleSheetID = ScalarInt("SELECT StyleSheetID FROM WebStyleSheet WHERE FileName = @F", P("@F", sFileName))
        If iStyleSheetID = 0 Then
            Exec("INSERT INTO WebStyleSheet (FileName) VALUES (@F)", P("@F", sFileName))
            iStyleSheetID = ScalarInt("SELECT StyleSheetID FROM WebStyleSheet WHERE FileName = @F", P("@F", sFileName))
        End If
    End Sub

    ''' <summary>The file name of the style sheet the web settings name ("" for none).</summary>
    Public Shared Function GetSiteStyleSheetFileName() As String
        Return ScalarStr("SELECT TOP 1 S.FileName FROM WebConfig C JOIN WebStyleSheet S ON S.StyleSheetID = C.StyleSheetID")
    End Function

    ''' <summary>The arrival times offered on the web pages (ArrivalTimeID, Hour, AMPM), in order.</summary>
    Public Shared Function GetWebArrivalTime() As DataTable
        Return QueryDT("SELECT ArrivalTimeID, Hour, AMPM FROM WebArrivalTime ORDER BY AMPM, CAST(Hour AS int) % 12", "WebArrivalTime")
    End Function

End Class
