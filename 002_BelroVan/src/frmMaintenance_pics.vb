''' <summary>
''' Builds the form by running the base constructor first, then InitializeComponent.
''' </summary>
Public Class frmMaintenance_pics

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
