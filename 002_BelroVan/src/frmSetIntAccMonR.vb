''' <summary>
''' The log viewer of the "R" interface: the log file viewer of the interface setups, reading the
''' file whose path the caller puts in lblCurFile.
''' </summary>
Public Class frmSetIntAccMonR
    Inherits frmSetIntAccMon

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        LogFileName = lblCurFile.Text
        MyBase.OnLoad(e)
    End Sub

End Class
