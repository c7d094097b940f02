''' <summary>
''' Holds paired color and gray button images as designer resources.
''' </summary>
Public Class frmFrontOffice_pics

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
