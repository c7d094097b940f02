Partial Class frmAccounting
    Inherits System.Windows.Forms.Form

End Class
