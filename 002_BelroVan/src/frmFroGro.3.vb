Imports C1.Win.C1FlexGrid

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

End Class
