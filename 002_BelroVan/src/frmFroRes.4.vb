Partial Public Class frmFroRes
    Inherits System.Windows.Forms.Form

#Region "Form Variable Declarations"

#End Region

End Class
