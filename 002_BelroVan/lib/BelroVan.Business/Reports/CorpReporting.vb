Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

''' <summary>
''' The client of the corporate reporting web service (wsCorpReporting.asmx at the address the
''' program gives, SystemParam.wsURL): a SOAP 1.1 call for each method, in the service's default
''' namespace. The property reports its audits, reservation counts and forecast to it and asks it
''' for versions, settings and support staff. A call that cannot reach the service throws
''' (WebException); the callers handle that as their error path.
''' </summary>
Public Class CorpReporting

    Private Const SERVICE_NAMESPACE As String = "http://tempuri.org/"
    Private Const SOAP_NAMESPACE As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Private ReadOnly m_sUrl As String

    ''' <summary>Milliseconds a call waits for the service.</summary>
    Public Property Timeout As Integer = 30000

    Public Sub New(ByVal sUrl As String)
        m_sUrl = sUrl
    End Sub

    Public ReadOnly Property Url As String
        Get
            Return m_sUrl
        End Get
    End Property

#Region "Web methods"
    Public Function IsPropertyProtected(ByVal sSerialNum As String) As Boolean
        Return XmlConvert.ToBoolean(Invoke("IsPropertyProtected", "SerialNum", sSerialNum).InnerText)
    End Function

    ''' <summary>The versions the property can upgrade to from its database version (with bAll also the ones held back).</summary>
    Public Function GetVersions(ByVal sSerialNum As String, ByVal sDBVersion As String, ByVal bAll As Boolean) As ArrayList
        Dim oResult As XmlNode = Invoke("GetVersions", "SerialNum", sSerialNum, "DBVersion", sDBVersion, "All", bAll)
        Dim al As New ArrayList
        For Each oNode As XmlNode In oResult.ChildNodes
            If oNode.NodeType = XmlNodeType.Element Then al.Add(oNode.InnerText)
        Next
        Return al
    End Function

    ''' <summary>A value the service keeps for the property (e.g. PropID, LastSuccessCompletedAuditDate).</summary>
    Public Function GetPropertiesTableValueByFldName(ByVal sSerialNum As String, ByVal sFieldName As String) As String
        Return Invoke("GetPropertiesTableValueByFldName", "SerialNum", sSerialNum, "FldName", sFieldName).InnerText
    End Function

    Public Function UpdatePropertiesTable(ByVal sSerialNum As String, ByVal sFieldName As String, ByVal sValue As String) As Boolean
        Dim sResult As String = Invoke("UpdatePropertiesTable", "SerialNum", sSerialNum, "FldName", sFieldName, "Value", sValue).InnerText
        Return sResult = "" OrElse XmlConvert.ToBoolean(sResult)
    End Function

    ''' <summary>Whether the property is billed by transaction (then it reports its reservation counts).</summary>
    Public Function CountPerTransaction(ByVal sSerialNum As String) As Boolean
        Return XmlConvert.ToBoolean(Invoke("CountPerTransaction", "SerialNum", sSerialNum).InnerText)
    End Function

    ''' <summary>Reports the counts of dsInfo under the name sCountType (WEB_CRS_RES_COUNT, WEB_CRS_CC_COUNT).</summary>
    Public Sub WebCRSRes(ByVal sSerialNum As String, ByVal dsInfo As DataSet, ByVal sCountType As String)
        Invoke("WebCRSRes", "SerialNum", sSerialNum, "dsInfo", dsInfo, "CountType", sCountType)
    End Sub

    ''' <summary>Reports the statistics recap of the audited day.</summary>
    Public Sub UploadInfo(ByVal dAuditDate As Date)
        Dim ds As New DataSet("UploadInfo")
        ds.Tables.Add(Reports.DailyReportStatRecap(dAuditDate.Date.AddDays(-1), NightAudit.GetVarFmt()).Copy())
        Invoke("UploadInfo", "SerialNum", Utility.GetSerialNum(), "AuditDate", dAuditDate, "dsInfo", ds)
    End Sub

    ''' <summary>Reports the property's two-week forecast from the accounting date.</summary>
    Public Sub SendForecast()
        Dim ds As New DataSet("Forecast")
        ds.Tables.Add(Reports.TwoWeekForecast(Utility.AccountingTimeStamp().Date).Copy())
        Invoke("SendForecast", "SerialNum", Utility.GetSerialNum(), "dsForecast", ds)
    End Sub

    ''' <summary>The support staff the property can call (sFilter empty for all).</summary>
    Public Function GetIT_TechsTable(ByVal sFilter As String) As DataSet
        Dim oResult As XmlNode = Invoke("GetIT_TechsTable", "Filter", sFilter)
        Dim ds As New DataSet
        If oResult.HasChildNodes Then
            Using oReader As New StringReader(oResult.InnerXml)
                ds.ReadXml(oReader, XmlReadMode.Auto)
            End Using
        End If
        Return ds
    End Function

    ''' <summary>Asks support to call the property back; the service's answer (a ticket text, empty when refused).</summary>
    Public Function InitiateCall(ByVal sPropertyName As String, ByVal sPropertyEmail As String, ByVal sSerialNum As String, ByVal sEmailDestination As String,
                                 ByVal sName As String, ByVal sEmail As String, ByVal sPhone As String, ByVal sMessage As String, ByVal iPriority As Integer) As String
        Return Invoke("InitiateCall", "PropertyName", sPropertyName, "PropertyEmail", sPropertyEmail, "SerialNum", sSerialNum, "EmailDestination", sEmailDestination,
                      "Name", sName, "Email", sEmail, "Phone", sPhone, "Message", sMessage, "Priority", iPriority).InnerText
    End Function

    ''' <summary>Whether the service has put the property on hold for the date (then it may not run its audit).</summary>
    Public Function IsPropertyOnHold(ByVal sSerialNum As String, ByVal dDate As Date) As Boolean
        Return XmlConvert.ToBoolean(Invoke("IsPropertyOnHold", "SerialNum", sSerialNum, "AuditDate", dDate).InnerText)
    End Function

    ''' <summary>Tells the service which version of the program the property runs.</summary>
    Public Sub SetPropertyVersion(ByVal sSerialNum As String, ByVal sVersion As String)
        Invoke("SetPropertyVersion", "SerialNum", sSerialNum, "Version", sVersion)
    End Sub
#End Region

#Region "SOAP"
    ''' <summary>Calls the web method with the name/value pairs as its arguments; the method's Result element.</summary>
    Private Function Invoke(ByVal sMethod As String, ByVal ParamArray aPairs() As Object) As XmlNode
        Dim sb As New StringBuilder
        Dim oSettings As New XmlWriterSettings With {.OmitXmlDeclaration = True}
        Using w As XmlWriter = XmlWriter.Create(sb, oSettings)
            w.WriteStartElement("soap", "Envelope", SOAP_NAMESPACE)
            w.WriteStartElement("Body", SOAP_NAMESPACE)
            w.WriteStartElement(sMethod, SERVICE_NAMESPACE)
            For i As Integer = 0 To aPairs.Length - 2 Step 2
                w.WriteStartElement(CStr(aPairs(i)), SERVICE_NAMESPACE)
                WriteValue(w, aPairs(i + 1))
                w.WriteEndElement()
            Next
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
        End Using

        Dim oRequest As HttpWebRequest = CType(WebRequest.Create(m_sUrl), HttpWebRequest)
        oRequest.Method = "POST"
        oRequest.ContentType = "text/xml; charset=utf-8"
        oRequest.Headers.Add("SOAPAction", """" & SERVICE_NAMESPACE & sMethod & """")
        oRequest.Timeout = Timeout
        Dim aBody() As Byte = Encoding.UTF8.GetBytes(sb.ToString())
        Using s As Stream = oRequest.GetRequestStream()
            s.Write(aBody, 0, aBody.Length)
        End Using

        Dim oDoc As New XmlDocument
        Dim oError As WebException = Nothing
        Try
            Using oResponse As WebResponse = oRequest.GetResponse()
                Using s As Stream = oResponse.GetResponseStream()
                    oDoc.Load(s)
                End Using
            End Using
        Catch ex As WebException When ex.Response IsNot Nothing
            ' A SOAP fault comes with an error status; its text is read below.
            oError = ex
            Try
                Using s As Stream = ex.Response.GetResponseStream()
                    oDoc.Load(s)
                End Using
            Catch
                Throw ex
            End Try
        End Try
        Dim ns As New XmlNamespaceManager(oDoc.NameTable)
        ns.AddNamespace("soap", SOAP_NAMESPACE)
        ns.AddNamespace("m", SERVICE_NAMESPACE)
        Dim oFault As XmlNode = oDoc.SelectSingleNode("/soap:Envelope/soap:Body/soap:Fault", ns)
        If oFault IsNot Nothing Then Throw New WebException(sMethod & ": " & oFault.InnerText)
        If oError IsNot Nothing Then Throw oError
        Dim oResult As XmlNode = oDoc.SelectSingleNode("/soap:Envelope/soap:Body/m:" & sMethod & "Response/m:" & sMethod & "Result", ns)
        If oResult Is Nothing Then oResult = oDoc.CreateElement(sMethod & "Result", SERVICE_NAMESPACE)
        Return oResult
    End Function

    Private Shared Sub WriteValue(ByVal w As XmlWriter, ByVal oValue As Object)
        If oValue Is Nothing Then Exit Sub
        If TypeOf oValue Is DataSet Then
            Dim ds As DataSet = CType(oValue, DataSet)
            Using sw As New StringWriter
                ds.WriteXmlSchema(sw)
                w.WriteRaw(StripDeclaration(sw.ToString()))
            End Using
            Using sw As New StringWriter
                ds.WriteXml(sw, XmlWriteMode.DiffGram)
                w.WriteRaw(StripDeclaration(sw.ToString()))
            End Using
        ElseIf TypeOf oValue Is Date Then
            w.WriteString(XmlConvert.ToString(CDate(oValue), XmlDateTimeSerializationMode.Unspecified))
        ElseIf TypeOf oValue Is Boolean Then
            w.WriteString(XmlConvert.ToString(CBool(oValue)))
        Else
            w.WriteString(Convert.ToString(oValue, Globalization.CultureInfo.InvariantCulture))
        End If
    End Sub

    Private Shared Function StripDeclaration(ByVal sXml As String) As String
        If sXml.StartsWith("<?xml") Then sXml = sXml.Substring(sXml.IndexOf("?>") + 2)
        Return sXml
    End Function
#End Region

End Class
