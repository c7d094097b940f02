' Turns a DataTable into a list of T by giving each public writable property the column of the
' same name, converted to the property's type.
Imports System.Globalization
Imports System.Reflection

Namespace Services.Common

    ''' <summary>Makes objects from table rows: each writable property takes the column of its name.</summary>
    Public NotInheritable Class RowMapper
        Private Sub New()
        End Sub

        Public Shared Function Map(Of T As New)(table As DataTable) As List(Of T)
            ' Properties are chosen once per table, and a property without a matching column keeps
            ' its default.
            Dim properties As PropertyInfo() = GetType(T).GetProperties(BindingFlags.Public Or BindingFlags.Instance).
                Where(Function(p) p.CanWrite AndAlso table.Columns.Contains(p.Name)).ToArray()
            Dim result As New List(Of T)
            For Each dr As DataRow In table.Rows
                Dim item As New T()
                For Each p As PropertyInfo In properties
                    If dr.IsNull(p.Name) Then Continue For
                    Dim target As Type = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
                    Dim value As Object = dr(p.Name)
                    ' Numeric flags become Booleans: 0 gives False and any other number gives
                    ' True, so a tinyint 1 maps to True.
                    If target Is GetType(Boolean) AndAlso Not TypeOf value Is Boolean Then
                        value = Convert.ToInt64(value, CultureInfo.InvariantCulture) <> 0
                    End If
                    p.SetValue(item, Convert.ChangeType(value, target, CultureInfo.InvariantCulture))
                Next
                result.Add(item)
            Next
            Return result
        End Function
    End Class

End Namespace
