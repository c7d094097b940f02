Partial Class frmSetProPar
    Inherits System.Windows.Forms.Form

    Private WithEvents txtParamLD As Controls.DataColumnBox
    Private WithEvents txtParamRooms As Controls.DataColumnBox
    Private WithEvents txtFinancial2nd As Controls.DataColumnBox
    Private WithEvents txtForfietAmount As Controls.DataColumnBox
End Class
