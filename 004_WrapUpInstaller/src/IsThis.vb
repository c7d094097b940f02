' Answers three yes/no questions for the installer, using the registry and the SQL Server
' instances visible on the network. The two registry checks open their keys read-only, close them
' in a Finally block, and turn any exception into False.
Imports System.Data.Sql
Imports Microsoft.Win32

Public Class IsThis

    Public Shared Function MSMQ() As Boolean

        Dim toReturn As Boolean = False

        Dim myKey As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\MSMQ\Setup", False)

        If IsNothing(myKey) Then
            toReturn = False
        Else
            Try
                ' If the value is missing, GetValue returns Nothing, so ToString throws and the
                ' Catch returns False.
                Dim value As String = CType(myKey.GetValue("msmq_TriggersService").ToString(), String)

                If IsNothing(value) Then
                    toReturn = False
                Else
                    Dim intValue As Integer

                    If Integer.TryParse(value, intValue) Then
                        ' The implicit Integer-to-Boolean conversion treats any non-zero number as
                        ' true, so "1" gives True and "0" leaves False.
                        If intValue Then
                            toReturn = True
                        End If
                    End If
                End If
            Catch ex As Exception
                toReturn = False
            Finally
                myKey.Close()
            End Try

            Return toReturn
        End If

        Return False

    End Function

    Public Shared Function SQLInstalled() As Boolean

        Dim instance As SqlDataSourceEnumerator = SqlDataSourceEnumerator.Instance
        Dim availableSql As DataTable = instance.GetDataSources()

        ' Loop through rows of DataTable

        For Each row As DataRow In availableSql.Rows
            ' Only an instance named VMATRIX2016, in any letter case, hosted on this machine
            ' counts, so matches on other servers are ignored.
            If Environment.MachineName = row("ServerName") AndAlso row("InstanceName").ToString.ToLower = "VMATRIX2016".ToLower Then
                Return True
            End If
        Next

        Return False

    End Function

    Public Shared Function ServerInstall() As Boolean

        ' check registry key for server or not
        Dim myKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Image Technology\BelroVan\Data", False)

        If IsNothing(myKey) Then
            ' Falls back to the Wow6432Node copy of the same key before giving up.
            myKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Image Technology\BelroVan\Data", False)

            If IsNothing(myKey) Then
                Return False
            End If
        End If

        Try
            Dim value As Object = myKey.GetValue("IsServer", Nothing)

            If IsNothing(value) Then
                Return False
            End If

            ' Only the text "true", in any case, means server. A DWORD value of 1 converts to "1"
            ' and returns False.
            If CType(value, String).ToLower = "True".ToLower Then Return True

            ' not a server
            Return False
        Catch ex As Exception
            Return False
        Finally
            myKey.Close()
        End Try

    End Function

End Class
