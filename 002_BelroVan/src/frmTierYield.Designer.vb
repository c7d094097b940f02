<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTierYield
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTierYield))
        Me.grdRoomAva = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboNumAdults = New System.Windows.Forms.ComboBox()
        Me.LblNumAdults = New System.Windows.Forms.Label()
        Me.btnCal1 = New System.Windows.Forms.Button()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.pbArrowLL = New System.Windows.Forms.PictureBox()
        Me.pbArrowRR = New System.Windows.Forms.PictureBox()
        Me.pbArrowL = New System.Windows.Forms.PictureBox()
        Me.pbArrowR = New System.Windows.Forms.PictureBox()
        Me.txtSDDate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdAdditional = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.pbApplyRange = New System.Windows.Forms.Button()
        CType(Me.grdRoomAva, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbArrowLL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowRR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAdditional, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdRoomAva
        '
        Me.grdRoomAva.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRoomAva.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdRoomAva.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdRoomAva.BackColor = System.Drawing.Color.White
        Me.grdRoomAva.ColumnInfo = "10,0,0,0,0,110,Columns:"
        Me.grdRoomAva.ExtendLastCol = True
        Me.grdRoomAva.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRoomAva.ForeColor = System.Drawing.Color.FromArgb(55, 87, 119)
        Me.grdRoomAva.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRoomAva.Location = New System.Drawing.Point(8, 64)
        Me.grdRoomAva.Name = "grdRoomAva"
        Me.grdRoomAva.Rows.DefaultSize = 22
        Me.grdRoomAva.Rows.Fixed = 2
        Me.grdRoomAva.ShowCursor = True
        Me.grdRoomAva.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.grdRoomAva.Size = New System.Drawing.Size(888, 352)
        Me.grdRoomAva.StyleInfo = resources.GetString("grdRoomAva.StyleInfo")
        Me.grdRoomAva.TabIndex = 34
        Me.grdRoomAva.Tree.LineColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.grdRoomAva.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRoomAva.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRoomAva.Tree.NodeImageExpanded = CType(resources.GetObject("grdRoomAva.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboNumAdults)
        Me.GroupBox1.Controls.Add(Me.LblNumAdults)
        Me.GroupBox1.Controls.Add(Me.btnCal1)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Controls.Add(Me.pbArrowLL)
        Me.GroupBox1.Controls.Add(Me.pbArrowRR)
        Me.GroupBox1.Controls.Add(Me.pbArrowL)
        Me.GroupBox1.Controls.Add(Me.pbArrowR)
        Me.GroupBox1.Controls.Add(Me.txtSDDate)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.grdRoomAva)
        Me.GroupBox1.Controls.Add(Me.grdAdditional)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(55, 87, 119)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 520)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "MANUAL YIELD"
        '
        'cboNumAdults
        '
        Me.cboNumAdults.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboNumAdults.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.cboNumAdults.Location = New System.Drawing.Point(472, 32)
        Me.cboNumAdults.Name = "cboNumAdults"
        Me.cboNumAdults.Size = New System.Drawing.Size(40, 21)
        Me.cboNumAdults.TabIndex = 185
        '
        'LblNumAdults
        '
        Me.LblNumAdults.BackColor = System.Drawing.Color.Transparent
        Me.LblNumAdults.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblNumAdults.ForeColor = System.Drawing.Color.FromArgb(55, 87, 119)
        Me.LblNumAdults.Location = New System.Drawing.Point(360, 32)
        Me.LblNumAdults.Name = "LblNumAdults"
        Me.LblNumAdults.Size = New System.Drawing.Size(115, 21)
        Me.LblNumAdults.TabIndex = 184
        Me.LblNumAdults.Text = "# Of Adults"
        Me.LblNumAdults.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCal1
        '
        Me.btnCal1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal1.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal1.Image = My.Resources.frmFroRes___btnCal1
        Me.btnCal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal1.Location = New System.Drawing.Point(248, 32)
        Me.btnCal1.Name = "btnCal1"
        Me.btnCal1.Size = New System.Drawing.Size(29, 21)
        Me.btnCal1.TabIndex = 93
        Me.btnCal1.TabStop = False
        Me.btnCal1.Text = "..."
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(248, 48)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 92
        Me.Cal1.Visible = False
        '
        'pbArrowLL
        '
        Me.pbArrowLL.Image = CType(resources.GetObject("pbArrowLL.Image"), System.Drawing.Image)
        Me.pbArrowLL.Location = New System.Drawing.Point(671, 24)
        Me.pbArrowLL.Name = "pbArrowLL"
        Me.pbArrowLL.Size = New System.Drawing.Size(67, 32)
        Me.pbArrowLL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbArrowLL.TabIndex = 82
        Me.pbArrowLL.TabStop = False
        '
        'pbArrowRR
        '
        Me.pbArrowRR.Image = CType(resources.GetObject("pbArrowRR.Image"), System.Drawing.Image)
        Me.pbArrowRR.Location = New System.Drawing.Point(815, 24)
        Me.pbArrowRR.Name = "pbArrowRR"
        Me.pbArrowRR.Size = New System.Drawing.Size(67, 32)
        Me.pbArrowRR.TabIndex = 81
        Me.pbArrowRR.TabStop = False
        '
        'pbArrowL
        '
        Me.pbArrowL.Image = CType(resources.GetObject("pbArrowL.Image"), System.Drawing.Image)
        Me.pbArrowL.Location = New System.Drawing.Point(739, 24)
        Me.pbArrowL.Name = "pbArrowL"
        Me.pbArrowL.Size = New System.Drawing.Size(37, 30)
        Me.pbArrowL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbArrowL.TabIndex = 80
        Me.pbArrowL.TabStop = False
        '
        'pbArrowR
        '
        Me.pbArrowR.Image = CType(resources.GetObject("pbArrowR.Image"), System.Drawing.Image)
        Me.pbArrowR.Location = New System.Drawing.Point(778, 24)
        Me.pbArrowR.Name = "pbArrowR"
        Me.pbArrowR.Size = New System.Drawing.Size(37, 30)
        Me.pbArrowR.TabIndex = 79
        Me.pbArrowR.TabStop = False
        '
        'txtSDDate
        '
        Me.txtSDDate.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSDDate.Location = New System.Drawing.Point(144, 31)
        Me.txtSDDate.Name = "txtSDDate"
        Me.txtSDDate.Size = New System.Drawing.Size(96, 23)
        Me.txtSDDate.TabIndex = 70
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(55, 87, 119)
        Me.Label1.Location = New System.Drawing.Point(24, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 24)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "As Of"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdAdditional
        '
        Me.grdAdditional.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdAdditional.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdAdditional.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdAdditional.BackColor = System.Drawing.Color.White
        Me.grdAdditional.ColumnInfo = "10,0,0,0,0,110,Columns:"
        Me.grdAdditional.ExtendLastCol = True
        Me.grdAdditional.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAdditional.ForeColor = System.Drawing.Color.FromArgb(55, 87, 119)
        Me.grdAdditional.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdAdditional.Location = New System.Drawing.Point(8, 432)
        Me.grdAdditional.Name = "grdAdditional"
        Me.grdAdditional.Rows.DefaultSize = 22
        Me.grdAdditional.Rows.Fixed = 0
        Me.grdAdditional.ShowCursor = True
        Me.grdAdditional.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.grdAdditional.Size = New System.Drawing.Size(888, 80)
        Me.grdAdditional.StyleInfo = resources.GetString("grdAdditional.StyleInfo")
        Me.grdAdditional.TabIndex = 183
        Me.grdAdditional.Tree.LineColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.grdAdditional.Tree.NodeImageCollapsed = CType(resources.GetObject("grdAdditional.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdAdditional.Tree.NodeImageExpanded = CType(resources.GetObject("grdAdditional.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(413, 579)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 128
        Me.pbPrint.TabStop = False
        '
        'pbOK
        '
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(12, 579)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 45)
        Me.pbOK.TabIndex = 129
        Me.pbOK.TabStop = False
        Me.pbOK.Visible = False
        '
        'pbApplyRange
        '
        Me.pbApplyRange.ForeColor = System.Drawing.Color.FromArgb(55, 87, 119)
        Me.pbApplyRange.Image = CType(resources.GetObject("pbApplyRange.Image"), System.Drawing.Image)
        Me.pbApplyRange.Location = New System.Drawing.Point(384, 534)
        Me.pbApplyRange.Name = "pbApplyRange"
        Me.pbApplyRange.Size = New System.Drawing.Size(148, 28)
        Me.pbApplyRange.TabIndex = 182
        '
        'frmTierYield
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbApplyRange)
        Me.Controls.Add(Me.pbOK)
        Me.Controls.Add(Me.pbPrint)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.BlueViolet
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTierYield"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.grdRoomAva, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbArrowLL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowRR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAdditional, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSDDate As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdRoomAva As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbArrowLL As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrowRR As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrowL As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrowR As System.Windows.Forms.PictureBox
    Friend WithEvents btnCal1 As System.Windows.Forms.Button
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents pbApplyRange As System.Windows.Forms.Button
    Friend WithEvents grdAdditional As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents LblNumAdults As System.Windows.Forms.Label
    Friend WithEvents cboNumAdults As System.Windows.Forms.ComboBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
End Class
