Imports System.Configuration
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms

Partial Public Module Globals

    ''' <summary>
    ''' The program's link to the device server, the host program that drives the interfaces
    ''' (PBX, locks, card processors, central reservation adapters). The server runs on the
    ''' machine named in DeviceSRV.ServerIP and listens on the port of the setting
    ''' "BelroVan.DeviceServerPort". A message is "function|adapter|data" followed by Chr(1), in
    ''' UTF-8; each answer ends the same way and is passed on through ShowData. With no server
    ''' (or no port set) nothing is sent: isDevActive answers False and the sends return False.
    ''' </summary>
    Public Class DeviceServer
        Public Const PortSetting As String = "BelroVan.DeviceServerPort"

        ''' <summary>Raised with each answer of the device server.</summary>
        Public Shared Event ShowData(ByVal sData As String, ByVal blnVoiceAuth As Boolean)

        ''' <summary>True once the link was stopped; probes and sends stop early.</summary>
        Public Shared ShutdownSocket As Boolean

        Private Shared ReadOnly mLock As New Object
        Private Shared mClient As TcpClient

        Private Shared Function ServerRow() As DataRow
            Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT * FROM DeviceSRV", "DeviceSRV")
            Return If(dt.Rows.Count > 0, dt.Rows(0), Nothing)
        End Function

        ''' <summary>True when the link to the device server is open (it is opened when it is not).</summary>
        Public Shared Function isConnected() As Boolean
            SyncLock mLock
                If mClient IsNot Nothing AndAlso mClient.Connected Then Return True
                If mClient IsNot Nothing Then mClient.Close()
                mClient = Nothing
                Dim iPort As Integer
                If Not Integer.TryParse(ConfigurationManager.AppSettings(PortSetting), iPort) OrElse iPort <= 0 Then Return False
                Dim dr As DataRow = ServerRow()
                Dim sServer As String = If(dr Is Nothing, "", Trim(dr("ServerIP") & ""))
                If sServer = "" Then Return False
                Dim oClient As New TcpClient
                Try
                    If Not oClient.ConnectAsync(sServer, iPort).Wait(3000) Then
                        oClient.Close()
                        Return False
                    End If
                Catch
                    oClient.Close()
                    Return False
                End Try
                mClient = oClient
                ShutdownSocket = False
                Return True
            End SyncLock
        End Function

        ''' <summary>Closes the link; bRestart leaves it to be opened again by the next send.</summary>
        Public Shared Sub StopSCK(ByVal bRestart As Boolean)
            SyncLock mLock
                If mClient IsNot Nothing Then mClient.Close()
                mClient = Nothing
                ShutdownSocket = Not bRestart
            End SyncLock
        End Sub

        ''' <summary>
        ''' Sends one message and, when iWaitMs &gt; 0, waits that long for the answer, which is
        ''' also raised as ShowData. Nothing (no answer) when the server cannot be reached.
        ''' </summary>
        Friend Shared Function Exchange(ByVal iFunction As Integer, ByVal sAdapter As String, ByVal sData As String, ByVal iWaitMs As Integer) As String
            If Not isConnected() Then Return Nothing
            Dim sAnswer As String = Nothing
            SyncLock mLock
                Try
                    Dim oStream As NetworkStream = mClient.GetStream()
                    Dim buf() As Byte = Encoding.UTF8.GetBytes(CStr(iFunction) & "|" & sAdapter & "|" & sData & ChrW(1))
                    oStream.Write(buf, 0, buf.Length)
                    If iWaitMs > 0 Then
                        oStream.ReadTimeout = iWaitMs
                        Dim ms As New MemoryStream
                        Dim b As Integer = oStream.ReadByte()
                        While b >= 0 AndAlso b <> 1
                            ms.WriteByte(CByte(b))
                            b = oStream.ReadByte()
                        End While
                        sAnswer = Encoding.UTF8.GetString(ms.ToArray())
                    Else
                        sAnswer = ""
                    End If
                Catch
                    mClient.Close()
                    mClient = Nothing
                    Return Nothing
                End Try
            End SyncLock
            If iWaitMs > 0 Then RaiseEvent ShowData(sAnswer, False)
            Return sAnswer
        End Function

        ''' <summary>Sends a message to the device server itself; False when it cannot be reached.</summary>
        Public Shared Function sbSend(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "SRV", sData, 0) IsNot Nothing
        End Function

        ''' <summary>Sends a command for the BW TwoWay adapter through the server function iFunction.</summary>
        Public Shared Function sbSendBW(ByVal iFunction As Integer, ByVal iCommand As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CR2", CStr(iCommand) & "~" & sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendTC(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CRT", sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendWI(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CRF", sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendEY(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CRZ", sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendMR(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CRM", sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendIL(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CRI", sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendSY(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CRY", sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendEX(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CRE", sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendVM(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CRV", sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendSM(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CRS", sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendPG(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CRP", sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendGR(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CRG", sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendIP(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CRN", sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendCD(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "CD", sData, 0) IsNot Nothing
        End Function

        Public Shared Function sbSendDA(ByVal iFunction As Integer, ByVal sData As String) As Boolean
            Return Exchange(iFunction, "DA", sData, 0) IsNot Nothing
        End Function

        ''' <summary>
        ''' Asks the server whether the interface sDev (CA, PBX, CR2, ...) is running, waiting up to
        ''' iWaitMs for the answer; False when there is no answer.
        ''' </summary>
        Public Shared Function isDevActive(ByVal sDev As String, ByVal iWaitMs As Integer) As Boolean
            If ShutdownSocket Then Return False
            Dim sAnswer As String = Exchange(0, sDev, "STATUS", iWaitMs)
            Return sAnswer IsNot Nothing AndAlso (sAnswer = "1" OrElse String.Equals(sAnswer, "True", StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>Whether the BW TwoWay adapter answers within iSeconds.</summary>
        Public Shared Function IsTWOnLine(ByVal iSeconds As Integer) As Boolean
            Return isDevActive("CR2", iSeconds * 1000)
        End Function

        ''' <summary>How many other workstations the server has signed in, asked as sLogin.</summary>
        Public Shared Function GetConnectedUsers(ByVal sLogin As String, ByVal iWaitMs As Integer) As Integer
            Dim sAnswer As String = Exchange(0, "SRV", "USERS~" & sLogin, iWaitMs)
            If sAnswer Is Nothing Then Throw New IOException("The device server is not responding")
            Return If(IsNumeric(sAnswer), CInt(sAnswer), 0)
        End Function

        ''' <summary>DeviceSRV.AutoRestart: the server and clients restart after the archive.</summary>
        Public Shared Function IsAutoRestart() As Boolean
            Dim dr As DataRow = ServerRow()
            Return dr IsNot Nothing AndAlso Not IsDBNull(dr("AutoRestart")) AndAlso CBool(dr("AutoRestart"))
        End Function

        ''' <summary>Waits iMilliseconds while the screens keep answering.</summary>
        Public Shared Sub MySleep(ByVal iMilliseconds As Single)
            Dim dEnd As Date = Date.Now.AddMilliseconds(iMilliseconds)
            Do While Date.Now < dEnd
                Application.DoEvents()
                Thread.Sleep(10)
            Loop
        End Sub

        ''' <summary>
        ''' The log file of the interface sDevType: "Logs\&lt;type&gt;.log" in the program's folder, or
        ''' (bLocal False) in SystemParam.SharePath when one is set.
        ''' </summary>
        Public Shared ReadOnly Property LogFilePath(ByVal sDevType As String, Optional ByVal bLocal As Boolean = True) As String
            Get
                Dim sFolder As String = AppDomain.CurrentDomain.BaseDirectory
                If Not bLocal Then
                    Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT [SharePath] FROM SystemParam", "SystemParam")
                    If dt.Rows.Count > 0 AndAlso Trim(dt.Rows(0)("SharePath") & "") <> "" Then sFolder = Trim(dt.Rows(0)("SharePath") & "")
                End If
                Return Path.Combine(Path.Combine(sFolder, "Logs"), sDevType & ".log")
            End Get
        End Property
    End Class

End Module
