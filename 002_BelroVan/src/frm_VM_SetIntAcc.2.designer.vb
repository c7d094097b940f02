Partial Class frm_VM_SetIntAcc
    Inherits System.Windows.Forms.Form

End Class
