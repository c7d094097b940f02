' Builds a borderless form with three grids (seasons, room types and discount codes), picture-box
' buttons and labels, and leaves the copy button hidden and disabled. On load it translates the
' form and fills the grids in order: seasons, room types, then discounts. It takes the first
' season's and first room type's IDs as the current selection and reads that season's dates. It
' shows the copy button according to the license flag and reads the fixed-discount limits from the
' system parameters.
Imports BelroVan.Business

Partial Public Class frmSetPCRate
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetPCRate))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdSeason = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdRoomTypeConfig = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pbAssignAll = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grdDiscounts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbSetup = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pbCopy = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdSeason, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdRoomTypeConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pbAssignAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDiscounts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdSeason)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(443, 224)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SEASONS"
        '
        'grdSeason
        '
        Me.grdSeason.BackColor = System.Drawing.Color.White
        Me.grdSeason.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.grdSeason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSeason.Location = New System.Drawing.Point(8, 16)
        Me.grdSeason.Name = "grdSeason"
        Me.grdSeason.Rows.Count = 1
        Me.grdSeason.Rows.DefaultSize = 21
        Me.grdSeason.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdSeason.Size = New System.Drawing.Size(416, 192)
        Me.grdSeason.StyleInfo = resources.GetString("grdSeason.StyleInfo")
        Me.grdSeason.TabIndex = 1
        Me.grdSeason.TabStop = False
        Me.grdSeason.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdSeason.Tree.NodeImageCollapsed = CType(resources.GetObject("grdSeason.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdSeason.Tree.NodeImageExpanded = CType(resources.GetObject("grdSeason.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdRoomTypeConfig)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(441, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(479, 224)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ROOM TYPES"
        '
        'grdRoomTypeConfig
        '
        Me.grdRoomTypeConfig.BackColor = System.Drawing.Color.White
        Me.grdRoomTypeConfig.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.grdRoomTypeConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRoomTypeConfig.Location = New System.Drawing.Point(8, 16)
        Me.grdRoomTypeConfig.Name = "grdRoomTypeConfig"
        Me.grdRoomTypeConfig.Rows.Count = 1
        Me.grdRoomTypeConfig.Rows.DefaultSize = 21
        Me.grdRoomTypeConfig.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdRoomTypeConfig.Size = New System.Drawing.Size(460, 192)
        Me.grdRoomTypeConfig.StyleInfo = resources.GetString("grdRoomTypeConfig.StyleInfo")
        Me.grdRoomTypeConfig.TabIndex = 3
        Me.grdRoomTypeConfig.TabStop = False
        Me.grdRoomTypeConfig.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRoomTypeConfig.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRoomTypeConfig.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRoomTypeConfig.Tree.NodeImageExpanded = CType(resources.GetObject("grdRoomTypeConfig.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pbAssignAll)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.grdDiscounts)
        Me.GroupBox3.Controls.Add(Me.pbSetup)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 216)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(920, 328)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "DISCOUNT CODES"
        '
        'pbAssignAll
        '
        Me.pbAssignAll.Image = CType(resources.GetObject("pbAssignAll.Image"), System.Drawing.Image)
        Me.pbAssignAll.Location = New System.Drawing.Point(8, 24)
        Me.pbAssignAll.Name = "pbAssignAll"
        Me.pbAssignAll.Size = New System.Drawing.Size(92, 44)
        Me.pbAssignAll.TabIndex = 212
        Me.pbAssignAll.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(480, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(344, 32)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Weekend Rates"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(208, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(264, 32)
        Me.Label3.TabIndex = 82
        Me.Label3.Text = "Weekday Rates"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdDiscounts
        '
        Me.grdDiscounts.BackColor = System.Drawing.Color.White
        Me.grdDiscounts.ColumnInfo = "19,1,0,0,0,100,Columns:"
        Me.grdDiscounts.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdDiscounts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDiscounts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdDiscounts.Location = New System.Drawing.Point(8, 72)
        Me.grdDiscounts.Name = "grdDiscounts"
        Me.grdDiscounts.Rows.Count = 1
        Me.grdDiscounts.Rows.DefaultSize = 20
        Me.grdDiscounts.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdDiscounts.Size = New System.Drawing.Size(900, 248)
        Me.grdDiscounts.StyleInfo = resources.GetString("grdDiscounts.StyleInfo")
        Me.grdDiscounts.TabIndex = 81
        Me.grdDiscounts.TabStop = False
        Me.grdDiscounts.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdDiscounts.Tree.NodeImageCollapsed = CType(resources.GetObject("grdDiscounts.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdDiscounts.Tree.NodeImageExpanded = CType(resources.GetObject("grdDiscounts.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'pbSetup
        '
        Me.pbSetup.BackColor = System.Drawing.Color.Transparent
        Me.pbSetup.Image = CType(resources.GetObject("pbSetup.Image"), System.Drawing.Image)
        Me.pbSetup.Location = New System.Drawing.Point(112, 24)
        Me.pbSetup.Name = "pbSetup"
        Me.pbSetup.Size = New System.Drawing.Size(92, 44)
        Me.pbSetup.TabIndex = 149
        Me.pbSetup.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 552)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(896, 37)
        Me.Label2.TabIndex = 150
        Me.Label2.Text = "If rate zero - System will use code's default % and/or flat amount discount"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbCopy
        '
        Me.pbCopy.BackColor = System.Drawing.Color.Transparent
        Me.pbCopy.Enabled = False
        Me.pbCopy.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbCopy.Image = CType(resources.GetObject("pbCopy.Image"), System.Drawing.Image)
        Me.pbCopy.Location = New System.Drawing.Point(434, 592)
        Me.pbCopy.Name = "pbCopy"
        Me.pbCopy.Size = New System.Drawing.Size(76, 32)
        Me.pbCopy.TabIndex = 214
        Me.pbCopy.TabStop = False
        Me.pbCopy.Visible = False
        '
        'frmSetPCRate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(944, 640)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pbCopy)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetPCRate"
        Me.Text = "frmSetPCRate"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdSeason, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdRoomTypeConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.pbAssignAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDiscounts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSetup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private Sub frmSetPCRate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dtSys As DataTable

        Globals.Translate.TranslateForm(Me)
        m_bUpdate = False

        m_bLoading = True
        m_bInvalidRow = False
        SetupgrdSeasons()
        ' Row 0 is the header row, so a count above 1 means at least one season exists. Column 0
        ' of row 1 holds its ID, and 0 means no season.
        If grdSeason.Rows.Count > 1 Then
            m_SelectedSeasonID = CInt(grdSeason(1, 0))
        Else
            m_SelectedSeasonID = 0
        End If

        SetupgrdRoomTypeConfig()
        ' Same rule as for seasons: row 1, column 0 gives the first room type's ID, or 0 if the
        ' grid is empty.
        If grdRoomTypeConfig.Rows.Count > 1 Then
            m_SelectedRTID = CInt(grdRoomTypeConfig(1, 0))
        Else
            m_SelectedRTID = 0
        End If

        ' Both selected IDs are set above, so they already hold their values when the discounts
        ' grid is filled.
        SetupgrdDiscounts()
        m_bLoading = False

        ' The copy button is shown and enabled only when CRZalriTro2 is False.
        If Not Globals.LicenseKey.CRZalriTro2 Then
            pbCopy.Visible = True
            pbCopy.Enabled = True
        Else
            pbCopy.Visible = False
            pbCopy.Enabled = False
        End If

        If grdSeason.Rows.Count > 1 Then
            ' CDate throws if the trimmed cell text is not a valid date. With no seasons, both
            ' dates keep Date's default value.
            m_SeasonStartDate = CDate(Trim(CStr(grdSeason(1, 1))))
            m_SeasonEndDate = CDate(Trim(CStr(grdSeason(1, 2))))
        End If

        ' Only the first row is read. If the table is missing or empty, all three limits stay 0. A
        ' DBNull in any column makes CDec throw.
        dtSys = Business.Management.GetSystemParamDT
        If Not dtSys Is Nothing Then
            If dtSys.Rows.Count > 0 Then
                mdecFixedDiscountMax = CDec(dtSys.Rows(0)("FixedDiscountMax"))
                mdecFixedDiscountMin = CDec(dtSys.Rows(0)("FixedDiscountMin"))
                mdecFixedDiscountDelta = CDec(dtSys.Rows(0)("FixedDiscountDelta"))
            End If
        End If

    End Sub

End Class
