' Converts between stored values and model property types: ToModel turns nulls into defaults and
' parses enums, booleans and other types with the invariant culture, while ToData writes booleans
' as 1/0, enums as integers, and everything else as invariant text.
Imports System.Globalization

Namespace Common

    ''' <summary>Converts between stored text and a model property's type.</summary>
    Public Class DataModelConversion

        Public Function ToModel(value As Object, target As Type) As Object
            If value Is Nothing OrElse value Is DBNull.Value Then
                ' A null gives the target's default: zero or False for plain value types, Nothing
                ' for nullable types, an empty string for String, and Nothing for other reference
                ' types.
                Return If(target.IsValueType, Activator.CreateInstance(target), If(target Is GetType(String), "", Nothing))
            End If
            Dim underlying As Type = If(Nullable.GetUnderlyingType(target), target)
            If underlying.IsEnum Then Return [Enum].Parse(underlying, value.ToString())
            If underlying Is GetType(Boolean) Then
                Dim s As String = value.ToString()
                ' Only "1" or "True" in any letter case reads as true, so "0", "yes" and "" all
                ' read as false.
                Return s = "1" OrElse String.Equals(s, "True", StringComparison.OrdinalIgnoreCase)
            End If
            Return Convert.ChangeType(value, underlying, CultureInfo.InvariantCulture)
        End Function

        Public Function ToData(value As Object) As Object
            If value Is Nothing Then Return DBNull.Value
            If TypeOf value Is Boolean Then Return If(CBool(value), 1, 0)
            If TypeOf value Is [Enum] Then Return Convert.ToInt32(value)
            Return Convert.ToString(value, CultureInfo.InvariantCulture)
        End Function
    End Class

End Namespace
