Partial Class frmLORDATIXLookup
    Inherits System.Windows.Forms.Form

    Public WithEvents txtPartnerAccNum As System.Windows.Forms.TextBox
    Friend WithEvents CboBWPromotionCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblPartner As System.Windows.Forms.Label
    Friend WithEvents lblAffinityProgram As System.Windows.Forms.Label
    Friend WithEvents lblPartAcctNum As System.Windows.Forms.Label
    Friend WithEvents pbPromos As System.Windows.Forms.PictureBox
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Public WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents rbtByEMail As System.Windows.Forms.RadioButton
    Friend WithEvents grpByEMail As System.Windows.Forms.GroupBox
    Friend WithEvents lblEMailLU As System.Windows.Forms.Label
    Public WithEvents txtEMailLU As System.Windows.Forms.TextBox
    Friend WithEvents gbProfileDetails As System.Windows.Forms.GroupBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents lbPointsExpire As System.Windows.Forms.Label
    Friend WithEvents lbNightsToMaintainTier As System.Windows.Forms.Label
    Friend WithEvents lbNightsToNextTier As System.Windows.Forms.Label
    Friend WithEvents lbPointsBalance As System.Windows.Forms.Label
    Friend WithEvents lbLastUpdated As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
End Class
