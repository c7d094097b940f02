Partial Class frmFrontOffice
    Inherits System.Windows.Forms.Form

    Friend WithEvents picGroModDetail_G As System.Windows.Forms.PictureBox
    Friend WithEvents picGroActivities As System.Windows.Forms.PictureBox
    Friend WithEvents picGroActivities_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnActivity As System.Windows.Forms.Button
    Friend WithEvents btnGroupProforma As System.Windows.Forms.Button
    Friend WithEvents btnResProforma As System.Windows.Forms.Button
    Friend WithEvents btnDeductTax As System.Windows.Forms.Button
    Friend WithEvents btnMexTax As System.Windows.Forms.Button
    Friend WithEvents cmdResBook As System.Windows.Forms.Button
    Friend WithEvents pbOnCall As System.Windows.Forms.PictureBox
End Class
