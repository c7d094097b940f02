Partial Class frmSAMTraAgt
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents txtFaxAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnNextPeriod As System.Windows.Forms.Button
    Friend WithEvents btnPrevPeriod As System.Windows.Forms.Button
    Friend WithEvents txtAPEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txtAPStartDate As System.Windows.Forms.TextBox
    Friend WithEvents txtADR_YTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtNights_YTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtRev_YTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtADR_MTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtNights_MTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtRev_MTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtADR_YTD As System.Windows.Forms.TextBox
    Friend WithEvents txtNights_YTD As System.Windows.Forms.TextBox
    Friend WithEvents txtRev_YTD As System.Windows.Forms.TextBox
    Friend WithEvents txtADR_MTD As System.Windows.Forms.TextBox
    Friend WithEvents txtNights_MTD As System.Windows.Forms.TextBox
    Friend WithEvents txtRev_MTD As System.Windows.Forms.TextBox
    Friend WithEvents txtIATA As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtPerOfRack_MTD As System.Windows.Forms.TextBox
    Friend WithEvents txtPerOfRack_YTD As System.Windows.Forms.TextBox
    Friend WithEvents txtPerOfRack_MTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents txtPerOfRack_YTD_LY As System.Windows.Forms.TextBox
    Friend WithEvents lblNullPeriod As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents cboPhoneType1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboPhoneType2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents txtVATNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblTaxNumber As System.Windows.Forms.Label

End Class
