''' <summary>
''' The controls of this library read the database when they are built. The forms designer builds
''' them too, with no database behind it, so a control leaves its constructor early while
''' shouldExitConstructor is True. The program sets it to False first thing in Main.
''' </summary>
Public NotInheritable Class DesignTimeWorkaround

    Public Shared shouldExitConstructor As Boolean = True

    Private Sub New()
    End Sub

End Class
