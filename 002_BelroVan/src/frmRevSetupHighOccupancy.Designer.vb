<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRevSetupHighOccupancy
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pbRefresh_C As System.Windows.Forms.PictureBox
    Friend WithEvents pbStart As System.Windows.Forms.PictureBox
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents pbEnd As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents gbHighOcc As System.Windows.Forms.GroupBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Private WithEvents grdHighOcc As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRevSetupHighOccupancy))
        Me.gbHighOcc = New System.Windows.Forms.GroupBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.pbRefresh_C = New System.Windows.Forms.PictureBox()
        Me.pbStart = New System.Windows.Forms.PictureBox()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.pbEnd = New System.Windows.Forms.PictureBox()
        Me.grdHighOcc = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.gbHighOcc.SuspendLayout()
        CType(Me.pbRefresh_C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHighOcc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbHighOcc
        '
        Me.gbHighOcc.Controls.Add(Me.Cal1)
        Me.gbHighOcc.Controls.Add(Me.pbRefresh_C)
        Me.gbHighOcc.Controls.Add(Me.pbStart)
        Me.gbHighOcc.Controls.Add(Me.txtEndDate)
        Me.gbHighOcc.Controls.Add(Me.txtStartDate)
        Me.gbHighOcc.Controls.Add(Me.lblStart)
        Me.gbHighOcc.Controls.Add(Me.lblEnd)
        Me.gbHighOcc.Controls.Add(Me.pbEnd)
        Me.gbHighOcc.Controls.Add(Me.grdHighOcc)
        Me.gbHighOcc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbHighOcc.Location = New System.Drawing.Point(8, 8)
        Me.gbHighOcc.Name = "gbHighOcc"
        Me.gbHighOcc.Size = New System.Drawing.Size(904, 592)
        Me.gbHighOcc.TabIndex = 191
        Me.gbHighOcc.TabStop = False
        Me.gbHighOcc.Text = "High Occupancy"
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cal1.Location = New System.Drawing.Point(152, 48)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 197
        Me.Cal1.Visible = False
        '
        'pbRefresh_C
        '
        Me.pbRefresh_C.BackColor = System.Drawing.Color.Transparent
        Me.pbRefresh_C.Image = CType(resources.GetObject("pbRefresh_C.Image"), System.Drawing.Image)
        Me.pbRefresh_C.Location = New System.Drawing.Point(352, 24)
        Me.pbRefresh_C.Name = "pbRefresh_C"
        Me.pbRefresh_C.Size = New System.Drawing.Size(70, 25)
        Me.pbRefresh_C.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbRefresh_C.TabIndex = 196
        Me.pbRefresh_C.TabStop = False
        '
        'pbStart
        '
        Me.pbStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbStart.Location = New System.Drawing.Point(152, 24)
        Me.pbStart.Name = "pbStart"
        Me.pbStart.Size = New System.Drawing.Size(24, 24)
        Me.pbStart.TabIndex = 194
        Me.pbStart.TabStop = False
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(240, 24)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.ReadOnly = True
        Me.txtEndDate.Size = New System.Drawing.Size(81, 22)
        Me.txtEndDate.TabIndex = 189
        '
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(72, 24)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.ReadOnly = True
        Me.txtStartDate.Size = New System.Drawing.Size(81, 22)
        Me.txtStartDate.TabIndex = 187
        '
        'lblStart
        '
        Me.lblStart.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStart.Location = New System.Drawing.Point(8, 24)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(64, 24)
        Me.lblStart.TabIndex = 186
        Me.lblStart.Text = "Start Date"
        Me.lblStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEnd
        '
        Me.lblEnd.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnd.Location = New System.Drawing.Point(184, 24)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(56, 24)
        Me.lblEnd.TabIndex = 188
        Me.lblEnd.Text = "End Date"
        Me.lblEnd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbEnd
        '
        Me.pbEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbEnd.Location = New System.Drawing.Point(320, 24)
        Me.pbEnd.Name = "pbEnd"
        Me.pbEnd.Size = New System.Drawing.Size(24, 24)
        Me.pbEnd.TabIndex = 195
        Me.pbEnd.TabStop = False
        '
        'grdHighOcc
        '
        Me.grdHighOcc.AllowDelete = True
        Me.grdHighOcc.BackColor = System.Drawing.Color.White
        Me.grdHighOcc.EditDropDown = False
        Me.grdHighOcc.ExtendRightColumn = True
        Me.grdHighOcc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdHighOcc.Images.Add(CType(resources.GetObject("grdHighOcc.Images"), System.Drawing.Image))
        Me.grdHighOcc.Location = New System.Drawing.Point(8, 56)
        Me.grdHighOcc.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdHighOcc.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdHighOcc.Name = "grdHighOcc"
        Me.grdHighOcc.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdHighOcc.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdHighOcc.PreviewInfo.ZoomFactor = 75.0R
        Me.grdHighOcc.PrintInfo.PageSettings = CType(resources.GetObject("grdHighOcc.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdHighOcc.PropBag = resources.GetString("grdHighOcc.PropBag")
        Me.grdHighOcc.Size = New System.Drawing.Size(888, 528)
        Me.grdHighOcc.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdHighOcc.TabIndex = 2
        Me.grdHighOcc.TabStop = False
        Me.grdHighOcc.Text = "C1TrueDBGrid1"
        '
        'frmRevSetupHighOccupancy
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.Controls.Add(Me.gbHighOcc)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRevSetupHighOccupancy"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "High Occupancy"
        Me.gbHighOcc.ResumeLayout(False)
        Me.gbHighOcc.PerformLayout()
        CType(Me.pbRefresh_C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHighOcc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
