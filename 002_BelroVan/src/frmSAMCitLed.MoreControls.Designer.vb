Partial Class frmSAMCitLed
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtAllow1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAllow2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAllow3 As System.Windows.Forms.TextBox
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents cboBillCountry As System.Windows.Forms.ComboBox
    Friend WithEvents txtFaxAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtAreaCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents rdo2 As System.Windows.Forms.RadioButton
    Friend WithEvents txtWkendOverride As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtState1 As System.Windows.Forms.TextBox
    Friend WithEvents cboPhoneType1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboPhoneType2 As System.Windows.Forms.ComboBox
End Class
