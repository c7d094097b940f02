Imports System.Configuration
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms

Partial Public Module Globals

    ''' <summary>
    ''' The program's link to the device server, the host program that drives the interfaces
    ''' (PBX, locks, card processors and the lanes' pin pads, central reservation adapters). The
    ''' server runs on the machine named in DeviceSRV.ServerIP and listens on the port of the
    ''' setting "BelroVan.DeviceServerPort". Every message, both ways, is "function|adapter|data"
    ''' followed by Chr(1), in UTF-8. The server's messages are read as they arrive: an answer that
    ''' a send waits for (a status, the users) goes back to that send; the messages of the card
    ''' processor and the pin pads (adapters CC and PAD), and those nothing waits for, are raised
    ''' as ShowData, on the screens' thread when the link was last used from it. With no server (or no
    ''' port set) nothing is sent: isDevActive answers False and the sends return False.
    ''' </summary>
    Public Class DeviceServer
        Public Const PortSetting As String = "BelroVan.DeviceServerPort"

        ''' <summary>Raised with each message of the card processor, the pin pads and the interfaces.</summary>
        Public Shared Event ShowData(ByVal sData As String, ByVal blnVoiceAuth As Boolean)

        ''' <summary>True once the link was stopped; probes and sends stop early.</summary>
        Public Shared ShutdownSocket As Boolean

        Private Shared ReadOnly mLock As New Object
        Private Shared mClient As TcpClient
        Private Shared mContext As SynchronizationContext
        Private Shared ReadOnly mWaiting As New List(Of Waiter)

        ''' <summary>A send that waits for the next message of its adapter.</summary>
        Private Class Waiter
            Public Adapter As String
            Public Answer As String
            Public ReadOnly Done As New ManualResetEvent(False)
        End Class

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
                Dim oReader As New Thread(AddressOf ReadMessages) With {.IsBackground = True, .Name = "DeviceServer"}
                oReader.Start(oClient)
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

        ''' <summary>Reads the server's messages until the link closes; the sends still waiting then get no answer.</summary>
        Private Shared Sub ReadMessages(ByVal oState As Object)
            Dim oClient As TcpClient = CType(oState, TcpClient)
            Dim ms As New MemoryStream
            Dim buf(4095) As Byte
            Try
                Dim oStream As NetworkStream = oClient.GetStream()
                Dim n As Integer = oStream.Read(buf, 0, buf.Length)
                While n > 0
                    For i As Integer = 0 To n - 1
                        If buf(i) = 1 Then
                            Dispatch(Encoding.UTF8.GetString(ms.ToArray()))
                            ms.SetLength(0)
                        Else
                            ms.WriteByte(buf(i))
                        End If
                    Next
                    n = oStream.Read(buf, 0, buf.Length)
                End While
            Catch
            End Try
            SyncLock mLock
                If mClient Is oClient Then mClient = Nothing
                For Each w As Waiter In mWaiting
                    w.Done.Set()
                Next
                mWaiting.Clear()
            End SyncLock
            oClient.Close()
        End Sub

        ''' <summary>
        ''' Hands one message of the server on: a card processor's answer is read into CC_Interface
        ''' first; the send waiting for its adapter gets it; card, pin pad and unasked messages are
        ''' raised as ShowData.
        ''' </summary>
        Private Shared Sub Dispatch(ByVal sMessage As String)
            Dim a() As String = sMessage.Split(New Char() {"|"c}, 3)
            Dim sAdapter As String = If(a.Length > 1, a(1), "")
            Dim sShow As String = If(a.Length > 2, a(2), "")
            Dim bCard As Boolean = sAdapter = "CC"
            If bCard Then sShow = CC_Interface.ReadAnswer(sShow)
            Dim oWaiter As Waiter
            SyncLock mLock
                oWaiter = mWaiting.Find(Function(w) w.Adapter = sAdapter)
                If oWaiter IsNot Nothing Then mWaiting.Remove(oWaiter)
            End SyncLock
            If oWaiter IsNot Nothing Then oWaiter.Answer = sShow
            If oWaiter IsNot Nothing AndAlso Not bCard AndAlso sAdapter <> "PAD" Then
                oWaiter.Done.Set()
                Exit Sub
            End If
            ' The send that waits goes on once the screens have taken the message.
            Dim bVoice As Boolean = bCard AndAlso CC_Interface.VoiceAuth
            Dim oContext As SynchronizationContext = mContext
            If oContext Is Nothing Then
                OnShowData(sShow, bVoice, oWaiter)
            Else
                oContext.Post(Sub(o) OnShowData(sShow, bVoice, oWaiter), Nothing)
            End If
        End Sub

        Private Shared Sub OnShowData(ByVal sData As String, ByVal bVoice As Boolean, ByVal oWaiter As Waiter)
            Try
                RaiseEvent ShowData(sData, bVoice)
            Catch ex As Exception
                UtilityLogger.TextLog("Device server message " & sData & ": " & ex.Message, "BelroVan.log")
            End Try
            If oWaiter IsNot Nothing Then oWaiter.Done.Set()
        End Sub

        ''' <summary>
        ''' Sends one message and, when iWaitMs &gt; 0, waits that long for the next message of the
        ''' same adapter and returns it (a card processor's answer as its result line). The screens
        ''' keep answering while a send from their thread waits. Nothing when the server cannot be
        ''' reached or did not answer in time; "" for a send that does not wait.
        ''' </summary>
        Friend Shared Function Exchange(ByVal iFunction As Integer, ByVal sAdapter As String, ByVal sData As String, ByVal iWaitMs As Integer) As String
            If Not isConnected() Then Return Nothing
            Dim bScreens As Boolean = TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext
            mContext = If(bScreens, SynchronizationContext.Current, Nothing)
            Dim oWaiter As Waiter = Nothing
            SyncLock mLock
                If mClient Is Nothing Then Return Nothing
                If iWaitMs > 0 Then
                    oWaiter = New Waiter With {.Adapter = sAdapter}
                    mWaiting.Add(oWaiter)
                End If
                Try
                    Dim buf() As Byte = Encoding.UTF8.GetBytes(CStr(iFunction) & "|" & sAdapter & "|" & sData & ChrW(1))
                    mClient.GetStream().Write(buf, 0, buf.Length)
                Catch
                    mClient.Close()
                    mClient = Nothing
                    If oWaiter IsNot Nothing Then mWaiting.Remove(oWaiter)
                    Return Nothing
                End Try
            End SyncLock
            If oWaiter Is Nothing Then Return ""
            Dim dEnd As Date = Date.Now.AddMilliseconds(iWaitMs)
            Do Until oWaiter.Done.WaitOne(If(bScreens, 10, iWaitMs))
                If Date.Now >= dEnd Then
                    SyncLock mLock
                        mWaiting.Remove(oWaiter)
                    End SyncLock
                    Return Nothing
                End If
                If bScreens Then Application.DoEvents()
            Loop
            Return oWaiter.Answer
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

        ''' <summary>How many workstations the server has signed in, this one among them, asked as sLogin.</summary>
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
