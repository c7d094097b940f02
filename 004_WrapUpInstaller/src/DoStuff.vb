' Performs post-install setup for a BelroVan installation on the local machine. It writes database
' and share locations to the registry and runs helper executables for SQL, message queues, the SQL
' port and COM registration. It also sets machine environment variables and launches the
' application. Install locations come either from scanning every logical drive for a
' RenlaLio\BelroVan folder or from the InstallPath value under the BelroVan Data registry key.
' GetDrivePaths fills four shared path properties, and the methods that read them call it first,
' except RunVmShellIni. Many steps report failures through Log.Write or a message box instead of
' throwing.
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Messaging
Public Class DoStuff

    ''' <summary>
    ''' Shared path state set by GetDrivePaths. Each property is empty when its folder or executable
    ''' is not found, and DevicesPath ends with a backslash when it is set.
    ''' </summary>
    Private Shared Property DevicesPath() As String
    Private Shared Property BelroVanPath() As String
    Private Shared Property vmSHELLPath() As String
    Private Shared Property vmSRV_SHELLPath() As String

    ''' <summary>
    ''' Writes DBDataSource and SharePath under the BelroVan Data key, trying the Wow6432Node view
    ''' first. For ServerName " SRV01 " the values become "SRV01\VMATRIX2016" and "SRV01\VM_Shared".
    ''' If neither key exists, regKey stays Nothing, SetValue throws, and the Catch reports it,
    ''' because keys are never created here.
    ''' </summary>
    Public Shared Sub UpdateRegistry(ServerName As String)
        ' This is to update the SQL paths in the registry. Many people don't know how
        ' to do this and they call in droves.  I HATE FIELD SERVICE!  
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Image Technology\BelroVan\Data", True) 'set True for write permissions
            If IsNothing(regKey) Then
                regKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Image Technology\BelroVan\Data", True) 'set True for write permissions
            End If
            regKey.SetValue("DBDataSource", ServerName.Trim + "\VMATRIX2016")
            regKey.SetValue("SharePath", ServerName.Trim + "\VM_Shared")
            regKey.Close()
            Log.Write("DBDataSource: " + ServerName.Trim + "\VMATRIX2016")
            Log.Write("SharePath: " + ServerName.Trim + "\VM_Shared")
        Catch ex As Exception
            Log.Write("Error updating registry, verify manually.")
            MsgBox("Error updating registry, verify manually. " + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs CreateMSGqueues.exe from the Devices folder found by GetSubFolder and waits for it. It
    ''' then checks for the vmSRV_CR_VM private queue as a sign that the queues were made. If no
    ''' Devices folder exists, GetSubFolder returns an empty string and the checked path becomes the
    ''' root-relative "\CreateMSGqueues.exe".
    ''' </summary>
    Public Shared Sub CreateMSMQs()
        Dim AppFullPath As String = GetSubFolder("Devices") + "\CreateMSGqueues.exe"
        If System.IO.File.Exists(AppFullPath) Then
            Dim psi As New ProcessStartInfo(AppFullPath)
            psi.Arguments = "/q"
            psi.UseShellExecute = False
            psi.CreateNoWindow = True
            psi.Verb = "runas"


            Dim proc As New Process()
            proc.StartInfo = psi
            proc.Start()
            ' Blocking here makes the queue check below run only after the tool has finished.
            proc.WaitForExit()

            Dim list() As MessageQueue = MessageQueue.GetPrivateQueuesByMachine(System.Environment.MachineName)
            ' Only vmSRV_CR_VM is tested, and only on the local machine (the "." prefix).
            If Not MessageQueue.Exists(".\Private$\vmSRV_CR_VM") Then
                Log.Write("Message Queues not found.")
                MessageBox.Show("You may need to run CreateMSGqueues.exe manually, as private queue, vmSRV_CR_VM, was not found.",
                                "Need to Create Message Queues Manually",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("You may need to run create queues manually, as CreateMSGqueues.exe was not found.",
                            "Need to Create Message Queues Manually",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If



    End Sub
    ''' <summary>
    ''' Takes the Devices folder on the first drive that has RenlaLio\BelroVan\Devices as the SQL
    ''' install folder, and passes that drive letter to BelroVanSQL2016.exe as the install drive. If
    ''' no drive has it, the user is asked for the folder and the drive stays "C".
    ''' </summary>
    Public Shared Sub InstallSQL()

        Dim SQLPath As String = ""
        Dim SQLInstallDrive As String = "C"
        Dim drives() As String = System.Environment.GetLogicalDrives()
        Dim counter As Integer = 0

        While counter <= drives.Count - 1
            If System.IO.Directory.Exists(drives(counter).ToString & "RenlaLio\BelroVan\Devices") Then
                Dim baseDrive As String = drives(counter).ToString()
                Dim sqlMediaPath = baseDrive & "RenlaLio\BelroVan\Shared\VMU"
                SQLPath = baseDrive & "RenlaLio\BelroVan\Devices"
                ' Drive strings look like "D:\", so splitting on the colon yields "D".
                SQLInstallDrive = baseDrive.Split(":")(0)
                Exit While 'Found it, escape while loop.
            End If
            counter += 1
        End While
        If SQLPath = "" Then
            ' A cancelled InputBox returns an empty string, so the checks below then look for
            ' root-relative paths such as "\SQLEXPR_x64_ENU.exe".
            SQLPath = InputBox("Enter path for install files for SQL (Like C:\RenlaLio\BelroVan\Devices\)", "Cannot Find SQL Install Files", "")
        End If

        ' The SQL Express package must sit beside the wrapper. If the package is present but
        ' BelroVanSQL2016.exe is absent, the method ends with no message.
        If System.IO.File.Exists(SQLPath + "\SQLEXPR_x64_ENU.exe") Then
            If System.IO.File.Exists(SQLPath + "\BelroVanSQL2016.exe") Then
                Dim psi As New ProcessStartInfo(SQLPath + "\BelroVanSQL2016.exe")
                psi.Arguments = "/InstallType=StandAlone /InstallDrive=" + SQLInstallDrive

                psi.UseShellExecute = False
                psi.RedirectStandardOutput = True
                psi.Verb = "runas"


                Dim proc As New Process()
                proc.StartInfo = psi
                proc.Start()
                ' Reading all redirected output before WaitForExit stops the child from blocking
                ' on a full output pipe while this process waits for it to exit.
                proc.StandardOutput.ReadToEnd()
                proc.WaitForExit()
                Dim SQLInstallExitCode As Integer = proc.ExitCode
                If SQLInstallExitCode <> 0 Then
                    MsgBox("SQL Install Exit Code not Zero, was " + SQLInstallExitCode.ToString + " you may need to run BelroVanSQL2016.exe manually, check " + SQLPath)
                    Exit Sub
                End If
            End If

        Else
            MsgBox("Error: " + SQLPath + "\SQLEXPR_x64_ENU.exe not found.  You may need to run BelroVanSQL2016.exe manually, if it is in same folder as SQLEXPR_x64_ENU.exe")
        End If
    End Sub
    ''' <summary>
    ''' Returns the first drive, in GetLogicalDrives order, that has
    ''' RenlaLio\BelroVan\&lt;folderName&gt;. The result looks like "C:\RenlaLio\BelroVan\Devices"
    ''' with no trailing backslash, or is String.Empty when no drive matches.
    ''' </summary>
    Public Shared Function GetSubFolder(ByVal folderName As String) As String
        Dim drives() As String = System.Environment.GetLogicalDrives()
        Dim counter As Integer = 0

        While counter <= drives.Count - 1
            If System.IO.Directory.Exists(drives(counter).ToString & "RenlaLio\BelroVan\" & folderName) Then
                Log.Write("Shared Folder found to be: " + drives(counter).ToString & "RenlaLio\BelroVan\" + folderName)
                Return drives(counter).ToString & "RenlaLio\BelroVan\" & folderName
            End If
            counter += 1
        End While
        Return String.Empty
    End Function
    ''' <summary>
    ''' Starts the server shell when it exists and then the client shell, which is required. A
    ''' missing vmSHELL.exe becomes the exception message shown in the box. Shell returns without
    ''' waiting, so both programs keep running alongside the installer.
    ''' </summary>
    Public Shared Sub StartBelroVan()
        Try
            GetDrivePaths()
            If Not String.IsNullOrEmpty(vmSRV_SHELLPath) Then
                Shell(vmSRV_SHELLPath, AppWinStyle.NormalFocus)
            End If

            If String.IsNullOrEmpty(vmSHELLPath) Then
                Throw New Exception("Could not find vmSHELL.exe")
            End If
            Shell(vmSHELLPath, AppWinStyle.NormalFocus)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Registers vxncom.dll silently (/s) from the Devices folder with the system directory's
    ''' regsvr32, waiting for it to finish. If DevicesPath is empty, Path.Combine yields a bare file
    ''' name, which is checked against the current directory.
    ''' </summary>
    Public Shared Sub RegisterDlls()
        GetDrivePaths()
        Dim RegishFile As String = System.IO.Path.Combine(System.Environment.SystemDirectory, "regsvr32.exe")
        Dim VxnComDll As String = System.IO.Path.Combine(DevicesPath, "vxncom.dll")
        If System.IO.File.Exists(VxnComDll) Then
            Dim ExitCode% = Shell(RegishFile + " /s " + VxnComDll, AppWinStyle.MinimizedFocus, True)
            Log.Write("Registration of  " + VxnComDll + " exit code is  " + ExitCode.ToString)
        End If

    End Sub

    ''' <summary>
    ''' Resets the four shared paths, then fills what it can from InstallPath in the registry. It
    ''' reads the non-Wow6432Node key first, the reverse of UpdateRegistry's order. If neither key
    ''' exists, or InstallPath is missing or not an existing folder, all four stay empty.
    ''' </summary>
    Public Shared Sub GetDrivePaths()

        ' Clearing first stops values from an earlier call from surviving when this call finds
        ' less.
        DevicesPath = String.Empty
        BelroVanPath = String.Empty
        vmSHELLPath = String.Empty
        vmSRV_SHELLPath = String.Empty

        Dim regKey As RegistryKey

        regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Image Technology\BelroVan\Data", False)

        If IsNothing(regKey) Then
            regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Image Technology\BelroVan\Data", False)

            If IsNothing(regKey) Then
                Exit Sub
            End If
        End If

        Dim InstallPath = regKey.GetValue("InstallPath")
        regKey.Close()

        If Not IsNothing(InstallPath) AndAlso System.IO.Directory.Exists(InstallPath) Then

            BelroVanPath = System.IO.Path.GetFullPath(InstallPath)
            ' The trailing backslash lets file names be appended directly. For example,
            ' "C:\RenlaLio\BelroVan" becomes "C:\RenlaLio\BelroVan\vmSHELL.exe".
            If Not BelroVanPath.EndsWith("\") Then
                BelroVanPath += "\"
            End If
            ' Path.Combine with one argument returns it unchanged, so the joining is done by the
            ' string concatenation.
            Dim vmSHELL As String = System.IO.Path.Combine(BelroVanPath + "vmSHELL.exe")
            If System.IO.File.Exists(vmSHELL) Then
                vmSHELLPath = vmSHELL
            End If

            If System.IO.Directory.Exists(System.IO.Path.Combine(BelroVanPath + "Devices")) Then

                ' For BelroVanPath "C:\RenlaLio\BelroVan\" this gives
                ' "C:\RenlaLio\BelroVan\Devices\", so vmSRV_SHELL.exe can be appended directly.
                DevicesPath = System.IO.Path.Combine(BelroVanPath + "Devices" + "\")
                Dim vmSRV_SHELL As String = System.IO.Path.Combine(DevicesPath + "vmSRV_SHELL.exe")
                If System.IO.File.Exists(vmSRV_SHELL) Then
                    vmSRV_SHELLPath = vmSRV_SHELL
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Launches vmCliConfig.exe from the install folder without waiting, and does nothing when the
    ''' file is not found.
    ''' </summary>
    Public Shared Sub InstallSmtpQ()
        GetDrivePaths()
        If System.IO.File.Exists(BelroVanPath + "\vmCliConfig.exe") Then
            Shell(BelroVanPath + "\vmCliConfig.exe", AppWinStyle.NormalFocus)
        End If
    End Sub
    ''' <summary>
    ''' Runs SETSQLPORT.exe from the Devices folder, waits, and deletes the tool only when it exits
    ''' with code 0, so a later run finds no tool and skips the step. A missing tool only leaves the
    ''' logged path, with no other message.
    ''' </summary>
    Public Shared Sub SetSQLPort()
        GetDrivePaths()
        Try

            Dim SetSqlPortPath As String = System.IO.Path.Combine(DevicesPath + "SETSQLPORT.exe")
            Log.Write("Setting SQL Port using " + SetSqlPortPath)
            If System.IO.File.Exists(SetSqlPortPath) Then
                Dim psi As New ProcessStartInfo(SetSqlPortPath)
                psi.UseShellExecute = False
                psi.RedirectStandardOutput = True
                psi.Verb = "runas"
                Dim proc As New Process()
                proc.StartInfo = psi
                proc.Start()
                proc.StandardOutput.ReadToEnd()
                proc.WaitForExit()
                If proc.ExitCode = 0 Then
                    Log.Write(SetSqlPortPath + " exit code was zero (success).  Deleting tool.")
                    Try
                        System.IO.File.Delete(SetSqlPortPath)
                    Catch ex As Exception
                        Log.Write("Error deleting " + SetSqlPortPath + " : " + ex.Message)
                    End Try
                Else
                    Log.Write(SetSqlPortPath + " exit code was not zero.  You may need to run manually as administrator.")

                End If
            End If
        Catch ex As Exception
            Log.Write("Error setting SQL port.  May need to do manually.  Most common reason is that port is occupied (Maybe SQL2016 is running). " + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Sets machine-wide vm_path and, only when isServer is true, vm_devices. Both values end with
    ''' a backslash when their folders were found.
    ''' </summary>
    Public Shared Sub SetPath(isServer As Boolean)
        GetDrivePaths()
        Try

            Log.Write("Setting %vm_path% to " + BelroVanPath)
            ' Machine-level variables need administrator rights, and a failure is only logged. An
            ' empty BelroVanPath deletes an existing vm_path.
            Environment.SetEnvironmentVariable("vm_path", BelroVanPath, EnvironmentVariableTarget.Machine)
            If isServer Then
                Log.Write("Setting %vm_devices% to " + DevicesPath)
                Environment.SetEnvironmentVariable("vm_devices", DevicesPath, EnvironmentVariableTarget.Machine)
            End If
        Catch ex As Exception
            Log.Write("Error setting path. May need to do manually. " + ex.Message)
        End Try
    End Sub

    Public Shared Sub RunVmShellIni()
        ' GetDrivePaths is not called here, so this depends on an earlier call having set
        ' BelroVanPath. If it is empty, the ini path resolves against the current directory.
        Dim BELROVAN_INSTALL_DIR As String = BelroVanPath

        '**** Simulates the install of BelroVan

        '**** Setup construct to run install data from the nsVMCliClient \ vmSHELL.ini
        '     major overkill for this installer but we need to do SOMETHING...  
        '     these are ALL the BelroVan App installs, so sadly its a tad overkill but correct.

        Try

            ' The code reads each line as a "vm" tag, a colon, then a module file name followed by
            ' hyphen-separated commands. For "vm: abc.dll - reg - run" the module is "abc.dll" and
            ' the commands are "reg" and "run". The loop also visits index 0, the module name,
            ' which matches neither command and is skipped.
            If System.IO.File.Exists(System.IO.Path.Combine(BELROVAN_INSTALL_DIR, "vmSHELL.ini")) Then

                Using ini As System.IO.StreamReader = System.IO.File.OpenText(System.IO.Path.Combine(BELROVAN_INSTALL_DIR, "vmSHELL.ini"))

                    While True
                        Dim lineFromFile As String = ini.ReadLine

                        '* Once at end of file -- exit the loop
                        If lineFromFile Is Nothing Then
                            Exit While
                        End If

                        ' A line tagged "vm" with nothing after the tag has no strSection(1), and
                        ' the resulting exception goes to the outer Catch, which stops reading the
                        ' remaining lines. Tags are compared case-insensitively but are not
                        ' trimmed.
                        Dim strSection() = Split(lineFromFile, ":")

                        If LCase$(strSection(0)) = "vm" Then

                            Dim strCommands() = Split(strSection(1), "-")

                            Dim strThisModule As String = Trim$(strCommands(0))

                            ' Commands run only for modules present in the install folder.
                            If System.IO.File.Exists(BELROVAN_INSTALL_DIR & "\" & strThisModule) = True Then

                                Dim lngCommandLoop As Integer

                                Try

                                    For lngCommandLoop = 0 To UBound(strCommands)

                                        Dim strThisCommand As String = Trim$(LCase$(strCommands(lngCommandLoop)))

                                        If strThisCommand = "reg" Then
                                            ' DoEvents lets the form repaint between launches,
                                            ' because this loop runs on the calling thread.
                                            System.Windows.Forms.Application.DoEvents()

                                            ' The parent of the system directory is the Windows
                                            ' folder. The module is passed to regsvr32 from both
                                            ' System32 and SysWOW64 when each exists, and Shell
                                            ' does not wait, so these registrations run alongside
                                            ' the loop.
                                            Dim windows As String = System.IO.Directory.GetParent(System.Environment.SystemDirectory).FullName
                                            Dim RegisXX_X86 As String = windows & "\System32\regsvr32.exe"
                                            Dim RegisXX_x64 As String = windows & "\SysWOW64\regsvr32.exe"

                                            If System.IO.File.Exists(RegisXX_X86) Then
                                                Shell(RegisXX_X86 & " /s " & BELROVAN_INSTALL_DIR & "\" & strThisModule, AppWinStyle.MinimizedFocus)
                                            End If

                                            If System.IO.File.Exists(RegisXX_x64) Then
                                                Shell(RegisXX_x64 & " /s " & BELROVAN_INSTALL_DIR & "\" & strThisModule, AppWinStyle.MinimizedFocus)
                                            End If

                                        ElseIf strThisCommand = "run" Then
                                            System.Windows.Forms.Application.DoEvents()
                                            Shell(BELROVAN_INSTALL_DIR & "\" & strThisModule, AppWinStyle.NormalFocus)

                                        End If

                                    Next lngCommandLoop

                                Catch ex As Exception
                                    ' lngCommandLoop still holds the failing index, so the log
                                    ' names that command. Processing of this module stops there,
                                    ' but later lines in the file are still read.
                                    Log.Write("Failed to " & Trim(LCase(strCommands(lngCommandLoop))) & " " & strThisModule)

                                End Try

                            End If

                        End If
                    End While
                End Using


            End If
        Catch ex As Exception
            Log.Write("RunVmShellIni : " + ex.Message)
        End Try

    End Sub
End Class
