' Runs a two-connection support chat. Loading the form asks the device server for a chat, and when
' its ShowData event supplies a host, ConnectSS opens the support-server socket on port 9003 and
' sends the license serial. A REMOTE packet then arriving on that socket makes the receive thread
' call ConnectSC, which opens the chat socket on port 9004 for MESSAGE and TYPING traffic. Each
' socket has its own clsProcessThread loop, and the form and both loops share one clsRemote for
' the supporter's name and the typing flag. Option Compare Text makes the string comparisons and
' InStr calls below case-insensitive.
Option Compare Text

Imports System.Net.Sockets
Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports System.Threading
Imports BelroVan.Business

'==============================================================================================
' Description:     Displays the form used for chatting support and client via remote support.
'==============================================================================================
Public Class frmRemoteChat
    ''' <summary>
    ''' Receive threads for the support-server socket (SS) and the chat socket (SC); they are
    ''' created only once each connection succeeds, so they can still be Nothing at closing.
    ''' </summary>
    Public pThreadSS As Thread
    Public pThreadSC As Thread
    Public sckSS As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
    Public sckSC As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)

    ''' <summary>
    ''' Shared with both receive loops: HEADER packets write SupName, and the form's typing logic
    ''' reads and writes Typing.
    ''' </summary>
    Public oRemote As New clsRemote

    Private iOutBuff() As Byte

    ''' <summary>
    ''' Wire codes for the first field of a packet; the values must match clsProcessThread's private
    ''' copy of this enum, which decodes what the peer sends.
    ''' </summary>
    Private Enum enFNCodesToChat
        REMOTE = 0
        HEADER = 1
        MESSAGE = 2
        TYPING = 3
    End Enum

    Private Enum enSocketType
        SupportServer = 0
        SupportChat = 1
    End Enum

    ''' <summary>
    ''' Display texts for the history columns, status label and thread names.
    ''' </summary>
    Public m_sMsg_0x0004149d_From As String = "From"
    Public m_sMsg_0x4b245715_Message As String = "Message"
    Public m_sMsg_0x921130e6_Waiting_for_Technical_Support_t As String = "Waiting for Technical Support to respond"
    Public m_sMsg_0xd8a103ae_Added_to_Image_technical_suppor As String = "Added to Image technical support chat queue"
    Public m_sMsg_0x73378580_Chatting_with_Technical_Support As String = "Chatting with Technical Support"
    Public m_sMsg_0xfe340ee4_Receive_TCPIP_packets_for_Supp As String = "Receive TCP/IP packets for Support"
    Public m_sMsg_0x6b0eff52_Receive_TCPIP_packets_for_Chat As String = "Receive TCP/IP packets for Chat"
    Public m_sMsg_0xcf316e50_Connection_to_Technical_Support As String = "Connection to Technical Support has been terminated!"
    Public m_sMsg_0x060cf397_The_device_server_is_not_respon As String = "The device server is not responding!"

    ''' <summary>
    ''' The handler is removed first so ShowData cannot start a new connection during teardown.
    ''' Closing the sockets makes a blocked Receive fail, and the receive loops then leave when they
    ''' see the socket disconnected.
    ''' </summary>
    Private Sub frmRemoteChat_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        RemoveHandler Globals.DeviceServer.ShowData, AddressOf ConnectSS

        Try
            sckSS.Shutdown(SocketShutdown.Both)
            sckSS.Close()
        Catch
        End Try

        Try
            sckSC.Shutdown(SocketShutdown.Both)
            sckSC.Close()
        Catch
        End Try

        Globals.DeviceServer.MySleep(500)
        Try
            ' Abort on a thread that was never created throws, which the empty Catch absorbs.
            pThreadSS.Abort()
            pThreadSS.Join()
        Catch ex As Exception
        End Try

        Try
            pThreadSC.Abort()
            pThreadSC.Join()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmRemoteChat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Globals.Translate.TranslateForm(Me)
        ' Publishes this instance globally so the receive threads can reach its controls and call
        ' ConnectSC.
        frmChat = Me

        AddHandler Globals.DeviceServer.ShowData, AddressOf ConnectSS
        lvHistory.Columns.Add(m_sMsg_0x0004149d_From, 100, HorizontalAlignment.Left)
        lvHistory.Columns.Add(m_sMsg_0x4b245715_Message, 600, HorizontalAlignment.Left)

        lblStatus.Text = m_sMsg_0x921130e6_Waiting_for_Technical_Support_t & "..."
        lblStatus.BackColor = Color.Pink

        ' Starts the handshake; ConnectSS runs only when the device server answers through
        ' ShowData.
        Globals.DeviceServer.sbSend(enFNCodesToSRV.Assist_Chat, "RMT~chat")
    End Sub

    Private Sub frmDetail_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim lgb As New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(Me.Width, Me.Height), Color.LightSteelBlue, Color.SteelBlue)
        ' The whole form is refilled with a diagonal steel-blue gradient on every paint.
        Me.CreateGraphics.FillRectangle(lgb, New Rectangle(0, 0, Me.Width, Me.Height))
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub ConnectSS(ByVal sIP As String, Optional ByVal blnVoiceAuth As Boolean = False)
        lblStatus.Text = m_sMsg_0xd8a103ae_Added_to_Image_technical_suppor & "..."
        lblStatus.BackColor = Color.Pink

        Try
            Dim oAddr As System.Net.IPAddress()
            Dim iPAddress As String = ""

            oAddr = System.Net.Dns.GetHostEntry(sIP).AddressList

            ' Takes the first resolved address whose text contains a dot, in practice IPv4. If
            ' none matches, parsing the unchanged string fails and the outer Catch logs the error.
            For i As Integer = 0 To oAddr.Length - 1
                If InStr(oAddr(i).ToString, ".") > 0 Then
                    iPAddress = oAddr(i).ToString
                    Exit For
                End If
            Next
            Dim sever As New IPEndPoint(System.Net.IPAddress.Parse(iPAddress), 9003)
            sckSS.Connect(sever)

            Try
                sbStartReceive(enSocketType.SupportServer)

                ' Identifies this client by license serial; the reply on this socket is expected
                ' to be a REMOTE packet carrying the host for ConnectSC.
                sbSend(sckSS, enFNCodesToChat.REMOTE, Globals.LicenseKey.SN)
            Catch
                Console.WriteLine(Err.Description)
            End Try
        Catch ex As Exception
            Console.WriteLine(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Called from the support-server receive thread. The status turns green only after both the
    ''' connect and the thread start succeed.
    ''' </summary>
    Public Sub ConnectSC(ByVal sIP As String)
        Try
            Dim oAddr As System.Net.IPAddress()
            Dim iPAddress As String = ""

            oAddr = System.Net.Dns.GetHostEntry(sIP).AddressList

            For i As Integer = 0 To oAddr.Length - 1
                If InStr(oAddr(i).ToString, ".") > 0 Then
                    iPAddress = oAddr(i).ToString
                    Exit For
                End If
            Next
            Dim sever As New IPEndPoint(System.Net.IPAddress.Parse(iPAddress), 9004)
            sckSC.Connect(sever)
            Try
                sbStartReceive(enSocketType.SupportChat)

                lblStatus.Text = m_sMsg_0x73378580_Chatting_with_Technical_Support
                lblStatus.BackColor = Color.Green
            Catch
                Console.WriteLine(Err.Description)
            End Try
        Catch ex As Exception
            Console.WriteLine(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Each socket gets its own clsProcessThread bound to the shared oRemote, so both loops update
    ''' the same supporter state.
    ''' </summary>
    Private Sub sbStartReceive(ByVal sckType As enSocketType)
        Select Case sckType
            Case enSocketType.SupportServer
                Dim oClass As New clsProcessThread(sckSS, oRemote)

                pThreadSS = New Thread(AddressOf oClass.ReceiveThread)
                pThreadSS.Name = Me.m_sMsg_0xfe340ee4_Receive_TCPIP_packets_for_Supp
                pThreadSS.Start()
            Case enSocketType.SupportChat
                Dim oClass As New clsProcessThread(sckSC, oRemote)

                pThreadSC = New Thread(AddressOf oClass.ReceiveThread)
                pThreadSC.Name = Me.m_sMsg_0x6b0eff52_Receive_TCPIP_packets_for_Chat
                pThreadSC.Start()
        End Select
    End Sub

    Private Sub txtSend_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSend.TextChanged
        ' TYPING true is sent once, on the change from empty to non-empty text, and the Typing
        ' flag suppresses repeats. TYPING false is sent every time the box becomes empty.
        If oRemote.Typing = False And txtSend.Text <> "" Then
            sbSend(sckSC, enFNCodesToChat.TYPING, "true")

            oRemote.Typing = True
        End If

        If txtSend.Text = "" Then
            sbSend(sckSC, enFNCodesToChat.TYPING, "false")

            oRemote.Typing = False
        End If
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If txtSend.Text <> "" Then
            ' Own messages are added with an empty From column and the default colour; incoming
            ' ones carry SupName on a light-blue background.
            Dim oItem As ListViewItem = lvHistory.Items.Add("")
            oItem.SubItems.Add(txtSend.Text)

            oItem.EnsureVisible()

            sbSend(sckSC, enFNCodesToChat.MESSAGE, txtSend.Text)
            txtSend.Text = ""

            oRemote.Typing = False
            sbSend(sckSC, enFNCodesToChat.TYPING, "false")
        End If
    End Sub

    Private Sub sbSend(ByVal sckX As Socket, ByVal iFunction As enFNCodesToChat, ByVal sData As String)
        ' Frames a packet as the numeric code, "|" and the data, ended by ChrW(1), then UTF-8
        ' encodes it. For example MESSAGE with "hi" becomes "2|hi" followed by ChrW(1).
        iOutBuff = Encoding.UTF8.GetBytes(CStr(iFunction) & "|" & sData & ChrW(1))

        Try
            ' A socket that is not connected is not treated as an error; only the status label
            ' changes.
            If sckX.Connected Then
                sckX.Send(iOutBuff)
            Else
                lblStatus.Text = m_sMsg_0xcf316e50_Connection_to_Technical_Support
                lblStatus.BackColor = Color.Pink
            End If
        Catch
            'Disconnected from Device Server
            Try
                lblStatus.Text = m_sMsg_0xcf316e50_Connection_to_Technical_Support
                lblStatus.BackColor = Color.Pink
            Catch
                ' Reached only when updating the label itself fails, and surfaces as VB error
                ' 50000.
                Err.Raise(50000, , m_sMsg_0x060cf397_The_device_server_is_not_respon)
            End Try
        End Try
    End Sub
End Class

Public Class clsRemote
    Public SupName As String
    Public Typing As Boolean
End Class

'=================================================================================
' CLASS: clsProcessThread
'
' PURPOSE:  To allow receiving packets while other transactions go on.
'   Normally, Visual Basic can process only one transaction at a time.
'   But, if you use thread technique, VB can process the multiple
'   receiving packets.
'=================================================================================
Public Class clsProcessThread
    ''' <summary>
    ''' When True, the loop exits on its next pass or after its next failed receive.
    ''' </summary>
    Public ShutdownSocket As Boolean

    Private sckX As Socket
    Private oRemote As clsRemote

    Private iOutBuff() As Byte
    Private sIPData As String

    Public Sub New(ByVal sckIN As Socket, ByVal RemoteIN As clsRemote)
        sckX = sckIN
        oRemote = RemoteIN
    End Sub

    '-----------------------------------------------------------------------------
    ' Purpose: Processing of receiving packet
    '-----------------------------------------------------------------------------
    Public Sub ReceiveThread()
        ' VB array bounds are inclusive, so this buffer holds 1025 bytes per Receive.
        Dim sBuff(1024) As Byte
        Dim iRecd As Integer
        Dim iPack() As String
        Dim i As Integer
        Dim nEmpty As Integer

        Console.WriteLine("Starting ReceiveThread")

        Do
            Try
                If ShutdownSocket = True Then
                    Exit Do
                End If

                sIPData = ""
                ' Blocks until data arrives. A return of 0 means the peer closed, which leaves
                ' sIPData empty.
                iRecd = sckX.Receive(sBuff)
                sIPData = Encoding.UTF8.GetString(sBuff, 0, iRecd)
                ' One read may hold several ChrW(1)-terminated packets. The trailing terminator
                ' yields an empty last element, which fnProcessData ignores.
                iPack = Split(sIPData, ChrW(1))

                ' Five empty reads in a row end the loop, and any non-empty read resets the count.
                If sIPData = "" Then
                    nEmpty = nEmpty + 1

                    If nEmpty = 5 Then
                        Exit Do
                    End If
                Else
                    nEmpty = 0
                End If

                '-- Keep processing the packets --
                For i = 0 To UBound(iPack)
                    ' A False result ends the thread at once, without the shutdown checks.
                    If fnProcessData(iPack(i)) = False Then
                        Exit Sub
                    End If
                Next
            Catch
                ' Failures from Receive and from packet parsing both land here. sIPData is cleared
                ' before each Receive, so a failed receive counts as empty, while a parse error
                ' after data arrived resets the count.
                If ShutdownSocket = True Then
                    Exit Do
                End If

                If sckX.Connected = False Then
                    Exit Do
                End If
                If sIPData = "" Then
                    nEmpty = nEmpty + 1

                    If nEmpty = 5 Then
                        Exit Do
                    End If
                Else
                    nEmpty = 0
                End If
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Decodes one packet of the form code, ChrW(30), data. For example "2", ChrW(30), "Hello" adds
    ''' a history row with SupName and "Hello". A packet without the separator, or with a
    ''' non-numeric code, throws into ReceiveThread's Catch. Anything after a second ChrW(30) is
    ''' dropped, because only sTmp(1) is used.
    ''' </summary>
    Private Function fnProcessData(ByVal sIP As String) As Boolean
        If sIP = "" Then
            Return True
        End If

        Dim sTmp() As String
        Dim iFNCode As enFNCodesToChat
        Dim sData As String

        sTmp = Split(sIP, ChrW(30))
        iFNCode = CInt(sTmp(0))
        sData = sTmp(1)

        Select Case iFNCode
            Case enFNCodesToChat.REMOTE
                ' Opens the chat socket from this receive thread, so the second receive loop
                ' starts here.
                frmChat.ConnectSC(sData)
            Case enFNCodesToChat.HEADER
                oRemote.SupName = sData

                frmChat.lblChatting.Text = sData
            Case enFNCodesToChat.MESSAGE
                Dim oItem As ListViewItem = frmChat.lvHistory.Items.Add(oRemote.SupName)
                oItem.SubItems.Add(sData)
                oItem.BackColor = Color.LightBlue

                oItem.EnsureVisible()
            Case enFNCodesToChat.TYPING
                ' Values other than "true" or "false" in any letter case leave the status
                ' unchanged.
                Select Case LCase(sData)
                    Case "true"
                        frmChat.lblStatus.Text = String.Format(Globals.Translate.Translate_sStr("{0} is typing", False), oRemote.SupName)
                        frmChat.lblStatus.BackColor = Color.Green
                    Case "false"
                        frmChat.lblStatus.Text = ""
                End Select
        End Select

        Return True
    End Function

    Private Enum enFNCodesToChat
        REMOTE = 0
        HEADER = 1
        MESSAGE = 2
        TYPING = 3
    End Enum
End Class
