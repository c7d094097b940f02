Partial Class frmSetRatDis
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboWD_CXLCodeID As System.Windows.Forms.ComboBox
    Friend WithEvents cboWE_CXLCodeID As System.Windows.Forms.ComboBox
    Friend WithEvents pbGuarantee As System.Windows.Forms.PictureBox
    Friend WithEvents pbGeneral As System.Windows.Forms.PictureBox
    Private WithEvents MyComboConfirm As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Private WithEvents MyComboCXL As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Private WithEvents MyComboRateLevel As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents grpRateLevel As System.Windows.Forms.GroupBox
    Friend WithEvents grdGeneric As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbRateLevel As System.Windows.Forms.PictureBox
    Friend WithEvents chkRateLevelEnabled As System.Windows.Forms.CheckBox
End Class
