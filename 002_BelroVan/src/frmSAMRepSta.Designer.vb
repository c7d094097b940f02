<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAMRepSta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMRepSta))
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.grpRegrets = New System.Windows.Forms.GroupBox()
        Me.dtpRegrets = New System.Windows.Forms.DateTimePicker()
        Me.grdRegrets = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpReasons = New System.Windows.Forms.GroupBox()
        Me.dtpReasons = New System.Windows.Forms.DateTimePicker()
        Me.grdReason = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.HotelStatus1 = New BelroVan.Controls.HotelStatus()
        Me.grpECOReasons = New System.Windows.Forms.GroupBox()
        Me.dtpECOReasons = New System.Windows.Forms.DateTimePicker()
        Me.grdECOReasons = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.grpRegrets.SuspendLayout()
        CType(Me.grdRegrets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpReasons.SuspendLayout()
        CType(Me.grdReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpECOReasons.SuspendLayout()
        CType(Me.grdECOReasons, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(696, 16)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(102, 18)
        Me.Label38.TabIndex = 104
        Me.Label38.Text = "AUTO REFRESH"
        Me.Label38.Visible = False
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(880, 16)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(34, 18)
        Me.Label39.TabIndex = 103
        Me.Label39.Text = "MIN"
        Me.Label39.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.Items.AddRange(New Object() {"10", "20", "30", "40", "50", "60"})
        Me.ComboBox1.Location = New System.Drawing.Point(808, 16)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(69, 22)
        Me.ComboBox1.TabIndex = 106
        Me.ComboBox1.Text = "10"
        Me.ComboBox1.Visible = False
        '
        'grpRegrets
        '
        Me.grpRegrets.Controls.Add(Me.dtpRegrets)
        Me.grpRegrets.Controls.Add(Me.grdRegrets)
        Me.grpRegrets.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRegrets.Location = New System.Drawing.Point(479, 55)
        Me.grpRegrets.Name = "grpRegrets"
        Me.grpRegrets.Size = New System.Drawing.Size(440, 180)
        Me.grpRegrets.TabIndex = 107
        Me.grpRegrets.TabStop = False
        Me.grpRegrets.Text = "REGRETS/ LOSS OF BUSINESS"
        '
        'dtpRegrets
        '
        Me.dtpRegrets.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpRegrets.Location = New System.Drawing.Point(304, 13)
        Me.dtpRegrets.Name = "dtpRegrets"
        Me.dtpRegrets.ShowUpDown = True
        Me.dtpRegrets.Size = New System.Drawing.Size(128, 23)
        Me.dtpRegrets.TabIndex = 8
        '
        'grdRegrets
        '
        Me.grdRegrets.AllowEditing = False
        Me.grdRegrets.ColumnInfo = "1,0,0,0,0,105,Columns:"
        Me.grdRegrets.ExtendLastCol = True
        Me.grdRegrets.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRegrets.ForeColor = System.Drawing.Color.Black
        Me.grdRegrets.Location = New System.Drawing.Point(8, 40)
        Me.grdRegrets.Name = "grdRegrets"
        Me.grdRegrets.Rows.DefaultSize = 21
        Me.grdRegrets.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdRegrets.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdRegrets.Size = New System.Drawing.Size(424, 132)
        Me.grdRegrets.StyleInfo = resources.GetString("grdRegrets.StyleInfo")
        Me.grdRegrets.TabIndex = 0
        '
        'grpReasons
        '
        Me.grpReasons.Controls.Add(Me.dtpReasons)
        Me.grpReasons.Controls.Add(Me.grdReason)
        Me.grpReasons.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpReasons.Location = New System.Drawing.Point(480, 424)
        Me.grpReasons.Name = "grpReasons"
        Me.grpReasons.Size = New System.Drawing.Size(440, 180)
        Me.grpReasons.TabIndex = 108
        Me.grpReasons.TabStop = False
        Me.grpReasons.Text = "REASON FOR STAY"
        '
        'dtpReasons
        '
        Me.dtpReasons.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpReasons.Location = New System.Drawing.Point(304, 13)
        Me.dtpReasons.Name = "dtpReasons"
        Me.dtpReasons.ShowUpDown = True
        Me.dtpReasons.Size = New System.Drawing.Size(128, 23)
        Me.dtpReasons.TabIndex = 8
        '
        'grdReason
        '
        Me.grdReason.AllowEditing = False
        Me.grdReason.ColumnInfo = "1,0,0,0,0,105,Columns:"
        Me.grdReason.ExtendLastCol = True
        Me.grdReason.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdReason.ForeColor = System.Drawing.Color.Black
        Me.grdReason.Location = New System.Drawing.Point(8, 40)
        Me.grdReason.Name = "grdReason"
        Me.grdReason.Rows.DefaultSize = 21
        Me.grdReason.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdReason.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdReason.Size = New System.Drawing.Size(424, 132)
        Me.grdReason.StyleInfo = resources.GetString("grdReason.StyleInfo")
        Me.grdReason.TabIndex = 1
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(824, 8)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 109
        Me.pbRefresh.TabStop = False
        '
        'HotelStatus1
        '
        Me.HotelStatus1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.HotelStatus1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HotelStatus1.Location = New System.Drawing.Point(4, 4)
        Me.HotelStatus1.Name = "HotelStatus1"
        Me.HotelStatus1.Size = New System.Drawing.Size(472, 608)
        Me.HotelStatus1.TabIndex = 110
        '
        'grpECOReasons
        '
        Me.grpECOReasons.Controls.Add(Me.dtpECOReasons)
        Me.grpECOReasons.Controls.Add(Me.grdECOReasons)
        Me.grpECOReasons.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpECOReasons.Location = New System.Drawing.Point(480, 240)
        Me.grpECOReasons.Name = "grpECOReasons"
        Me.grpECOReasons.Size = New System.Drawing.Size(440, 180)
        Me.grpECOReasons.TabIndex = 112
        Me.grpECOReasons.TabStop = False
        Me.grpECOReasons.Text = "EARLY CHECK OUT REASONS"
        '
        'dtpECOReasons
        '
        Me.dtpECOReasons.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpECOReasons.Location = New System.Drawing.Point(304, 13)
        Me.dtpECOReasons.Name = "dtpECOReasons"
        Me.dtpECOReasons.ShowUpDown = True
        Me.dtpECOReasons.Size = New System.Drawing.Size(128, 23)
        Me.dtpECOReasons.TabIndex = 8
        '
        'grdECOReasons
        '
        Me.grdECOReasons.AllowEditing = False
        Me.grdECOReasons.ColumnInfo = "1,0,0,0,0,105,Columns:"
        Me.grdECOReasons.ExtendLastCol = True
        Me.grdECOReasons.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdECOReasons.ForeColor = System.Drawing.Color.Black
        Me.grdECOReasons.Location = New System.Drawing.Point(8, 40)
        Me.grdECOReasons.Name = "grdECOReasons"
        Me.grdECOReasons.Rows.DefaultSize = 21
        Me.grdECOReasons.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdECOReasons.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdECOReasons.Size = New System.Drawing.Size(424, 132)
        Me.grdECOReasons.StyleInfo = resources.GetString("grdECOReasons.StyleInfo")
        Me.grdECOReasons.TabIndex = 0
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(728, 8)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(91, 44)
        Me.pbPrint.TabIndex = 184
        Me.pbPrint.TabStop = False
        '
        'frmSAMRepSta
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(924, 616)
        Me.Controls.Add(Me.pbPrint)
        Me.Controls.Add(Me.grpECOReasons)
        Me.Controls.Add(Me.HotelStatus1)
        Me.Controls.Add(Me.pbRefresh)
        Me.Controls.Add(Me.grpReasons)
        Me.Controls.Add(Me.grpRegrets)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label39)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSAMRepSta"
        Me.ShowInTaskbar = False
        Me.Text = "frmSAMRepSta"
        Me.grpRegrets.ResumeLayout(False)
        CType(Me.grdRegrets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpReasons.ResumeLayout(False)
        CType(Me.grdReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpECOReasons.ResumeLayout(False)
        CType(Me.grdECOReasons, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents HotelStatus1 As BelroVan.Controls.HotelStatus
    Friend WithEvents grdRegrets As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdReason As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grpRegrets As System.Windows.Forms.GroupBox
    Friend WithEvents grpReasons As System.Windows.Forms.GroupBox
    Friend WithEvents dtpReasons As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpRegrets As System.Windows.Forms.DateTimePicker
    Friend WithEvents grpECOReasons As System.Windows.Forms.GroupBox
    Friend WithEvents dtpECOReasons As System.Windows.Forms.DateTimePicker
    Friend WithEvents grdECOReasons As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
End Class
