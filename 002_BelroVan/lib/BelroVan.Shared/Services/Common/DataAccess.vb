Namespace Services.Common

    ''' <summary>
    ''' Runs SQL on the program's database for the services of this assembly, which sits below
    ''' BelroVan.Data. Values go in as parameters named @p0, @p1, ... in the order given.
    ''' </summary>
    Public Interface IDataAccess
        Function Query(sql As String, ParamArray values As Object()) As DataTable
        Function Execute(sql As String, ParamArray values As Object()) As Integer
        Function Scalar(sql As String, ParamArray values As Object()) As Object
        ''' <summary>Runs an INSERT and returns the row id it created.</summary>
        Function Insert(sql As String, ParamArray values As Object()) As Integer
    End Interface

    ''' <summary>
    ''' Holds the database access that BelroVan.Data's DataModule provides when the container is
    ''' built.
    ''' </summary>
    Public NotInheritable Class DataAccess
        Private Shared _current As IDataAccess

        Private Sub New()
        End Sub

        Public Shared Property Current As IDataAccess
            Get
                If _current Is Nothing Then
                    Throw New InvalidOperationException("No database access is set up (BelroVan.Data.DataModule).")
                End If
                Return _current
            End Get
            Set(value As IDataAccess)
                _current = value
            End Set
        End Property

        ''' <summary>The value of a column, or the default of T for DBNull.</summary>
        Public Shared Function Field(Of T)(row As DataRow, column As String) As T
            If Not row.Table.Columns.Contains(column) OrElse row.IsNull(column) Then Return Nothing
            Dim value As Object = row(column)
            Dim target As Type = If(Nullable.GetUnderlyingType(GetType(T)), GetType(T))
            Return DirectCast(Convert.ChangeType(value, target, Globalization.CultureInfo.InvariantCulture), T)
        End Function

        ''' <summary>A value for a parameter: Nothing becomes DBNull.</summary>
        Public Shared Function Value(v As Object) As Object
            Return If(v, DBNull.Value)
        End Function
    End Class

End Namespace
