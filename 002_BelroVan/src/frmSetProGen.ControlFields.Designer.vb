Partial Class frmSetProGen
    Inherits System.Windows.Forms.Form

    Public WithEvents txtProductKey As TextBox
    Public WithEvents txtSN As TextBox
    Friend WithEvents txtState As TextBox
    Friend WithEvents txtState1 As TextBox
    Friend WithEvents txtState2 As TextBox
    Public WithEvents txtTaxID As TextBox
    Public WithEvents Label5 As Label
    Friend WithEvents grpPhoneFormat As GroupBox
    Friend WithEvents rbPhoneFormat0 As RadioButton
    Friend WithEvents rbPhoneFormat1 As RadioButton
    Friend WithEvents rbPhoneFormat2 As RadioButton
    Friend WithEvents rbPhoneFormat3 As RadioButton
End Class
