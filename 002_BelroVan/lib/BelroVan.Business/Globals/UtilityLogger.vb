Imports System.IO

Partial Public Module Globals

    ''' <summary>Error logging: lines in a text log of the program's Logs folder, or the application event log.</summary>
    Public Class UtilityLogger

        ''' <summary>Appends the message, stamped with the time, to Logs\sFileName beside the program.</summary>
        Public Shared Sub TextLog(ByVal sMessage As String, ByVal sFileName As String)
            Dim sFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logs")
            Directory.CreateDirectory(sFolder)
            File.AppendAllText(Path.Combine(sFolder, Path.GetFileName(sFileName)), Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & sMessage & Environment.NewLine)
        End Sub

        ''' <summary>
        ''' Writes the message to the application event log; where the system has none (or it may
        ''' not be written), to Logs\BelroVan.log.
        ''' </summary>
        Public Shared Sub AppLog(ByVal sMessage As String, ByVal eType As EventLogEntryType)
            Try
                EventLog.WriteEntry("BelroVan", sMessage, eType)
            Catch ex As Exception
                TextLog(eType.ToString() & ": " & sMessage, "BelroVan.log")
            End Try
        End Sub
    End Class

End Module
