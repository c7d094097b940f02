Partial Class frmFroResMulti
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents txtOverrideWkday As System.Windows.Forms.TextBox
    Friend WithEvents txtOverrideWkend As System.Windows.Forms.TextBox
    Friend WithEvents txtRevYTD As System.Windows.Forms.TextBox
    Friend WithEvents txtRevMTD As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtCreditLimit As System.Windows.Forms.TextBox
    Friend WithEvents cboTerms As System.Windows.Forms.ComboBox
    Friend WithEvents txtDiscount As System.Windows.Forms.TextBox
    Friend WithEvents DBgrdMultiRes As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents cboDiscountWkDay As System.Windows.Forms.ComboBox
    Friend WithEvents cboDiscountWkEnd As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Friend WithEvents txtCharges As System.Windows.Forms.TextBox
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents lblCharges As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents lblOverride As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Friend WithEvents btnNewSource As System.Windows.Forms.Button
    Friend WithEvents cboSourceCompany As System.Windows.Forms.ComboBox
    Friend WithEvents btnHistoryOld As System.Windows.Forms.Button
    Friend WithEvents btnHistoryNew As System.Windows.Forms.Button
    Friend WithEvents grdHistory As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grpHistory As System.Windows.Forms.GroupBox
    Friend WithEvents rdoOverrideNo As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOverrideYes As System.Windows.Forms.RadioButton
    Friend WithEvents grpRateOverride As System.Windows.Forms.GroupBox
    Friend WithEvents grpTaxExempt As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkTax6Yes As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax6No As System.Windows.Forms.CheckBox
    Friend WithEvents lblRev6 As System.Windows.Forms.Label
    Friend WithEvents optTaxEmptN As System.Windows.Forms.RadioButton
    Friend WithEvents optTaxEmptY As System.Windows.Forms.RadioButton
    Friend WithEvents grpCommission As System.Windows.Forms.GroupBox
    Friend WithEvents txtOverrideWD As System.Windows.Forms.TextBox
    Friend WithEvents txtOverrideWE As System.Windows.Forms.TextBox
    Friend WithEvents lblOWeekEnd As System.Windows.Forms.Label
    Friend WithEvents lblOWeekDay As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnPending As System.Windows.Forms.Button
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents rbCLAllowRT As System.Windows.Forms.RadioButton

End Class
