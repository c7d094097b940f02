Partial Public Module Utility

    ''' <summary>
    ''' One entry of a combo box list: the text shown (Description) and the value behind it (ID).
    ''' Lists of these (ArrayList) are bound with DisplayMember "Description" and ValueMember "ID".
    ''' </summary>
    Public Class ComboArray
        Private mDescription As String
        Private mID As Object

        Public Sub New()
            Me.New("", 0)
        End Sub

        ''' <summary>An entry with no value of its own (a blank or "All" line): its ID is 0.</summary>
        Public Sub New(ByVal sDescription As String)
            Me.New(sDescription, 0)
        End Sub

        Public Sub New(ByVal sDescription As String, ByVal oID As Object)
            mDescription = sDescription
            mID = oID
        End Sub

        Public Property Description As String
            Get
                Return mDescription
            End Get
            Set(ByVal value As String)
                mDescription = value
            End Set
        End Property

        ''' <summary>The value as read from its column, so its type is the column's type.</summary>
        Public Property ID As Object
            Get
                Return mID
            End Get
            Set(ByVal value As Object)
                mID = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return mDescription
        End Function
    End Class
End Module
