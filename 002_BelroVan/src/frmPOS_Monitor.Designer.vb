<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOS_Monitor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOS_Monitor))
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.pnlTickets = New System.Windows.Forms.Panel()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.pbArrowLL = New System.Windows.Forms.PictureBox()
        Me.pbArrowRR = New System.Windows.Forms.PictureBox()
        Me.lblRevenueCenter = New System.Windows.Forms.Label()
        Me.lblNumLeft = New System.Windows.Forms.Label()
        Me.lblNumRight = New System.Windows.Forms.Label()
        Me.btnTemplate = New System.Windows.Forms.Button()
        Me.pbOverTime = New System.Windows.Forms.PictureBox()
        CType(Me.pbArrowLL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowRR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOverTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 10000
        '
        'pnlTickets
        '
        Me.pnlTickets.Location = New System.Drawing.Point(0, 0)
        Me.pnlTickets.Name = "pnlTickets"
        Me.pnlTickets.Size = New System.Drawing.Size(1024, 718)
        Me.pnlTickets.TabIndex = 0
        '
        'btnExit
        '
        Me.btnExit.BackgroundImage = My.Resources.Resources.btn_form_bg_70x36
        Me.btnExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(942, 724)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(70, 36)
        Me.btnExit.TabIndex = 127
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'pbArrowLL
        '
        Me.pbArrowLL.Image = CType(resources.GetObject("pbArrowLL.Image"), System.Drawing.Image)
        Me.pbArrowLL.Location = New System.Drawing.Point(465, 724)
        Me.pbArrowLL.Name = "pbArrowLL"
        Me.pbArrowLL.Size = New System.Drawing.Size(34, 34)
        Me.pbArrowLL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbArrowLL.TabIndex = 129
        Me.pbArrowLL.TabStop = False
        '
        'pbArrowRR
        '
        Me.pbArrowRR.Image = CType(resources.GetObject("pbArrowRR.Image"), System.Drawing.Image)
        Me.pbArrowRR.Location = New System.Drawing.Point(525, 724)
        Me.pbArrowRR.Name = "pbArrowRR"
        Me.pbArrowRR.Size = New System.Drawing.Size(34, 34)
        Me.pbArrowRR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbArrowRR.TabIndex = 128
        Me.pbArrowRR.TabStop = False
        '
        'lblRevenueCenter
        '
        Me.lblRevenueCenter.AutoSize = True
        Me.lblRevenueCenter.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRevenueCenter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lblRevenueCenter.Location = New System.Drawing.Point(12, 728)
        Me.lblRevenueCenter.Name = "lblRevenueCenter"
        Me.lblRevenueCenter.Size = New System.Drawing.Size(0, 23)
        Me.lblRevenueCenter.TabIndex = 130
        '
        'lblNumLeft
        '
        Me.lblNumLeft.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumLeft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lblNumLeft.Location = New System.Drawing.Point(414, 728)
        Me.lblNumLeft.Name = "lblNumLeft"
        Me.lblNumLeft.Size = New System.Drawing.Size(34, 23)
        Me.lblNumLeft.TabIndex = 131
        '
        'lblNumRight
        '
        Me.lblNumRight.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumRight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lblNumRight.Location = New System.Drawing.Point(575, 728)
        Me.lblNumRight.Name = "lblNumRight"
        Me.lblNumRight.Size = New System.Drawing.Size(34, 23)
        Me.lblNumRight.TabIndex = 132
        '
        'btnTemplate
        '
        Me.btnTemplate.BackgroundImage = My.Resources.Resources.btn_form__bg_136x36
        Me.btnTemplate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTemplate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTemplate.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTemplate.ForeColor = System.Drawing.Color.White
        Me.btnTemplate.Location = New System.Drawing.Point(211, 724)
        Me.btnTemplate.Name = "btnTemplate"
        Me.btnTemplate.Size = New System.Drawing.Size(136, 36)
        Me.btnTemplate.TabIndex = 133
        Me.btnTemplate.Text = "Template"
        Me.btnTemplate.UseVisualStyleBackColor = False
        Me.btnTemplate.Visible = False
        '
        'pbOverTime
        '
        Me.pbOverTime.Image = CType(resources.GetObject("pbOverTime.Image"), System.Drawing.Image)
        Me.pbOverTime.Location = New System.Drawing.Point(695, 726)
        Me.pbOverTime.Name = "pbOverTime"
        Me.pbOverTime.Size = New System.Drawing.Size(35, 35)
        Me.pbOverTime.TabIndex = 134
        Me.pbOverTime.TabStop = False
        Me.pbOverTime.Visible = False
        '
        'frmPOS_Monitor
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbOverTime)
        Me.Controls.Add(Me.btnTemplate)
        Me.Controls.Add(Me.lblNumRight)
        Me.Controls.Add(Me.lblNumLeft)
        Me.Controls.Add(Me.lblRevenueCenter)
        Me.Controls.Add(Me.pbArrowLL)
        Me.Controls.Add(Me.pbArrowRR)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.pnlTickets)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOS_Monitor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.pbArrowLL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowRR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOverTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
    Friend WithEvents pnlTickets As System.Windows.Forms.Panel
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents pbArrowLL As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrowRR As System.Windows.Forms.PictureBox
    Friend WithEvents lblRevenueCenter As System.Windows.Forms.Label
    Friend WithEvents lblNumLeft As System.Windows.Forms.Label
    Friend WithEvents lblNumRight As System.Windows.Forms.Label
    Friend WithEvents btnTemplate As System.Windows.Forms.Button
    Friend WithEvents pbOverTime As System.Windows.Forms.PictureBox
End Class
