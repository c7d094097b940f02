Partial Class frm_SYSetIntAcc
  Inherits System.Windows.Forms.Form

End Class
