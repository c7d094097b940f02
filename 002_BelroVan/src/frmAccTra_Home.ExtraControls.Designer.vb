Partial Class frmAccTra_Home
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtPdTo As System.Windows.Forms.TextBox
    Friend WithEvents txtPdFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cboLang As System.Windows.Forms.ComboBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents cboPhoneType1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents cboPhoneType2 As System.Windows.Forms.ComboBox
    Friend WithEvents grpComments As System.Windows.Forms.GroupBox
    Friend WithEvents txtVATNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblVATNumber As System.Windows.Forms.Label
    Friend WithEvents txtTaxNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblTaxNumber As System.Windows.Forms.Label
End Class
