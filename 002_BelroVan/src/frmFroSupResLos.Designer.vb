<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSupResLos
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSupResLos))
        Me.grpLossOfBusiness = New System.Windows.Forms.GroupBox
        Me.pbRegret = New System.Windows.Forms.PictureBox
        Me.pbEarlyCO = New System.Windows.Forms.PictureBox
        Me.grpEarlyCO = New System.Windows.Forms.GroupBox
        Me.pbPrintECO = New System.Windows.Forms.PictureBox
        Me.Cal1 = New System.Windows.Forms.MonthCalendar
        Me.pbCalStart = New System.Windows.Forms.PictureBox
        Me.pbCalEnd = New System.Windows.Forms.PictureBox
        Me.pbRefresh = New System.Windows.Forms.PictureBox
        Me.txtEndDate = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtStartDate = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.grdEarlyCO = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.grpRegret = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lstRegretReasons = New System.Windows.Forms.ListBox
        Me.pbAddNew = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtReason = New System.Windows.Forms.TextBox
        Me.pbPrintRegret = New System.Windows.Forms.PictureBox
        Me.cal1Regret = New System.Windows.Forms.MonthCalendar
        Me.pbCalStartRegret = New System.Windows.Forms.PictureBox
        Me.pbCalEndRegret = New System.Windows.Forms.PictureBox
        Me.pbRefreshRegret = New System.Windows.Forms.PictureBox
        Me.txtEndDateRegret = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtStartDateRegret = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboReason = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.grdRegrets = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.grpLossOfBusiness.SuspendLayout()
        CType(Me.pbRegret, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEarlyCO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEarlyCO.SuspendLayout()
        CType(Me.pbPrintECO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEarlyCO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRegret.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbAddNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrintRegret, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalStartRegret, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalEndRegret, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefreshRegret, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRegrets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpLossOfBusiness
        '
        Me.grpLossOfBusiness.Controls.Add(Me.pbRegret)
        Me.grpLossOfBusiness.Controls.Add(Me.pbEarlyCO)
        Me.grpLossOfBusiness.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpLossOfBusiness.Location = New System.Drawing.Point(0, 0)
        Me.grpLossOfBusiness.Name = "grpLossOfBusiness"
        Me.grpLossOfBusiness.Size = New System.Drawing.Size(896, 80)
        Me.grpLossOfBusiness.TabIndex = 0
        Me.grpLossOfBusiness.TabStop = False
        Me.grpLossOfBusiness.Text = "LOSS OF BUSINESS"
        '
        'pbRegret
        '
        Me.pbRegret.Image = CType(resources.GetObject("pbRegret.Image"), System.Drawing.Image)
        Me.pbRegret.Location = New System.Drawing.Point(440, 19)
        Me.pbRegret.Name = "pbRegret"
        Me.pbRegret.Size = New System.Drawing.Size(90, 45)
        Me.pbRegret.TabIndex = 3
        Me.pbRegret.TabStop = False
        '
        'pbEarlyCO
        '
        Me.pbEarlyCO.Image = CType(resources.GetObject("pbEarlyCO.Image"), System.Drawing.Image)
        Me.pbEarlyCO.Location = New System.Drawing.Point(323, 19)
        Me.pbEarlyCO.Name = "pbEarlyCO"
        Me.pbEarlyCO.Size = New System.Drawing.Size(90, 45)
        Me.pbEarlyCO.TabIndex = 2
        Me.pbEarlyCO.TabStop = False
        '
        'grpEarlyCO
        '
        Me.grpEarlyCO.Controls.Add(Me.pbPrintECO)
        Me.grpEarlyCO.Controls.Add(Me.Cal1)
        Me.grpEarlyCO.Controls.Add(Me.pbCalStart)
        Me.grpEarlyCO.Controls.Add(Me.pbCalEnd)
        Me.grpEarlyCO.Controls.Add(Me.pbRefresh)
        Me.grpEarlyCO.Controls.Add(Me.txtEndDate)
        Me.grpEarlyCO.Controls.Add(Me.Label5)
        Me.grpEarlyCO.Controls.Add(Me.txtStartDate)
        Me.grpEarlyCO.Controls.Add(Me.Label6)
        Me.grpEarlyCO.Controls.Add(Me.grdEarlyCO)
        Me.grpEarlyCO.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEarlyCO.Location = New System.Drawing.Point(0, 70)
        Me.grpEarlyCO.Name = "grpEarlyCO"
        Me.grpEarlyCO.Size = New System.Drawing.Size(896, 494)
        Me.grpEarlyCO.TabIndex = 4
        Me.grpEarlyCO.TabStop = False
        Me.grpEarlyCO.Text = "EARLY CHECK OUT"
        '
        'pbPrintECO
        '
        Me.pbPrintECO.Image = CType(resources.GetObject("pbPrintECO.Image"), System.Drawing.Image)
        Me.pbPrintECO.Location = New System.Drawing.Point(536, 32)
        Me.pbPrintECO.Name = "pbPrintECO"
        Me.pbPrintECO.Size = New System.Drawing.Size(90, 45)
        Me.pbPrintECO.TabIndex = 97
        Me.pbPrintECO.TabStop = False
        '
        'Cal1
        '
        Me.Cal1.Location = New System.Drawing.Point(130, 92)
        Me.Cal1.MaxSelectionCount = 50
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 62
        Me.Cal1.Visible = False
        '
        'pbCalStart
        '
        Me.pbCalStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbCalStart.Location = New System.Drawing.Point(346, 65)
        Me.pbCalStart.Name = "pbCalStart"
        Me.pbCalStart.Size = New System.Drawing.Size(24, 22)
        Me.pbCalStart.TabIndex = 59
        Me.pbCalStart.TabStop = False
        '
        'pbCalEnd
        '
        Me.pbCalEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbCalEnd.Location = New System.Drawing.Point(483, 65)
        Me.pbCalEnd.Name = "pbCalEnd"
        Me.pbCalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbCalEnd.TabIndex = 58
        Me.pbCalEnd.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(640, 33)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 57
        Me.pbRefresh.TabStop = False
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(397, 65)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(83, 22)
        Me.txtEndDate.TabIndex = 54
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(397, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 33)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "END DATE"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(257, 65)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(86, 22)
        Me.txtStartDate.TabIndex = 53
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(257, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 33)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "START DATE"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdEarlyCO
        '
        Me.grdEarlyCO.CaptionHeight = 17
        Me.grdEarlyCO.EditDropDown = False
        Me.grdEarlyCO.ExtendRightColumn = True
        Me.grdEarlyCO.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdEarlyCO.Images.Add(CType(resources.GetObject("grdEarlyCO.Images"), System.Drawing.Image))
        Me.grdEarlyCO.Location = New System.Drawing.Point(11, 120)
        Me.grdEarlyCO.Name = "grdEarlyCO"
        Me.grdEarlyCO.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdEarlyCO.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdEarlyCO.PreviewInfo.ZoomFactor = 75.0R
        Me.grdEarlyCO.PrintInfo.PageSettings = CType(resources.GetObject("grdEarlyCO.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdEarlyCO.PropBag = resources.GetString("grdEarlyCO.PropBag")
        Me.grdEarlyCO.RecordSelectors = False
        Me.grdEarlyCO.RowHeight = 15
        Me.grdEarlyCO.Size = New System.Drawing.Size(871, 362)
        Me.grdEarlyCO.TabIndex = 61
        Me.grdEarlyCO.Text = "C1TrueDBGrid1"
        '
        'grpRegret
        '
        Me.grpRegret.Controls.Add(Me.GroupBox1)
        Me.grpRegret.Controls.Add(Me.pbPrintRegret)
        Me.grpRegret.Controls.Add(Me.cal1Regret)
        Me.grpRegret.Controls.Add(Me.pbCalStartRegret)
        Me.grpRegret.Controls.Add(Me.pbCalEndRegret)
        Me.grpRegret.Controls.Add(Me.pbRefreshRegret)
        Me.grpRegret.Controls.Add(Me.txtEndDateRegret)
        Me.grpRegret.Controls.Add(Me.Label1)
        Me.grpRegret.Controls.Add(Me.txtStartDateRegret)
        Me.grpRegret.Controls.Add(Me.Label2)
        Me.grpRegret.Controls.Add(Me.cboReason)
        Me.grpRegret.Controls.Add(Me.Label4)
        Me.grpRegret.Controls.Add(Me.grdRegrets)
        Me.grpRegret.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRegret.Location = New System.Drawing.Point(0, 70)
        Me.grpRegret.Name = "grpRegret"
        Me.grpRegret.Size = New System.Drawing.Size(896, 494)
        Me.grpRegret.TabIndex = 5
        Me.grpRegret.TabStop = False
        Me.grpRegret.Text = "REGRET"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstRegretReasons)
        Me.GroupBox1.Controls.Add(Me.pbAddNew)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtReason)
        Me.GroupBox1.Location = New System.Drawing.Point(635, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(261, 494)
        Me.GroupBox1.TabIndex = 61
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ADD NEW REASON"
        '
        'lstRegretReasons
        '
        Me.lstRegretReasons.ItemHeight = 16
        Me.lstRegretReasons.Location = New System.Drawing.Point(16, 104)
        Me.lstRegretReasons.Name = "lstRegretReasons"
        Me.lstRegretReasons.Size = New System.Drawing.Size(232, 372)
        Me.lstRegretReasons.TabIndex = 59
        '
        'pbAddNew
        '
        Me.pbAddNew.Image = CType(resources.GetObject("pbAddNew.Image"), System.Drawing.Image)
        Me.pbAddNew.Location = New System.Drawing.Point(183, 66)
        Me.pbAddNew.Name = "pbAddNew"
        Me.pbAddNew.Size = New System.Drawing.Size(59, 18)
        Me.pbAddNew.TabIndex = 58
        Me.pbAddNew.TabStop = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(19, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(157, 33)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "REGRET REASON"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtReason
        '
        Me.txtReason.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReason.Location = New System.Drawing.Point(18, 65)
        Me.txtReason.Name = "txtReason"
        Me.txtReason.Size = New System.Drawing.Size(157, 22)
        Me.txtReason.TabIndex = 12
        '
        'pbPrintRegret
        '
        Me.pbPrintRegret.Image = CType(resources.GetObject("pbPrintRegret.Image"), System.Drawing.Image)
        Me.pbPrintRegret.Location = New System.Drawing.Point(440, 24)
        Me.pbPrintRegret.Name = "pbPrintRegret"
        Me.pbPrintRegret.Size = New System.Drawing.Size(90, 45)
        Me.pbPrintRegret.TabIndex = 96
        Me.pbPrintRegret.TabStop = False
        '
        'cal1Regret
        '
        Me.cal1Regret.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cal1Regret.Location = New System.Drawing.Point(250, 91)
        Me.cal1Regret.MaxSelectionCount = 50
        Me.cal1Regret.Name = "cal1Regret"
        Me.cal1Regret.TabIndex = 60
        Me.cal1Regret.Visible = False
        '
        'pbCalStartRegret
        '
        Me.pbCalStartRegret.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbCalStartRegret.Location = New System.Drawing.Point(120, 64)
        Me.pbCalStartRegret.Name = "pbCalStartRegret"
        Me.pbCalStartRegret.Size = New System.Drawing.Size(24, 22)
        Me.pbCalStartRegret.TabIndex = 59
        Me.pbCalStartRegret.TabStop = False
        '
        'pbCalEndRegret
        '
        Me.pbCalEndRegret.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbCalEndRegret.Location = New System.Drawing.Point(251, 64)
        Me.pbCalEndRegret.Name = "pbCalEndRegret"
        Me.pbCalEndRegret.Size = New System.Drawing.Size(25, 22)
        Me.pbCalEndRegret.TabIndex = 58
        Me.pbCalEndRegret.TabStop = False
        '
        'pbRefreshRegret
        '
        Me.pbRefreshRegret.Image = CType(resources.GetObject("pbRefreshRegret.Image"), System.Drawing.Image)
        Me.pbRefreshRegret.Location = New System.Drawing.Point(536, 24)
        Me.pbRefreshRegret.Name = "pbRefreshRegret"
        Me.pbRefreshRegret.Size = New System.Drawing.Size(90, 45)
        Me.pbRefreshRegret.TabIndex = 57
        Me.pbRefreshRegret.TabStop = False
        '
        'txtEndDateRegret
        '
        Me.txtEndDateRegret.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDateRegret.Location = New System.Drawing.Point(163, 64)
        Me.txtEndDateRegret.Name = "txtEndDateRegret"
        Me.txtEndDateRegret.Size = New System.Drawing.Size(84, 22)
        Me.txtEndDateRegret.TabIndex = 54
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(163, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 32)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "END DATE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtStartDateRegret
        '
        Me.txtStartDateRegret.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDateRegret.Location = New System.Drawing.Point(31, 64)
        Me.txtStartDateRegret.Name = "txtStartDateRegret"
        Me.txtStartDateRegret.Size = New System.Drawing.Size(86, 22)
        Me.txtStartDateRegret.TabIndex = 53
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(31, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 32)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "START DATE"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboReason
        '
        Me.cboReason.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReason.Location = New System.Drawing.Point(280, 64)
        Me.cboReason.Name = "cboReason"
        Me.cboReason.Size = New System.Drawing.Size(151, 22)
        Me.cboReason.TabIndex = 10
        Me.cboReason.Text = "ALL"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(280, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(151, 32)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "REGRET REASON"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdRegrets
        '
        Me.grdRegrets.BackColor = System.Drawing.Color.White
        Me.grdRegrets.CaptionHeight = 17
        Me.grdRegrets.EditDropDown = False
        Me.grdRegrets.ExtendRightColumn = True
        Me.grdRegrets.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRegrets.Images.Add(CType(resources.GetObject("grdRegrets.Images"), System.Drawing.Image))
        Me.grdRegrets.Location = New System.Drawing.Point(52, 120)
        Me.grdRegrets.Name = "grdRegrets"
        Me.grdRegrets.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdRegrets.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdRegrets.PreviewInfo.ZoomFactor = 75.0R
        Me.grdRegrets.PrintInfo.PageSettings = CType(resources.GetObject("grdRegrets.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdRegrets.PropBag = resources.GetString("grdRegrets.PropBag")
        Me.grdRegrets.RecordSelectors = False
        Me.grdRegrets.RowHeight = 15
        Me.grdRegrets.Size = New System.Drawing.Size(465, 358)
        Me.grdRegrets.TabIndex = 62
        Me.grdRegrets.Text = "C1TrueDBGrid1"
        '
        'frmFroSupResLos
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpLossOfBusiness)
        Me.Controls.Add(Me.grpRegret)
        Me.Controls.Add(Me.grpEarlyCO)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSupResLos"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpLossOfBusiness.ResumeLayout(False)
        CType(Me.pbRegret, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEarlyCO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEarlyCO.ResumeLayout(False)
        Me.grpEarlyCO.PerformLayout()
        CType(Me.pbPrintECO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEarlyCO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRegret.ResumeLayout(False)
        Me.grpRegret.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbAddNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrintRegret, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalStartRegret, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalEndRegret, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefreshRegret, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRegrets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpLossOfBusiness As System.Windows.Forms.GroupBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents grpEarlyCO As System.Windows.Forms.GroupBox
    Friend WithEvents grpRegret As System.Windows.Forms.GroupBox
    Friend WithEvents pbRefreshRegret As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboReason As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbAddNew As System.Windows.Forms.PictureBox
    Friend WithEvents pbRegret As System.Windows.Forms.PictureBox
    Friend WithEvents pbEarlyCO As System.Windows.Forms.PictureBox
    Friend WithEvents pbCalStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbCalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents txtReason As System.Windows.Forms.TextBox
    Friend WithEvents cal1Regret As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbCalStartRegret As System.Windows.Forms.PictureBox
    Friend WithEvents pbCalEndRegret As System.Windows.Forms.PictureBox
    Friend WithEvents txtEndDateRegret As System.Windows.Forms.TextBox
    Friend WithEvents txtStartDateRegret As System.Windows.Forms.TextBox
    Private WithEvents grdRegrets As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Private WithEvents grdEarlyCO As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents lstRegretReasons As System.Windows.Forms.ListBox
    Friend WithEvents pbPrintRegret As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrintECO As System.Windows.Forms.PictureBox
End Class
