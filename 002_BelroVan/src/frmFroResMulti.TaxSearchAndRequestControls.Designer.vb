Partial Class frmFroResMulti
    Inherits System.Windows.Forms.Form


#Region "Windows Form Designer "
    Friend WithEvents rbCLAllowAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents grpCLAllowToBill As System.Windows.Forms.GroupBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents grpAuthToBook As System.Windows.Forms.GroupBox
    Friend WithEvents txtAllowToBk3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAllowToBk2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAllowtoBk1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxExemptReason As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents LblComments As System.Windows.Forms.Label
    Friend WithEvents txtRemarksTA As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cboDEP As System.Windows.Forms.ComboBox
    Friend WithEvents lblRev7 As System.Windows.Forms.Label
    Friend WithEvents chkTax7No As System.Windows.Forms.CheckBox
    Friend WithEvents chkTax7Yes As System.Windows.Forms.CheckBox
    Friend WithEvents btnBW_WS_LU As System.Windows.Forms.Button
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents grdSearch As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblRatePrivate As System.Windows.Forms.Label
    Friend WithEvents cboSalesExemption As System.Windows.Forms.ComboBox
    Friend WithEvents lblSalesExemption As System.Windows.Forms.Label
    Friend WithEvents cboRevenueExemption As System.Windows.Forms.ComboBox
    Friend WithEvents lblRevenueExemption As System.Windows.Forms.Label
    Friend WithEvents lblVatNumber As System.Windows.Forms.Label
    Friend WithEvents lblTaxNumber As System.Windows.Forms.Label
    Friend WithEvents txtVatNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtTaxNumber As System.Windows.Forms.TextBox
    Friend WithEvents btnInvoiceComm As System.Windows.Forms.Button
    Friend WithEvents btnDigitalInvoice As System.Windows.Forms.Button
    Friend WithEvents grpSpecialRequest As Windows.Forms.GroupBox
    Friend WithEvents grdSpecialRequests As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabControl1 As Windows.Forms.TabControl
    Friend WithEvents TabPage1 As Windows.Forms.TabPage
    Friend WithEvents TabPage2 As Windows.Forms.TabPage
    Friend WithEvents btnNewSpRsRq As Windows.Forms.Button
    Friend WithEvents grdGuestTextRequests As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboSpRsRqDept As Windows.Forms.ComboBox
    Friend WithEvents cboSpRsRqDate As Windows.Forms.ComboBox
    Friend WithEvents txtSpRsRq As Windows.Forms.TextBox
    Friend WithEvents lblSpRsRqDate As Windows.Forms.Label
#End Region

End Class
