Partial Public Class frmAccounting
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnQL_B As PictureBox
    Friend WithEvents btnInfo_B As PictureBox
End Class
