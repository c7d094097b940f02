Partial Class frmRevSetupDefinition
    Inherits System.Windows.Forms.Form

    Friend WithEvents gbRevcasterSettings As System.Windows.Forms.GroupBox
    Friend WithEvents txtRatelevel2 As System.Windows.Forms.TextBox
    Friend WithEvents txtRatelevel3 As System.Windows.Forms.TextBox
    Friend WithEvents txtRatelevel1 As System.Windows.Forms.TextBox
    Friend WithEvents txtRatelevel4 As System.Windows.Forms.TextBox
    Friend WithEvents txtRatelevel5 As System.Windows.Forms.TextBox
    Friend WithEvents txtForecast As System.Windows.Forms.TextBox
    Friend WithEvents cboHistorical As System.Windows.Forms.ComboBox
    Friend WithEvents cboRoomType As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtRateFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtRateTo As System.Windows.Forms.TextBox
    Friend WithEvents lblRateFrom As System.Windows.Forms.Label
    Friend WithEvents lblRateTo As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents MyComboHotels As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents cboChannel As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CboRateType As System.Windows.Forms.ComboBox
    Friend WithEvents txtCompSet As System.Windows.Forms.TextBox
    Friend WithEvents lstCompetitor As System.Windows.Forms.ListBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblDebug As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboForecastTrendAdj As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cboNumWeeksTrending As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboApplyEqualizer As System.Windows.Forms.ComboBox
    Friend WithEvents btnOptimize As System.Windows.Forms.Button
    Friend WithEvents grpOCCLevels As System.Windows.Forms.GroupBox
    Friend WithEvents lblMedium As System.Windows.Forms.Label
    Friend WithEvents txtOccLevelMed As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents txtOccLevelHi As System.Windows.Forms.TextBox
End Class
