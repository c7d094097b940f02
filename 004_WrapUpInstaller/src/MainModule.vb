''' <summary>
''' Runs the post-install wrap-up, choosing the server or client sequence from IsThis.ServerInstall.
''' The server sequence sets ShareFolder first and creates queues only when IsThis.MSMQ is true. It
''' writes this machine's own name to the registry and skips InstallSQL if the instance already
''' exists. It then sets the port, path and shell ini before offering to start BelroVan. The client
''' sequence re-prompts until a non-empty server name is entered, because Cancel also returns an
''' empty string, and stores that name. In both sequences the first exception skips the remaining
''' steps, is logged and printed, and sets ExitCode 1.
''' </summary>
Module MainModule

    Private Property ShareFolder As String

    Sub Main()

        Log.Write("Starting Wrap Up")

        If IsThis.ServerInstall Then
            Try

                ShareFolder = GetSubFolder("Shared")

                ' Create MSMQs
                Log.Write("Creating Message Queues.")
                Console.WriteLine("Creating Message Queues.")
                If IsThis.MSMQ Then CreateMSMQs()

                ' Update registry
                Log.Write("Setting Registry")
                Console.WriteLine("Setting Registry")
                UpdateRegistry(Environment.MachineName)

                ' register dlls
                Log.Write("Registering DLLs")
                Console.WriteLine("Registering DLLs")
                RegisterDlls()

                ' Install smtp queue
                InstallSmtpQ()

                ' Install MS SQL.
                If IsThis.SQLInstalled Then
                    Log.Write("SQL already installed, run VMR manually if needed.")
                    Console.WriteLine("SQL already installed, run VMR manually if needed.")
                Else
                    Log.Write("Installing SQL")
                    Console.WriteLine("Installing SQL")
                    InstallSQL()
                End If

                ' Set Port
                SetSQLPort()


                SetPath(True)

                ' Run vm shell ini
                RunVmShellIni()

                Dim startVm As Windows.Forms.DialogResult = MessageBox.Show("Installation Complete.  Do you want to start BelroVan?", "Installation Complete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                If startVm = Windows.Forms.DialogResult.Yes Then
                    StartBelroVan()
                End If

                Log.Write("Installation Complete")
                Console.WriteLine("Installation Complete")
                Environment.ExitCode = 0
            Catch ex As Exception
                Log.Write("Error: " + ex.Message)
                Console.WriteLine("Error: " + ex.Message)
                Environment.ExitCode = 1
            End Try
        Else
            ' Client Install
            Try
                Dim machineName As String = String.Empty
                While machineName = String.Empty
                    machineName = InputBox("Please enter server computer name.", "Enter Server Name")

                    If machineName = String.Empty Then
                        MsgBox("Must enter the machine name of the server computer.")
                    End If
                End While

                ' Update registry
                Log.Write("Setting Registry")
                Console.WriteLine("Setting Registry")
                UpdateRegistry(machineName)

                ' Install smtp queue
                InstallSmtpQ()

                SetPath(False)

                Environment.ExitCode = 0
            Catch ex As Exception
                Log.Write("Error: " + ex.Message)
                Console.WriteLine("Error: " + ex.Message)
                Environment.ExitCode = 1
            End Try
        End If

    End Sub

End Module
