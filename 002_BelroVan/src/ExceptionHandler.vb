' Turns an exception into a user-facing message and a detailed log text, both left in shared
' fields for the caller to read after CatchError returns. CatchError unwraps to the innermost
' exception and picks the wording by its exact type, sending SQL errors through CatchSqlError. It
' adds the details to the message in debug mode and writes the log through WriteLogError when
' logging is not suppressed. The results are shared by all callers.
Option Compare Text

Imports BelroVan.Business

Public Class ExceptionHandler

    Public Shared Message As String
    Public Shared LogErrorString As String
    Public Shared BaseException As Exception

    Public Shared Sub CatchError(ByRef rException As Exception, _
                                 Optional ByVal rComment As String = "", _
                                 Optional ByVal rSupressLog As Boolean = True)


        BaseException = rException.GetBaseException()

        ' Matching is on the exact type name, so a subclass of a listed type falls to Case Else,
        ' which produces the same text as the first case.
        Select Case BaseException.GetType().ToString()

            ' These cases report a general error together with the exception details.
            Case GetType(System.IO.IOException).ToString(), GetType(NullReferenceException).ToString(), _
                 GetType(DBConcurrencyException).ToString(), GetType(DataException).ToString()
                Message = "An unknown error has occured."
                LogErrorString = BaseException.GetType().ToString & vbNewLine _
                               & BaseException.Message & vbNewLine _
                               & BaseException.ToString() & vbNewLine

            Case GetType(SqlClient.SqlException).ToString()
                ' This case ensures the base exception is a SqlException, so the implicit
                ' conversion to the parameter type succeeds.
                CatchSqlError(BaseException)

            Case GetType(InvalidCastException).ToString()
                Message = "Unexpected or missing data. Can not complete task."
                LogErrorString = BaseException.Message & vbNewLine _
                               & BaseException.Source & vbNewLine _
                               & BaseException.ToString() & vbNewLine

            Case Else
                Message = "An unknown error has occured."
                LogErrorString = BaseException.GetType().ToString & vbNewLine _
                               & BaseException.Message & vbNewLine _
                               & BaseException.ToString() & vbNewLine
        End Select

        If Globals.VM_App.bDebugMode Then
            Message = Message & vbNewLine & rComment & vbNewLine & LogErrorString
        End If

        ' rSupressLog defaults to True, so errors are logged only when the caller passes False or
        ' debug mode is on.
        If Not rSupressLog Or Globals.VM_App.bDebugMode Then
            WriteLogError(LogErrorString)
        End If

    End Sub


    Public Shared Sub CatchSqlError(ByVal sqlException As SqlClient.SqlException)

        LogErrorString = "Source: " & sqlException.Source & vbNewLine _
                        & "Number: " & sqlException.Number.ToString & vbNewLine _
                        & "State: " & sqlException.State.ToString & vbNewLine _
                        & "Class: " & sqlException.Class.ToString & vbNewLine _
                        & "Server: " & sqlException.Server & vbCr _
                        & "Message: " & sqlException.Message & vbCr _
                        & "Procedure: " & sqlException.Procedure & vbCr _
                        & "Line: " & sqlException.LineNumber.ToString

        ' 547 is the SQL Server constraint-conflict error, raised for example when other rows
        ' still reference the record being deleted.
        Select Case sqlException.Number

            Case 547
                Message = "Can not delete record."

            Case Else
                Message = "An unknown database error has occured."

        End Select

    End Sub

    ''' <summary>
    ''' If the logger itself throws, the failure is shown in a message box and swallowed, so logging
    ''' never raises back into CatchError.
    ''' </summary>
    Public Shared Sub WriteLogError(ByVal strLogMsg As String)
        Try
            Globals.UtilityLogger.AppLog(strLogMsg, EventLogEntryType.Error)

        Catch
            MsgBox("Error writing to log file.", MsgBoxStyle.OkOnly, "Error not logged!")
        End Try


    End Sub

End Class
