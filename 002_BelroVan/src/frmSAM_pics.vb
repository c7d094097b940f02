''' <summary>
''' Declares a public class whose body here defines no members or behavior.
''' </summary>
Public Class frmSAM_pics

End Class
