Public Class Log

    ''' <summary>
    ''' "T" is the current culture's long time pattern, for example 16:43:00.
    ''' </summary>
    Private Shared Function TimeStamp(format As String) As String

        Return DateTime.Now.ToString(format)

    End Function

    Public Shared Sub Write(logEntry As String)

        ' A relative name puts the file in the working directory, and every call appends to it.
        Dim logFileName As String = "wrap_up_log.txt"

        Using writer As New System.IO.StreamWriter(logFileName, True)

            ' Write to the log file in the following format:
            ' <time stamp> - <Log Message> Ex: "16:43:00 - My log entry."
            writer.WriteLine(TimeStamp("T") + " - " + logEntry)

        End Using

    End Sub

End Class
