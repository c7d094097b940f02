Imports BelroVan.Business.Globals

''' <summary>
''' The outside revenue-management service (its account in DeviceInterface_RM). It is on when an
''' account is marked in use; its recommendations come from that service.
''' </summary>
Public NotInheritable Class EasyRMS

    Private Sub New()
    End Sub

    ''' <summary>True when a revenue-management account is set up and marked in use.</summary>
    Public Shared Function IsRMSActive() As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM DeviceInterface_RM WHERE is_used = 1") > 0
    End Function

    ''' <summary>
    ''' Asks the revenue-management service (DeviceInterface_RM: its url, signed in with UserID
    ''' and Password) for the recommendations it has posted, keeps the new ones
    ''' (RMSRecommendation, by the service's id) and applies those not applied yet: a BAR one sets
    ''' the room type's rate tier of each night from its From to its Thru (RevMan.SetNewTierLevel),
    ''' a STAY one the minimum stay of those nights (MinNightStay: its nights and status for the
    ''' room type and discount code). The answer is
    ''' &lt;Recommendations&gt;&lt;Recommendation id type posted from thru discount roomtype tier
    ''' status nights/&gt;...&lt;/Recommendations&gt; (type 1 BAR, 2 STAY; discount -1 the rack
    ''' rate; dates yyyy-MM-dd). Nothing to do when the service is not in use; a sign-in the
    ''' service refuses is told with its reason, and nothing is taken.
    ''' </summary>
    Public Shared Sub CheckForUpload()
        Dim dt As DataTable = QueryDT("SELECT url, UserID, Password FROM DeviceInterface_RM WHERE is_used = 1 ORDER BY INTID", "DeviceInterface_RM")
        If dt.Rows.Count = 0 Then Exit Sub
        Dim sUrl As String = Trim(dt.Rows(0)("url") & "")
        If sUrl = "" Then Throw New InvalidOperationException("The revenue management service has no address (DeviceInterface_RM.url).")
        Dim oRequest As Net.WebRequest = Net.WebRequest.Create(sUrl)
        oRequest.Timeout = 30000
        oRequest.Headers(Net.HttpRequestHeader.Authorization) = "Basic " & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(dt.Rows(0)("UserID") & ":" & dt.Rows(0)("Password")))
        Dim oAnswer As XElement
        Try
            Using oResponse As Net.WebResponse = oRequest.GetResponse()
                oAnswer = XElement.Load(oResponse.GetResponseStream())
            End Using
        Catch ex As Net.WebException When ex.Response IsNot Nothing
            MsgBox("The revenue management service refused the request: " & XElement.Load(ex.Response.GetResponseStream()).Value, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        For Each x As XElement In oAnswer.Elements("Recommendation")
            Dim iID As Integer = CInt(x.Attribute("id"))
            If ScalarInt("SELECT COUNT(*) FROM RMSRecommendation WHERE RecommendationID = @ID", P("@ID", iID)) > 0 Then Continue For
            FrontOfficeDb.Exec("INSERT INTO RMSRecommendation (RecommendationID, RecommendationTypeID, PostedDate, EffectiveFrom, EffectiveThru, DiscountCodeID, RoomTypeID, TierLevel, StatusID, Nights, Applied) " &
                               "VALUES (@ID, @Type, @Posted, @From, @Thru, @Disc, @RT, @Tier, @Status, @Nights, 0)",
                               P("@ID", iID), P("@Type", CInt(x.Attribute("type"))), P("@Posted", Day(x, "posted")), P("@From", Day(x, "from")), P("@Thru", Day(x, "thru")),
                               P("@Disc", CInt(x.Attribute("discount"))), P("@RT", CInt(x.Attribute("roomtype"))), P("@Tier", CInt(x.Attribute("tier"))),
                               P("@Status", CInt(x.Attribute("status"))), P("@Nights", CInt(x.Attribute("nights"))))
        Next
        For Each dr As DataRow In QueryDT("SELECT * FROM RMSRecommendation WHERE Applied = 0 ORDER BY RecommendationID", "RMSRecommendation").Rows
            For iNight As Integer = 0 To CInt((CDate(dr("EffectiveThru")).Date - CDate(dr("EffectiveFrom")).Date).TotalDays)
                Dim d As Date = CDate(dr("EffectiveFrom")).Date.AddDays(iNight)
                If CInt(dr("RecommendationTypeID")) = 1 Then
                    RevMan.SetNewTierLevel(d, CInt(dr("RoomTypeID")), CInt(dr("TierLevel")))
                Else
                    FrontOfficeDb.Exec("INSERT INTO MinNightStay (MinNightStayDate, RoomTypeID, DiscountCodeID, MinNumberNights, StatusID) VALUES (@D, @RT, @DC, @N, @S)",
                                       P("@D", d), P("@RT", dr("RoomTypeID")), P("@DC", dr("DiscountCodeID")), P("@N", dr("Nights")), P("@S", dr("StatusID")))
                End If
            Next
            FrontOfficeDb.Exec("UPDATE RMSRecommendation SET Applied = 1 WHERE RecommendationID = @ID", P("@ID", dr("RecommendationID")))
        Next
    End Sub

    Private Shared Function Day(ByVal x As XElement, ByVal sName As String) As Date
        Return Date.ParseExact(CStr(x.Attribute(sName)), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
