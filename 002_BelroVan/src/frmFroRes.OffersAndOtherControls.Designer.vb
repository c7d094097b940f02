Partial Class frmFroRes
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtActivityTotal As System.Windows.Forms.TextBox
    Friend WithEvents grpPartnerOffer As System.Windows.Forms.GroupBox
    Friend WithEvents rbtPartnerOfferN As System.Windows.Forms.RadioButton
    Friend WithEvents rbtPartnerOfferY As System.Windows.Forms.RadioButton
    Friend WithEvents btnCrsComments As System.Windows.Forms.Button
    Friend WithEvents txtTaxNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblTaxNumber As System.Windows.Forms.Label
    Friend WithEvents btnDigitalInvoice As System.Windows.Forms.Button
    Friend WithEvents grpBWOffer As GroupBox
    Friend WithEvents rbtBWOfferN As RadioButton
    Friend WithEvents rbtBWOfferY As RadioButton
    Friend WithEvents lblPreRegistered As System.Windows.Forms.Label
    Friend WithEvents roomKeyButton As Controls.Buttons.SmallFormButton
    Friend WithEvents chkAllowSMS As CheckBox
End Class
