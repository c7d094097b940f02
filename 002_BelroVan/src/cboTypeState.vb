''' <summary>
''' The alert types of the housekeeping alert report, in the order of its type combo. The texts
''' are the AlertType values that the room move and the early check out write into HSKPAlert.
''' </summary>
Public Class cboTypeState

    Enum options
        ALL
        ROOM_MOVE
        EARLY_CHECK_OUT
    End Enum

    Public Shared Function ToString(ByVal s As cboTypeState.options) As String
        ' A value outside the enum matches no case and returns Nothing.
        Select Case s
            Case cboTypeState.options.ALL
                Return "ALL"
            Case cboTypeState.options.ROOM_MOVE
                Return "Room Move"
            Case cboTypeState.options.EARLY_CHECK_OUT
                Return "Early Check Out"
        End Select
    End Function

End Class
