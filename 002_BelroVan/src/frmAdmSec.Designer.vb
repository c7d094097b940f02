Partial Class frmAdmSec
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbMaint_Preventative As System.Windows.Forms.CheckBox
    Friend WithEvents cbMaint_Warranty As System.Windows.Forms.CheckBox
    Friend WithEvents cbMaint_Reports As System.Windows.Forms.CheckBox
    Friend WithEvents cbMaint_Setup As System.Windows.Forms.CheckBox
    Friend WithEvents cbAcct_CityLedger As System.Windows.Forms.CheckBox
    Friend WithEvents cbAcct_TA As System.Windows.Forms.CheckBox
    Friend WithEvents cbAcct_OwnerSt As System.Windows.Forms.CheckBox
    Friend WithEvents cbAcct_NA As System.Windows.Forms.CheckBox
    Friend WithEvents cbSAM_Source As System.Windows.Forms.CheckBox
    Friend WithEvents cbSAM_TA As System.Windows.Forms.CheckBox
    Friend WithEvents cbSAM_CityLedger As System.Windows.Forms.CheckBox
    Friend WithEvents cbSAM_GP As System.Windows.Forms.CheckBox
    Friend WithEvents cbSAM_Import As System.Windows.Forms.CheckBox
    Friend WithEvents cbSAM_Reports As System.Windows.Forms.CheckBox
    Friend WithEvents cbSAM_Setup As System.Windows.Forms.CheckBox
    Friend WithEvents cbMGT_Admin As System.Windows.Forms.CheckBox
    Friend WithEvents cbMGT_Setup As System.Windows.Forms.CheckBox
    Friend WithEvents cbSAM_Marketing As System.Windows.Forms.CheckBox
    Friend WithEvents cbHK_MaidAssign As System.Windows.Forms.CheckBox
    Friend WithEvents grpAlerts As System.Windows.Forms.GroupBox
    Friend WithEvents cbAlert_CreditC As System.Windows.Forms.CheckBox
    Friend WithEvents cbAlert_Secondary As System.Windows.Forms.CheckBox
    Friend WithEvents cbFO_Interfaces As System.Windows.Forms.CheckBox
    Friend WithEvents cmdResetLockOutDate As System.Windows.Forms.Button
    Friend WithEvents cmdSecLogRep As System.Windows.Forms.Button
    Friend WithEvents cbMGT_KeyRotation As System.Windows.Forms.CheckBox
    Friend WithEvents grpTextAlerts As System.Windows.Forms.GroupBox
    Friend WithEvents chkHSKP As System.Windows.Forms.CheckBox
    Friend WithEvents chkMAINT As System.Windows.Forms.CheckBox
    Friend WithEvents chkMGMT As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboCarrier As System.Windows.Forms.ComboBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents chkTurnOn As System.Windows.Forms.CheckBox
    Friend WithEvents cbRevMGT As System.Windows.Forms.CheckBox
    Friend WithEvents UserLanguageLabel As Label
    Friend WithEvents cboLanguagePreference As ComboBox
    Friend WithEvents cbPOS As CheckBox
End Class
