<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHSKP_RooAss
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grpRooAssMaiIns As System.Windows.Forms.GroupBox
    Friend WithEvents txtToAssign As System.Windows.Forms.TextBox
    Friend WithEvents grdMaids As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdDirtyRooms As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnUnAssign As System.Windows.Forms.PictureBox
    Friend WithEvents btnAutAssign As System.Windows.Forms.PictureBox
    Friend WithEvents txtTotRms As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHSKP_RooAss))
        Me.grpRooAssMaiIns = New System.Windows.Forms.GroupBox()
        Me.btnRefresh = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTotRms = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtToAssign = New System.Windows.Forms.TextBox()
        Me.btnUnAssign = New System.Windows.Forms.PictureBox()
        Me.btnAutAssign = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.grdMaids = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.grdDirtyRooms = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.grpRooAssMaiIns.SuspendLayout()
        CType(Me.btnRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnUnAssign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAutAssign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdMaids, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdDirtyRooms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpRooAssMaiIns
        '
        Me.grpRooAssMaiIns.Controls.Add(Me.btnRefresh)
        Me.grpRooAssMaiIns.Controls.Add(Me.Label1)
        Me.grpRooAssMaiIns.Controls.Add(Me.txtTotRms)
        Me.grpRooAssMaiIns.Controls.Add(Me.Label2)
        Me.grpRooAssMaiIns.Controls.Add(Me.txtToAssign)
        Me.grpRooAssMaiIns.Controls.Add(Me.btnUnAssign)
        Me.grpRooAssMaiIns.Controls.Add(Me.btnAutAssign)
        Me.grpRooAssMaiIns.Controls.Add(Me.GroupBox3)
        Me.grpRooAssMaiIns.Controls.Add(Me.GroupBox4)
        Me.grpRooAssMaiIns.Controls.Add(Me.Label6)
        Me.grpRooAssMaiIns.Controls.Add(Me.Label5)
        Me.grpRooAssMaiIns.Controls.Add(Me.Label4)
        Me.grpRooAssMaiIns.Controls.Add(Me.Label3)
        Me.grpRooAssMaiIns.Controls.Add(Me.Label11)
        Me.grpRooAssMaiIns.Controls.Add(Me.Label12)
        Me.grpRooAssMaiIns.Controls.Add(Me.Label13)
        Me.grpRooAssMaiIns.Controls.Add(Me.Label8)
        Me.grpRooAssMaiIns.Controls.Add(Me.Label9)
        Me.grpRooAssMaiIns.Controls.Add(Me.Label10)
        Me.grpRooAssMaiIns.Location = New System.Drawing.Point(8, 8)
        Me.grpRooAssMaiIns.Name = "grpRooAssMaiIns"
        Me.grpRooAssMaiIns.Size = New System.Drawing.Size(900, 600)
        Me.grpRooAssMaiIns.TabIndex = 9
        Me.grpRooAssMaiIns.TabStop = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(592, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(93, 46)
        Me.btnRefresh.TabIndex = 14
        Me.btnRefresh.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 24)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "TOTAL ROOMS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTotRms
        '
        Me.txtTotRms.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotRms.Location = New System.Drawing.Point(144, 16)
        Me.txtTotRms.Multiline = True
        Me.txtTotRms.Name = "txtTotRms"
        Me.txtTotRms.Size = New System.Drawing.Size(48, 24)
        Me.txtTotRms.TabIndex = 2
        Me.txtTotRms.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(232, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "LEFT TO ASSIGN"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtToAssign
        '
        Me.txtToAssign.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToAssign.Location = New System.Drawing.Point(352, 16)
        Me.txtToAssign.Multiline = True
        Me.txtToAssign.Name = "txtToAssign"
        Me.txtToAssign.Size = New System.Drawing.Size(56, 24)
        Me.txtToAssign.TabIndex = 3
        Me.txtToAssign.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnUnAssign
        '
        Me.btnUnAssign.BackColor = System.Drawing.Color.Transparent
        Me.btnUnAssign.Image = CType(resources.GetObject("btnUnAssign.Image"), System.Drawing.Image)
        Me.btnUnAssign.Location = New System.Drawing.Point(800, 8)
        Me.btnUnAssign.Name = "btnUnAssign"
        Me.btnUnAssign.Size = New System.Drawing.Size(93, 46)
        Me.btnUnAssign.TabIndex = 8
        Me.btnUnAssign.TabStop = False
        '
        'btnAutAssign
        '
        Me.btnAutAssign.BackColor = System.Drawing.Color.Transparent
        Me.btnAutAssign.Image = CType(resources.GetObject("btnAutAssign.Image"), System.Drawing.Image)
        Me.btnAutAssign.Location = New System.Drawing.Point(696, 8)
        Me.btnAutAssign.Name = "btnAutAssign"
        Me.btnAutAssign.Size = New System.Drawing.Size(93, 46)
        Me.btnAutAssign.TabIndex = 7
        Me.btnAutAssign.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdMaids)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(880, 224)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        '
        'grdMaids
        '
        Me.grdMaids.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdMaids.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdMaids.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdMaids.ColumnInfo = "10,0,0,0,0,75,Columns:"
        Me.grdMaids.Enabled = False
        Me.grdMaids.ExtendLastCol = True
        Me.grdMaids.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdMaids.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdMaids.Location = New System.Drawing.Point(16, 16)
        Me.grdMaids.Name = "grdMaids"
        Me.grdMaids.Rows.Count = 1
        Me.grdMaids.Rows.DefaultSize = 19
        Me.grdMaids.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdMaids.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdMaids.Size = New System.Drawing.Size(848, 200)
        Me.grdMaids.StyleInfo = resources.GetString("grdMaids.StyleInfo")
        Me.grdMaids.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdDirtyRooms)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 320)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(880, 248)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        '
        'grdDirtyRooms
        '
        Me.grdDirtyRooms.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdDirtyRooms.AllowEditing = False
        Me.grdDirtyRooms.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdDirtyRooms.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdDirtyRooms.ColumnInfo = "10,0,0,0,0,75,Columns:"
        Me.grdDirtyRooms.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Inset
        Me.grdDirtyRooms.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdDirtyRooms.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdDirtyRooms.Location = New System.Drawing.Point(16, 16)
        Me.grdDirtyRooms.Name = "grdDirtyRooms"
        Me.grdDirtyRooms.Rows.Count = 1
        Me.grdDirtyRooms.Rows.DefaultSize = 19
        Me.grdDirtyRooms.Rows.Fixed = 0
        Me.grdDirtyRooms.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdDirtyRooms.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdDirtyRooms.Size = New System.Drawing.Size(848, 216)
        Me.grdDirtyRooms.StyleInfo = resources.GetString("grdDirtyRooms.StyleInfo")
        Me.grdDirtyRooms.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label6.Location = New System.Drawing.Point(661, 286)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(178, 30)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "ASSIGNED THIS HOUSEKEEPER"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.Label5.Location = New System.Drawing.Point(461, 286)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(178, 30)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "ASSIGNED OTHER HOUSEKEEPER"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Azure
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Green
        Me.Label4.Location = New System.Drawing.Point(261, 286)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(178, 30)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "STAY OVER"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(61, 286)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(178, 30)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "DUE OUT"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(302, 576)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 16)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Change"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(418, 576)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 16)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Make"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(535, 576)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(141, 16)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "No Service"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(285, 576)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "C-"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(401, 576)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "M-"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(518, 576)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 16)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "N-"
        '
        'frmHSKP_RooAss
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 624)
        Me.Controls.Add(Me.grpRooAssMaiIns)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmHSKP_RooAss"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmHSKP_RooAss"
        Me.grpRooAssMaiIns.ResumeLayout(False)
        Me.grpRooAssMaiIns.PerformLayout()
        CType(Me.btnRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnUnAssign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAutAssign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdMaids, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdDirtyRooms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
