Partial Class frmSetActv
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkThrusday As System.Windows.Forms.CheckBox
    Friend WithEvents chkWednesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkTuesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonday As System.Windows.Forms.CheckBox
    Friend WithEvents chkSunday As System.Windows.Forms.CheckBox
    Friend WithEvents txtCostPerChild As System.Windows.Forms.TextBox
    Friend WithEvents txtInternalComments As System.Windows.Forms.TextBox
    Friend WithEvents txtCostPerAdult As System.Windows.Forms.TextBox
    Friend WithEvents txtMinRentalCharge As System.Windows.Forms.TextBox
    Friend WithEvents cboMinRentalPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents grdActivities As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboStartTime As System.Windows.Forms.ComboBox
    Friend WithEvents cboEndTime As System.Windows.Forms.ComboBox
    Friend WithEvents cboAddlIncrement As System.Windows.Forms.ComboBox
    Friend WithEvents txtMinRentalPeriod As System.Windows.Forms.TextBox
    Friend WithEvents txtAddlIncrement As System.Windows.Forms.TextBox
    Friend WithEvents grpSetTimes As System.Windows.Forms.GroupBox
    Friend WithEvents cboEndTime3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboStartTime3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboEndTime2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboStartTime2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboEndTime5 As System.Windows.Forms.ComboBox
    Friend WithEvents cboStartTime5 As System.Windows.Forms.ComboBox
    Friend WithEvents cboEndTime4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboStartTime4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblEndTime5 As System.Windows.Forms.Label
    Friend WithEvents lblStartTime5 As System.Windows.Forms.Label
    Friend WithEvents lblEndTime4 As System.Windows.Forms.Label
    Friend WithEvents lblStartTime4 As System.Windows.Forms.Label
    Friend WithEvents lblEndTime3 As System.Windows.Forms.Label
    Friend WithEvents lblStartTime3 As System.Windows.Forms.Label
    Friend WithEvents lblEndTime2 As System.Windows.Forms.Label
    Friend WithEvents lblStartTime2 As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkAllowCashCust As System.Windows.Forms.CheckBox
End Class
