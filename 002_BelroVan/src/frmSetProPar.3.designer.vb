Partial Class frmSetProPar
    Inherits System.Windows.Forms.Form

End Class
