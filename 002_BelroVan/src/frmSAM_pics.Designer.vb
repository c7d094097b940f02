<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAM_pics
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbSource_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbSource_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbHelp_C As System.Windows.Forms.PictureBox

    Friend WithEvents pbHelp_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbClose_C As System.Windows.Forms.PictureBox

    Friend WithEvents pbClose_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbReports_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbReports_C As System.Windows.Forms.PictureBox

    Friend WithEvents pbImport_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbImport_C As System.Windows.Forms.PictureBox

    Friend WithEvents pbMarketing_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbMarketing_C As System.Windows.Forms.PictureBox

    Friend WithEvents pbGuest_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbGuest_C As System.Windows.Forms.PictureBox

    Friend WithEvents pbCity_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbCity_C As System.Windows.Forms.PictureBox

    Friend WithEvents pbTravel_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbTravel_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbSetup_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbSetup_C As System.Windows.Forms.PictureBox

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

    Friend WithEvents pbMarketGuest_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbMarketGuest_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbMarketSource_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbMarketSource_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbMarketTravel_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbMarketTravel_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbMarketCity_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbMarketCity_G As System.Windows.Forms.PictureBox

    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox

    Friend WithEvents pbImports_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbImports_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbExports_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbExports_G As System.Windows.Forms.PictureBox

    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox

    Friend WithEvents pbReportStatus_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbReportStatus_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbReportForecast_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbReportForecast_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbReportHistory_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbReportHistory_G As System.Windows.Forms.PictureBox

    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox

    Friend WithEvents pbProcess_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbProcess_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbCancel_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbCancel_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbAdvancedDeposit_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbAdvancedDeposit_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancelled_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbCancelled_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbGuaranteed_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbGuaranteed_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbNonGuaranteed_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbNonGuaranteed_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbForecast_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbForecast_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbPrint_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbPrint_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbRefresh_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbRefresh_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbAssign_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbAssign_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbComplete_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbComplete_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbSaveWO_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbSaveWO_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbCompleteWO_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbCompleteWO_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbOK_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbOK_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbWeekly_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbWeekly_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbDaily_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbDaily_G As System.Windows.Forms.PictureBox
    Friend WithEvents btnModDetail As System.Windows.Forms.PictureBox

    Friend WithEvents btnModDetail_g As System.Windows.Forms.PictureBox

    Friend WithEvents pbSelAll As System.Windows.Forms.PictureBox

    Friend WithEvents pbSelAll_g As System.Windows.Forms.PictureBox

    Friend WithEvents pbGenRep As System.Windows.Forms.PictureBox

    Friend WithEvents pbGenRep_g As System.Windows.Forms.PictureBox

    Friend WithEvents pbView As System.Windows.Forms.PictureBox

    Friend WithEvents pbView_g As System.Windows.Forms.PictureBox

    Friend WithEvents pbOneBut As System.Windows.Forms.PictureBox

    Friend WithEvents pbOneBue_g As System.Windows.Forms.PictureBox

    Friend WithEvents pbExit_g As System.Windows.Forms.PictureBox

    Friend WithEvents pbExit As System.Windows.Forms.PictureBox

    Friend WithEvents pbEdit As System.Windows.Forms.PictureBox

    Friend WithEvents pbEdit_g As System.Windows.Forms.PictureBox

    Friend WithEvents pbPayAll_g As System.Windows.Forms.PictureBox

    Friend WithEvents pbPayAll As System.Windows.Forms.PictureBox

    Friend WithEvents pbVoid As System.Windows.Forms.PictureBox

    Friend WithEvents pbVoid_g As System.Windows.Forms.PictureBox

    Friend WithEvents pbAutAssign_g As System.Windows.Forms.PictureBox

    Friend WithEvents pbAutAssign As System.Windows.Forms.PictureBox

    Friend WithEvents pbUnAssign_g As System.Windows.Forms.PictureBox

    Friend WithEvents pbUnAssign As System.Windows.Forms.PictureBox

    Friend WithEvents pbSave_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbSave_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbClaim_g As System.Windows.Forms.PictureBox

    Friend WithEvents pbClaim As System.Windows.Forms.PictureBox

    Friend WithEvents pbUpdate_g As System.Windows.Forms.PictureBox

    Friend WithEvents pbUpdate As System.Windows.Forms.PictureBox

    Friend WithEvents pbExportG As System.Windows.Forms.PictureBox

    Friend WithEvents pbExportB As System.Windows.Forms.PictureBox

    Friend WithEvents pbZipCodeG As System.Windows.Forms.PictureBox

    Friend WithEvents pbZipCodeB As System.Windows.Forms.PictureBox

    Friend WithEvents pbPrintLabelsG As System.Windows.Forms.PictureBox

    Friend WithEvents pbPrintLabelsB As System.Windows.Forms.PictureBox
    Friend WithEvents pbDelete_Blue As System.Windows.Forms.PictureBox
    Friend WithEvents pbDelete_grey As System.Windows.Forms.PictureBox
    Friend WithEvents pbUpdate_Blue As System.Windows.Forms.PictureBox

    Friend WithEvents pbUPdate_grey As System.Windows.Forms.PictureBox

    Friend WithEvents pbAddNew_Blue As System.Windows.Forms.PictureBox

    Friend WithEvents pbAddNew_Grey As System.Windows.Forms.PictureBox

    Friend WithEvents pbCancel_Blue As System.Windows.Forms.PictureBox

    Friend WithEvents pbCancel_grey As System.Windows.Forms.PictureBox

    Friend WithEvents pbTinyClose_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbTinyClose_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbNoShow_G As System.Windows.Forms.PictureBox

    Friend WithEvents pbNoShow_B As System.Windows.Forms.PictureBox
    Friend WithEvents pbAdjVoids_B As System.Windows.Forms.PictureBox

    Friend WithEvents pbAdjVoids_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbPeakDates_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbPeakDates_G As System.Windows.Forms.PictureBox
    Friend WithEvents pbViewSmall_g As System.Windows.Forms.PictureBox
    Friend WithEvents pbViewSmall As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSAM_pics))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbClose_B = New System.Windows.Forms.PictureBox()
        Me.pbClose_C = New System.Windows.Forms.PictureBox()
        Me.pbHelp_B = New System.Windows.Forms.PictureBox()
        Me.pbHelp_C = New System.Windows.Forms.PictureBox()
        Me.pbSetup_B = New System.Windows.Forms.PictureBox()
        Me.pbSetup_C = New System.Windows.Forms.PictureBox()
        Me.pbReports_B = New System.Windows.Forms.PictureBox()
        Me.pbReports_C = New System.Windows.Forms.PictureBox()
        Me.pbImport_B = New System.Windows.Forms.PictureBox()
        Me.pbImport_C = New System.Windows.Forms.PictureBox()
        Me.pbMarketing_B = New System.Windows.Forms.PictureBox()
        Me.pbMarketing_C = New System.Windows.Forms.PictureBox()
        Me.pbGuest_B = New System.Windows.Forms.PictureBox()
        Me.pbGuest_C = New System.Windows.Forms.PictureBox()
        Me.pbCity_B = New System.Windows.Forms.PictureBox()
        Me.pbCity_C = New System.Windows.Forms.PictureBox()
        Me.pbTravel_B = New System.Windows.Forms.PictureBox()
        Me.pbTravel_C = New System.Windows.Forms.PictureBox()
        Me.pbSource_B = New System.Windows.Forms.PictureBox()
        Me.pbSource_C = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pbMarketCity_G = New System.Windows.Forms.PictureBox()
        Me.pbMarketCity_B = New System.Windows.Forms.PictureBox()
        Me.pbMarketTravel_G = New System.Windows.Forms.PictureBox()
        Me.pbMarketTravel_B = New System.Windows.Forms.PictureBox()
        Me.pbMarketSource_G = New System.Windows.Forms.PictureBox()
        Me.pbMarketSource_B = New System.Windows.Forms.PictureBox()
        Me.pbMarketGuest_G = New System.Windows.Forms.PictureBox()
        Me.pbMarketGuest_B = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pbExports_G = New System.Windows.Forms.PictureBox()
        Me.pbExports_B = New System.Windows.Forms.PictureBox()
        Me.pbImports_G = New System.Windows.Forms.PictureBox()
        Me.pbImports_B = New System.Windows.Forms.PictureBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.pbReportHistory_G = New System.Windows.Forms.PictureBox()
        Me.pbReportHistory_B = New System.Windows.Forms.PictureBox()
        Me.pbReportForecast_G = New System.Windows.Forms.PictureBox()
        Me.pbReportForecast_B = New System.Windows.Forms.PictureBox()
        Me.pbReportStatus_G = New System.Windows.Forms.PictureBox()
        Me.pbReportStatus_B = New System.Windows.Forms.PictureBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.pbAdjVoids_G = New System.Windows.Forms.PictureBox()
        Me.pbAdjVoids_B = New System.Windows.Forms.PictureBox()
        Me.pbNoShow_B = New System.Windows.Forms.PictureBox()
        Me.pbTinyClose_G = New System.Windows.Forms.PictureBox()
        Me.pbTinyClose_B = New System.Windows.Forms.PictureBox()
        Me.pbDelete_Blue = New System.Windows.Forms.PictureBox()
        Me.pbPrintLabelsB = New System.Windows.Forms.PictureBox()
        Me.pbPrintLabelsG = New System.Windows.Forms.PictureBox()
        Me.pbZipCodeB = New System.Windows.Forms.PictureBox()
        Me.pbZipCodeG = New System.Windows.Forms.PictureBox()
        Me.pbExportB = New System.Windows.Forms.PictureBox()
        Me.pbExportG = New System.Windows.Forms.PictureBox()
        Me.pbSave_G = New System.Windows.Forms.PictureBox()
        Me.pbSave_B = New System.Windows.Forms.PictureBox()
        Me.btnModDetail = New System.Windows.Forms.PictureBox()
        Me.pbDaily_G = New System.Windows.Forms.PictureBox()
        Me.pbDaily_B = New System.Windows.Forms.PictureBox()
        Me.pbWeekly_G = New System.Windows.Forms.PictureBox()
        Me.pbWeekly_B = New System.Windows.Forms.PictureBox()
        Me.pbOK_G = New System.Windows.Forms.PictureBox()
        Me.pbOK_B = New System.Windows.Forms.PictureBox()
        Me.pbCompleteWO_G = New System.Windows.Forms.PictureBox()
        Me.pbCompleteWO_B = New System.Windows.Forms.PictureBox()
        Me.pbSaveWO_G = New System.Windows.Forms.PictureBox()
        Me.pbSaveWO_B = New System.Windows.Forms.PictureBox()
        Me.pbComplete_G = New System.Windows.Forms.PictureBox()
        Me.pbComplete_B = New System.Windows.Forms.PictureBox()
        Me.pbAssign_G = New System.Windows.Forms.PictureBox()
        Me.pbAssign_B = New System.Windows.Forms.PictureBox()
        Me.pbRefresh_G = New System.Windows.Forms.PictureBox()
        Me.pbRefresh_B = New System.Windows.Forms.PictureBox()
        Me.pbPrint_G = New System.Windows.Forms.PictureBox()
        Me.pbPrint_B = New System.Windows.Forms.PictureBox()
        Me.pbForecast_G = New System.Windows.Forms.PictureBox()
        Me.pbForecast_B = New System.Windows.Forms.PictureBox()
        Me.pbNonGuaranteed_G = New System.Windows.Forms.PictureBox()
        Me.pbNonGuaranteed_B = New System.Windows.Forms.PictureBox()
        Me.pbGuaranteed_G = New System.Windows.Forms.PictureBox()
        Me.pbGuaranteed_B = New System.Windows.Forms.PictureBox()
        Me.pbCancelled_G = New System.Windows.Forms.PictureBox()
        Me.pbCancelled_B = New System.Windows.Forms.PictureBox()
        Me.pbAdvancedDeposit_G = New System.Windows.Forms.PictureBox()
        Me.pbNoShow_G = New System.Windows.Forms.PictureBox()
        Me.pbAdvancedDeposit_B = New System.Windows.Forms.PictureBox()
        Me.pbCancel_G = New System.Windows.Forms.PictureBox()
        Me.pbCancel_B = New System.Windows.Forms.PictureBox()
        Me.pbProcess_G = New System.Windows.Forms.PictureBox()
        Me.pbProcess_B = New System.Windows.Forms.PictureBox()
        Me.btnModDetail_g = New System.Windows.Forms.PictureBox()
        Me.pbSelAll = New System.Windows.Forms.PictureBox()
        Me.pbSelAll_g = New System.Windows.Forms.PictureBox()
        Me.pbGenRep = New System.Windows.Forms.PictureBox()
        Me.pbGenRep_g = New System.Windows.Forms.PictureBox()
        Me.pbView = New System.Windows.Forms.PictureBox()
        Me.pbView_g = New System.Windows.Forms.PictureBox()
        Me.pbOneBut = New System.Windows.Forms.PictureBox()
        Me.pbOneBue_g = New System.Windows.Forms.PictureBox()
        Me.pbExit_g = New System.Windows.Forms.PictureBox()
        Me.pbExit = New System.Windows.Forms.PictureBox()
        Me.pbEdit = New System.Windows.Forms.PictureBox()
        Me.pbEdit_g = New System.Windows.Forms.PictureBox()
        Me.pbPayAll_g = New System.Windows.Forms.PictureBox()
        Me.pbPayAll = New System.Windows.Forms.PictureBox()
        Me.pbVoid = New System.Windows.Forms.PictureBox()
        Me.pbVoid_g = New System.Windows.Forms.PictureBox()
        Me.pbAutAssign_g = New System.Windows.Forms.PictureBox()
        Me.pbAutAssign = New System.Windows.Forms.PictureBox()
        Me.pbUnAssign_g = New System.Windows.Forms.PictureBox()
        Me.pbUnAssign = New System.Windows.Forms.PictureBox()
        Me.pbClaim_g = New System.Windows.Forms.PictureBox()
        Me.pbClaim = New System.Windows.Forms.PictureBox()
        Me.pbUpdate_g = New System.Windows.Forms.PictureBox()
        Me.pbUpdate = New System.Windows.Forms.PictureBox()
        Me.pbDelete_grey = New System.Windows.Forms.PictureBox()
        Me.pbUpdate_Blue = New System.Windows.Forms.PictureBox()
        Me.pbUPdate_grey = New System.Windows.Forms.PictureBox()
        Me.pbAddNew_Blue = New System.Windows.Forms.PictureBox()
        Me.pbAddNew_Grey = New System.Windows.Forms.PictureBox()
        Me.pbCancel_Blue = New System.Windows.Forms.PictureBox()
        Me.pbCancel_grey = New System.Windows.Forms.PictureBox()
        Me.pbPeakDates_C = New System.Windows.Forms.PictureBox()
        Me.pbPeakDates_G = New System.Windows.Forms.PictureBox()
        Me.pbViewSmall_g = New System.Windows.Forms.PictureBox()
        Me.pbViewSmall = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbClose_B)
        Me.GroupBox1.Controls.Add(Me.pbClose_C)
        Me.GroupBox1.Controls.Add(Me.pbHelp_B)
        Me.GroupBox1.Controls.Add(Me.pbHelp_C)
        Me.GroupBox1.Controls.Add(Me.pbSetup_B)
        Me.GroupBox1.Controls.Add(Me.pbSetup_C)
        Me.GroupBox1.Controls.Add(Me.pbReports_B)
        Me.GroupBox1.Controls.Add(Me.pbReports_C)
        Me.GroupBox1.Controls.Add(Me.pbImport_B)
        Me.GroupBox1.Controls.Add(Me.pbImport_C)
        Me.GroupBox1.Controls.Add(Me.pbMarketing_B)
        Me.GroupBox1.Controls.Add(Me.pbMarketing_C)
        Me.GroupBox1.Controls.Add(Me.pbGuest_B)
        Me.GroupBox1.Controls.Add(Me.pbGuest_C)
        Me.GroupBox1.Controls.Add(Me.pbCity_B)
        Me.GroupBox1.Controls.Add(Me.pbCity_C)
        Me.GroupBox1.Controls.Add(Me.pbTravel_B)
        Me.GroupBox1.Controls.Add(Me.pbTravel_C)
        Me.GroupBox1.Controls.Add(Me.pbSource_B)
        Me.GroupBox1.Controls.Add(Me.pbSource_C)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(418, 334)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'pbClose_B
        '
        Me.pbClose_B.Image = CType(resources.GetObject("pbClose_B.Image"), System.Drawing.Image)
        Me.pbClose_B.Location = New System.Drawing.Point(316, 216)
        Me.pbClose_B.Name = "pbClose_B"
        Me.pbClose_B.Size = New System.Drawing.Size(88, 50)
        Me.pbClose_B.TabIndex = 19
        Me.pbClose_B.TabStop = False
        '
        'pbClose_C
        '
        Me.pbClose_C.Image = CType(resources.GetObject("pbClose_C.Image"), System.Drawing.Image)
        Me.pbClose_C.Location = New System.Drawing.Point(222, 212)
        Me.pbClose_C.Name = "pbClose_C"
        Me.pbClose_C.Size = New System.Drawing.Size(87, 50)
        Me.pbClose_C.TabIndex = 18
        Me.pbClose_C.TabStop = False
        '
        'pbHelp_B
        '
        Me.pbHelp_B.Image = CType(resources.GetObject("pbHelp_B.Image"), System.Drawing.Image)
        Me.pbHelp_B.Location = New System.Drawing.Point(317, 146)
        Me.pbHelp_B.Name = "pbHelp_B"
        Me.pbHelp_B.Size = New System.Drawing.Size(86, 50)
        Me.pbHelp_B.TabIndex = 17
        Me.pbHelp_B.TabStop = False
        '
        'pbHelp_C
        '
        Me.pbHelp_C.Image = CType(resources.GetObject("pbHelp_C.Image"), System.Drawing.Image)
        Me.pbHelp_C.Location = New System.Drawing.Point(223, 145)
        Me.pbHelp_C.Name = "pbHelp_C"
        Me.pbHelp_C.Size = New System.Drawing.Size(87, 50)
        Me.pbHelp_C.TabIndex = 16
        Me.pbHelp_C.TabStop = False
        '
        'pbSetup_B
        '
        Me.pbSetup_B.Image = CType(resources.GetObject("pbSetup_B.Image"), System.Drawing.Image)
        Me.pbSetup_B.Location = New System.Drawing.Point(319, 83)
        Me.pbSetup_B.Name = "pbSetup_B"
        Me.pbSetup_B.Size = New System.Drawing.Size(86, 50)
        Me.pbSetup_B.TabIndex = 15
        Me.pbSetup_B.TabStop = False
        '
        'pbSetup_C
        '
        Me.pbSetup_C.Image = CType(resources.GetObject("pbSetup_C.Image"), System.Drawing.Image)
        Me.pbSetup_C.Location = New System.Drawing.Point(223, 83)
        Me.pbSetup_C.Name = "pbSetup_C"
        Me.pbSetup_C.Size = New System.Drawing.Size(87, 50)
        Me.pbSetup_C.TabIndex = 14
        Me.pbSetup_C.TabStop = False
        '
        'pbReports_B
        '
        Me.pbReports_B.Image = CType(resources.GetObject("pbReports_B.Image"), System.Drawing.Image)
        Me.pbReports_B.Location = New System.Drawing.Point(316, 21)
        Me.pbReports_B.Name = "pbReports_B"
        Me.pbReports_B.Size = New System.Drawing.Size(88, 50)
        Me.pbReports_B.TabIndex = 13
        Me.pbReports_B.TabStop = False
        '
        'pbReports_C
        '
        Me.pbReports_C.Image = CType(resources.GetObject("pbReports_C.Image"), System.Drawing.Image)
        Me.pbReports_C.Location = New System.Drawing.Point(218, 21)
        Me.pbReports_C.Name = "pbReports_C"
        Me.pbReports_C.Size = New System.Drawing.Size(85, 50)
        Me.pbReports_C.TabIndex = 12
        Me.pbReports_C.TabStop = False
        '
        'pbImport_B
        '
        Me.pbImport_B.Image = CType(resources.GetObject("pbImport_B.Image"), System.Drawing.Image)
        Me.pbImport_B.Location = New System.Drawing.Point(111, 274)
        Me.pbImport_B.Name = "pbImport_B"
        Me.pbImport_B.Size = New System.Drawing.Size(88, 50)
        Me.pbImport_B.TabIndex = 11
        Me.pbImport_B.TabStop = False
        '
        'pbImport_C
        '
        Me.pbImport_C.Image = CType(resources.GetObject("pbImport_C.Image"), System.Drawing.Image)
        Me.pbImport_C.Location = New System.Drawing.Point(18, 275)
        Me.pbImport_C.Name = "pbImport_C"
        Me.pbImport_C.Size = New System.Drawing.Size(89, 50)
        Me.pbImport_C.TabIndex = 10
        Me.pbImport_C.TabStop = False
        '
        'pbMarketing_B
        '
        Me.pbMarketing_B.Image = CType(resources.GetObject("pbMarketing_B.Image"), System.Drawing.Image)
        Me.pbMarketing_B.Location = New System.Drawing.Point(111, 224)
        Me.pbMarketing_B.Name = "pbMarketing_B"
        Me.pbMarketing_B.Size = New System.Drawing.Size(87, 50)
        Me.pbMarketing_B.TabIndex = 9
        Me.pbMarketing_B.TabStop = False
        '
        'pbMarketing_C
        '
        Me.pbMarketing_C.Image = CType(resources.GetObject("pbMarketing_C.Image"), System.Drawing.Image)
        Me.pbMarketing_C.Location = New System.Drawing.Point(18, 225)
        Me.pbMarketing_C.Name = "pbMarketing_C"
        Me.pbMarketing_C.Size = New System.Drawing.Size(88, 50)
        Me.pbMarketing_C.TabIndex = 8
        Me.pbMarketing_C.TabStop = False
        '
        'pbGuest_B
        '
        Me.pbGuest_B.BackColor = System.Drawing.Color.Transparent
        Me.pbGuest_B.Image = CType(resources.GetObject("pbGuest_B.Image"), System.Drawing.Image)
        Me.pbGuest_B.Location = New System.Drawing.Point(111, 174)
        Me.pbGuest_B.Name = "pbGuest_B"
        Me.pbGuest_B.Size = New System.Drawing.Size(86, 50)
        Me.pbGuest_B.TabIndex = 7
        Me.pbGuest_B.TabStop = False
        '
        'pbGuest_C
        '
        Me.pbGuest_C.BackColor = System.Drawing.Color.Transparent
        Me.pbGuest_C.Image = CType(resources.GetObject("pbGuest_C.Image"), System.Drawing.Image)
        Me.pbGuest_C.Location = New System.Drawing.Point(18, 175)
        Me.pbGuest_C.Name = "pbGuest_C"
        Me.pbGuest_C.Size = New System.Drawing.Size(86, 50)
        Me.pbGuest_C.TabIndex = 6
        Me.pbGuest_C.TabStop = False
        '
        'pbCity_B
        '
        Me.pbCity_B.BackColor = System.Drawing.Color.Transparent
        Me.pbCity_B.Image = CType(resources.GetObject("pbCity_B.Image"), System.Drawing.Image)
        Me.pbCity_B.Location = New System.Drawing.Point(111, 124)
        Me.pbCity_B.Name = "pbCity_B"
        Me.pbCity_B.Size = New System.Drawing.Size(85, 50)
        Me.pbCity_B.TabIndex = 5
        Me.pbCity_B.TabStop = False
        '
        'pbCity_C
        '
        Me.pbCity_C.BackColor = System.Drawing.Color.Transparent
        Me.pbCity_C.Image = CType(resources.GetObject("pbCity_C.Image"), System.Drawing.Image)
        Me.pbCity_C.Location = New System.Drawing.Point(18, 125)
        Me.pbCity_C.Name = "pbCity_C"
        Me.pbCity_C.Size = New System.Drawing.Size(86, 50)
        Me.pbCity_C.TabIndex = 4
        Me.pbCity_C.TabStop = False
        '
        'pbTravel_B
        '
        Me.pbTravel_B.BackColor = System.Drawing.Color.Transparent
        Me.pbTravel_B.Image = CType(resources.GetObject("pbTravel_B.Image"), System.Drawing.Image)
        Me.pbTravel_B.Location = New System.Drawing.Point(111, 74)
        Me.pbTravel_B.Name = "pbTravel_B"
        Me.pbTravel_B.Size = New System.Drawing.Size(87, 50)
        Me.pbTravel_B.TabIndex = 3
        Me.pbTravel_B.TabStop = False
        '
        'pbTravel_C
        '
        Me.pbTravel_C.BackColor = System.Drawing.Color.Transparent
        Me.pbTravel_C.Image = CType(resources.GetObject("pbTravel_C.Image"), System.Drawing.Image)
        Me.pbTravel_C.Location = New System.Drawing.Point(18, 75)
        Me.pbTravel_C.Name = "pbTravel_C"
        Me.pbTravel_C.Size = New System.Drawing.Size(87, 50)
        Me.pbTravel_C.TabIndex = 2
        Me.pbTravel_C.TabStop = False
        '
        'pbSource_B
        '
        Me.pbSource_B.BackColor = System.Drawing.Color.Transparent
        Me.pbSource_B.Image = CType(resources.GetObject("pbSource_B.Image"), System.Drawing.Image)
        Me.pbSource_B.Location = New System.Drawing.Point(111, 21)
        Me.pbSource_B.Name = "pbSource_B"
        Me.pbSource_B.Size = New System.Drawing.Size(87, 50)
        Me.pbSource_B.TabIndex = 1
        Me.pbSource_B.TabStop = False
        '
        'pbSource_C
        '
        Me.pbSource_C.BackColor = System.Drawing.Color.Transparent
        Me.pbSource_C.Image = CType(resources.GetObject("pbSource_C.Image"), System.Drawing.Image)
        Me.pbSource_C.Location = New System.Drawing.Point(18, 21)
        Me.pbSource_C.Name = "pbSource_C"
        Me.pbSource_C.Size = New System.Drawing.Size(88, 54)
        Me.pbSource_C.TabIndex = 0
        Me.pbSource_C.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pbMarketCity_G)
        Me.GroupBox2.Controls.Add(Me.pbMarketCity_B)
        Me.GroupBox2.Controls.Add(Me.pbMarketTravel_G)
        Me.GroupBox2.Controls.Add(Me.pbMarketTravel_B)
        Me.GroupBox2.Controls.Add(Me.pbMarketSource_G)
        Me.GroupBox2.Controls.Add(Me.pbMarketSource_B)
        Me.GroupBox2.Controls.Add(Me.pbMarketGuest_G)
        Me.GroupBox2.Controls.Add(Me.pbMarketGuest_B)
        Me.GroupBox2.Location = New System.Drawing.Point(435, 17)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(182, 335)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Marketing Database"
        '
        'pbMarketCity_G
        '
        Me.pbMarketCity_G.Image = CType(resources.GetObject("pbMarketCity_G.Image"), System.Drawing.Image)
        Me.pbMarketCity_G.Location = New System.Drawing.Point(17, 300)
        Me.pbMarketCity_G.Name = "pbMarketCity_G"
        Me.pbMarketCity_G.Size = New System.Drawing.Size(140, 25)
        Me.pbMarketCity_G.TabIndex = 7
        Me.pbMarketCity_G.TabStop = False
        '
        'pbMarketCity_B
        '
        Me.pbMarketCity_B.Image = CType(resources.GetObject("pbMarketCity_B.Image"), System.Drawing.Image)
        Me.pbMarketCity_B.Location = New System.Drawing.Point(17, 260)
        Me.pbMarketCity_B.Name = "pbMarketCity_B"
        Me.pbMarketCity_B.Size = New System.Drawing.Size(140, 25)
        Me.pbMarketCity_B.TabIndex = 6
        Me.pbMarketCity_B.TabStop = False
        '
        'pbMarketTravel_G
        '
        Me.pbMarketTravel_G.Image = CType(resources.GetObject("pbMarketTravel_G.Image"), System.Drawing.Image)
        Me.pbMarketTravel_G.Location = New System.Drawing.Point(17, 220)
        Me.pbMarketTravel_G.Name = "pbMarketTravel_G"
        Me.pbMarketTravel_G.Size = New System.Drawing.Size(140, 25)
        Me.pbMarketTravel_G.TabIndex = 5
        Me.pbMarketTravel_G.TabStop = False
        '
        'pbMarketTravel_B
        '
        Me.pbMarketTravel_B.Image = CType(resources.GetObject("pbMarketTravel_B.Image"), System.Drawing.Image)
        Me.pbMarketTravel_B.Location = New System.Drawing.Point(17, 180)
        Me.pbMarketTravel_B.Name = "pbMarketTravel_B"
        Me.pbMarketTravel_B.Size = New System.Drawing.Size(140, 25)
        Me.pbMarketTravel_B.TabIndex = 4
        Me.pbMarketTravel_B.TabStop = False
        '
        'pbMarketSource_G
        '
        Me.pbMarketSource_G.Image = CType(resources.GetObject("pbMarketSource_G.Image"), System.Drawing.Image)
        Me.pbMarketSource_G.Location = New System.Drawing.Point(17, 140)
        Me.pbMarketSource_G.Name = "pbMarketSource_G"
        Me.pbMarketSource_G.Size = New System.Drawing.Size(140, 25)
        Me.pbMarketSource_G.TabIndex = 3
        Me.pbMarketSource_G.TabStop = False
        '
        'pbMarketSource_B
        '
        Me.pbMarketSource_B.Image = CType(resources.GetObject("pbMarketSource_B.Image"), System.Drawing.Image)
        Me.pbMarketSource_B.Location = New System.Drawing.Point(17, 100)
        Me.pbMarketSource_B.Name = "pbMarketSource_B"
        Me.pbMarketSource_B.Size = New System.Drawing.Size(140, 25)
        Me.pbMarketSource_B.TabIndex = 2
        Me.pbMarketSource_B.TabStop = False
        '
        'pbMarketGuest_G
        '
        Me.pbMarketGuest_G.Image = CType(resources.GetObject("pbMarketGuest_G.Image"), System.Drawing.Image)
        Me.pbMarketGuest_G.Location = New System.Drawing.Point(17, 60)
        Me.pbMarketGuest_G.Name = "pbMarketGuest_G"
        Me.pbMarketGuest_G.Size = New System.Drawing.Size(140, 25)
        Me.pbMarketGuest_G.TabIndex = 1
        Me.pbMarketGuest_G.TabStop = False
        '
        'pbMarketGuest_B
        '
        Me.pbMarketGuest_B.Image = CType(resources.GetObject("pbMarketGuest_B.Image"), System.Drawing.Image)
        Me.pbMarketGuest_B.Location = New System.Drawing.Point(17, 20)
        Me.pbMarketGuest_B.Name = "pbMarketGuest_B"
        Me.pbMarketGuest_B.Size = New System.Drawing.Size(140, 25)
        Me.pbMarketGuest_B.TabIndex = 0
        Me.pbMarketGuest_B.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pbExports_G)
        Me.GroupBox3.Controls.Add(Me.pbExports_B)
        Me.GroupBox3.Controls.Add(Me.pbImports_G)
        Me.GroupBox3.Controls.Add(Me.pbImports_B)
        Me.GroupBox3.Location = New System.Drawing.Point(624, 23)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(167, 230)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Import Export"
        '
        'pbExports_G
        '
        Me.pbExports_G.Image = CType(resources.GetObject("pbExports_G.Image"), System.Drawing.Image)
        Me.pbExports_G.Location = New System.Drawing.Point(11, 136)
        Me.pbExports_G.Name = "pbExports_G"
        Me.pbExports_G.Size = New System.Drawing.Size(140, 25)
        Me.pbExports_G.TabIndex = 3
        Me.pbExports_G.TabStop = False
        '
        'pbExports_B
        '
        Me.pbExports_B.Image = CType(resources.GetObject("pbExports_B.Image"), System.Drawing.Image)
        Me.pbExports_B.Location = New System.Drawing.Point(16, 96)
        Me.pbExports_B.Name = "pbExports_B"
        Me.pbExports_B.Size = New System.Drawing.Size(140, 25)
        Me.pbExports_B.TabIndex = 2
        Me.pbExports_B.TabStop = False
        '
        'pbImports_G
        '
        Me.pbImports_G.Image = CType(resources.GetObject("pbImports_G.Image"), System.Drawing.Image)
        Me.pbImports_G.Location = New System.Drawing.Point(11, 60)
        Me.pbImports_G.Name = "pbImports_G"
        Me.pbImports_G.Size = New System.Drawing.Size(140, 25)
        Me.pbImports_G.TabIndex = 1
        Me.pbImports_G.TabStop = False
        '
        'pbImports_B
        '
        Me.pbImports_B.Image = CType(resources.GetObject("pbImports_B.Image"), System.Drawing.Image)
        Me.pbImports_B.Location = New System.Drawing.Point(11, 16)
        Me.pbImports_B.Name = "pbImports_B"
        Me.pbImports_B.Size = New System.Drawing.Size(140, 25)
        Me.pbImports_B.TabIndex = 0
        Me.pbImports_B.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.pbReportHistory_G)
        Me.GroupBox4.Controls.Add(Me.pbReportHistory_B)
        Me.GroupBox4.Controls.Add(Me.pbReportForecast_G)
        Me.GroupBox4.Controls.Add(Me.pbReportForecast_B)
        Me.GroupBox4.Controls.Add(Me.pbReportStatus_G)
        Me.GroupBox4.Controls.Add(Me.pbReportStatus_B)
        Me.GroupBox4.Location = New System.Drawing.Point(807, 26)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(176, 315)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Reports"
        '
        'pbReportHistory_G
        '
        Me.pbReportHistory_G.Image = CType(resources.GetObject("pbReportHistory_G.Image"), System.Drawing.Image)
        Me.pbReportHistory_G.Location = New System.Drawing.Point(15, 221)
        Me.pbReportHistory_G.Name = "pbReportHistory_G"
        Me.pbReportHistory_G.Size = New System.Drawing.Size(140, 25)
        Me.pbReportHistory_G.TabIndex = 5
        Me.pbReportHistory_G.TabStop = False
        '
        'pbReportHistory_B
        '
        Me.pbReportHistory_B.Image = CType(resources.GetObject("pbReportHistory_B.Image"), System.Drawing.Image)
        Me.pbReportHistory_B.Location = New System.Drawing.Point(15, 180)
        Me.pbReportHistory_B.Name = "pbReportHistory_B"
        Me.pbReportHistory_B.Size = New System.Drawing.Size(140, 25)
        Me.pbReportHistory_B.TabIndex = 4
        Me.pbReportHistory_B.TabStop = False
        '
        'pbReportForecast_G
        '
        Me.pbReportForecast_G.Image = CType(resources.GetObject("pbReportForecast_G.Image"), System.Drawing.Image)
        Me.pbReportForecast_G.Location = New System.Drawing.Point(15, 139)
        Me.pbReportForecast_G.Name = "pbReportForecast_G"
        Me.pbReportForecast_G.Size = New System.Drawing.Size(140, 25)
        Me.pbReportForecast_G.TabIndex = 3
        Me.pbReportForecast_G.TabStop = False
        '
        'pbReportForecast_B
        '
        Me.pbReportForecast_B.Image = CType(resources.GetObject("pbReportForecast_B.Image"), System.Drawing.Image)
        Me.pbReportForecast_B.Location = New System.Drawing.Point(15, 98)
        Me.pbReportForecast_B.Name = "pbReportForecast_B"
        Me.pbReportForecast_B.Size = New System.Drawing.Size(140, 25)
        Me.pbReportForecast_B.TabIndex = 2
        Me.pbReportForecast_B.TabStop = False
        '
        'pbReportStatus_G
        '
        Me.pbReportStatus_G.Image = CType(resources.GetObject("pbReportStatus_G.Image"), System.Drawing.Image)
        Me.pbReportStatus_G.Location = New System.Drawing.Point(15, 57)
        Me.pbReportStatus_G.Name = "pbReportStatus_G"
        Me.pbReportStatus_G.Size = New System.Drawing.Size(140, 25)
        Me.pbReportStatus_G.TabIndex = 1
        Me.pbReportStatus_G.TabStop = False
        '
        'pbReportStatus_B
        '
        Me.pbReportStatus_B.Image = CType(resources.GetObject("pbReportStatus_B.Image"), System.Drawing.Image)
        Me.pbReportStatus_B.Location = New System.Drawing.Point(15, 16)
        Me.pbReportStatus_B.Name = "pbReportStatus_B"
        Me.pbReportStatus_B.Size = New System.Drawing.Size(140, 25)
        Me.pbReportStatus_B.TabIndex = 0
        Me.pbReportStatus_B.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.pbViewSmall)
        Me.GroupBox5.Controls.Add(Me.pbViewSmall_g)
        Me.GroupBox5.Controls.Add(Me.pbAdjVoids_G)
        Me.GroupBox5.Controls.Add(Me.pbAdjVoids_B)
        Me.GroupBox5.Controls.Add(Me.pbNoShow_B)
        Me.GroupBox5.Controls.Add(Me.pbTinyClose_G)
        Me.GroupBox5.Controls.Add(Me.pbTinyClose_B)
        Me.GroupBox5.Controls.Add(Me.pbDelete_Blue)
        Me.GroupBox5.Controls.Add(Me.pbPrintLabelsB)
        Me.GroupBox5.Controls.Add(Me.pbPrintLabelsG)
        Me.GroupBox5.Controls.Add(Me.pbZipCodeB)
        Me.GroupBox5.Controls.Add(Me.pbZipCodeG)
        Me.GroupBox5.Controls.Add(Me.pbExportB)
        Me.GroupBox5.Controls.Add(Me.pbExportG)
        Me.GroupBox5.Controls.Add(Me.pbSave_G)
        Me.GroupBox5.Controls.Add(Me.pbSave_B)
        Me.GroupBox5.Controls.Add(Me.btnModDetail)
        Me.GroupBox5.Controls.Add(Me.pbDaily_G)
        Me.GroupBox5.Controls.Add(Me.pbDaily_B)
        Me.GroupBox5.Controls.Add(Me.pbWeekly_G)
        Me.GroupBox5.Controls.Add(Me.pbWeekly_B)
        Me.GroupBox5.Controls.Add(Me.pbOK_G)
        Me.GroupBox5.Controls.Add(Me.pbOK_B)
        Me.GroupBox5.Controls.Add(Me.pbCompleteWO_G)
        Me.GroupBox5.Controls.Add(Me.pbCompleteWO_B)
        Me.GroupBox5.Controls.Add(Me.pbSaveWO_G)
        Me.GroupBox5.Controls.Add(Me.pbSaveWO_B)
        Me.GroupBox5.Controls.Add(Me.pbComplete_G)
        Me.GroupBox5.Controls.Add(Me.pbComplete_B)
        Me.GroupBox5.Controls.Add(Me.pbAssign_G)
        Me.GroupBox5.Controls.Add(Me.pbAssign_B)
        Me.GroupBox5.Controls.Add(Me.pbRefresh_G)
        Me.GroupBox5.Controls.Add(Me.pbRefresh_B)
        Me.GroupBox5.Controls.Add(Me.pbPrint_G)
        Me.GroupBox5.Controls.Add(Me.pbPrint_B)
        Me.GroupBox5.Controls.Add(Me.pbForecast_G)
        Me.GroupBox5.Controls.Add(Me.pbForecast_B)
        Me.GroupBox5.Controls.Add(Me.pbNonGuaranteed_G)
        Me.GroupBox5.Controls.Add(Me.pbNonGuaranteed_B)
        Me.GroupBox5.Controls.Add(Me.pbGuaranteed_G)
        Me.GroupBox5.Controls.Add(Me.pbGuaranteed_B)
        Me.GroupBox5.Controls.Add(Me.pbCancelled_G)
        Me.GroupBox5.Controls.Add(Me.pbCancelled_B)
        Me.GroupBox5.Controls.Add(Me.pbAdvancedDeposit_G)
        Me.GroupBox5.Controls.Add(Me.pbNoShow_G)
        Me.GroupBox5.Controls.Add(Me.pbAdvancedDeposit_B)
        Me.GroupBox5.Controls.Add(Me.pbCancel_G)
        Me.GroupBox5.Controls.Add(Me.pbCancel_B)
        Me.GroupBox5.Controls.Add(Me.pbProcess_G)
        Me.GroupBox5.Controls.Add(Me.pbProcess_B)
        Me.GroupBox5.Controls.Add(Me.btnModDetail_g)
        Me.GroupBox5.Controls.Add(Me.pbSelAll)
        Me.GroupBox5.Controls.Add(Me.pbSelAll_g)
        Me.GroupBox5.Controls.Add(Me.pbGenRep)
        Me.GroupBox5.Controls.Add(Me.pbGenRep_g)
        Me.GroupBox5.Controls.Add(Me.pbView)
        Me.GroupBox5.Controls.Add(Me.pbView_g)
        Me.GroupBox5.Controls.Add(Me.pbOneBut)
        Me.GroupBox5.Controls.Add(Me.pbOneBue_g)
        Me.GroupBox5.Controls.Add(Me.pbExit_g)
        Me.GroupBox5.Controls.Add(Me.pbExit)
        Me.GroupBox5.Controls.Add(Me.pbEdit)
        Me.GroupBox5.Controls.Add(Me.pbEdit_g)
        Me.GroupBox5.Controls.Add(Me.pbPayAll_g)
        Me.GroupBox5.Controls.Add(Me.pbPayAll)
        Me.GroupBox5.Controls.Add(Me.pbVoid)
        Me.GroupBox5.Controls.Add(Me.pbVoid_g)
        Me.GroupBox5.Controls.Add(Me.pbAutAssign_g)
        Me.GroupBox5.Controls.Add(Me.pbAutAssign)
        Me.GroupBox5.Controls.Add(Me.pbUnAssign_g)
        Me.GroupBox5.Controls.Add(Me.pbUnAssign)
        Me.GroupBox5.Controls.Add(Me.pbClaim_g)
        Me.GroupBox5.Controls.Add(Me.pbClaim)
        Me.GroupBox5.Controls.Add(Me.pbUpdate_g)
        Me.GroupBox5.Controls.Add(Me.pbUpdate)
        Me.GroupBox5.Controls.Add(Me.pbDelete_grey)
        Me.GroupBox5.Controls.Add(Me.pbUpdate_Blue)
        Me.GroupBox5.Controls.Add(Me.pbUPdate_grey)
        Me.GroupBox5.Controls.Add(Me.pbAddNew_Blue)
        Me.GroupBox5.Controls.Add(Me.pbAddNew_Grey)
        Me.GroupBox5.Controls.Add(Me.pbCancel_Blue)
        Me.GroupBox5.Controls.Add(Me.pbCancel_grey)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 352)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(1023, 416)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "GroupBox5"
        '
        'pbAdjVoids_G
        '
        Me.pbAdjVoids_G.Image = CType(resources.GetObject("pbAdjVoids_G.Image"), System.Drawing.Image)
        Me.pbAdjVoids_G.Location = New System.Drawing.Point(928, 40)
        Me.pbAdjVoids_G.Name = "pbAdjVoids_G"
        Me.pbAdjVoids_G.Size = New System.Drawing.Size(90, 45)
        Me.pbAdjVoids_G.TabIndex = 47
        Me.pbAdjVoids_G.TabStop = False
        '
        'pbAdjVoids_B
        '
        Me.pbAdjVoids_B.Image = CType(resources.GetObject("pbAdjVoids_B.Image"), System.Drawing.Image)
        Me.pbAdjVoids_B.Location = New System.Drawing.Point(928, 0)
        Me.pbAdjVoids_B.Name = "pbAdjVoids_B"
        Me.pbAdjVoids_B.Size = New System.Drawing.Size(90, 45)
        Me.pbAdjVoids_B.TabIndex = 46
        Me.pbAdjVoids_B.TabStop = False
        '
        'pbNoShow_B
        '
        Me.pbNoShow_B.Image = CType(resources.GetObject("pbNoShow_B.Image"), System.Drawing.Image)
        Me.pbNoShow_B.Location = New System.Drawing.Point(928, 88)
        Me.pbNoShow_B.Name = "pbNoShow_B"
        Me.pbNoShow_B.Size = New System.Drawing.Size(90, 45)
        Me.pbNoShow_B.TabIndex = 45
        Me.pbNoShow_B.TabStop = False
        '
        'pbTinyClose_G
        '
        Me.pbTinyClose_G.Image = CType(resources.GetObject("pbTinyClose_G.Image"), System.Drawing.Image)
        Me.pbTinyClose_G.Location = New System.Drawing.Point(920, 352)
        Me.pbTinyClose_G.Name = "pbTinyClose_G"
        Me.pbTinyClose_G.Size = New System.Drawing.Size(80, 32)
        Me.pbTinyClose_G.TabIndex = 43
        Me.pbTinyClose_G.TabStop = False
        '
        'pbTinyClose_B
        '
        Me.pbTinyClose_B.Image = CType(resources.GetObject("pbTinyClose_B.Image"), System.Drawing.Image)
        Me.pbTinyClose_B.Location = New System.Drawing.Point(824, 352)
        Me.pbTinyClose_B.Name = "pbTinyClose_B"
        Me.pbTinyClose_B.Size = New System.Drawing.Size(80, 32)
        Me.pbTinyClose_B.TabIndex = 42
        Me.pbTinyClose_B.TabStop = False
        '
        'pbDelete_Blue
        '
        Me.pbDelete_Blue.Image = CType(resources.GetObject("pbDelete_Blue.Image"), System.Drawing.Image)
        Me.pbDelete_Blue.Location = New System.Drawing.Point(24, 344)
        Me.pbDelete_Blue.Name = "pbDelete_Blue"
        Me.pbDelete_Blue.Size = New System.Drawing.Size(76, 32)
        Me.pbDelete_Blue.TabIndex = 41
        Me.pbDelete_Blue.TabStop = False
        '
        'pbPrintLabelsB
        '
        Me.pbPrintLabelsB.Image = CType(resources.GetObject("pbPrintLabelsB.Image"), System.Drawing.Image)
        Me.pbPrintLabelsB.Location = New System.Drawing.Point(816, 160)
        Me.pbPrintLabelsB.Name = "pbPrintLabelsB"
        Me.pbPrintLabelsB.Size = New System.Drawing.Size(90, 45)
        Me.pbPrintLabelsB.TabIndex = 40
        Me.pbPrintLabelsB.TabStop = False
        '
        'pbPrintLabelsG
        '
        Me.pbPrintLabelsG.Image = CType(resources.GetObject("pbPrintLabelsG.Image"), System.Drawing.Image)
        Me.pbPrintLabelsG.Location = New System.Drawing.Point(920, 168)
        Me.pbPrintLabelsG.Name = "pbPrintLabelsG"
        Me.pbPrintLabelsG.Size = New System.Drawing.Size(90, 45)
        Me.pbPrintLabelsG.TabIndex = 39
        Me.pbPrintLabelsG.TabStop = False
        '
        'pbZipCodeB
        '
        Me.pbZipCodeB.Image = CType(resources.GetObject("pbZipCodeB.Image"), System.Drawing.Image)
        Me.pbZipCodeB.Location = New System.Drawing.Point(816, 208)
        Me.pbZipCodeB.Name = "pbZipCodeB"
        Me.pbZipCodeB.Size = New System.Drawing.Size(90, 45)
        Me.pbZipCodeB.TabIndex = 38
        Me.pbZipCodeB.TabStop = False
        '
        'pbZipCodeG
        '
        Me.pbZipCodeG.Image = CType(resources.GetObject("pbZipCodeG.Image"), System.Drawing.Image)
        Me.pbZipCodeG.Location = New System.Drawing.Point(920, 208)
        Me.pbZipCodeG.Name = "pbZipCodeG"
        Me.pbZipCodeG.Size = New System.Drawing.Size(90, 45)
        Me.pbZipCodeG.TabIndex = 37
        Me.pbZipCodeG.TabStop = False
        '
        'pbExportB
        '
        Me.pbExportB.Image = CType(resources.GetObject("pbExportB.Image"), System.Drawing.Image)
        Me.pbExportB.Location = New System.Drawing.Point(816, 256)
        Me.pbExportB.Name = "pbExportB"
        Me.pbExportB.Size = New System.Drawing.Size(90, 45)
        Me.pbExportB.TabIndex = 36
        Me.pbExportB.TabStop = False
        '
        'pbExportG
        '
        Me.pbExportG.Image = CType(resources.GetObject("pbExportG.Image"), System.Drawing.Image)
        Me.pbExportG.Location = New System.Drawing.Point(920, 256)
        Me.pbExportG.Name = "pbExportG"
        Me.pbExportG.Size = New System.Drawing.Size(90, 45)
        Me.pbExportG.TabIndex = 35
        Me.pbExportG.TabStop = False
        '
        'pbSave_G
        '
        Me.pbSave_G.Image = CType(resources.GetObject("pbSave_G.Image"), System.Drawing.Image)
        Me.pbSave_G.Location = New System.Drawing.Point(720, 216)
        Me.pbSave_G.Name = "pbSave_G"
        Me.pbSave_G.Size = New System.Drawing.Size(90, 45)
        Me.pbSave_G.TabIndex = 34
        Me.pbSave_G.TabStop = False
        '
        'pbSave_B
        '
        Me.pbSave_B.Image = CType(resources.GetObject("pbSave_B.Image"), System.Drawing.Image)
        Me.pbSave_B.Location = New System.Drawing.Point(620, 216)
        Me.pbSave_B.Name = "pbSave_B"
        Me.pbSave_B.Size = New System.Drawing.Size(90, 45)
        Me.pbSave_B.TabIndex = 33
        Me.pbSave_B.TabStop = False
        '
        'btnModDetail
        '
        Me.btnModDetail.Image = CType(resources.GetObject("btnModDetail.Image"), System.Drawing.Image)
        Me.btnModDetail.Location = New System.Drawing.Point(216, 200)
        Me.btnModDetail.Name = "btnModDetail"
        Me.btnModDetail.Size = New System.Drawing.Size(90, 45)
        Me.btnModDetail.TabIndex = 32
        Me.btnModDetail.TabStop = False
        '
        'pbDaily_G
        '
        Me.pbDaily_G.Image = CType(resources.GetObject("pbDaily_G.Image"), System.Drawing.Image)
        Me.pbDaily_G.Location = New System.Drawing.Point(816, 88)
        Me.pbDaily_G.Name = "pbDaily_G"
        Me.pbDaily_G.Size = New System.Drawing.Size(110, 30)
        Me.pbDaily_G.TabIndex = 31
        Me.pbDaily_G.TabStop = False
        '
        'pbDaily_B
        '
        Me.pbDaily_B.Image = CType(resources.GetObject("pbDaily_B.Image"), System.Drawing.Image)
        Me.pbDaily_B.Location = New System.Drawing.Point(816, 24)
        Me.pbDaily_B.Name = "pbDaily_B"
        Me.pbDaily_B.Size = New System.Drawing.Size(110, 30)
        Me.pbDaily_B.TabIndex = 30
        Me.pbDaily_B.TabStop = False
        '
        'pbWeekly_G
        '
        Me.pbWeekly_G.Image = CType(resources.GetObject("pbWeekly_G.Image"), System.Drawing.Image)
        Me.pbWeekly_G.Location = New System.Drawing.Point(816, 120)
        Me.pbWeekly_G.Name = "pbWeekly_G"
        Me.pbWeekly_G.Size = New System.Drawing.Size(110, 30)
        Me.pbWeekly_G.TabIndex = 29
        Me.pbWeekly_G.TabStop = False
        '
        'pbWeekly_B
        '
        Me.pbWeekly_B.Image = CType(resources.GetObject("pbWeekly_B.Image"), System.Drawing.Image)
        Me.pbWeekly_B.Location = New System.Drawing.Point(816, 56)
        Me.pbWeekly_B.Name = "pbWeekly_B"
        Me.pbWeekly_B.Size = New System.Drawing.Size(110, 30)
        Me.pbWeekly_B.TabIndex = 28
        Me.pbWeekly_B.TabStop = False
        '
        'pbOK_G
        '
        Me.pbOK_G.Image = CType(resources.GetObject("pbOK_G.Image"), System.Drawing.Image)
        Me.pbOK_G.Location = New System.Drawing.Point(720, 24)
        Me.pbOK_G.Name = "pbOK_G"
        Me.pbOK_G.Size = New System.Drawing.Size(90, 45)
        Me.pbOK_G.TabIndex = 27
        Me.pbOK_G.TabStop = False
        '
        'pbOK_B
        '
        Me.pbOK_B.Image = CType(resources.GetObject("pbOK_B.Image"), System.Drawing.Image)
        Me.pbOK_B.Location = New System.Drawing.Point(620, 24)
        Me.pbOK_B.Name = "pbOK_B"
        Me.pbOK_B.Size = New System.Drawing.Size(90, 45)
        Me.pbOK_B.TabIndex = 26
        Me.pbOK_B.TabStop = False
        '
        'pbCompleteWO_G
        '
        Me.pbCompleteWO_G.Image = CType(resources.GetObject("pbCompleteWO_G.Image"), System.Drawing.Image)
        Me.pbCompleteWO_G.Location = New System.Drawing.Point(112, 104)
        Me.pbCompleteWO_G.Name = "pbCompleteWO_G"
        Me.pbCompleteWO_G.Size = New System.Drawing.Size(90, 45)
        Me.pbCompleteWO_G.TabIndex = 25
        Me.pbCompleteWO_G.TabStop = False
        '
        'pbCompleteWO_B
        '
        Me.pbCompleteWO_B.Image = CType(resources.GetObject("pbCompleteWO_B.Image"), System.Drawing.Image)
        Me.pbCompleteWO_B.Location = New System.Drawing.Point(16, 104)
        Me.pbCompleteWO_B.Name = "pbCompleteWO_B"
        Me.pbCompleteWO_B.Size = New System.Drawing.Size(90, 45)
        Me.pbCompleteWO_B.TabIndex = 24
        Me.pbCompleteWO_B.TabStop = False
        '
        'pbSaveWO_G
        '
        Me.pbSaveWO_G.Image = CType(resources.GetObject("pbSaveWO_G.Image"), System.Drawing.Image)
        Me.pbSaveWO_G.Location = New System.Drawing.Point(112, 152)
        Me.pbSaveWO_G.Name = "pbSaveWO_G"
        Me.pbSaveWO_G.Size = New System.Drawing.Size(90, 45)
        Me.pbSaveWO_G.TabIndex = 23
        Me.pbSaveWO_G.TabStop = False
        '
        'pbSaveWO_B
        '
        Me.pbSaveWO_B.Image = CType(resources.GetObject("pbSaveWO_B.Image"), System.Drawing.Image)
        Me.pbSaveWO_B.Location = New System.Drawing.Point(16, 152)
        Me.pbSaveWO_B.Name = "pbSaveWO_B"
        Me.pbSaveWO_B.Size = New System.Drawing.Size(90, 45)
        Me.pbSaveWO_B.TabIndex = 22
        Me.pbSaveWO_B.TabStop = False
        '
        'pbComplete_G
        '
        Me.pbComplete_G.BackgroundImage = CType(resources.GetObject("pbComplete_G.BackgroundImage"), System.Drawing.Image)
        Me.pbComplete_G.Image = CType(resources.GetObject("pbComplete_G.Image"), System.Drawing.Image)
        Me.pbComplete_G.Location = New System.Drawing.Point(520, 200)
        Me.pbComplete_G.Name = "pbComplete_G"
        Me.pbComplete_G.Size = New System.Drawing.Size(90, 45)
        Me.pbComplete_G.TabIndex = 21
        Me.pbComplete_G.TabStop = False
        '
        'pbComplete_B
        '
        Me.pbComplete_B.BackgroundImage = CType(resources.GetObject("pbComplete_B.BackgroundImage"), System.Drawing.Image)
        Me.pbComplete_B.Image = CType(resources.GetObject("pbComplete_B.Image"), System.Drawing.Image)
        Me.pbComplete_B.Location = New System.Drawing.Point(416, 200)
        Me.pbComplete_B.Name = "pbComplete_B"
        Me.pbComplete_B.Size = New System.Drawing.Size(90, 45)
        Me.pbComplete_B.TabIndex = 20
        Me.pbComplete_B.TabStop = False
        '
        'pbAssign_G
        '
        Me.pbAssign_G.Image = CType(resources.GetObject("pbAssign_G.Image"), System.Drawing.Image)
        Me.pbAssign_G.Location = New System.Drawing.Point(520, 160)
        Me.pbAssign_G.Name = "pbAssign_G"
        Me.pbAssign_G.Size = New System.Drawing.Size(90, 45)
        Me.pbAssign_G.TabIndex = 19
        Me.pbAssign_G.TabStop = False
        '
        'pbAssign_B
        '
        Me.pbAssign_B.Image = CType(resources.GetObject("pbAssign_B.Image"), System.Drawing.Image)
        Me.pbAssign_B.Location = New System.Drawing.Point(416, 152)
        Me.pbAssign_B.Name = "pbAssign_B"
        Me.pbAssign_B.Size = New System.Drawing.Size(90, 45)
        Me.pbAssign_B.TabIndex = 18
        Me.pbAssign_B.TabStop = False
        '
        'pbRefresh_G
        '
        Me.pbRefresh_G.Image = CType(resources.GetObject("pbRefresh_G.Image"), System.Drawing.Image)
        Me.pbRefresh_G.Location = New System.Drawing.Point(520, 24)
        Me.pbRefresh_G.Name = "pbRefresh_G"
        Me.pbRefresh_G.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh_G.TabIndex = 17
        Me.pbRefresh_G.TabStop = False
        '
        'pbRefresh_B
        '
        Me.pbRefresh_B.Image = CType(resources.GetObject("pbRefresh_B.Image"), System.Drawing.Image)
        Me.pbRefresh_B.Location = New System.Drawing.Point(416, 16)
        Me.pbRefresh_B.Name = "pbRefresh_B"
        Me.pbRefresh_B.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh_B.TabIndex = 16
        Me.pbRefresh_B.TabStop = False
        '
        'pbPrint_G
        '
        Me.pbPrint_G.Image = CType(resources.GetObject("pbPrint_G.Image"), System.Drawing.Image)
        Me.pbPrint_G.Location = New System.Drawing.Point(520, 64)
        Me.pbPrint_G.Name = "pbPrint_G"
        Me.pbPrint_G.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint_G.TabIndex = 15
        Me.pbPrint_G.TabStop = False
        '
        'pbPrint_B
        '
        Me.pbPrint_B.Image = CType(resources.GetObject("pbPrint_B.Image"), System.Drawing.Image)
        Me.pbPrint_B.Location = New System.Drawing.Point(416, 64)
        Me.pbPrint_B.Name = "pbPrint_B"
        Me.pbPrint_B.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint_B.TabIndex = 14
        Me.pbPrint_B.TabStop = False
        '
        'pbForecast_G
        '
        Me.pbForecast_G.Image = CType(resources.GetObject("pbForecast_G.Image"), System.Drawing.Image)
        Me.pbForecast_G.Location = New System.Drawing.Point(520, 112)
        Me.pbForecast_G.Name = "pbForecast_G"
        Me.pbForecast_G.Size = New System.Drawing.Size(90, 45)
        Me.pbForecast_G.TabIndex = 13
        Me.pbForecast_G.TabStop = False
        '
        'pbForecast_B
        '
        Me.pbForecast_B.Image = CType(resources.GetObject("pbForecast_B.Image"), System.Drawing.Image)
        Me.pbForecast_B.Location = New System.Drawing.Point(416, 112)
        Me.pbForecast_B.Name = "pbForecast_B"
        Me.pbForecast_B.Size = New System.Drawing.Size(90, 45)
        Me.pbForecast_B.TabIndex = 12
        Me.pbForecast_B.TabStop = False
        '
        'pbNonGuaranteed_G
        '
        Me.pbNonGuaranteed_G.Image = CType(resources.GetObject("pbNonGuaranteed_G.Image"), System.Drawing.Image)
        Me.pbNonGuaranteed_G.Location = New System.Drawing.Point(320, 16)
        Me.pbNonGuaranteed_G.Name = "pbNonGuaranteed_G"
        Me.pbNonGuaranteed_G.Size = New System.Drawing.Size(90, 45)
        Me.pbNonGuaranteed_G.TabIndex = 11
        Me.pbNonGuaranteed_G.TabStop = False
        '
        'pbNonGuaranteed_B
        '
        Me.pbNonGuaranteed_B.Image = CType(resources.GetObject("pbNonGuaranteed_B.Image"), System.Drawing.Image)
        Me.pbNonGuaranteed_B.Location = New System.Drawing.Point(216, 16)
        Me.pbNonGuaranteed_B.Name = "pbNonGuaranteed_B"
        Me.pbNonGuaranteed_B.Size = New System.Drawing.Size(90, 45)
        Me.pbNonGuaranteed_B.TabIndex = 10
        Me.pbNonGuaranteed_B.TabStop = False
        '
        'pbGuaranteed_G
        '
        Me.pbGuaranteed_G.Image = CType(resources.GetObject("pbGuaranteed_G.Image"), System.Drawing.Image)
        Me.pbGuaranteed_G.Location = New System.Drawing.Point(320, 64)
        Me.pbGuaranteed_G.Name = "pbGuaranteed_G"
        Me.pbGuaranteed_G.Size = New System.Drawing.Size(90, 45)
        Me.pbGuaranteed_G.TabIndex = 9
        Me.pbGuaranteed_G.TabStop = False
        '
        'pbGuaranteed_B
        '
        Me.pbGuaranteed_B.Image = CType(resources.GetObject("pbGuaranteed_B.Image"), System.Drawing.Image)
        Me.pbGuaranteed_B.Location = New System.Drawing.Point(216, 64)
        Me.pbGuaranteed_B.Name = "pbGuaranteed_B"
        Me.pbGuaranteed_B.Size = New System.Drawing.Size(90, 45)
        Me.pbGuaranteed_B.TabIndex = 8
        Me.pbGuaranteed_B.TabStop = False
        '
        'pbCancelled_G
        '
        Me.pbCancelled_G.Image = CType(resources.GetObject("pbCancelled_G.Image"), System.Drawing.Image)
        Me.pbCancelled_G.Location = New System.Drawing.Point(320, 104)
        Me.pbCancelled_G.Name = "pbCancelled_G"
        Me.pbCancelled_G.Size = New System.Drawing.Size(90, 45)
        Me.pbCancelled_G.TabIndex = 7
        Me.pbCancelled_G.TabStop = False
        '
        'pbCancelled_B
        '
        Me.pbCancelled_B.Image = CType(resources.GetObject("pbCancelled_B.Image"), System.Drawing.Image)
        Me.pbCancelled_B.Location = New System.Drawing.Point(216, 104)
        Me.pbCancelled_B.Name = "pbCancelled_B"
        Me.pbCancelled_B.Size = New System.Drawing.Size(90, 45)
        Me.pbCancelled_B.TabIndex = 6
        Me.pbCancelled_B.TabStop = False
        '
        'pbAdvancedDeposit_G
        '
        Me.pbAdvancedDeposit_G.Image = CType(resources.GetObject("pbAdvancedDeposit_G.Image"), System.Drawing.Image)
        Me.pbAdvancedDeposit_G.Location = New System.Drawing.Point(320, 152)
        Me.pbAdvancedDeposit_G.Name = "pbAdvancedDeposit_G"
        Me.pbAdvancedDeposit_G.Size = New System.Drawing.Size(90, 45)
        Me.pbAdvancedDeposit_G.TabIndex = 5
        Me.pbAdvancedDeposit_G.TabStop = False
        '
        'pbNoShow_G
        '
        Me.pbNoShow_G.Image = CType(resources.GetObject("pbNoShow_G.Image"), System.Drawing.Image)
        Me.pbNoShow_G.Location = New System.Drawing.Point(928, 128)
        Me.pbNoShow_G.Name = "pbNoShow_G"
        Me.pbNoShow_G.Size = New System.Drawing.Size(90, 45)
        Me.pbNoShow_G.TabIndex = 44
        Me.pbNoShow_G.TabStop = False
        '
        'pbAdvancedDeposit_B
        '
        Me.pbAdvancedDeposit_B.Image = CType(resources.GetObject("pbAdvancedDeposit_B.Image"), System.Drawing.Image)
        Me.pbAdvancedDeposit_B.Location = New System.Drawing.Point(216, 152)
        Me.pbAdvancedDeposit_B.Name = "pbAdvancedDeposit_B"
        Me.pbAdvancedDeposit_B.Size = New System.Drawing.Size(90, 45)
        Me.pbAdvancedDeposit_B.TabIndex = 4
        Me.pbAdvancedDeposit_B.TabStop = False
        '
        'pbCancel_G
        '
        Me.pbCancel_G.Image = CType(resources.GetObject("pbCancel_G.Image"), System.Drawing.Image)
        Me.pbCancel_G.Location = New System.Drawing.Point(112, 56)
        Me.pbCancel_G.Name = "pbCancel_G"
        Me.pbCancel_G.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel_G.TabIndex = 3
        Me.pbCancel_G.TabStop = False
        '
        'pbCancel_B
        '
        Me.pbCancel_B.Image = CType(resources.GetObject("pbCancel_B.Image"), System.Drawing.Image)
        Me.pbCancel_B.Location = New System.Drawing.Point(16, 56)
        Me.pbCancel_B.Name = "pbCancel_B"
        Me.pbCancel_B.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel_B.TabIndex = 2
        Me.pbCancel_B.TabStop = False
        '
        'pbProcess_G
        '
        Me.pbProcess_G.Image = CType(resources.GetObject("pbProcess_G.Image"), System.Drawing.Image)
        Me.pbProcess_G.Location = New System.Drawing.Point(112, 16)
        Me.pbProcess_G.Name = "pbProcess_G"
        Me.pbProcess_G.Size = New System.Drawing.Size(90, 45)
        Me.pbProcess_G.TabIndex = 1
        Me.pbProcess_G.TabStop = False
        '
        'pbProcess_B
        '
        Me.pbProcess_B.Image = CType(resources.GetObject("pbProcess_B.Image"), System.Drawing.Image)
        Me.pbProcess_B.Location = New System.Drawing.Point(16, 16)
        Me.pbProcess_B.Name = "pbProcess_B"
        Me.pbProcess_B.Size = New System.Drawing.Size(90, 45)
        Me.pbProcess_B.TabIndex = 0
        Me.pbProcess_B.TabStop = False
        '
        'btnModDetail_g
        '
        Me.btnModDetail_g.Image = CType(resources.GetObject("btnModDetail_g.Image"), System.Drawing.Image)
        Me.btnModDetail_g.Location = New System.Drawing.Point(320, 200)
        Me.btnModDetail_g.Name = "btnModDetail_g"
        Me.btnModDetail_g.Size = New System.Drawing.Size(90, 45)
        Me.btnModDetail_g.TabIndex = 32
        Me.btnModDetail_g.TabStop = False
        '
        'pbSelAll
        '
        Me.pbSelAll.Image = CType(resources.GetObject("pbSelAll.Image"), System.Drawing.Image)
        Me.pbSelAll.Location = New System.Drawing.Point(620, 72)
        Me.pbSelAll.Name = "pbSelAll"
        Me.pbSelAll.Size = New System.Drawing.Size(90, 45)
        Me.pbSelAll.TabIndex = 26
        Me.pbSelAll.TabStop = False
        '
        'pbSelAll_g
        '
        Me.pbSelAll_g.Image = CType(resources.GetObject("pbSelAll_g.Image"), System.Drawing.Image)
        Me.pbSelAll_g.Location = New System.Drawing.Point(720, 72)
        Me.pbSelAll_g.Name = "pbSelAll_g"
        Me.pbSelAll_g.Size = New System.Drawing.Size(90, 45)
        Me.pbSelAll_g.TabIndex = 27
        Me.pbSelAll_g.TabStop = False
        '
        'pbGenRep
        '
        Me.pbGenRep.Image = CType(resources.GetObject("pbGenRep.Image"), System.Drawing.Image)
        Me.pbGenRep.Location = New System.Drawing.Point(620, 120)
        Me.pbGenRep.Name = "pbGenRep"
        Me.pbGenRep.Size = New System.Drawing.Size(90, 45)
        Me.pbGenRep.TabIndex = 26
        Me.pbGenRep.TabStop = False
        '
        'pbGenRep_g
        '
        Me.pbGenRep_g.Image = CType(resources.GetObject("pbGenRep_g.Image"), System.Drawing.Image)
        Me.pbGenRep_g.Location = New System.Drawing.Point(720, 120)
        Me.pbGenRep_g.Name = "pbGenRep_g"
        Me.pbGenRep_g.Size = New System.Drawing.Size(90, 45)
        Me.pbGenRep_g.TabIndex = 27
        Me.pbGenRep_g.TabStop = False
        '
        'pbView
        '
        Me.pbView.Image = CType(resources.GetObject("pbView.Image"), System.Drawing.Image)
        Me.pbView.Location = New System.Drawing.Point(16, 192)
        Me.pbView.Name = "pbView"
        Me.pbView.Size = New System.Drawing.Size(90, 45)
        Me.pbView.TabIndex = 22
        Me.pbView.TabStop = False
        '
        'pbView_g
        '
        Me.pbView_g.Image = CType(resources.GetObject("pbView_g.Image"), System.Drawing.Image)
        Me.pbView_g.Location = New System.Drawing.Point(112, 192)
        Me.pbView_g.Name = "pbView_g"
        Me.pbView_g.Size = New System.Drawing.Size(90, 45)
        Me.pbView_g.TabIndex = 32
        Me.pbView_g.TabStop = False
        '
        'pbOneBut
        '
        Me.pbOneBut.Image = CType(resources.GetObject("pbOneBut.Image"), System.Drawing.Image)
        Me.pbOneBut.Location = New System.Drawing.Point(16, 240)
        Me.pbOneBut.Name = "pbOneBut"
        Me.pbOneBut.Size = New System.Drawing.Size(90, 45)
        Me.pbOneBut.TabIndex = 32
        Me.pbOneBut.TabStop = False
        '
        'pbOneBue_g
        '
        Me.pbOneBue_g.Image = CType(resources.GetObject("pbOneBue_g.Image"), System.Drawing.Image)
        Me.pbOneBue_g.Location = New System.Drawing.Point(112, 240)
        Me.pbOneBue_g.Name = "pbOneBue_g"
        Me.pbOneBue_g.Size = New System.Drawing.Size(90, 45)
        Me.pbOneBue_g.TabIndex = 32
        Me.pbOneBue_g.TabStop = False
        '
        'pbExit_g
        '
        Me.pbExit_g.Image = CType(resources.GetObject("pbExit_g.Image"), System.Drawing.Image)
        Me.pbExit_g.Location = New System.Drawing.Point(320, 240)
        Me.pbExit_g.Name = "pbExit_g"
        Me.pbExit_g.Size = New System.Drawing.Size(90, 45)
        Me.pbExit_g.TabIndex = 32
        Me.pbExit_g.TabStop = False
        '
        'pbExit
        '
        Me.pbExit.Image = CType(resources.GetObject("pbExit.Image"), System.Drawing.Image)
        Me.pbExit.Location = New System.Drawing.Point(216, 240)
        Me.pbExit.Name = "pbExit"
        Me.pbExit.Size = New System.Drawing.Size(90, 45)
        Me.pbExit.TabIndex = 32
        Me.pbExit.TabStop = False
        '
        'pbEdit
        '
        Me.pbEdit.Image = CType(resources.GetObject("pbEdit.Image"), System.Drawing.Image)
        Me.pbEdit.Location = New System.Drawing.Point(416, 248)
        Me.pbEdit.Name = "pbEdit"
        Me.pbEdit.Size = New System.Drawing.Size(90, 45)
        Me.pbEdit.TabIndex = 32
        Me.pbEdit.TabStop = False
        '
        'pbEdit_g
        '
        Me.pbEdit_g.Image = CType(resources.GetObject("pbEdit_g.Image"), System.Drawing.Image)
        Me.pbEdit_g.Location = New System.Drawing.Point(520, 248)
        Me.pbEdit_g.Name = "pbEdit_g"
        Me.pbEdit_g.Size = New System.Drawing.Size(90, 45)
        Me.pbEdit_g.TabIndex = 32
        Me.pbEdit_g.TabStop = False
        '
        'pbPayAll_g
        '
        Me.pbPayAll_g.Image = CType(resources.GetObject("pbPayAll_g.Image"), System.Drawing.Image)
        Me.pbPayAll_g.Location = New System.Drawing.Point(112, 288)
        Me.pbPayAll_g.Name = "pbPayAll_g"
        Me.pbPayAll_g.Size = New System.Drawing.Size(90, 45)
        Me.pbPayAll_g.TabIndex = 32
        Me.pbPayAll_g.TabStop = False
        '
        'pbPayAll
        '
        Me.pbPayAll.Image = CType(resources.GetObject("pbPayAll.Image"), System.Drawing.Image)
        Me.pbPayAll.Location = New System.Drawing.Point(16, 288)
        Me.pbPayAll.Name = "pbPayAll"
        Me.pbPayAll.Size = New System.Drawing.Size(90, 45)
        Me.pbPayAll.TabIndex = 32
        Me.pbPayAll.TabStop = False
        '
        'pbVoid
        '
        Me.pbVoid.Image = CType(resources.GetObject("pbVoid.Image"), System.Drawing.Image)
        Me.pbVoid.Location = New System.Drawing.Point(216, 288)
        Me.pbVoid.Name = "pbVoid"
        Me.pbVoid.Size = New System.Drawing.Size(90, 45)
        Me.pbVoid.TabIndex = 32
        Me.pbVoid.TabStop = False
        '
        'pbVoid_g
        '
        Me.pbVoid_g.Image = CType(resources.GetObject("pbVoid_g.Image"), System.Drawing.Image)
        Me.pbVoid_g.Location = New System.Drawing.Point(312, 288)
        Me.pbVoid_g.Name = "pbVoid_g"
        Me.pbVoid_g.Size = New System.Drawing.Size(90, 45)
        Me.pbVoid_g.TabIndex = 32
        Me.pbVoid_g.TabStop = False
        '
        'pbAutAssign_g
        '
        Me.pbAutAssign_g.Image = CType(resources.GetObject("pbAutAssign_g.Image"), System.Drawing.Image)
        Me.pbAutAssign_g.Location = New System.Drawing.Point(520, 288)
        Me.pbAutAssign_g.Name = "pbAutAssign_g"
        Me.pbAutAssign_g.Size = New System.Drawing.Size(90, 45)
        Me.pbAutAssign_g.TabIndex = 32
        Me.pbAutAssign_g.TabStop = False
        '
        'pbAutAssign
        '
        Me.pbAutAssign.Image = CType(resources.GetObject("pbAutAssign.Image"), System.Drawing.Image)
        Me.pbAutAssign.Location = New System.Drawing.Point(408, 288)
        Me.pbAutAssign.Name = "pbAutAssign"
        Me.pbAutAssign.Size = New System.Drawing.Size(90, 45)
        Me.pbAutAssign.TabIndex = 32
        Me.pbAutAssign.TabStop = False
        '
        'pbUnAssign_g
        '
        Me.pbUnAssign_g.Image = CType(resources.GetObject("pbUnAssign_g.Image"), System.Drawing.Image)
        Me.pbUnAssign_g.Location = New System.Drawing.Point(720, 168)
        Me.pbUnAssign_g.Name = "pbUnAssign_g"
        Me.pbUnAssign_g.Size = New System.Drawing.Size(90, 45)
        Me.pbUnAssign_g.TabIndex = 32
        Me.pbUnAssign_g.TabStop = False
        '
        'pbUnAssign
        '
        Me.pbUnAssign.Image = CType(resources.GetObject("pbUnAssign.Image"), System.Drawing.Image)
        Me.pbUnAssign.Location = New System.Drawing.Point(620, 168)
        Me.pbUnAssign.Name = "pbUnAssign"
        Me.pbUnAssign.Size = New System.Drawing.Size(90, 45)
        Me.pbUnAssign.TabIndex = 32
        Me.pbUnAssign.TabStop = False
        '
        'pbClaim_g
        '
        Me.pbClaim_g.Image = CType(resources.GetObject("pbClaim_g.Image"), System.Drawing.Image)
        Me.pbClaim_g.Location = New System.Drawing.Point(720, 312)
        Me.pbClaim_g.Name = "pbClaim_g"
        Me.pbClaim_g.Size = New System.Drawing.Size(90, 45)
        Me.pbClaim_g.TabIndex = 34
        Me.pbClaim_g.TabStop = False
        '
        'pbClaim
        '
        Me.pbClaim.Image = CType(resources.GetObject("pbClaim.Image"), System.Drawing.Image)
        Me.pbClaim.Location = New System.Drawing.Point(620, 312)
        Me.pbClaim.Name = "pbClaim"
        Me.pbClaim.Size = New System.Drawing.Size(90, 45)
        Me.pbClaim.TabIndex = 33
        Me.pbClaim.TabStop = False
        '
        'pbUpdate_g
        '
        Me.pbUpdate_g.Image = CType(resources.GetObject("pbUpdate_g.Image"), System.Drawing.Image)
        Me.pbUpdate_g.Location = New System.Drawing.Point(720, 264)
        Me.pbUpdate_g.Name = "pbUpdate_g"
        Me.pbUpdate_g.Size = New System.Drawing.Size(90, 45)
        Me.pbUpdate_g.TabIndex = 32
        Me.pbUpdate_g.TabStop = False
        '
        'pbUpdate
        '
        Me.pbUpdate.Image = CType(resources.GetObject("pbUpdate.Image"), System.Drawing.Image)
        Me.pbUpdate.Location = New System.Drawing.Point(620, 264)
        Me.pbUpdate.Name = "pbUpdate"
        Me.pbUpdate.Size = New System.Drawing.Size(90, 45)
        Me.pbUpdate.TabIndex = 32
        Me.pbUpdate.TabStop = False
        '
        'pbDelete_grey
        '
        Me.pbDelete_grey.Image = CType(resources.GetObject("pbDelete_grey.Image"), System.Drawing.Image)
        Me.pbDelete_grey.Location = New System.Drawing.Point(112, 344)
        Me.pbDelete_grey.Name = "pbDelete_grey"
        Me.pbDelete_grey.Size = New System.Drawing.Size(76, 32)
        Me.pbDelete_grey.TabIndex = 41
        Me.pbDelete_grey.TabStop = False
        '
        'pbUpdate_Blue
        '
        Me.pbUpdate_Blue.Image = CType(resources.GetObject("pbUpdate_Blue.Image"), System.Drawing.Image)
        Me.pbUpdate_Blue.Location = New System.Drawing.Point(216, 344)
        Me.pbUpdate_Blue.Name = "pbUpdate_Blue"
        Me.pbUpdate_Blue.Size = New System.Drawing.Size(76, 32)
        Me.pbUpdate_Blue.TabIndex = 41
        Me.pbUpdate_Blue.TabStop = False
        '
        'pbUPdate_grey
        '
        Me.pbUPdate_grey.Image = CType(resources.GetObject("pbUPdate_grey.Image"), System.Drawing.Image)
        Me.pbUPdate_grey.Location = New System.Drawing.Point(304, 344)
        Me.pbUPdate_grey.Name = "pbUPdate_grey"
        Me.pbUPdate_grey.Size = New System.Drawing.Size(76, 32)
        Me.pbUPdate_grey.TabIndex = 41
        Me.pbUPdate_grey.TabStop = False
        '
        'pbAddNew_Blue
        '
        Me.pbAddNew_Blue.Image = CType(resources.GetObject("pbAddNew_Blue.Image"), System.Drawing.Image)
        Me.pbAddNew_Blue.Location = New System.Drawing.Point(392, 344)
        Me.pbAddNew_Blue.Name = "pbAddNew_Blue"
        Me.pbAddNew_Blue.Size = New System.Drawing.Size(76, 32)
        Me.pbAddNew_Blue.TabIndex = 41
        Me.pbAddNew_Blue.TabStop = False
        '
        'pbAddNew_Grey
        '
        Me.pbAddNew_Grey.Image = CType(resources.GetObject("pbAddNew_Grey.Image"), System.Drawing.Image)
        Me.pbAddNew_Grey.Location = New System.Drawing.Point(488, 344)
        Me.pbAddNew_Grey.Name = "pbAddNew_Grey"
        Me.pbAddNew_Grey.Size = New System.Drawing.Size(76, 32)
        Me.pbAddNew_Grey.TabIndex = 41
        Me.pbAddNew_Grey.TabStop = False
        '
        'pbCancel_Blue
        '
        Me.pbCancel_Blue.Image = CType(resources.GetObject("pbCancel_Blue.Image"), System.Drawing.Image)
        Me.pbCancel_Blue.Location = New System.Drawing.Point(824, 312)
        Me.pbCancel_Blue.Name = "pbCancel_Blue"
        Me.pbCancel_Blue.Size = New System.Drawing.Size(76, 32)
        Me.pbCancel_Blue.TabIndex = 41
        Me.pbCancel_Blue.TabStop = False
        '
        'pbCancel_grey
        '
        Me.pbCancel_grey.Image = CType(resources.GetObject("pbCancel_grey.Image"), System.Drawing.Image)
        Me.pbCancel_grey.Location = New System.Drawing.Point(928, 312)
        Me.pbCancel_grey.Name = "pbCancel_grey"
        Me.pbCancel_grey.Size = New System.Drawing.Size(76, 32)
        Me.pbCancel_grey.TabIndex = 41
        Me.pbCancel_grey.TabStop = False
        '
        'pbPeakDates_C
        '
        Me.pbPeakDates_C.Location = New System.Drawing.Point(616, 256)
        Me.pbPeakDates_C.Name = "pbPeakDates_C"
        Me.pbPeakDates_C.Size = New System.Drawing.Size(90, 45)
        Me.pbPeakDates_C.TabIndex = 50
        Me.pbPeakDates_C.TabStop = False
        '
        'pbPeakDates_G
        '
        Me.pbPeakDates_G.Location = New System.Drawing.Point(616, 304)
        Me.pbPeakDates_G.Name = "pbPeakDates_G"
        Me.pbPeakDates_G.Size = New System.Drawing.Size(90, 45)
        Me.pbPeakDates_G.TabIndex = 51
        Me.pbPeakDates_G.TabStop = False
        '
        'pbViewSmall_g
        '
        Me.pbViewSmall_g.Image = CType(resources.GetObject("pbViewSmall_g.Image"), System.Drawing.Image)
        Me.pbViewSmall_g.Location = New System.Drawing.Point(568, 360)
        Me.pbViewSmall_g.Name = "pbViewSmall_g"
        Me.pbViewSmall_g.Size = New System.Drawing.Size(57, 18)
        Me.pbViewSmall_g.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbViewSmall_g.TabIndex = 48
        Me.pbViewSmall_g.TabStop = False
        '
        'pbViewSmall
        '
        Me.pbViewSmall.Image = CType(resources.GetObject("pbViewSmall.Image"), System.Drawing.Image)
        Me.pbViewSmall.Location = New System.Drawing.Point(632, 360)
        Me.pbViewSmall.Name = "pbViewSmall"
        Me.pbViewSmall.Size = New System.Drawing.Size(57, 18)
        Me.pbViewSmall.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbViewSmall.TabIndex = 49
        Me.pbViewSmall.TabStop = False
        '
        'frmSAM_pics
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1028, 746)
        Me.Controls.Add(Me.pbPeakDates_G)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pbPeakDates_C)
        Me.Name = "frmSAM_pics"
        Me.Text = "frmSAM_pics"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
