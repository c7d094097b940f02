<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRevMngOptimize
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

    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents dgOpt As System.Windows.Forms.DataGrid
    Friend WithEvents grpRevMngOpt As System.Windows.Forms.GroupBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents txtThruDate As System.Windows.Forms.TextBox
    Friend WithEvents txtFromDate As System.Windows.Forms.TextBox
    Friend WithEvents pbArrivalStart As System.Windows.Forms.PictureBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRevMngOptimize))
        Me.grpRevMngOpt = New System.Windows.Forms.GroupBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.pbArrivalStart = New System.Windows.Forms.PictureBox()
        Me.txtThruDate = New System.Windows.Forms.TextBox()
        Me.txtFromDate = New System.Windows.Forms.TextBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.dgOpt = New System.Windows.Forms.DataGrid()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.grpRevMngOpt.SuspendLayout()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgOpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpRevMngOpt
        '
        Me.grpRevMngOpt.Controls.Add(Me.Cal1)
        Me.grpRevMngOpt.Controls.Add(Me.Label24)
        Me.grpRevMngOpt.Controls.Add(Me.pbArrivalStart)
        Me.grpRevMngOpt.Controls.Add(Me.txtThruDate)
        Me.grpRevMngOpt.Controls.Add(Me.txtFromDate)
        Me.grpRevMngOpt.Controls.Add(Me.pbRefresh)
        Me.grpRevMngOpt.Controls.Add(Me.dgOpt)
        Me.grpRevMngOpt.Controls.Add(Me.pbOK)
        Me.grpRevMngOpt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRevMngOpt.Location = New System.Drawing.Point(8, 8)
        Me.grpRevMngOpt.Name = "grpRevMngOpt"
        Me.grpRevMngOpt.Size = New System.Drawing.Size(514, 390)
        Me.grpRevMngOpt.TabIndex = 0
        Me.grpRevMngOpt.TabStop = False
        Me.grpRevMngOpt.Text = "Compare Forecast Trend Adjustment Settings"
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(88, 48)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 3
        Me.Cal1.Visible = False
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(40, 28)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(48, 16)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Start"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbArrivalStart
        '
        Me.pbArrivalStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbArrivalStart.Location = New System.Drawing.Point(192, 24)
        Me.pbArrivalStart.Name = "pbArrivalStart"
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 24)
        Me.pbArrivalStart.TabIndex = 131
        Me.pbArrivalStart.TabStop = False
        '
        'txtThruDate
        '
        Me.txtThruDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThruDate.Location = New System.Drawing.Point(216, 24)
        Me.txtThruDate.Name = "txtThruDate"
        Me.txtThruDate.Size = New System.Drawing.Size(96, 22)
        Me.txtThruDate.TabIndex = 3
        '
        'txtFromDate
        '
        Me.txtFromDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFromDate.Location = New System.Drawing.Point(96, 24)
        Me.txtFromDate.Name = "txtFromDate"
        Me.txtFromDate.Size = New System.Drawing.Size(96, 22)
        Me.txtFromDate.TabIndex = 2
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(346, 16)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 48)
        Me.pbRefresh.TabIndex = 128
        Me.pbRefresh.TabStop = False
        '
        'dgOpt
        '
        Me.dgOpt.DataMember = ""
        Me.dgOpt.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgOpt.Location = New System.Drawing.Point(8, 72)
        Me.dgOpt.Name = "dgOpt"
        Me.dgOpt.Size = New System.Drawing.Size(498, 256)
        Me.dgOpt.TabIndex = 4
        '
        'pbOK
        '
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(210, 336)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 48)
        Me.pbOK.TabIndex = 122
        Me.pbOK.TabStop = False
        '
        'frmRevMngOptimize
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(524, 404)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpRevMngOpt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRevMngOptimize"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.grpRevMngOpt.ResumeLayout(False)
        Me.grpRevMngOpt.PerformLayout()
        CType(Me.pbArrivalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgOpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
