' Lets the user load a list of remote technicians from a reporting web service, start a
' remote-meeting call or a viewer program for the selected technician, open chat and call-request
' dialogs, and restart the local device server by stopping its processes and launching it again.
' The form also holds a small FTP client. StartFTPClient opens a control socket and a thread that
' passes each reply to fnProcessData. SendPacket waits on the areRecv event that fnProcessData
' sets. GetFile chooses text or binary mode and opens the output that the data socket's thread
' fills and that the 226 reply closes. Option Compare Text makes every plain string comparison in
' the class case-insensitive.
Option Compare Text

Imports BelroVan.Business

Public Class frmRemote

    ' ** DO NOT REMOVE THESE DECLARATIONS - Used by Translate() subroutine
    Public m_sMsg_23_Connecting_to_remote As String = "Connecting to remote..."
    Public m_sMsg_35_Error_in_loading_remote_users_names As String = "Error in loading remote users names"
    Public m_sMsg_18_Please_select_Tech As String = "Please select Tech"
    Public m_sMsg_32_Error_trying_to_start_NetMeeting As String = "Error trying to start NetMeeting"
    Public m_sMsg_32_Please_enter_valid_token_number As String = "Please enter valid token number."
    Public m_sMsg_44_The_remote_connection_utility_was_not_f As String = "The remote connection utility was not found."
    Public m_sMsg_30_Error_trying_to_start_UltraVNC As String = "Error trying to start UltraVNC"
    Public m_sMsg_26_Could_Not_Stop_application As String = "Could Not Stop application"
    Public m_sMsg_Select_Technician As String = "Select Technician"
    Public m_sMsg_Remote_Support As String = "Remote Support"


#Region " Windows Form Designer generated code "

    'This call is required by the Windows Form Designer.
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'TRANSLATE - ON
        Globals.Translate.TranslateForm(Me)
        '-------------------------------------------------

        'UPDATE CONTROL CAPTION - ON
        Me.grdUsers.CaptionText = m_sMsg_Select_Technician
        ' These captions are assigned after TranslateForm has run, so the grid caption and title
        ' always come from these two fields.
        Me.Text = m_sMsg_Remote_Support

    End Sub

#End Region

    ' ***********************************************************************************************
    ' Module: vmREM.vb vmREM.exe
    ' 
    ' Description:
    ' Used to establish a connection from a BelroVan remote administrator to
    ' an IT tech assigned to a BelroVan property.
    ' 
    ' Dates:
    ' 6/2/2004
    ' 
    ' Version:
    ' 2.0
    ' **********************************************************************************************

    Dim m_strEmpLogIn As String

    ''' <summary>
    ''' The caller must set this before the viewer button is used, because it goes unquoted into the
    ''' command line as VMUser.
    ''' </summary>
    Public Property EmpLogIn() As String
        Get
            Return m_strEmpLogIn
        End Get
        Set(ByVal Value As String)
            m_strEmpLogIn = Value
        End Set
    End Property

    Dim m_intEmpID As Integer

    ''' <summary>
    ''' Passed as VMUserID on the viewer command line; it is 0 if the caller never set it.
    ''' </summary>
    Public Property EmpID() As Integer
        Get
            Return m_intEmpID
        End Get
        Set(ByVal Value As Integer)
            m_intEmpID = Value
        End Set
    End Property

    'LOR.vb
    Const LOR As String = "vmREM.txt"

    Dim HOST As String = "www.vendor.example"
    Dim USERNAME As String = "ftpuser.example"
    Dim PASSWORD As String = "<PASSWORD>"

    Dim UserLoggedIn As Boolean = False
    ''' <summary>
    ''' sw receives ASCII downloads and fs receives binary ones. GetFile opens whichever matches ft,
    ''' the data receive thread writes to it, and the 226 reply handler closes it.
    ''' </summary>
    Dim sr As System.IO.StreamReader
    Dim sw As System.IO.StreamWriter
    Dim fs As System.IO.FileStream
    Dim ft As enFileType
    ''' <summary>
    ''' areRecv is set for every control reply other than 125 and 226, and SendPacket waits on it.
    ''' areCONN is set on a 125 reply and each time the data receive thread starts. areEndX is set
    ''' once a binary file has been closed.
    ''' </summary>
    Dim areRecv As New System.Threading.AutoResetEvent(False)
    Dim areCONN As New System.Threading.AutoResetEvent(False)
    Dim areXFER As New System.Threading.AutoResetEvent(False)
    Dim areEndX As New System.Threading.AutoResetEvent(False)
    ''' <summary>
    ''' Both receive loops check this at the top of each pass and in their Catch blocks, and stop
    ''' when it is True.
    ''' </summary>
    Dim FTPShutDownSocket As Boolean

    ' TCP/IP Global vars
    Dim sckFTP As New System.Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, _
                                               Net.Sockets.SocketType.Stream, _
                                               Net.Sockets.ProtocolType.Tcp)
    ''' <summary>
    ''' This is the data socket. StartXFER replaces it on every call, and the 226 handler shuts it
    ''' down and closes it.
    ''' </summary>
    Dim sckXFER As New System.Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, _
                                                Net.Sockets.SocketType.Stream, _
                                                Net.Sockets.ProtocolType.Tcp)
    ''' <summary>
    ''' Holds the full text of the latest control-socket read. SendPacket reads its first
    ''' space-separated token as the reply code.
    ''' </summary>
    Dim sLastData As String
    ''' <summary>
    ''' The data receive thread adds into this counter. A Single counts whole bytes exactly only up to
    ''' 16,777,216; beyond that, totals round.
    ''' </summary>
    Dim TotalXferBytes As Single

    '/////////////////////////////////////////////////////////
    '// FTPClient.vb
    '/////////////////////////////////////////////////////////
    '#######################################################
    '# Sample FTP client logic for VB.NET
    '#   This module contains the main logic for the FTP
    '#   client object.  The initial release handles
    '#   active mode and some file transfers.
    '#######################################################

    Public Enum enFileType
        ''' <summary>
        ''' ASCII downloads are decoded as UTF-8 text and written as lines. Binary downloads are
        ''' written byte for byte.
        ''' </summary>
        ASCII
        Binary
    End Enum

    ''' <summary>
    ''' The positive members are FTP reply codes. Any tells SendPacket to accept the first reply,
    ''' whatever its code.
    ''' </summary>
    Public Enum enCallBack
        ExitStatus = -2
        InvalidCode = -1
        Any = 0
        DataChannelOpenedTransferStart = 125 'initial data negotiation
        FileOkBeginOpenDataChannel = 150
        ServiceReady = 220 'entry
        ClosingDataChannel = 226 'exit
        EnterPassiveMode = 227
        RequestFileActionComplete = 250 ' completion
        UserLoggedIn = 230
        UserAcceptedWaitingPass = 331 'instigator
        RequestFileActionPending = 350 'subsequent action
        ServiceUnavailable = 421 'termination
        TransferAborted = 426
    End Enum

    Private Sub frmRemote_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing

    End Sub

    ''' <summary>
    ''' Resolves the web service address, fills the technician grid, and enables restart only on the
    ''' device server machine.
    ''' </summary>
    Private Sub frmRemote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sErr As String
        Dim dsIT_Tech As DataSet
        Dim oCorpReporting As CorpReporting

        'Added support for web DB calls
        Dim dt As DataTable
        ' Uses the wsURL value from the first system parameter row. If there is no table, no row,
        ' a null value or an empty value, the fixed default service address is used instead.
        Dim strCorpReportingwebServiceURL As String = ""
        dt = Supervisor.GetSystemParamDT()
        If Not dt Is Nothing Then
            If dt.Rows.Count > 0 Then
                If Not IsDBNull(dt.Rows(0).Item("wsURL")) Then
                    If CStr(dt.Rows(0).Item("wsURL")) <> "" Then
                        strCorpReportingwebServiceURL = dt.Rows(0).Item("wsURL")
                    End If
                End If
            End If
        End If
        If strCorpReportingwebServiceURL <> "" Then
            oCorpReporting = New CorpReporting(strCorpReportingwebServiceURL)
        Else
            oCorpReporting = New CorpReporting("https://webservices.example/wsCorpReporting.asmx")
        End If

        ' Shows the form and pumps pending messages so that the connecting status paints before
        ' the blocking web service call.
        Me.Show()
        Me.Focus()
        Me.lblStatus.Text = Me.m_sMsg_23_Connecting_to_remote
        System.Windows.Forms.Application.DoEvents()
        Try

            'Get PropertyID
            Me.lblPropertyID.Text = Utility.GetPropertyID

            'Get a dataset containing all it techs in the system
            dsIT_Tech = oCorpReporting.GetIT_TechsTable("")

            'See if we got a dataset back
            If dsIT_Tech.Tables.Count = 0 Then
                ' An empty dataset is reported and then skips the grid setup. Both paths reach the
                ' label below, which clears the status text.
                MsgBox(Me.m_sMsg_35_Error_in_loading_remote_users_names & ": " & sErr)
                GoTo Filled_IT_Tech_environment
            End If

            Me.grdUsers.DataSource = dsIT_Tech.Tables(0)

            ''Format the datagrid...
            Dim grdUsersTS As New DataGridTableStyle
            ' The table style matches by table name, so it must equal the bound table's name or
            ' the grid ignores these column styles.
            grdUsersTS.MappingName = dsIT_Tech.Tables(0).TableName
            ''TechID
            Dim grdCol0TS As DataGridColumnStyle = New DataGridTextBoxColumn
            grdCol0TS.MappingName = "TechID"
            ' A width of 0 hides TechID but keeps it as column 0, because column order follows the
            ' Add calls. The connect buttons read it with Item(row, 0).
            grdCol0TS.Width = 0
            ''RemoteUserName
            Dim grdCol1TS As DataGridColumnStyle = New DataGridTextBoxColumn
            grdCol1TS.MappingName = "RemoteUserName"
            grdCol1TS.Width = 190
            grdUsersTS.GridColumnStyles.Add(grdCol0TS)
            grdUsersTS.GridColumnStyles.Add(grdCol1TS)
            ' add the gridtablestyle to the datagrids
            Me.grdUsers.TableStyles.Add(grdUsersTS)
        Catch ex As Exception
            MsgBox(Me.m_sMsg_35_Error_in_loading_remote_users_names & ": " & ex.Message)
        End Try
Filled_IT_Tech_environment:
        Me.lblStatus.Text = ""
        oCorpReporting = Nothing

        ' Only allow restarting the devices on the device server machine
        If Utility.GetDeviceServer() = System.Environment.MachineName Then
            ' The machine name is compared with the configured device server name without regard
            ' to case, because of Option Compare Text.
            Me.btnRestart.Enabled = True
        Else
            Me.btnRestart.Enabled = False
        End If
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Sends the selected row's hidden TechID to the call-protocol handler through rundll32. The
    ''' form closes only if Shell returns without throwing.
    ''' </summary>
    Private Sub btnNetMtng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNetMtng.Click
        'Check for the row to be selected in the grid..
        If Me.grdUsers.CurrentCell.RowNumber < 0 Then
            'The desired row was not selected
            MsgBox(Me.m_sMsg_18_Please_select_Tech)
            Exit Sub
        End If

        'Start NetMeeting
        Try
            ' The handler arguments and the TechID are joined with no quoting, so the TechID text
            ' is passed exactly as it is stored.
            Shell((System.Environment.SystemDirectory & "\rundll32.exe msconf.dll,CallToProtocolHandler ") _
             + Me.grdUsers.Item(Me.grdUsers.CurrentCell.RowNumber, 0), AppWinStyle.NormalFocus)
            'Close this form
            Me.Close()

        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical, Me.m_sMsg_32_Error_trying_to_start_NetMeeting)
        End Try

    End Sub

    ''' <summary>
    ''' Checks for a selected row, a non-empty TechID and an eight-character numeric token. It then
    ''' starts VM_VNC.exe from the current directory with key=value arguments and closes the form.
    ''' </summary>
    Private Sub btnVNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVNC.Click

        'Start the UltraVNC Viewer
        Try

            'Check for the row to be selected in the grid..
            If Me.grdUsers.CurrentCell.RowNumber < 0 Then
                'The desired row was not selected
                MsgBox(Me.m_sMsg_18_Please_select_Tech)
                Exit Sub
            End If

            'Check for the user to be selected in the grid..
            If Len(Me.grdUsers.Item(Me.grdUsers.CurrentCell.RowNumber, 0)) = 0 Then
                MsgBox(Me.m_sMsg_18_Please_select_Tech)
                Exit Sub
            End If

            'Check for a valid token
            If Len(Me.txtToken.Text) <> 8 OrElse Not IsNumeric(Me.txtToken.Text) Then
                ' Reached when the token length is not 8 or IsNumeric rejects it. For example,
                ' "12345678" passes, and "1234567" fails on length.
                MsgBox(Me.m_sMsg_32_Please_enter_valid_token_number)
                Exit Sub
            End If
            '   
            '   SerialNum ID number for host/client pair
            '   Token     A random number used to authenticate on the PBX.
            'Get the needed parameters
            Dim sCmdline As String
            Dim sEXE As String

            ' Values are joined unquoted and separated by spaces, so no value may contain a space.
            ' A sample result is " SerialNum=… Token=12345678 VMUser=… VMUserID=7 Tech=…
            ' VM_Machine=… VM_Admin=BelroVanCall".
            sCmdline = ""
            sCmdline = sCmdline + " SerialNum=" + Utility.GetSerialNum
            sCmdline = sCmdline + " Token=" + Me.txtToken.Text
            sCmdline = sCmdline + " VMUser=" + Me.EmpLogIn
            ' The & operator turns EmpID into text. With + and an Integer operand, Visual Basic
            ' would try numeric addition instead of joining the strings.
            sCmdline = sCmdline + " VMUserID=" & Me.EmpID

            ' The grid cell is an Object, so & is used to join its text onto the command line.
            sCmdline = sCmdline + " Tech=" & Me.grdUsers.Item(Me.grdUsers.CurrentCell.RowNumber, 0)

            sCmdline = sCmdline + " VM_Machine=" + System.Environment.MachineName
            sCmdline = sCmdline + " VM_Admin=BelroVanCall"

            ' The trailing space is removed by Trim before the path is quoted. sCmdline already
            ' starts with a space, so the result looks like "C:\Dir\VM_VNC.exe" SerialNum=... with
            ' the path in quotes.
            sEXE = Environment.CurrentDirectory & "\VM_VNC.exe "
            ' The executable is looked up in the process's current directory. RestartDeviceServer
            ' changes that directory and puts it back in its Finally block, so this lookup is not
            ' affected.
            If System.IO.File.Exists(sEXE) Then
                Shell("""" & sEXE.Trim() & """" + sCmdline, AppWinStyle.NormalFocus)
            Else
                MsgBox(Me.m_sMsg_44_The_remote_connection_utility_was_not_f)
            End If

            'Close this form
            Me.Close()

        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical, Me.m_sMsg_30_Error_trying_to_start_UltraVNC)
        End Try
    End Sub

    ''' <summary>
    ''' Each click opens a new, modeless chat window.
    ''' </summary>
    Private Sub btnChat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChat.Click

        'Show the chat form..
        Dim fChat As New frmRemoteChat
        fChat.Show()
    End Sub

    '////////////////////////////////////////////////////
    'MAIN logic for the FTP Client. Contains TCP/IP and F'vals
    '////////////////////////////////////////////////////


#Region "Socket Logic"

    ''' <summary>
    ''' Connects the control socket to the first resolved address whose text contains a dot, which
    ''' is an IPv4 address, and starts its receive thread. Name resolution and IPAddress.Parse run
    ''' outside the Try, so their exceptions go to the caller instead of returning False.
    ''' </summary>
    Private Function StartFTPClient(ByVal sHost As String, ByVal iPort As Integer) As Boolean
        Dim HostAdd() As System.Net.IPAddress = System.Net.Dns.GetHostEntry(sHost).AddressList
        Dim i As Integer
        Dim sIP4 As String = ""
        For i = 0 To HostAdd.Length - 1
            If InStr(HostAdd(i).ToString(), ".") > 0 Then
                sIP4 = HostAdd(i).ToString()
                Exit For
            End If
        Next
        Dim RemoteEndPoint As New Net.IPEndPoint(System.Net.IPAddress.Parse(sIP4), iPort)
        Try
            'create a new connection each time.
            sckFTP = New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, _
                                        System.Net.Sockets.SocketType.Stream, _
                                        System.Net.Sockets.ProtocolType.Tcp)

            ' A new socket is created for every call because a closed socket cannot connect again.
            sckFTP.Connect(RemoteEndPoint)
            ' The port reaches the receive thread only through the thread name, which is the text
            ' after the colon.
            sbStartReceive(iPort)
            Return True
        Catch ex As Exception
            Console.WriteLine(Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same resolution and connect steps as StartFTPClient, but for the data socket. Connect
    ''' failures are only written to the console, and nothing tells the caller about them.
    ''' </summary>
    Private Sub StartXFER(ByVal sHost As String, ByVal iPort As Integer)
        'SOCK_STREAM and SOCK_DGRAM

        Dim HostAdd() As System.Net.IPAddress = System.Net.Dns.GetHostEntry(sHost).AddressList
        Dim i As Integer
        Dim sIP4 As String = ""

        For i = 0 To HostAdd.Length - 1
            If InStr(HostAdd(i).ToString(), ".") > 0 Then
                sIP4 = HostAdd(i).ToString()
                Exit For
            End If
        Next
        Dim RemoteEndPoint As New Net.IPEndPoint(System.Net.IPAddress.Parse(sIP4), iPort)

        Try
            'create a new connection each time.
            sckXFER = New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, _
                                        System.Net.Sockets.SocketType.Stream, _
                                        System.Net.Sockets.ProtocolType.Tcp)

            sckXFER.Connect(RemoteEndPoint)
            sbStartReceiveX(iPort)
        Catch ex As Exception
            Console.WriteLine(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Starts sbReceiveThread on a new thread named "Receive TCP/IP packets:" followed by the port.
    ''' </summary>
    Sub sbStartReceive(ByVal iPort As Integer)
        Dim oThread As System.Threading.Thread
        Try
            If Not oThread Is Nothing Then
                If oThread.IsAlive Then
                    oThread.Abort()
                    oThread.Join()
                End If
            End If
        Catch ex As Exception
            Console.WriteLine(Err.Number.ToString & " - " & Err.Description)
        End Try
        ' The thread name must end in a colon followed by the port, because the thread body splits
        ' on ":" and converts the second part to an Integer.
        Dim rsThread As New System.Threading.ThreadStart(AddressOf sbReceiveThread)
        oThread = New System.Threading.Thread(rsThread)
        oThread.Name = "Receive TCP/IP packets:" & iPort.ToString
        oThread.Start()
    End Sub

    Sub sbStartReceiveX(ByVal iPort As Integer)
        Dim oThread As System.Threading.Thread
        Try
            If Not oThread Is Nothing Then
                If oThread.IsAlive Then
                    oThread.Abort()
                    oThread.Join()
                End If
            End If
        Catch ex As Exception
            Console.WriteLine(Err.Number.ToString & " - " & Err.Description)
        End Try

        Dim rsThread As New System.Threading.ThreadStart(AddressOf sbReceiveThreadX)
        oThread = New System.Threading.Thread(rsThread)
        oThread.Name = "Receive TCP/IP packets:" & iPort.ToString
        oThread.Start()

        ' Signals areCONN once the data thread is running.
        areCONN.Set()

    End Sub

    ''' <summary>
    ''' Reads the control socket until the shutdown flag is set, until five reads in a row yield no
    ''' text, or until fnProcessData returns False. A read that returns 0 bytes after the server
    ''' closes counts as empty, so five such reads end the loop.
    ''' </summary>
    Sub sbReceiveThread()
        Dim iPort As Integer = System.Threading.Thread.CurrentThread.Name.Split(":")(1)
        ' The array bytes(1024) has 1025 elements, and Receive may fill all of them.
        Dim bytes(1024) As Byte
        Dim bytesRec As Integer
        Dim sData As String
        Dim iCount As Integer

        Console.WriteLine("Starting ReceiveThread")
        Do
            Try
                If FTPShutDownSocket = True Then Exit Do
                sData = ""
                bytesRec = sckFTP.Receive(bytes)
                ' One read can hold several reply lines or only part of one. fnProcessData acts
                ' only on the first code in the text.
                sData = System.Text.Encoding.UTF8.GetString(bytes, 0, bytesRec)
                If sData = "" Then
                    iCount += 1
                    If iCount = 5 Then Exit Do
                Else
                    iCount = 0
                End If
                If fnProcessData(sData) = False Then Exit Do
            Catch
                If FTPShutDownSocket = True Then Exit Do
                ' sData is reset to "" before each Receive, so an exception thrown by Receive
                ' counts as an empty read here unless the socket has disconnected.
                If sckFTP.Connected = False Then Exit Do
                If sData = "" Then
                    iCount += 1
                    If iCount = 5 Then Exit Do
                Else
                    iCount = 0
                End If
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' The data-socket twin of sbReceiveThread. Every chunk is added to TotalXferBytes, then handed
    ''' to the text or byte writer according to ft, which GetFile sets before the download starts.
    ''' </summary>
    Sub sbReceiveThreadX()
        Dim iPort As Integer = System.Threading.Thread.CurrentThread.Name.Split(":")(1)
        Dim bytes(1024) As Byte
        Dim bytesRec As Integer
        Dim sData As String
        Dim iCount As Integer

        Console.WriteLine("Starting ReceiveThreadX")
        Do
            Try
                If FTPShutDownSocket = True Then Exit Do
                sData = ""
                ' Reads at most 1024 bytes into the 1025-element buffer.
                bytesRec = sckXFER.Receive(bytes, 0, 1024, Net.Sockets.SocketFlags.None)
                ' The count is added before the type is checked, so ASCII and binary transfers
                ' both tally raw bytes.
                TotalXferBytes += bytesRec
                Select Case ft
                    Case enFileType.ASCII
                        sData = System.Text.Encoding.UTF8.GetString(bytes, 0, bytesRec)
                        If sData = "" Then
                            iCount += 1
                            If iCount = 5 Then Exit Do
                        Else
                            iCount = 0
                        End If
                        If fnProcessStream(sData) = False Then
                            Exit Do
                        End If
                    Case enFileType.Binary
                        If fnProcessStream(bytes, bytesRec) = False Then
                            Exit Do
                        End If
                End Select
            Catch
                If FTPShutDownSocket = True Then Exit Do
                If sckXFER.Connected = False Then Exit Do
                If sData = "" Then
                    iCount += 1
                    If iCount = 5 Then Exit Do
                Else
                    iCount = 0
                End If
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Records the reply and acts on its leading code. For example, "226 Transfer complete" maps to
    ''' ClosingDataChannel, while "200 Type set" falls to Case Else and sets areRecv. Text whose
    ''' first token is not numeric makes CType throw, and the receive thread's Catch handles that.
    ''' </summary>
    Private Function fnProcessData(ByVal sIP As String) As Boolean
        'This is just a dummy for now. It keeps everything in sync and logs the
        'last data received.
        sLastData = sIP
        ' CType converts the first token to an Integer and then to the enum, so codes that have no
        ' named member still reach Case Else.
        Select Case CType(sIP.Split(CType(" ", Char))(0), enCallBack)
            Case enCallBack.DataChannelOpenedTransferStart
                areCONN.Set()
            Case enCallBack.ClosingDataChannel
                Select Case ft
                    Case enFileType.ASCII
                        sw.Close()
                    Case enFileType.Binary
                        ' This runs on the control receive thread. It waits one second before
                        ' closing fs, then uses BeginInvoke so that lblStatus is updated on the UI
                        ' thread.
                        System.Threading.Thread.Sleep(1000)
                        fs.Close()
                        Me.BeginInvoke(New Action(Of String)(AddressOf SetStatusText), "(" & Me.TotalXferBytes.ToString & ") bytes downloaded")
                        areEndX.Set()
                End Select
                ' Closing the data socket makes the data thread's Receive fail, and its Catch then
                ' exits because Connected is False.
                sckXFER.Shutdown(System.Net.Sockets.SocketShutdown.Both)
                sckXFER.Close()
            Case Else
                areRecv.Set()
        End Select
        Return True
    End Function

    ''' <summary>
    ''' The target of BeginInvoke, so this runs on the UI thread.
    ''' </summary>
    Private Sub SetStatusText(ByVal sText As String)
        lblStatus.Text = sText
    End Sub

    ''' <summary>
    ''' Writes each non-blank text chunk as its own line, so every chunk boundary adds a line break.
    ''' Chunks that contain only whitespace are dropped.
    ''' </summary>
    Private Function fnProcessStream(ByVal sIP As String) As Boolean
        'This is just a dummy for now. It keeps everything in sync and logs the
        'last data received.
        If Not Trim(sIP) = "" Then
            sw.WriteLine(sIP)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Writes exactly bytesRec bytes, so the file matches the received stream byte for byte.
    ''' </summary>
    Private Function fnProcessStream(ByVal iBytes() As Byte, ByVal bytesRec As Integer) As Boolean
        'This is just a dummy for now. It keeps everything in sync and logs the
        'last data received.
        If bytesRec > 0 Then
            fs.Write(iBytes, 0, bytesRec)
        End If
        Return True
    End Function
#End Region

#Region "FTP Logic"

    ''' <summary>
    ''' Sends one command followed by CR LF and waits for a matching reply. Each wait lasts up to 5
    ''' seconds and restarts after every reply. For example, SendPacket("TYPE I", 200) returns True
    ''' when "200 ..." arrives, keeps waiting through any other code, and returns False after 5
    ''' seconds with no reply.
    ''' </summary>
    Public Function SendPacket(ByVal sCmd As String, ByVal iCB As enCallBack) As Boolean
        'convert the string to a byte array   
        Dim iByte(1024) As Byte
        ' GetBytes returns a new array of exactly the command's length, replacing the 1025-byte
        ' one, so no padding is sent.
        iByte = System.Text.Encoding.UTF8.GetBytes(sCmd & vbCrLf)
        Try
            'send the bytes
            If sckFTP.Connected Then
                ' Reset comes before Send so that a signal left over from an earlier reply cannot
                ' end this wait early.
                areRecv.Reset()
                sckFTP.Send(iByte)
            Else
                ' Err.Raise jumps to the Catch, which returns False. Any exception therefore
                ' reports False, as does a 5-second timeout.
                Err.Raise(1)
            End If
            Dim tStart As Date = Now()
            'Wait for the callback
            Do
                ' A leading token that is not numeric makes CInt throw, and the Catch then returns
                ' False.
                If Not areRecv.WaitOne(5000, False) Then
                    Return False
                End If
            Loop Until iCB = enCallBack.Any OrElse CInt(sLastData.Split(CType(" ", Char))(0)) = iCB

            'so far so good
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Sets the transfer type, creates or truncates the output file, resets the byte count and sets
    ''' ft, and only then sends the retrieval command. On success the 226 reply closes the file;
    ''' here the file is closed only when that command fails.
    ''' </summary>
    Sub GetFile(ByVal sCmd As String, ByVal sFile As String, ByVal sSaveFile As String, ByVal iType As enFileType, ByVal iCB As enCallBack)
        'Flip the types and create the files
        Select Case iType
            Case enFileType.ASCII
                ' The result of the TYPE command is not checked, so the file is created whether or
                ' not the server sends 200.
                Call SendPacket("TYPE A", CType(200, enCallBack))
                sw = System.IO.File.CreateText(sSaveFile)
            Case enFileType.Binary
                Call SendPacket("TYPE I", CType(200, enCallBack))
                fs = System.IO.File.Open(sSaveFile, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        End Select
        TotalXferBytes = 0
        ' ft must be set before any data arrives, because the data receive thread reads it for
        ' every chunk.
        ft = iType

        If Not SendPacket(sCmd & " " & sFile, iCB) Then
            Select Case iType
                Case enFileType.ASCII
                    sw.Close()
                Case enFileType.Binary
                    fs.Close()
            End Select
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Shuts the device server down and then starts it again. The restart runs even if
    ''' ShutdownDevServer returns False.
    ''' </summary>
    Private Sub btnRestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestart.Click

        ShutdownDevServer()

        RestartDeviceServer()

    End Sub


    ''' <summary>
    ''' Sends the shutdown code, waits, and then force-stops any remaining processes. It returns
    ''' False only if one of those steps throws.
    ''' </summary>
    Private Function ShutdownDevServer() As Boolean
        Dim iMaxTry As Integer = 0

        Try
            Globals.DeviceServer.sbSend(enFNCodesToSRV.DS_Shutdown, "")

            ShutdownDevServer = True

            System.Windows.Forms.Application.DoEvents()

            ''Wait about 10 seconds
            For iMaxTry = 0 To 5
                ' Six passes of 2000 ms each, 0 through 5, make 12 seconds. The UI does not
                ' respond in this time apart from the DoEvents calls before and after.
                System.Threading.Thread.Sleep(2000)
            Next
            System.Windows.Forms.Application.DoEvents()

            ' Processes that did not stop after the shutdown request are killed here.
            KillVMProcs()

            ShutdownDevServer = True

        Catch ex As Exception
            ShutdownDevServer = False
        End Try

        Me.Refresh()

    End Function

    ''' <summary>
    ''' Scans all processes up to ten times and kills those whose trimmed, upper-cased name is in
    ''' the list. If a pass finds any listed name other than IMPORTDB or VMDBUTILS, the method waits
    ''' 10 seconds and scans again. A pass with no such match ends the loop, so the worst case is
    ''' ten passes and about 100 seconds of waiting.
    ''' </summary>
    Private Sub KillVMProcs()

        Dim iCount As Integer
        Dim x As Process
        Dim bNeedToKillTimer As Boolean
        Dim bComplete As Boolean

        bComplete = False
        'Try to clean up processes 10 times..
        Do While iCount < 10 And Not bComplete
            'Make sure the shutdown timer has expired...
            bNeedToKillTimer = False
            For Each x In Process.GetProcesses
                Try
                    'Force the BelroVan processes to close
                    Select Case Trim(UCase(x.ProcessName))
                        ' ProcessName has no ".exe" extension, so these labels are compared with
                        ' bare executable names.
                        Case "VMCLI_CA"
                            If Not x.HasExited Then
                                x.Kill()
                            End If
                            bNeedToKillTimer = True

                        Case "VMCLI_CC"
                            If Not x.HasExited Then
                                x.Kill()
                            End If
                            bNeedToKillTimer = True

                        Case "VMCLI_CR"
                            If Not x.HasExited Then
                                x.Kill()
                            End If
                            bNeedToKillTimer = True

                        Case "VMCLI_CR_BW2W"
                            If Not x.HasExited Then
                                x.Kill()
                            End If
                            bNeedToKillTimer = True

                        Case "VMCLI_IC"
                            If Not x.HasExited Then
                                x.Kill()
                            End If
                            bNeedToKillTimer = True

                        Case "VMCLI_ICA"
                            If Not x.HasExited Then
                                x.Kill()
                            End If
                            bNeedToKillTimer = True

                        Case "VMCLI_IRM"
                            If Not x.HasExited Then
                                x.Kill()
                            End If
                            bNeedToKillTimer = True

                        Case "VMCLI_PBX"
                            If Not x.HasExited Then
                                x.Kill()
                            End If
                            bNeedToKillTimer = True

                        Case "VMCLI_R"
                            If Not x.HasExited Then
                                x.Kill()
                            End If
                            bNeedToKillTimer = True

                        Case "VMCLI_VM"
                            If Not x.HasExited Then
                                x.Kill()
                            End If
                            bNeedToKillTimer = True

                        Case "VMCLI_REM"
                            If Not x.HasExited Then
                                x.Kill()
                            End If
                            bNeedToKillTimer = True

                        Case "VMXFER"
                            x.Kill()
                            bNeedToKillTimer = True

                        Case "VMSRV"
                            If Not x.HasExited Then
                                x.Kill()
                            End If
                            bNeedToKillTimer = True

                        Case "IMPORTDB"
                            ' A match here kills the process without setting the flag, so these
                            ' two names alone never cause another pass.
                            If Not x.HasExited Then
                                x.Kill()
                            End If

                        Case "VMDBUTILS"
                            If Not x.HasExited Then
                                x.Kill()
                            End If

                        Case "CLICKYES"
                            If Not x.HasExited Then
                                x.Kill()
                            End If
                            bNeedToKillTimer = True

                        Case Else

                    End Select

                Catch ex As Exception
                    ' A failure to kill one process is reported, and the scan carries on with the
                    ' next process.
                    MsgBox(Me.m_sMsg_26_Could_Not_Stop_application & " " & x.ProcessName)
                End Try
            Next

            If bNeedToKillTimer Then
                If iCount < 10 Then
                    'NOTE: The times are different because we do not know where in the seconds the shutdown
                    'process is at.  It could be right after an increment or just before.
                    System.Windows.Forms.Application.DoEvents()
                    ' Five sleeps of 2000 ms give a 10-second pause between passes, with messages
                    ' pumped before and after.
                    System.Threading.Thread.Sleep(2000)
                    System.Threading.Thread.Sleep(2000)
                    System.Threading.Thread.Sleep(2000)
                    System.Threading.Thread.Sleep(2000)
                    System.Threading.Thread.Sleep(2000)
                    System.Windows.Forms.Application.DoEvents()

                    'Turn looping back on
                    bComplete = False
                Else
                    'All is done, LOOPING is terminated
                    bComplete = True
                End If
                'Increment loop counter
                iCount += 1
            Else
                'All is done, LOOPING is terminated
                bComplete = True
            End If
        Loop

    End Sub


    ''' <summary>
    ''' Starts the device server shell from the Devices folder under the install path, waits 3
    ''' seconds, and then starts a helper program from a Startup folder if one is found.
    ''' </summary>
    Private Sub RestartDeviceServer()
        Dim sPath As String
        Dim sCurrentDirectory As String

        'Set path to ..\Devices
        sPath = Utility.VM_InstallPath & "Devices\"

        ' The wait cursor stays on until the Finally block restores the default cursor.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Save current directory
        sCurrentDirectory = Environment.CurrentDirectory()

        ' The Finally block puts the saved directory back even if Shell throws, so later lookups
        ' that use the current directory, such as the viewer button, still work.
        Try

        'Change current directory to Devices
        Environment.CurrentDirectory = sPath

        'Start the Device Server
        Shell(sPath & "\vmSRV_SHELL.exe -start", AppWinStyle.NormalFocus)

        'Wait about 3 seconds
        System.Threading.Thread.Sleep(3000)

        'Start ClickYes utility for user on Vista and Windows 7 machines
        If System.IO.File.Exists("C:\Documents and Settings\All Users\Start Menu\Programs\Startup\ClickYes.exe") Then
            ' The all-users Startup path is checked first, and the current user's Startup folder
            ' only when that file is missing.
            Shell("C:\Documents and Settings\All Users\Start Menu\Programs\Startup\ClickYes.exe")
        ElseIf System.IO.File.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Startup) & "\ClickYes.exe") Then
            Shell(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Startup) & "\ClickYes.exe")
        End If

        Finally
        'Fix current directory to indicate current directory being processed
        Environment.CurrentDirectory = sCurrentDirectory

        ' Runs in Finally, so the cursor resets even when starting a program fails.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

#Region " IT Tech Methods "
    Private Sub cmdInitiateCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInitiateCall.Click
        RemoteCallInitiate("CallBacks@vendor.example")
    End Sub

    Private Sub cmdFeatureRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFeatureRequest.Click
        RemoteCallInitiate("Suggestions@vendor.example")
    End Sub

    ''' <summary>
    ''' Opens the call dialog modally with the given destination address. Both buttons above use
    ''' this method and differ only in the address they pass.
    ''' </summary>
    Private Sub RemoteCallInitiate(ByVal sEmail As String)

        Dim dialog = New frmRemoteCall()
        dialog.sEmailDestination = sEmail
        dialog.ShowDialog()

    End Sub
#End Region

    ''' <summary>
    ''' This handler and the two below select the current row again whenever the grid gains focus,
    ''' loses focus or scrolls, so the highlight follows the current row. Any exception, such as one
    ''' from an empty grid, is ignored.
    ''' </summary>
    Private Sub grdUsers_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles grdUsers.Leave
        Try
            grdUsers.Select(grdUsers.CurrentRowIndex)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdUsers_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles grdUsers.Enter
        Try
            grdUsers.Select(grdUsers.CurrentRowIndex)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdUsers_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles grdUsers.Scroll
        Try
            grdUsers.Select(grdUsers.CurrentRowIndex)
        Catch ex As Exception
        End Try
    End Sub
End Class
