Imports BelroVan.Shared.Services.Common

''' <summary>
''' The comments that came with reservations from the central reservation systems, and the
''' pre-registration notes (table ResCrsComment), of one or more reservations. CommentType sorts
''' them: RES reservation, CC credit card, PROD service or product, MISC other, PREREG
''' pre-registration note.
''' </summary>
Public Class CrsCommentsViewModel

    Private ReadOnly m_aResIDs As Integer()

    Public Sub New(ByVal aResIDs As Integer())
        m_aResIDs = If(aResIDs, New Integer() {})
    End Sub

    ''' <summary>Whether the reservations have any comment or note.</summary>
    Public Function ResHasCommentData() As Boolean
        Return GetAll().Rows.Count > 0
    End Function

    Public Function GetAll() As DataTable
        Return Comments("")
    End Function

    ''' <summary>The comments of the central reservation systems, without the pre-registration notes.</summary>
    Public Function GetCrsCommentsDataTable() As DataTable
        Return Comments(" AND CommentType <> 'PREREG'")
    End Function

    Public Function GetResComments() As DataTable
        Return Comments(" AND CommentType = 'RES'")
    End Function

    Public Function GetCcComments() As DataTable
        Return Comments(" AND CommentType = 'CC'")
    End Function

    Public Function GetProductComments() As DataTable
        Return Comments(" AND CommentType = 'PROD'")
    End Function

    Public Function GetMiscComments() As DataTable
        Return Comments(" AND CommentType = 'MISC'")
    End Function

    Public Function GetPreRegComments() As DataTable
        Return Comments(" AND CommentType = 'PREREG'")
    End Function

    ''' <summary>The comments of the reservations of the filter sKind, in the order they came.</summary>
    Private Function Comments(ByVal sKind As String) As DataTable
        Dim sIn As String = If(m_aResIDs.Length = 0, "NULL", String.Join(", ", m_aResIDs.Select(Function(id, i) "@p" & i)))
        Dim dt As DataTable = DataAccess.Current.Query("SELECT CommentID, ResID, OrigCode, ServProd, Comment FROM ResCrsComment WHERE ResID IN (" & sIn & ")" & sKind & " ORDER BY CommentID",
                                                       m_aResIDs.Cast(Of Object)().ToArray())
        dt.TableName = "ResCrsComment"
        Return dt
    End Function
End Class

''' <summary>Compares file names as Windows does: without regard to case.</summary>
Public Class SimpleComparer
    Implements IComparer

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Return String.Compare(Convert.ToString(x), Convert.ToString(y), StringComparison.OrdinalIgnoreCase)
    End Function
End Class
