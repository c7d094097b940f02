Partial Class frmSAMSource
    Inherits System.Windows.Forms.Form

End Class
