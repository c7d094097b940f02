Partial Class frm_SM_SetIntAcc
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboMktSeg As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnPlanCodes As System.Windows.Forms.Button
    Friend WithEvents pbAvail As System.Windows.Forms.Button
    Friend WithEvents pbSendRes As System.Windows.Forms.Button
    Friend WithEvents pbGroupAlloc As System.Windows.Forms.Button
    Friend WithEvents pbAssignAll As System.Windows.Forms.PictureBox
    Friend WithEvents pbRmType As System.Windows.Forms.Button
    Friend WithEvents cboHoldPolicy As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pbCopy As System.Windows.Forms.PictureBox
    Friend WithEvents btnPCAlloc As System.Windows.Forms.Button
    Friend WithEvents pbRecap As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents grdGRRT As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdGRAlloc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNumDays As System.Windows.Forms.TextBox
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
    Friend WithEvents chkSendRes As CheckBox
    Friend WithEvents ChkSyncRatesNightly As CheckBox
End Class
