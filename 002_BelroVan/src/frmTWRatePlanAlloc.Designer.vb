<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTWRatePlanAlloc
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
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbStart As System.Windows.Forms.PictureBox
    Friend WithEvents txtDtFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDtTo As System.Windows.Forms.TextBox
    Friend WithEvents pbEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents grdTWRT As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdPlanCode As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblAllocation As System.Windows.Forms.Label
    Friend WithEvents txtAllocation As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTWRatePlanAlloc))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ChkAssignRoomRype = New System.Windows.Forms.CheckBox()
        Me.txtAllocation = New System.Windows.Forms.TextBox()
        Me.grdPlanCode = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblAllocation = New System.Windows.Forms.Label()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.grdTWRT = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbEnd = New System.Windows.Forms.PictureBox()
        Me.txtDtTo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.pbStart = New System.Windows.Forms.PictureBox()
        Me.txtDtFrom = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdPlanCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTWRT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChkAssignRoomRype)
        Me.GroupBox1.Controls.Add(Me.txtAllocation)
        Me.GroupBox1.Controls.Add(Me.grdPlanCode)
        Me.GroupBox1.Controls.Add(Me.lblAllocation)
        Me.GroupBox1.Controls.Add(Me.pbOK)
        Me.GroupBox1.Controls.Add(Me.grdTWRT)
        Me.GroupBox1.Controls.Add(Me.pbEnd)
        Me.GroupBox1.Controls.Add(Me.txtDtTo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.pbStart)
        Me.GroupBox1.Controls.Add(Me.txtDtFrom)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(576, 456)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ASSIGN - ALLOCATION"
        '
        'ChkAssignRoomRype
        '
        Me.ChkAssignRoomRype.Location = New System.Drawing.Point(24, 72)
        Me.ChkAssignRoomRype.Name = "ChkAssignRoomRype"
        Me.ChkAssignRoomRype.Size = New System.Drawing.Size(256, 16)
        Me.ChkAssignRoomRype.TabIndex = 146
        Me.ChkAssignRoomRype.Text = "Select All Room Types"
        '
        'txtAllocation
        '
        Me.txtAllocation.Location = New System.Drawing.Point(296, 40)
        Me.txtAllocation.Name = "txtAllocation"
        Me.txtAllocation.Size = New System.Drawing.Size(96, 22)
        Me.txtAllocation.TabIndex = 144
        '
        'grdPlanCode
        '
        Me.grdPlanCode.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdPlanCode.Location = New System.Drawing.Point(368, 88)
        Me.grdPlanCode.Name = "grdPlanCode"
        Me.grdPlanCode.Rows.DefaultSize = 21
        Me.grdPlanCode.Size = New System.Drawing.Size(200, 304)
        Me.grdPlanCode.StyleInfo = resources.GetString("grdPlanCode.StyleInfo")
        Me.grdPlanCode.TabIndex = 143
        '
        'lblAllocation
        '
        Me.lblAllocation.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAllocation.Location = New System.Drawing.Point(296, 24)
        Me.lblAllocation.Name = "lblAllocation"
        Me.lblAllocation.Size = New System.Drawing.Size(80, 16)
        Me.lblAllocation.TabIndex = 142
        Me.lblAllocation.Text = "Allocation"
        Me.lblAllocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbOK
        '
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(192, 400)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 45)
        Me.pbOK.TabIndex = 138
        Me.pbOK.TabStop = False
        '
        'grdTWRT
        '
        Me.grdTWRT.AllowDelete = True
        Me.grdTWRT.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdTWRT.Location = New System.Drawing.Point(16, 88)
        Me.grdTWRT.Name = "grdTWRT"
        Me.grdTWRT.Rows.DefaultSize = 21
        Me.grdTWRT.Size = New System.Drawing.Size(344, 304)
        Me.grdTWRT.StyleInfo = resources.GetString("grdTWRT.StyleInfo")
        Me.grdTWRT.TabIndex = 137
        '
        'pbEnd
        '
        Me.pbEnd.Image = Global.BelroVan.My.Resources.Resources.frmFroRes___btnCal1
        Me.pbEnd.Location = New System.Drawing.Point(256, 40)
        Me.pbEnd.Name = "pbEnd"
        Me.pbEnd.Size = New System.Drawing.Size(25, 24)
        Me.pbEnd.TabIndex = 136
        Me.pbEnd.TabStop = False
        '
        'txtDtTo
        '
        Me.txtDtTo.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtTo.Location = New System.Drawing.Point(160, 40)
        Me.txtDtTo.Name = "txtDtTo"
        Me.txtDtTo.Size = New System.Drawing.Size(96, 20)
        Me.txtDtTo.TabIndex = 135
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(160, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 134
        Me.Label2.Text = "End Date"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(296, 400)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 127
        Me.pbCancel.TabStop = False
        '
        'pbStart
        '
        Me.pbStart.Image = Global.BelroVan.My.Resources.Resources.frmFroRes___btnCal1
        Me.pbStart.Location = New System.Drawing.Point(120, 40)
        Me.pbStart.Name = "pbStart"
        Me.pbStart.Size = New System.Drawing.Size(25, 24)
        Me.pbStart.TabIndex = 121
        Me.pbStart.TabStop = False
        '
        'txtDtFrom
        '
        Me.txtDtFrom.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtFrom.Location = New System.Drawing.Point(24, 40)
        Me.txtDtFrom.Name = "txtDtFrom"
        Me.txtDtFrom.Size = New System.Drawing.Size(96, 20)
        Me.txtDtFrom.TabIndex = 4
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(24, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 16)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Start Date"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(384, 120)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 126
        Me.Cal1.Visible = False
        '
        'frmTWRatePlanAlloc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(586, 464)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTWRatePlanAlloc"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdPlanCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTWRT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ChkAssignRoomRype As CheckBox
End Class
