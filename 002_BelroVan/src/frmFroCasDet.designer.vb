Partial Class frmFroCasDet
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboPostingCodes As System.Windows.Forms.ComboBox
    Friend WithEvents cboPostingTypes As System.Windows.Forms.ComboBox

    Friend WithEvents txtFolioNum As System.Windows.Forms.TextBox
    Friend WithEvents txtDateThru As System.Windows.Forms.TextBox
    Friend WithEvents txtDateFrom As System.Windows.Forms.TextBox
    Friend WithEvents grpPostingBox As System.Windows.Forms.GroupBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents cboAcctCode As System.Windows.Forms.ComboBox
    Friend WithEvents txtAmount As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverride As BelroVan.Controls.DataColumnBox
    Friend WithEvents lblOverride As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblAcctCode As System.Windows.Forms.Label
    Friend WithEvents cmdDetail As System.Windows.Forms.Button
    Friend WithEvents lblFolioGuest As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents grdCharges As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents txtArrivalDate As System.Windows.Forms.TextBox
    Friend WithEvents txtDepartureDate As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents btnCal1 As System.Windows.Forms.Button
    Friend WithEvents btnCal2 As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents cmdCCInfo As System.Windows.Forms.Button
    Friend WithEvents txtPayMethod As System.Windows.Forms.TextBox
    Friend WithEvents lblReference As System.Windows.Forms.Label
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents btnGotoRes As System.Windows.Forms.Button
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents lblFranchiseMemberID As System.Windows.Forms.Label
    Friend WithEvents txtFranchiseMemberID As System.Windows.Forms.TextBox
    Friend WithEvents btnXfrd As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents LblRatePrivate As System.Windows.Forms.Label
    Friend WithEvents btnTTSetup As System.Windows.Forms.Button

End Class
