Partial Class frmSAMMarGue
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtYTDNights2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverNights1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverRev1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtYTDNights1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtYTDRev2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtYTDRev1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtIncentiveNights2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtIncentiveNights1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtIncentiveRev2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtIncentiveRev1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtIncentiveNumber2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtIncentiveNumber1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtState1 As System.Windows.Forms.TextBox
    Friend WithEvents LblResStatus As System.Windows.Forms.Label
    Friend WithEvents cboResStatus As System.Windows.Forms.ComboBox
    Friend WithEvents LblClubMember As System.Windows.Forms.Label
    Friend WithEvents cboClubMember As System.Windows.Forms.ComboBox
End Class
