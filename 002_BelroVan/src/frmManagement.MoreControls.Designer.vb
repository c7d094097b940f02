Partial Class frmManagement
    Inherits System.Windows.Forms.Form

    Friend WithEvents pbHelp As System.Windows.Forms.PictureBox
    Friend WithEvents pbInterfaces As System.Windows.Forms.PictureBox
    Friend WithEvents pbOwners As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropEmail As System.Windows.Forms.PictureBox
    Friend WithEvents pbRates As System.Windows.Forms.PictureBox
    Friend WithEvents pbRooms As System.Windows.Forms.PictureBox
    Friend WithEvents pbAccounting As System.Windows.Forms.PictureBox
    Friend WithEvents pbProperty As System.Windows.Forms.PictureBox
    Friend WithEvents pbSubClose As System.Windows.Forms.PictureBox
    Friend WithEvents pbArchives As System.Windows.Forms.PictureBox
    Friend WithEvents pbUtilities As System.Windows.Forms.PictureBox
    Friend WithEvents lblSysdate As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblCS As System.Windows.Forms.Label
    Friend WithEvents pbOperDepSum As System.Windows.Forms.PictureBox
    Friend WithEvents pbYieldMGT As System.Windows.Forms.PictureBox
    Friend WithEvents pbRepRep As System.Windows.Forms.PictureBox
    Friend WithEvents btnQL_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbInfo As System.Windows.Forms.PictureBox
    Friend WithEvents pbDailyRecap As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pbPropTaxes As System.Windows.Forms.PictureBox
    Friend WithEvents PbVMOnline As System.Windows.Forms.PictureBox
    Friend WithEvents pbCensus As System.Windows.Forms.PictureBox
    Friend WithEvents pbActivities As System.Windows.Forms.PictureBox
End Class
