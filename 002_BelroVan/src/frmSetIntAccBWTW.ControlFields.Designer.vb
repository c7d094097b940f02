Partial Class frmSetIntAccBWTW
    Inherits System.Windows.Forms.Form

    Friend WithEvents pbLORDATIXSetup As PictureBox
    Friend WithEvents ChkEnrollPopUp As CheckBox
    Friend WithEvents GrpRateLevel As GroupBox
    Friend WithEvents grdTWRateLevelAlloc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chkEnforceLocalRateLevel As CheckBox
    Friend WithEvents btnRateLevelAlloc As Button
    Friend WithEvents tmrCancel As Timer
    Friend WithEvents pbCheckCompare As PictureBox
    Friend WithEvents chkEnablePlanPkgMap As CheckBox
    Friend WithEvents chkUpdLORDATIXInHouse As CheckBox
    Friend WithEvents chkUpdLORDATIXArrivals As CheckBox
    Friend WithEvents chkEmailReq4LORDATIXEnroll As CheckBox
    Friend WithEvents chkEmailReq4LORDATIXCheckIn As CheckBox
    Friend WithEvents chkConvertCurrency As CheckBox
    Friend WithEvents lblSS_Chk As Label
    Friend WithEvents chkIsSureStay As CheckBox
    Friend WithEvents lblJS_URL As Label
    Friend WithEvents txtJS_URL As TextBox
    Friend WithEvents chkJS_Enabled As CheckBox
    Friend WithEvents lblMCIInterval As Label
    Friend WithEvents cboMCIInterval As ComboBox
End Class
