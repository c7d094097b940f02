Imports System.Reflection
Imports BelroVan.Shared.Services.Common

Namespace Services.Common.EntityFramework

    ''' <summary>
    ''' The rows of the table named after the entity type, each made into an entity whose
    ''' properties take the columns of the same name.
    ''' </summary>
    Public Class EntityFrameworkRepository(Of T As {Class, New})

        ''' <summary>All rows, read now; changes to the entities are not written back.</summary>
        Public ReadOnly Property QueryableWithNoTracking As IQueryable(Of T)
            Get
                Dim properties As PropertyInfo() = GetType(T).GetProperties(BindingFlags.Public Or BindingFlags.Instance).Where(Function(p) p.CanWrite).ToArray()
                Dim table As DataTable = DataAccess.Current.Query("SELECT * FROM [" & GetType(T).Name & "]")
                Dim entities As New List(Of T)
                For Each dr As DataRow In table.Rows
                    Dim entity As New T()
                    For Each p As PropertyInfo In properties
                        If table.Columns.Contains(p.Name) AndAlso Not dr.IsNull(p.Name) Then
                            Dim target As Type = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
                            p.SetValue(entity, Convert.ChangeType(dr(p.Name), target, Globalization.CultureInfo.InvariantCulture))
                        End If
                    Next
                    entities.Add(entity)
                Next
                Return entities.AsQueryable()
            End Get
        End Property
    End Class

End Namespace

Namespace Services.Common.EntityFramework.Entities

    ''' <summary>A room of the hotel (table Room).</summary>
    Public Class Room
        Public Property RoomID As Integer
        Public Property RoomNumber As String
    End Class

End Namespace
