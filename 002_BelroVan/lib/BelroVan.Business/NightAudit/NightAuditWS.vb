Imports System.Data.SqlClient
Imports BelroVan.Business.Globals

Partial Public Class NightAudit

#Region "Corporate web service"
    ''' <summary>The corporate reporting service at SystemParam.wsURL, else the program's default address.</summary>
    Private Shared Function CorpService() As CorpReporting
        Dim o As Object = Scalar("SELECT wsURL FROM SystemParam WHERE SystemParamID = 1")
        Dim sUrl As String = If(o Is Nothing OrElse IsDBNull(o), "", CStr(o))
        If sUrl = "" Then sUrl = "https://webservices.example/wsCorpReporting.asmx"
        Return New CorpReporting(sUrl) With {.Timeout = 15000}
    End Function

    ''' <summary>True when the corporate web service answers.</summary>
    Public Shared Function WSCanConnect() As Boolean
        Try
            CorpService().GetPropertiesTableValueByFldName(Utility.GetSerialNum(), "PropID")
            Return True
        Catch ex As Exception
            UtilityLogger.TextLog("Corporate web service not reached: " & ex.Message, "BelroVan.log")
            Return False
        End Try
    End Function

    ''' <summary>Whether the service has put the property on hold for the date (asked only once WSCanConnect holds).</summary>
    Public Shared Function WSIsPropertyOnHold(ByVal dDate As Date) As Boolean
        Return CorpService().IsPropertyOnHold(Utility.GetSerialNum(), dDate)
    End Function

    ''' <summary>
    ''' Counts the audits run without reaching the web service (SystemParam.DaysWOConn): 0 starts
    ''' the count again, any other value is added. Returns the new count.
    ''' </summary>
    Public Shared Function WSSetDaysWOConn(ByVal iDays As Integer) As Integer
        If iDays = 0 Then
            Db.ExecSQL("UPDATE SystemParam SET DaysWOConn = 0 WHERE SystemParamID = 1", Nothing)
        Else
            Db.ExecSQL("UPDATE SystemParam SET DaysWOConn = ISNULL(DaysWOConn, 0) + @Days WHERE SystemParamID = 1", {Param("@Days", iDays)})
        End If
        Return CInt(Scalar("SELECT ISNULL(DaysWOConn, 0) FROM SystemParam WHERE SystemParamID = 1"))
    End Function

    ''' <summary>Tells the web service the version of the program on this machine.</summary>
    Public Shared Sub WSSetPropertyVersion()
        CorpService().SetPropertyVersion(Utility.GetSerialNum(), GetType(NightAudit).Assembly.GetName().Version.ToString())
    End Sub

    ''' <summary>Sets the days left before the property upgrades (SystemParam.DaysToUpgrade); 0 upgrades at the next audit.</summary>
    Public Shared Sub WSSetDaysToUpgrade(ByVal iDays As Integer)
        Db.ExecSQL("UPDATE SystemParam SET DaysToUpgrade = @Days WHERE SystemParamID = 1", {Param("@Days", iDays)})
    End Sub

    ''' <summary>
    ''' True when an upgrade is to start now: the web service offers a newer version and no days
    ''' are left before upgrading (SystemParam.DaysToUpgrade). Otherwise the days left count down
    ''' by one. When the service cannot be reached no upgrade is known, and it is False.
    ''' </summary>
    Public Shared Function WSAutoUpgrade() As Boolean
        Dim alVersions As ArrayList
        Try
            alVersions = CorpService().GetVersions(Utility.GetSerialNum(), Utility.GetDBVersion(), False)
        Catch ex As Exception
            UtilityLogger.TextLog("Corporate web service not reached for upgrades: " & ex.Message, "BelroVan.log")
            Return False
        End Try
        If alVersions.Count = 0 Then Return False
        Dim o As Object = Scalar("SELECT DaysToUpgrade FROM SystemParam WHERE SystemParamID = 1")
        If o Is Nothing OrElse IsDBNull(o) Then Return False
        If CInt(o) <= 0 Then Return True
        WSSetDaysToUpgrade(CInt(o) - 1)
        Return False
    End Function
#End Region

End Class
