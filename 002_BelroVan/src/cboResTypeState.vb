''' <summary>
''' Holds a fixed set of type options and a shared function that turns each option into its text
''' code.
''' </summary>
Public Class cboResTypeState

    Enum options
        ALL
        CXL
        GTD
        HLD
        [WALK_IN]
    End Enum

    ''' <summary>
    ''' A value outside the enum matches no Case, so the function ends without a Return and gives
    ''' Nothing.
    ''' </summary>
    Public Shared Function ToString(ByVal s As cboResTypeState.options) As String
        Select Case s
            Case cboResTypeState.options.ALL
                Return "ALL"
            Case cboResTypeState.options.CXL
                Return "CXL"
            Case cboResTypeState.options.GTD
                Return "GTD"
            Case cboResTypeState.options.HLD
                Return "HLD"
            ' Only this member's text differs from its name: the hyphen in "WALK-IN" cannot appear
            ' in an enum name.
            Case cboResTypeState.options.WALK_IN
                Return "WALK-IN"
        End Select
    End Function

End Class
