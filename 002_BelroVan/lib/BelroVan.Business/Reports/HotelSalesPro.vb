Imports System.Net
Imports System.Xml
Imports BelroVan.Business.Globals

''' <summary>
''' The client of the HotelSalesPro sales-and-catering service, at the address of its interface
''' set-up (DeviceInterface_BC.url). A request that cannot reach the service throws (WebException).
''' </summary>
Public Class HotelSalesPro

    ''' <summary>Milliseconds a request waits for the service.</summary>
    Public Property Timeout As Integer = 30000

    ''' <summary>The service address of the interface set-up.</summary>
    Private Shared Function ServiceUrl() As String
        Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT TOP 1 url FROM DeviceInterface_BC WHERE url IS NOT NULL AND url <> ''", "DeviceInterface_BC")
        If dt.Rows.Count = 0 Then Throw New InvalidOperationException("HotelSalesPro: the interface has no service address (DeviceInterface_BC.url).")
        Return CStr(dt.Rows(0)(0))
    End Function

    ''' <summary>
    ''' The group (event) sGroupID of the property's sales system: its &lt;Group&gt; element (id,
    ''' account, name, date_arrival, date_departure, address, zip, ...), or Nothing when the service
    ''' does not know it.
    ''' </summary>
    Public Function Group(ByVal sKeycode As String, ByVal sPC As String, ByVal sGroupID As String, ByVal sOpt As String) As XmlNode
        Dim sUrl As String = ServiceUrl()
        Dim sQuery As String = "keycode=" & Uri.EscapeDataString(sKeycode) & "&pc=" & Uri.EscapeDataString(sPC) &
                               "&id=" & Uri.EscapeDataString(sGroupID) & "&opt=" & Uri.EscapeDataString(sOpt)
        Dim oRequest As HttpWebRequest = CType(WebRequest.Create(sUrl & If(sUrl.Contains("?"), "&", "?") & sQuery), HttpWebRequest)
        oRequest.Timeout = Timeout
        Dim oDoc As New XmlDocument
        Using oResponse As WebResponse = oRequest.GetResponse()
            Using s As IO.Stream = oResponse.GetResponseStream()
                oDoc.Load(s)
            End Using
        End Using
        Return oDoc.SelectSingleNode("//Group")
    End Function

    ''' <summary>
    ''' The banquet charges of the catering events (of the event sGroupID, or of all with "")
    ''' dated dFrom to dTo: the &lt;Charge&gt; elements (id, group_id, date yyyy-MM-dd, code,
    ''' description, amount) of the service's &lt;Charges&gt; answer.
    ''' </summary>
    Public Function Charges(ByVal sKeycode As String, ByVal sPC As String, ByVal sOpt As String, ByVal sGroupID As String, ByVal dFrom As Date, ByVal dTo As Date) As XmlNodeList
        Dim sUrl As String = ServiceUrl()
        Dim sQuery As String = "keycode=" & Uri.EscapeDataString(sKeycode) & "&pc=" & Uri.EscapeDataString(sPC) & "&opt=" & Uri.EscapeDataString(sOpt) &
                               "&charges=" & Uri.EscapeDataString(sGroupID) & "&from=" & dFrom.ToString("yyyy-MM-dd") & "&to=" & dTo.ToString("yyyy-MM-dd")
        Dim oRequest As HttpWebRequest = CType(WebRequest.Create(sUrl & If(sUrl.Contains("?"), "&", "?") & sQuery), HttpWebRequest)
        oRequest.Timeout = Timeout
        Dim oDoc As New XmlDocument
        Using oResponse As WebResponse = oRequest.GetResponse()
            Using s As IO.Stream = oResponse.GetResponseStream()
                oDoc.Load(s)
            End Using
        End Using
        Return oDoc.SelectNodes("//Charges/Charge")
    End Function

End Class
