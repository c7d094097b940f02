<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFroSupResRea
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

    Friend WithEvents grpEarlyCO As System.Windows.Forms.GroupBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbCalStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbCalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents grdReason As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents pbPrint As PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSupResRea))
        Me.grpEarlyCO = New System.Windows.Forms.GroupBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.pbCalStart = New System.Windows.Forms.PictureBox()
        Me.pbCalEnd = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.grdReason = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.grpEarlyCO.SuspendLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdReason, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpEarlyCO
        '
        Me.grpEarlyCO.Controls.Add(Me.pbPrint)
        Me.grpEarlyCO.Controls.Add(Me.Cal1)
        Me.grpEarlyCO.Controls.Add(Me.pbCalStart)
        Me.grpEarlyCO.Controls.Add(Me.pbCalEnd)
        Me.grpEarlyCO.Controls.Add(Me.pbRefresh)
        Me.grpEarlyCO.Controls.Add(Me.txtEndDate)
        Me.grpEarlyCO.Controls.Add(Me.Label5)
        Me.grpEarlyCO.Controls.Add(Me.txtStartDate)
        Me.grpEarlyCO.Controls.Add(Me.Label6)
        Me.grpEarlyCO.Controls.Add(Me.grdReason)
        Me.grpEarlyCO.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEarlyCO.Location = New System.Drawing.Point(0, 0)
        Me.grpEarlyCO.Name = "grpEarlyCO"
        Me.grpEarlyCO.Size = New System.Drawing.Size(896, 575)
        Me.grpEarlyCO.TabIndex = 5
        Me.grpEarlyCO.TabStop = False
        Me.grpEarlyCO.Text = "REASON FOR STAY"
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(520, 32)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 98
        Me.pbPrint.TabStop = False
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
        Me.pbCalStart.Image = Global.BelroVan.My.Resources.Resources.frmFroRes___btnCal1
        Me.pbCalStart.Location = New System.Drawing.Point(346, 65)
        Me.pbCalStart.Name = "pbCalStart"
        Me.pbCalStart.Size = New System.Drawing.Size(24, 22)
        Me.pbCalStart.TabIndex = 59
        Me.pbCalStart.TabStop = False
        '
        'pbCalEnd
        '
        Me.pbCalEnd.Image = Global.BelroVan.My.Resources.Resources.frmFroRes___btnCal1
        Me.pbCalEnd.Location = New System.Drawing.Point(485, 65)
        Me.pbCalEnd.Name = "pbCalEnd"
        Me.pbCalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbCalEnd.TabIndex = 58
        Me.pbCalEnd.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(616, 33)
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
        Me.Label5.Location = New System.Drawing.Point(397, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 23)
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
        Me.Label6.Location = New System.Drawing.Point(257, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 23)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "START DATE"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdReason
        '
        Me.grdReason.BackColor = System.Drawing.Color.White
        Me.grdReason.CaptionHeight = 17
        Me.grdReason.EditDropDown = False
        Me.grdReason.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdReason.Images.Add(CType(resources.GetObject("grdReason.Images"), System.Drawing.Image))
        Me.grdReason.Location = New System.Drawing.Point(11, 120)
        Me.grdReason.Name = "grdReason"
        Me.grdReason.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdReason.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdReason.PreviewInfo.ZoomFactor = 75.0R
        Me.grdReason.PrintInfo.PageSettings = CType(resources.GetObject("grdReason.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdReason.PropBag = resources.GetString("grdReason.PropBag")
        Me.grdReason.RecordSelectors = False
        Me.grdReason.RowHeight = 15
        Me.grdReason.Size = New System.Drawing.Size(871, 442)
        Me.grdReason.TabIndex = 61
        Me.grdReason.Text = "C1TrueDBGrid1"
        '
        'frmFroSupResRea
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpEarlyCO)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSupResRea"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpEarlyCO.ResumeLayout(False)
        Me.grpEarlyCO.PerformLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdReason, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
