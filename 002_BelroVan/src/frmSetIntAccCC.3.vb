Partial Public Class frmSetIntAccCC
	Inherits System.Windows.Forms.Form

End Class
