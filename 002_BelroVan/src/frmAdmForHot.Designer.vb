<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdmForHot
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
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents grdCashOnHand As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdAdjustments As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdVoids As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents txt90 As System.Windows.Forms.TextBox
    Friend WithEvents txt60 As System.Windows.Forms.TextBox
    Friend WithEvents txt30 As System.Windows.Forms.TextBox
    Friend WithEvents txtCurr As System.Windows.Forms.TextBox
    Friend WithEvents dtpAdjustments As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpCashOnHand As System.Windows.Forms.DateTimePicker
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents cmdAging As System.Windows.Forms.Button
    Friend WithEvents HotelStatus1 As BelroVan.Controls.HotelStatus
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdmForHot))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dtpCashOnHand = New System.Windows.Forms.DateTimePicker()
        Me.grdCashOnHand = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.dtpAdjustments = New System.Windows.Forms.DateTimePicker()
        Me.grdAdjustments = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grdVoids = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmdAging = New System.Windows.Forms.Button()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.txt90 = New System.Windows.Forms.TextBox()
        Me.txt60 = New System.Windows.Forms.TextBox()
        Me.txt30 = New System.Windows.Forms.TextBox()
        Me.txtCurr = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.HotelStatus1 = New BelroVan.Controls.HotelStatus()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdCashOnHand, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdAdjustments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdVoids, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dtpCashOnHand)
        Me.GroupBox3.Controls.Add(Me.grdCashOnHand)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(472, 48)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(440, 172)
        Me.GroupBox3.TabIndex = 108
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "OPERATOR DEPOSITS"
        '
        'dtpCashOnHand
        '
        Me.dtpCashOnHand.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCashOnHand.Location = New System.Drawing.Point(304, 13)
        Me.dtpCashOnHand.Name = "dtpCashOnHand"
        Me.dtpCashOnHand.ShowUpDown = True
        Me.dtpCashOnHand.Size = New System.Drawing.Size(128, 23)
        Me.dtpCashOnHand.TabIndex = 8
        '
        'grdCashOnHand
        '
        Me.grdCashOnHand.AllowEditing = False
        Me.grdCashOnHand.ColumnInfo = "1,0,0,0,0,105,Columns:"
        Me.grdCashOnHand.ExtendLastCol = True
        Me.grdCashOnHand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCashOnHand.Location = New System.Drawing.Point(8, 40)
        Me.grdCashOnHand.Name = "grdCashOnHand"
        Me.grdCashOnHand.Rows.DefaultSize = 21
        Me.grdCashOnHand.Size = New System.Drawing.Size(424, 120)
        Me.grdCashOnHand.StyleInfo = resources.GetString("grdCashOnHand.StyleInfo")
        Me.grdCashOnHand.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.dtpAdjustments)
        Me.GroupBox4.Controls.Add(Me.grdAdjustments)
        Me.GroupBox4.Controls.Add(Me.grdVoids)
        Me.GroupBox4.Controls.Add(Me.Label46)
        Me.GroupBox4.Controls.Add(Me.Label45)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(472, 320)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(440, 279)
        Me.GroupBox4.TabIndex = 109
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "ADJUSTMENT MONITOR"
        '
        'dtpAdjustments
        '
        Me.dtpAdjustments.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpAdjustments.Location = New System.Drawing.Point(297, 14)
        Me.dtpAdjustments.Name = "dtpAdjustments"
        Me.dtpAdjustments.ShowUpDown = True
        Me.dtpAdjustments.Size = New System.Drawing.Size(136, 23)
        Me.dtpAdjustments.TabIndex = 7
        '
        'grdAdjustments
        '
        Me.grdAdjustments.AllowEditing = False
        Me.grdAdjustments.ColumnInfo = "1,0,0,0,0,105,Columns:"
        Me.grdAdjustments.ExtendLastCol = True
        Me.grdAdjustments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAdjustments.Location = New System.Drawing.Point(5, 176)
        Me.grdAdjustments.Name = "grdAdjustments"
        Me.grdAdjustments.Rows.DefaultSize = 21
        Me.grdAdjustments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdAdjustments.Size = New System.Drawing.Size(429, 96)
        Me.grdAdjustments.StyleInfo = resources.GetString("grdAdjustments.StyleInfo")
        Me.grdAdjustments.TabIndex = 6
        '
        'grdVoids
        '
        Me.grdVoids.AllowEditing = False
        Me.grdVoids.ColumnInfo = "1,0,0,0,0,105,Columns:"
        Me.grdVoids.ExtendLastCol = True
        Me.grdVoids.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdVoids.Location = New System.Drawing.Point(5, 62)
        Me.grdVoids.Name = "grdVoids"
        Me.grdVoids.Rows.DefaultSize = 21
        Me.grdVoids.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdVoids.Size = New System.Drawing.Size(428, 96)
        Me.grdVoids.StyleInfo = resources.GetString("grdVoids.StyleInfo")
        Me.grdVoids.TabIndex = 5
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.Label46.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label46.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(5, 161)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(428, 16)
        Me.Label46.TabIndex = 4
        Me.Label46.Text = "ADJUSTMENTS"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.Label45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label45.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.White
        Me.Label45.Location = New System.Drawing.Point(5, 43)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(428, 20)
        Me.Label45.TabIndex = 2
        Me.Label45.Text = "VOIDS"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(816, 8)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 113
        Me.pbRefresh.TabStop = False
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.Items.AddRange(New Object() {"10", "20", "30", "40", "50", "60"})
        Me.ComboBox1.Location = New System.Drawing.Point(792, 16)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(69, 22)
        Me.ComboBox1.TabIndex = 0
        Me.ComboBox1.Text = "10"
        Me.ComboBox1.Visible = False
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(680, 16)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(102, 18)
        Me.Label38.TabIndex = 111
        Me.Label38.Text = "AUTO REFRESH"
        Me.Label38.Visible = False
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(872, 16)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(34, 18)
        Me.Label39.TabIndex = 110
        Me.Label39.Text = "MIN"
        Me.Label39.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmdAging)
        Me.GroupBox5.Controls.Add(Me.txtTotal)
        Me.GroupBox5.Controls.Add(Me.txt90)
        Me.GroupBox5.Controls.Add(Me.txt60)
        Me.GroupBox5.Controls.Add(Me.txt30)
        Me.GroupBox5.Controls.Add(Me.txtCurr)
        Me.GroupBox5.Controls.Add(Me.Label44)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.Label42)
        Me.GroupBox5.Controls.Add(Me.Label51)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(472, 224)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(440, 92)
        Me.GroupBox5.TabIndex = 114
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "CITY LEDGER AGING"
        '
        'cmdAging
        '
        Me.cmdAging.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAging.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdAging.ForeColor = System.Drawing.Color.Transparent
        Me.cmdAging.Image = CType(resources.GetObject("cmdAging.Image"), System.Drawing.Image)
        Me.cmdAging.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAging.Location = New System.Drawing.Point(355, 9)
        Me.cmdAging.Name = "cmdAging"
        Me.cmdAging.Size = New System.Drawing.Size(59, 20)
        Me.cmdAging.TabIndex = 7
        Me.cmdAging.TabStop = False
        '
        'txtTotal
        '
        Me.txtTotal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(347, 54)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(78, 21)
        Me.txtTotal.TabIndex = 4
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt90
        '
        Me.txt90.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt90.Location = New System.Drawing.Point(264, 54)
        Me.txt90.Name = "txt90"
        Me.txt90.ReadOnly = True
        Me.txt90.Size = New System.Drawing.Size(83, 21)
        Me.txt90.TabIndex = 3
        Me.txt90.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt60
        '
        Me.txt60.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt60.Location = New System.Drawing.Point(181, 54)
        Me.txt60.Name = "txt60"
        Me.txt60.ReadOnly = True
        Me.txt60.Size = New System.Drawing.Size(83, 21)
        Me.txt60.TabIndex = 2
        Me.txt60.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt30
        '
        Me.txt30.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt30.Location = New System.Drawing.Point(98, 54)
        Me.txt30.Name = "txt30"
        Me.txt30.ReadOnly = True
        Me.txt30.Size = New System.Drawing.Size(83, 21)
        Me.txt30.TabIndex = 1
        Me.txt30.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCurr
        '
        Me.txtCurr.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurr.Location = New System.Drawing.Point(15, 54)
        Me.txtCurr.Name = "txtCurr"
        Me.txtCurr.ReadOnly = True
        Me.txtCurr.Size = New System.Drawing.Size(83, 21)
        Me.txtCurr.TabIndex = 0
        Me.txtCurr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label44
        '
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label44.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(347, 31)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(78, 23)
        Me.Label44.TabIndex = 4
        Me.Label44.Text = "TOTAL"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label43
        '
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label43.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(264, 31)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(83, 23)
        Me.Label43.TabIndex = 3
        Me.Label43.Text = "90+"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label42
        '
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label42.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(181, 31)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(83, 23)
        Me.Label42.TabIndex = 2
        Me.Label42.Text = "60+"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label51
        '
        Me.Label51.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label51.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(98, 31)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(83, 23)
        Me.Label51.TabIndex = 1
        Me.Label51.Text = "30+"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(15, 31)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(83, 23)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "CURRENT"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(720, 8)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(91, 44)
        Me.pbPrint.TabIndex = 185
        Me.pbPrint.TabStop = False
        '
        'HotelStatus1
        '
        Me.HotelStatus1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.HotelStatus1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HotelStatus1.Location = New System.Drawing.Point(0, 0)
        Me.HotelStatus1.Name = "HotelStatus1"
        Me.HotelStatus1.Size = New System.Drawing.Size(472, 608)
        Me.HotelStatus1.TabIndex = 186
        '
        'frmAdmForHot
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.Controls.Add(Me.HotelStatus1)
        Me.Controls.Add(Me.pbPrint)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.pbRefresh)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAdmForHot"
        Me.Text = "frmAdmForHot"
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdCashOnHand, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdAdjustments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdVoids, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
