<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSupResNgt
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSupResNgt))
        Me.grpNonGTD = New System.Windows.Forms.GroupBox()
        Me.pbSelectAll = New System.Windows.Forms.PictureBox()
        Me.cmdSendLetter = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.pbCalStart = New System.Windows.Forms.PictureBox()
        Me.pbCalEnd = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grdNonGTD = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboSeasons = New System.Windows.Forms.ComboBox()
        Me.txtNumDays = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboListOptions = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grpNonGTD.SuspendLayout()
        CType(Me.pbSelectAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdNonGTD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpNonGTD
        '
        Me.grpNonGTD.Controls.Add(Me.pbSelectAll)
        Me.grpNonGTD.Controls.Add(Me.cmdSendLetter)
        Me.grpNonGTD.Controls.Add(Me.cmdCancel)
        Me.grpNonGTD.Controls.Add(Me.Cal1)
        Me.grpNonGTD.Controls.Add(Me.pbCalStart)
        Me.grpNonGTD.Controls.Add(Me.pbCalEnd)
        Me.grpNonGTD.Controls.Add(Me.pbRefresh)
        Me.grpNonGTD.Controls.Add(Me.txtEndDate)
        Me.grpNonGTD.Controls.Add(Me.Label1)
        Me.grpNonGTD.Controls.Add(Me.txtStartDate)
        Me.grpNonGTD.Controls.Add(Me.Label2)
        Me.grpNonGTD.Controls.Add(Me.grdNonGTD)
        Me.grpNonGTD.Controls.Add(Me.Label6)
        Me.grpNonGTD.Controls.Add(Me.cboSeasons)
        Me.grpNonGTD.Controls.Add(Me.txtNumDays)
        Me.grpNonGTD.Controls.Add(Me.Label5)
        Me.grpNonGTD.Controls.Add(Me.cboListOptions)
        Me.grpNonGTD.Controls.Add(Me.Label3)
        Me.grpNonGTD.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpNonGTD.Location = New System.Drawing.Point(0, 0)
        Me.grpNonGTD.Name = "grpNonGTD"
        Me.grpNonGTD.Size = New System.Drawing.Size(906, 575)
        Me.grpNonGTD.TabIndex = 2
        Me.grpNonGTD.TabStop = False
        Me.grpNonGTD.Text = "NON-GTD RESERVATIONS"
        '
        'pbSelectAll
        '
        Me.pbSelectAll.Image = CType(resources.GetObject("pbSelectAll.Image"), System.Drawing.Image)
        Me.pbSelectAll.Location = New System.Drawing.Point(753, 520)
        Me.pbSelectAll.Name = "pbSelectAll"
        Me.pbSelectAll.Size = New System.Drawing.Size(90, 45)
        Me.pbSelectAll.TabIndex = 63
        Me.pbSelectAll.TabStop = False
        '
        'cmdSendLetter
        '
        Me.cmdSendLetter.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSendLetter.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSendLetter.Location = New System.Drawing.Point(443, 532)
        Me.cmdSendLetter.Name = "cmdSendLetter"
        Me.cmdSendLetter.Size = New System.Drawing.Size(254, 23)
        Me.cmdSendLetter.TabIndex = 62
        Me.cmdSendLetter.Text = "Send Deposit Reminder Letter"
        Me.cmdSendLetter.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(153, 532)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(254, 23)
        Me.cmdCancel.TabIndex = 61
        Me.cmdCancel.Text = "Cancel Selected Reservations"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(500, 91)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 60
        Me.Cal1.Visible = False
        '
        'pbCalStart
        '
        Me.pbCalStart.Image = My.Resources.frmFroRes___btnCal1
        Me.pbCalStart.Location = New System.Drawing.Point(578, 64)
        Me.pbCalStart.Name = "pbCalStart"
        Me.pbCalStart.Size = New System.Drawing.Size(24, 22)
        Me.pbCalStart.TabIndex = 59
        Me.pbCalStart.TabStop = False
        '
        'pbCalEnd
        '
        Me.pbCalEnd.Image = My.Resources.frmFroRes___btnCal1
        Me.pbCalEnd.Location = New System.Drawing.Point(715, 64)
        Me.pbCalEnd.Name = "pbCalEnd"
        Me.pbCalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbCalEnd.TabIndex = 58
        Me.pbCalEnd.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(766, 32)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 57
        Me.pbRefresh.TabStop = False
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(629, 64)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(83, 22)
        Me.txtEndDate.TabIndex = 54
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(629, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 23)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "END DATE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(489, 64)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(86, 22)
        Me.txtStartDate.TabIndex = 53
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(489, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 23)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "START DATE"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdNonGTD
        '
        Me.grdNonGTD.ColumnInfo = "8,0,0,0,0,105,Columns:"
        Me.grdNonGTD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdNonGTD.Location = New System.Drawing.Point(8, 120)
        Me.grdNonGTD.Name = "grdNonGTD"
        Me.grdNonGTD.Rows.DefaultSize = 21
        Me.grdNonGTD.Size = New System.Drawing.Size(890, 382)
        Me.grdNonGTD.StyleInfo = resources.GetString("grdNonGTD.StyleInfo")
        Me.grdNonGTD.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(218, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 24)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "# OF DAYS"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSeasons
        '
        Me.cboSeasons.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSeasons.Location = New System.Drawing.Point(35, 64)
        Me.cboSeasons.Name = "cboSeasons"
        Me.cboSeasons.Size = New System.Drawing.Size(161, 22)
        Me.cboSeasons.TabIndex = 10
        Me.cboSeasons.Text = "ALL"
        '
        'txtNumDays
        '
        Me.txtNumDays.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumDays.Location = New System.Drawing.Point(318, 64)
        Me.txtNumDays.Name = "txtNumDays"
        Me.txtNumDays.Size = New System.Drawing.Size(51, 22)
        Me.txtNumDays.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(35, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(161, 24)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "SEASONS"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboListOptions
        '
        Me.cboListOptions.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboListOptions.Location = New System.Drawing.Point(318, 34)
        Me.cboListOptions.Name = "cboListOptions"
        Me.cboListOptions.Size = New System.Drawing.Size(130, 22)
        Me.cboListOptions.TabIndex = 7
        Me.cboListOptions.Text = "ALL"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(218, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 24)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "LIST OPTIONS"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmFroSupResNgt
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(918, 588)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpNonGTD)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSupResNgt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpNonGTD.ResumeLayout(False)
        Me.grpNonGTD.PerformLayout()
        CType(Me.pbSelectAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdNonGTD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpNonGTD As System.Windows.Forms.GroupBox
    Friend WithEvents txtNumDays As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboListOptions As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboSeasons As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents grdNonGTD As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbCalStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbCalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSendLetter As System.Windows.Forms.Button
    Friend WithEvents pbSelectAll As System.Windows.Forms.PictureBox
End Class
