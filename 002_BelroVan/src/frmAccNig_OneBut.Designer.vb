Partial Class frmAccNig_OneBut
	Inherits System.Windows.Forms.Form

	Friend WithEvents prgOccSnap As System.Windows.Forms.ProgressBar
	Friend WithEvents prgUpdStats As System.Windows.Forms.ProgressBar
	Friend WithEvents prgUpdMrktgDb As System.Windows.Forms.ProgressBar
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents prgPostRoomTax As System.Windows.Forms.ProgressBar
	Friend WithEvents grpOneButton As System.Windows.Forms.GroupBox
	Friend WithEvents btnProcess As System.Windows.Forms.PictureBox
	Friend WithEvents btnCancel As System.Windows.Forms.PictureBox
	Friend WithEvents lblCCProcess As System.Windows.Forms.Label
	Friend WithEvents lblBalances As System.Windows.Forms.Label
	Friend WithEvents lblMarketing As System.Windows.Forms.Label
	Friend WithEvents lblPostRoom As System.Windows.Forms.Label
	Friend WithEvents lblArchiveProgress As System.Windows.Forms.Label
	Friend WithEvents lblOccSnapShot As System.Windows.Forms.Label
	Friend WithEvents lblUpdateStats As System.Windows.Forms.Label
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents lblUpdAcctTotals As System.Windows.Forms.Label
	Friend WithEvents lblRollOver As System.Windows.Forms.Label
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents lblVerifyMatrix As System.Windows.Forms.Label
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents lblArchiveData As System.Windows.Forms.Label
	Friend WithEvents lbllUpdNightCnt As System.Windows.Forms.Label
	Friend WithEvents lblUpdNightCntProgress As System.Windows.Forms.Label
	Friend WithEvents prgUpdNightCnt As System.Windows.Forms.ProgressBar
End Class
