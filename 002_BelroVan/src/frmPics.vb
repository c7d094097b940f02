''' <summary>
''' Builds its components by calling InitializeComponent when constructed, and has no other logic.
''' </summary>
Public Class frmPics

    ''' <summary>
    ''' Code that uses the components must come after InitializeComponent creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
