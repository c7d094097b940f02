''' <summary>
''' Declares a class whose body adds no fields, properties or methods.
''' </summary>
Public Class frmManagement_pics

End Class
