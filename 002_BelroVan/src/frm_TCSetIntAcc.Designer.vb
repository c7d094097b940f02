Partial Class frm_TCSetIntAcc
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
    Friend WithEvents grdTCRT As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdTCAlloc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNumDays As System.Windows.Forms.TextBox
    Friend WithEvents txtURLRequest As System.Windows.Forms.TextBox
    Friend WithEvents txtURLUpdate As System.Windows.Forms.TextBox
    Friend WithEvents btnPing As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtUsr As System.Windows.Forms.TextBox
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTimeBR As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ChkSyncRatesNightly As System.Windows.Forms.CheckBox
    Friend WithEvents txtMaxResponses As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
End Class
