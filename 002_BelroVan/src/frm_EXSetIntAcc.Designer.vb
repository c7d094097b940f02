Partial Class frm_EXSetIntAcc
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label4 As Label
    Friend WithEvents cboRefMet As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cboMktSeg As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents btnPlanCodes As Button
    Friend WithEvents pbAvail As Button
    Friend WithEvents pbSendRes As Button
    Friend WithEvents pbGroupAlloc As Button
    Friend WithEvents pbAssignAll As PictureBox
    Friend WithEvents pbRmType As Button
    Friend WithEvents cboHoldPolicy As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents pbCopy As PictureBox
    Friend WithEvents btnPCAlloc As Button
    Friend WithEvents pbRecap As PictureBox
    Friend WithEvents Button1 As Button
    Friend WithEvents grdEXRT As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdEXAlloc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label9 As Label
    Friend WithEvents txtNumDays As TextBox
    Friend WithEvents txtURLRequest As TextBox
    Friend WithEvents txtURLUpdate As TextBox
    Friend WithEvents btnPing As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txtUsr As TextBox
    Friend WithEvents txtPwd As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtTimeBR As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents chkInv As CheckBox
    Friend WithEvents txtMinDiscount As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents txtMarginAmt As TextBox
    Friend WithEvents txtURLConfirm As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents ChkSyncRatesNightly As CheckBox
End Class
