<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetRatYie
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetRatYie))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdSeason = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdRoomTypeConfig = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grdTierDays = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grdTierOcc = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cbUseRT = New System.Windows.Forms.CheckBox()
        Me.cbYieldMgt = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cbIgnoreOOO = New System.Windows.Forms.CheckBox()
        Me.lblGroupOptions = New System.Windows.Forms.Label()
        Me.cboGroupOptions = New System.Windows.Forms.ComboBox()
        Me.cbTotalOcc = New System.Windows.Forms.CheckBox()
        Me.cbTierBySeason = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grdRateLevelOpenClose = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.cboDayOfWeek = New System.Windows.Forms.ComboBox()
        Me.lblDayOfWeek = New System.Windows.Forms.Label()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.txtOccupancyPercent = New BelroVan.Controls.DataColumnBox()
        Me.txtDaysInAdvance = New BelroVan.Controls.DataColumnBox()
        Me.lblDaysInAdvance = New System.Windows.Forms.Label()
        Me.lblOccupancyPercent = New System.Windows.Forms.Label()
        Me.grpDOW = New System.Windows.Forms.GroupBox()
        Me.cbSat = New System.Windows.Forms.CheckBox()
        Me.cbFri = New System.Windows.Forms.CheckBox()
        Me.cbThu = New System.Windows.Forms.CheckBox()
        Me.cbWed = New System.Windows.Forms.CheckBox()
        Me.cbTue = New System.Windows.Forms.CheckBox()
        Me.cbMon = New System.Windows.Forms.CheckBox()
        Me.cbSun = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdSeason, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdRoomTypeConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdTierDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTierOcc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.grdRateLevelOpenClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.grpDOW.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdSeason)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 94)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(496, 159)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SEASONS"
        '
        'grdSeason
        '
        Me.grdSeason.BackColor = System.Drawing.Color.White
        Me.grdSeason.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdSeason.ExtendLastCol = True
        Me.grdSeason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSeason.Location = New System.Drawing.Point(40, 20)
        Me.grdSeason.Name = "grdSeason"
        Me.grdSeason.Rows.Count = 2
        Me.grdSeason.Rows.DefaultSize = 21
        Me.grdSeason.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSeason.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdSeason.Size = New System.Drawing.Size(368, 129)
        Me.grdSeason.StyleInfo = resources.GetString("grdSeason.StyleInfo")
        Me.grdSeason.TabIndex = 0
        Me.grdSeason.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdRoomTypeConfig)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(503, 94)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(404, 159)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ROOM TYPES"
        '
        'grdRoomTypeConfig
        '
        Me.grdRoomTypeConfig.BackColor = System.Drawing.Color.White
        Me.grdRoomTypeConfig.ColumnInfo = "3,0,0,0,0,105,Columns:"
        Me.grdRoomTypeConfig.ExtendLastCol = True
        Me.grdRoomTypeConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRoomTypeConfig.Location = New System.Drawing.Point(8, 24)
        Me.grdRoomTypeConfig.Name = "grdRoomTypeConfig"
        Me.grdRoomTypeConfig.Rows.Count = 2
        Me.grdRoomTypeConfig.Rows.DefaultSize = 21
        Me.grdRoomTypeConfig.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdRoomTypeConfig.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdRoomTypeConfig.Size = New System.Drawing.Size(391, 125)
        Me.grdRoomTypeConfig.StyleInfo = resources.GetString("grdRoomTypeConfig.StyleInfo")
        Me.grdRoomTypeConfig.TabIndex = 1
        Me.grdRoomTypeConfig.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.grdTierDays)
        Me.GroupBox3.Controls.Add(Me.grdTierOcc)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(882, 329)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(862, 32)
        Me.Label1.TabIndex = 84
        Me.Label1.Text = "Occupancy Levels"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(14, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(866, 32)
        Me.Label3.TabIndex = 83
        Me.Label3.Text = "Rate Tiers per Occupancy Level"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdTierDays
        '
        Me.grdTierDays.BackColor = System.Drawing.Color.White
        Me.grdTierDays.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.grdTierDays.ExtendLastCol = True
        Me.grdTierDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTierDays.Location = New System.Drawing.Point(14, 160)
        Me.grdTierDays.Name = "grdTierDays"
        Me.grdTierDays.Rows.Count = 1
        Me.grdTierDays.Rows.DefaultSize = 21
        Me.grdTierDays.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdTierDays.Size = New System.Drawing.Size(862, 163)
        Me.grdTierDays.StyleInfo = resources.GetString("grdTierDays.StyleInfo")
        Me.grdTierDays.TabIndex = 6
        Me.grdTierDays.TabStop = False
        Me.grdTierDays.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        '
        'grdTierOcc
        '
        Me.grdTierOcc.BackColor = System.Drawing.Color.White
        Me.grdTierOcc.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.grdTierOcc.ExtendLastCol = True
        Me.grdTierOcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTierOcc.Location = New System.Drawing.Point(14, 56)
        Me.grdTierOcc.Name = "grdTierOcc"
        Me.grdTierOcc.Rows.Count = 1
        Me.grdTierOcc.Rows.DefaultSize = 21
        Me.grdTierOcc.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdTierOcc.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdTierOcc.Size = New System.Drawing.Size(863, 54)
        Me.grdTierOcc.StyleInfo = resources.GetString("grdTierOcc.StyleInfo")
        Me.grdTierOcc.TabIndex = 5
        Me.grdTierOcc.TabStop = False
        Me.grdTierOcc.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        '
        'cbUseRT
        '
        Me.cbUseRT.AutoEllipsis = True
        Me.cbUseRT.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbUseRT.Location = New System.Drawing.Point(649, 16)
        Me.cbUseRT.Name = "cbUseRT"
        Me.cbUseRT.Size = New System.Drawing.Size(159, 28)
        Me.cbUseRT.TabIndex = 5
        Me.cbUseRT.Text = "Tier by Room Type"
        Me.cbUseRT.Visible = False
        '
        'cbYieldMgt
        '
        Me.cbYieldMgt.AutoEllipsis = True
        Me.cbYieldMgt.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbYieldMgt.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbYieldMgt.Location = New System.Drawing.Point(6, 16)
        Me.cbYieldMgt.Name = "cbYieldMgt"
        Me.cbYieldMgt.Size = New System.Drawing.Size(151, 28)
        Me.cbYieldMgt.TabIndex = 1
        Me.cbYieldMgt.Text = "Use Auto Tiering"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cbIgnoreOOO)
        Me.GroupBox4.Controls.Add(Me.lblGroupOptions)
        Me.GroupBox4.Controls.Add(Me.cboGroupOptions)
        Me.GroupBox4.Controls.Add(Me.cbTotalOcc)
        Me.GroupBox4.Controls.Add(Me.cbUseRT)
        Me.GroupBox4.Controls.Add(Me.cbYieldMgt)
        Me.GroupBox4.Controls.Add(Me.cbTierBySeason)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(899, 76)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "GLOBAL SETTINGS"
        '
        'cbIgnoreOOO
        '
        Me.cbIgnoreOOO.AutoEllipsis = True
        Me.cbIgnoreOOO.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbIgnoreOOO.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbIgnoreOOO.Location = New System.Drawing.Point(6, 46)
        Me.cbIgnoreOOO.Name = "cbIgnoreOOO"
        Me.cbIgnoreOOO.Size = New System.Drawing.Size(352, 20)
        Me.cbIgnoreOOO.TabIndex = 7
        Me.cbIgnoreOOO.Text = "Ignore Out of Order Rooms for Occupancy %"
        '
        'lblGroupOptions
        '
        Me.lblGroupOptions.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupOptions.Location = New System.Drawing.Point(163, 15)
        Me.lblGroupOptions.Name = "lblGroupOptions"
        Me.lblGroupOptions.Size = New System.Drawing.Size(174, 28)
        Me.lblGroupOptions.TabIndex = 2
        Me.lblGroupOptions.Text = "Group Allocation Options"
        Me.lblGroupOptions.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboGroupOptions
        '
        Me.cboGroupOptions.FormattingEnabled = True
        Me.cboGroupOptions.Items.AddRange(New Object() {"Do Not Include Allocations Not Picked Up", "Include All Allocations Not Picked Up", "Include Allocations Not Picked Up if Guarantee Type is Room&Tax or All"})
        Me.cboGroupOptions.Location = New System.Drawing.Point(342, 18)
        Me.cboGroupOptions.Name = "cboGroupOptions"
        Me.cboGroupOptions.Size = New System.Drawing.Size(546, 24)
        Me.cboGroupOptions.TabIndex = 3
        '
        'cbTotalOcc
        '
        Me.cbTotalOcc.AutoEllipsis = True
        Me.cbTotalOcc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTotalOcc.Location = New System.Drawing.Point(740, 16)
        Me.cbTotalOcc.Name = "cbTotalOcc"
        Me.cbTotalOcc.Size = New System.Drawing.Size(149, 28)
        Me.cbTotalOcc.TabIndex = 6
        Me.cbTotalOcc.Text = "Total Occupancy"
        Me.cbTotalOcc.Visible = False
        '
        'cbTierBySeason
        '
        Me.cbTierBySeason.AutoEllipsis = True
        Me.cbTierBySeason.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTierBySeason.Location = New System.Drawing.Point(570, 16)
        Me.cbTierBySeason.Name = "cbTierBySeason"
        Me.cbTierBySeason.Size = New System.Drawing.Size(139, 28)
        Me.cbTierBySeason.TabIndex = 4
        Me.cbTierBySeason.Text = "Tier by Season"
        Me.cbTierBySeason.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(8, 242)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(903, 369)
        Me.TabControl1.TabIndex = 218
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(895, 342)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Tier Setups"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.grdRateLevelOpenClose)
        Me.TabPage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(895, 342)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Rate Level Open/Close"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(866, 32)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Rate Levels Open / Close per Occupancy Level"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdRateLevelOpenClose
        '
        Me.grdRateLevelOpenClose.BackColor = System.Drawing.Color.White
        Me.grdRateLevelOpenClose.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.grdRateLevelOpenClose.ExtendLastCol = True
        Me.grdRateLevelOpenClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRateLevelOpenClose.Location = New System.Drawing.Point(12, 53)
        Me.grdRateLevelOpenClose.Name = "grdRateLevelOpenClose"
        Me.grdRateLevelOpenClose.Rows.Count = 1
        Me.grdRateLevelOpenClose.Rows.DefaultSize = 21
        Me.grdRateLevelOpenClose.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdRateLevelOpenClose.Size = New System.Drawing.Size(866, 270)
        Me.grdRateLevelOpenClose.StyleInfo = resources.GetString("grdRateLevelOpenClose.StyleInfo")
        Me.grdRateLevelOpenClose.TabIndex = 84
        Me.grdRateLevelOpenClose.TabStop = False
        Me.grdRateLevelOpenClose.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.TabPage3.Controls.Add(Me.cboDayOfWeek)
        Me.TabPage3.Controls.Add(Me.lblDayOfWeek)
        Me.TabPage3.Controls.Add(Me.btnTest)
        Me.TabPage3.Controls.Add(Me.txtOccupancyPercent)
        Me.TabPage3.Controls.Add(Me.txtDaysInAdvance)
        Me.TabPage3.Controls.Add(Me.lblDaysInAdvance)
        Me.TabPage3.Controls.Add(Me.lblOccupancyPercent)
        Me.TabPage3.Controls.Add(Me.grpDOW)
        Me.TabPage3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(895, 342)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "CTA"
        '
        'cboDayOfWeek
        '
        Me.cboDayOfWeek.FormattingEnabled = True
        Me.cboDayOfWeek.Items.AddRange(New Object() {"Do Not Include Allocations Not Picked Up", "Include All Allocations Not Picked Up", "Include Allocations Not Picked Up if Guarantee Type is Room&Tax or All"})
        Me.cboDayOfWeek.Location = New System.Drawing.Point(216, 91)
        Me.cboDayOfWeek.Name = "cboDayOfWeek"
        Me.cboDayOfWeek.Size = New System.Drawing.Size(66, 21)
        Me.cboDayOfWeek.TabIndex = 614
        '
        'lblDayOfWeek
        '
        Me.lblDayOfWeek.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDayOfWeek.Location = New System.Drawing.Point(38, 88)
        Me.lblDayOfWeek.Name = "lblDayOfWeek"
        Me.lblDayOfWeek.Size = New System.Drawing.Size(172, 21)
        Me.lblDayOfWeek.TabIndex = 613
        Me.lblDayOfWeek.Text = "Day of Week"
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(681, 106)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(73, 35)
        Me.btnTest.TabIndex = 606
        Me.btnTest.Text = "Test"
        Me.btnTest.UseVisualStyleBackColor = True
        Me.btnTest.Visible = False
        '
        'txtOccupancyPercent
        '
        Me.txtOccupancyPercent.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtOccupancyPercent.DataType = BelroVan.Controls.DataColumnBox.DataTypes.NumericDecimal
        Me.txtOccupancyPercent.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOccupancyPercent.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtOccupancyPercent.Location = New System.Drawing.Point(216, 31)
        Me.txtOccupancyPercent.MaxLength = 3
        Me.txtOccupancyPercent.Name = "txtOccupancyPercent"
        Me.txtOccupancyPercent.Size = New System.Drawing.Size(66, 21)
        Me.txtOccupancyPercent.TabIndex = 602
        Me.txtOccupancyPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOccupancyPercent.Value = ""
        '
        'txtDaysInAdvance
        '
        Me.txtDaysInAdvance.AllowNull = BelroVan.Controls.DataColumnBox.YesNo.Yes
        Me.txtDaysInAdvance.DataType = BelroVan.Controls.DataColumnBox.DataTypes.NumericDecimal
        Me.txtDaysInAdvance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDaysInAdvance.Format = BelroVan.Controls.DataColumnBox.FormatTypes.None
        Me.txtDaysInAdvance.Location = New System.Drawing.Point(216, 58)
        Me.txtDaysInAdvance.MaxLength = 3
        Me.txtDaysInAdvance.Name = "txtDaysInAdvance"
        Me.txtDaysInAdvance.Size = New System.Drawing.Size(66, 21)
        Me.txtDaysInAdvance.TabIndex = 604
        Me.txtDaysInAdvance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDaysInAdvance.Value = ""
        '
        'lblDaysInAdvance
        '
        Me.lblDaysInAdvance.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDaysInAdvance.Location = New System.Drawing.Point(38, 61)
        Me.lblDaysInAdvance.Name = "lblDaysInAdvance"
        Me.lblDaysInAdvance.Size = New System.Drawing.Size(172, 21)
        Me.lblDaysInAdvance.TabIndex = 603
        Me.lblDaysInAdvance.Text = "# of Days in Advance"
        '
        'lblOccupancyPercent
        '
        Me.lblOccupancyPercent.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOccupancyPercent.Location = New System.Drawing.Point(38, 34)
        Me.lblOccupancyPercent.Name = "lblOccupancyPercent"
        Me.lblOccupancyPercent.Size = New System.Drawing.Size(172, 21)
        Me.lblOccupancyPercent.TabIndex = 601
        Me.lblOccupancyPercent.Text = "Occupancy Percent"
        '
        'grpDOW
        '
        Me.grpDOW.Controls.Add(Me.cbSat)
        Me.grpDOW.Controls.Add(Me.cbFri)
        Me.grpDOW.Controls.Add(Me.cbThu)
        Me.grpDOW.Controls.Add(Me.cbWed)
        Me.grpDOW.Controls.Add(Me.cbTue)
        Me.grpDOW.Controls.Add(Me.cbMon)
        Me.grpDOW.Controls.Add(Me.cbSun)
        Me.grpDOW.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDOW.Location = New System.Drawing.Point(36, 118)
        Me.grpDOW.Name = "grpDOW"
        Me.grpDOW.Size = New System.Drawing.Size(520, 61)
        Me.grpDOW.TabIndex = 605
        Me.grpDOW.TabStop = False
        Me.grpDOW.Text = "Days of Week"
        Me.grpDOW.Visible = False
        '
        'cbSat
        '
        Me.cbSat.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSat.Location = New System.Drawing.Point(431, 22)
        Me.cbSat.Name = "cbSat"
        Me.cbSat.Size = New System.Drawing.Size(63, 24)
        Me.cbSat.TabIndex = 612
        Me.cbSat.Text = "Sat"
        '
        'cbFri
        '
        Me.cbFri.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFri.Location = New System.Drawing.Point(371, 22)
        Me.cbFri.Name = "cbFri"
        Me.cbFri.Size = New System.Drawing.Size(63, 24)
        Me.cbFri.TabIndex = 611
        Me.cbFri.Text = "Fri"
        '
        'cbThu
        '
        Me.cbThu.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbThu.Location = New System.Drawing.Point(298, 22)
        Me.cbThu.Name = "cbThu"
        Me.cbThu.Size = New System.Drawing.Size(63, 24)
        Me.cbThu.TabIndex = 610
        Me.cbThu.Text = "Thu"
        '
        'cbWed
        '
        Me.cbWed.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbWed.Location = New System.Drawing.Point(225, 22)
        Me.cbWed.Name = "cbWed"
        Me.cbWed.Size = New System.Drawing.Size(63, 24)
        Me.cbWed.TabIndex = 609
        Me.cbWed.Text = "Wed"
        '
        'cbTue
        '
        Me.cbTue.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTue.Location = New System.Drawing.Point(152, 22)
        Me.cbTue.Name = "cbTue"
        Me.cbTue.Size = New System.Drawing.Size(63, 24)
        Me.cbTue.TabIndex = 608
        Me.cbTue.Text = "Tue"
        '
        'cbMon
        '
        Me.cbMon.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMon.Location = New System.Drawing.Point(79, 22)
        Me.cbMon.Name = "cbMon"
        Me.cbMon.Size = New System.Drawing.Size(63, 24)
        Me.cbMon.TabIndex = 607
        Me.cbMon.Text = "Mon"
        '
        'cbSun
        '
        Me.cbSun.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSun.Location = New System.Drawing.Point(6, 22)
        Me.cbSun.Name = "cbSun"
        Me.cbSun.Size = New System.Drawing.Size(63, 24)
        Me.cbSun.TabIndex = 606
        Me.cbSun.Text = "Sun"
        '
        'frmSetRatYie
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 612)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetRatYie"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdSeason, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdRoomTypeConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdTierDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTierOcc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.grdRateLevelOpenClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.grpDOW.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdSeason As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cbUseRT As System.Windows.Forms.CheckBox
    Friend WithEvents cbYieldMgt As System.Windows.Forms.CheckBox
    Friend WithEvents grdRoomTypeConfig As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdTierOcc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grdTierDays As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbTotalOcc As System.Windows.Forms.CheckBox
    Friend WithEvents cbTierBySeason As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grdRateLevelOpenClose As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grpDOW As System.Windows.Forms.GroupBox
    Friend WithEvents cbSat As System.Windows.Forms.CheckBox
    Friend WithEvents cbFri As System.Windows.Forms.CheckBox
    Friend WithEvents cbThu As System.Windows.Forms.CheckBox
    Friend WithEvents cbWed As System.Windows.Forms.CheckBox
    Friend WithEvents cbTue As System.Windows.Forms.CheckBox
    Friend WithEvents cbMon As System.Windows.Forms.CheckBox
    Friend WithEvents cbSun As System.Windows.Forms.CheckBox
    Friend WithEvents txtOccupancyPercent As BelroVan.Controls.DataColumnBox
    Friend WithEvents txtDaysInAdvance As BelroVan.Controls.DataColumnBox
    Friend WithEvents lblDaysInAdvance As Label
    Friend WithEvents lblOccupancyPercent As Label
    Friend WithEvents btnTest As Button
    Friend WithEvents cboGroupOptions As ComboBox
    Friend WithEvents lblGroupOptions As Label
    Friend WithEvents cboDayOfWeek As ComboBox
    Friend WithEvents lblDayOfWeek As Label
    Friend WithEvents cbIgnoreOOO As CheckBox
End Class
