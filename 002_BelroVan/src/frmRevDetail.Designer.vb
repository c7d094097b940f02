Partial Class frmRevDetail
    Inherits System.Windows.Forms.Form

    Friend WithEvents CtrlMonthCalendar2 As Controls.ctrlMonthCalendar
    Friend WithEvents CtrlMonthCalendar3 As Controls.ctrlMonthCalendar
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents MonthCal As Controls.ctrlMonthCalendar
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboReportDate As System.Windows.Forms.ComboBox
    Friend WithEvents cboRates As System.Windows.Forms.ComboBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents M As System.Windows.Forms.CheckBox
    Friend WithEvents S As System.Windows.Forms.CheckBox
    Friend WithEvents Sa As System.Windows.Forms.CheckBox
    Friend WithEvents T As System.Windows.Forms.CheckBox
    Friend WithEvents W As System.Windows.Forms.CheckBox
    Friend WithEvents Th As System.Windows.Forms.CheckBox
    Friend WithEvents F As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents cboCurOccRptType As System.Windows.Forms.ComboBox
    Friend WithEvents cboProjOccRptType As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
