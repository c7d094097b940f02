Partial Class frmSAMMarGue
    Inherits System.Windows.Forms.Form

    Friend WithEvents pbProcess As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox

    Friend WithEvents cboSource2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboMarket2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboReferral2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboGuestType As System.Windows.Forms.ComboBox
    Friend WithEvents cboSource1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboMarket1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboReferral1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtZip2 As System.Windows.Forms.TextBox
    Friend WithEvents txtZip1 As System.Windows.Forms.TextBox
    Friend WithEvents cboFax As System.Windows.Forms.ComboBox
    Friend WithEvents cboEmail As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountry2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboCountry1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboReason2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboDiscount2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboReason1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboDiscount1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboMailing As System.Windows.Forms.ComboBox
    Friend WithEvents pbMadeStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbMadeEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrivalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrivalStart As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbBirthdayEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbBirthdayStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbEffectiveStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbEffectiveEnd As System.Windows.Forms.PictureBox
    Friend WithEvents txtEffDate2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtEffDate1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResMade2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResArrival2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtBirthday2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResMade1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtResArrival1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtBirthday1 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverNights2 As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtOverRev2 As BelroVan.Controls.DataColumnBox
End Class
