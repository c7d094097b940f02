' Converts a settings object to and from name/value rows by reflection, matching each public,
' read/write, non-indexed property to the row whose Name equals the property's name. The injected
' DataModelConversion turns each stored Value into the property's type when reading, and each
' property value back into a stored value when writing.
Imports System.Reflection
Imports BelroVan.Data.Common

Namespace Mapper

    ''' <summary>
    ''' Maps a settings object onto name/value rows (columns Name, Value) and back: one row for
    ''' each public read/write property.
    ''' </summary>
    Public Class EiConfigTableMapper
        Private ReadOnly _conversion As DataModelConversion

        Public Sub New(conversion As DataModelConversion)
            _conversion = conversion
        End Sub

        Private Shared Function Properties(t As Type) As IEnumerable(Of PropertyInfo)
            Return t.GetProperties(BindingFlags.Public Or BindingFlags.Instance).Where(Function(p) p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters().Length = 0)
        End Function

        Public Function ToModel(Of T As New)(rows As DataTable) As T
            Dim model As New T()
            ' Names match without regard to case, and a repeated Name keeps the value of the last
            ' row.
            Dim values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each dr As DataRow In rows.Rows
                values(CStr(dr("Name"))) = dr("Value")
            Next
            For Each p As PropertyInfo In Properties(GetType(T))
                Dim v As Object = Nothing
                ' Properties with no row keep the value New T() gave them, and rows naming no
                ' property are ignored.
                If values.TryGetValue(p.Name, v) Then p.SetValue(model, _conversion.ToModel(v, p.PropertyType))
            Next
            Return model
        End Function

        Public Function ToRows(model As Object) As IEnumerable(Of KeyValuePair(Of String, Object))
            Return Properties(model.GetType()).Select(Function(p) New KeyValuePair(Of String, Object)(p.Name, _conversion.ToData(p.GetValue(model)))).ToList()
        End Function
    End Class

End Namespace
