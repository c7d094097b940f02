Imports System.Data.SqlClient
Imports BelroVan.Data

''' <summary>The reads and writes of the controls, on the program's database connection, with their values as parameters.</summary>
Friend NotInheritable Class ControlData

    Private Sub New()
    End Sub

    ''' <summary>Pairs of name and value ("@Name", value, ...) as parameters.</summary>
    Private Shared Function Params(ByVal oPairs() As Object) As SqlParameter()
        Dim p As New List(Of SqlParameter)
        For i As Integer = 0 To oPairs.Length - 2 Step 2
            p.Add(New SqlParameter(CStr(oPairs(i)), If(oPairs(i + 1), DBNull.Value)))
        Next
        Return p.ToArray()
    End Function

    Public Shared Function Query(ByVal sSQL As String, ByVal sTableName As String, ByVal ParamArray oPairs() As Object) As DataTable
        Return DataGlobals.SQLServer.ExecSQLReturnDT(sSQL, Params(oPairs), sTableName)
    End Function

    Public Shared Function Execute(ByVal sSQL As String, ByVal ParamArray oPairs() As Object) As Integer
        Return DataGlobals.SQLServer.ExecSQL(sSQL, Params(oPairs))
    End Function

    ''' <summary>The first column of the first row, or Nothing.</summary>
    Public Shared Function Scalar(ByVal sSQL As String, ByVal ParamArray oPairs() As Object) As Object
        Dim dt As DataTable = Query(sSQL, "Table", oPairs)
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return Nothing
        Return dt.Rows(0)(0)
    End Function

End Class
