<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTraAge_ComPay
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraAge_ComPay))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnRefre = New System.Windows.Forms.PictureBox()
        Me.btnRemove = New System.Windows.Forms.PictureBox()
        Me.btnPrint = New System.Windows.Forms.PictureBox()
        Me.btnPayAll = New System.Windows.Forms.PictureBox()
        Me.btnCal = New System.Windows.Forms.Button()
        Me.txtCutOffDate = New System.Windows.Forms.TextBox()
        Me.cboSource = New System.Windows.Forms.ComboBox()
        Me.cboTAType = New System.Windows.Forms.ComboBox()
        Me.cboIATA = New System.Windows.Forms.ComboBox()
        Me.lblCutOffDate = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdTravelAgent = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox1.SuspendLayout()
        CType(Me.btnRefre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRemove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPayAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdTravelAgent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnRefre)
        Me.GroupBox1.Controls.Add(Me.btnRemove)
        Me.GroupBox1.Controls.Add(Me.btnPrint)
        Me.GroupBox1.Controls.Add(Me.btnPayAll)
        Me.GroupBox1.Controls.Add(Me.btnCal)
        Me.GroupBox1.Controls.Add(Me.txtCutOffDate)
        Me.GroupBox1.Controls.Add(Me.cboSource)
        Me.GroupBox1.Controls.Add(Me.cboTAType)
        Me.GroupBox1.Controls.Add(Me.cboIATA)
        Me.GroupBox1.Controls.Add(Me.lblCutOffDate)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(906, 96)
        Me.GroupBox1.TabIndex = 179
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "COMMISSIONS PAYABLE"
        '
        'btnRefre
        '
        Me.btnRefre.BackColor = System.Drawing.Color.Transparent
        Me.btnRefre.Image = CType(resources.GetObject("btnRefre.Image"), System.Drawing.Image)
        Me.btnRefre.Location = New System.Drawing.Point(520, 32)
        Me.btnRefre.Name = "btnRefre"
        Me.btnRefre.Size = New System.Drawing.Size(93, 46)
        Me.btnRefre.TabIndex = 26
        Me.btnRefre.TabStop = False
        '
        'btnRemove
        '
        Me.btnRemove.BackColor = System.Drawing.Color.Transparent
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.Location = New System.Drawing.Point(616, 32)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(93, 46)
        Me.btnRemove.TabIndex = 27
        Me.btnRemove.TabStop = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(808, 32)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 46)
        Me.btnPrint.TabIndex = 25
        Me.btnPrint.TabStop = False
        '
        'btnPayAll
        '
        Me.btnPayAll.BackColor = System.Drawing.Color.Transparent
        Me.btnPayAll.Image = CType(resources.GetObject("btnPayAll.Image"), System.Drawing.Image)
        Me.btnPayAll.Location = New System.Drawing.Point(712, 32)
        Me.btnPayAll.Name = "btnPayAll"
        Me.btnPayAll.Size = New System.Drawing.Size(93, 46)
        Me.btnPayAll.TabIndex = 24
        Me.btnPayAll.TabStop = False
        '
        'btnCal
        '
        Me.btnCal.BackColor = System.Drawing.Color.Transparent
        Me.btnCal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal.Image = My.Resources.frmFroRes___btnCal1
        Me.btnCal.Location = New System.Drawing.Point(488, 62)
        Me.btnCal.Name = "btnCal"
        Me.btnCal.Size = New System.Drawing.Size(25, 24)
        Me.btnCal.TabIndex = 14
        Me.btnCal.Text = "CAL"
        Me.btnCal.UseVisualStyleBackColor = False
        '
        'txtCutOffDate
        '
        Me.txtCutOffDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCutOffDate.Location = New System.Drawing.Point(384, 64)
        Me.txtCutOffDate.Name = "txtCutOffDate"
        Me.txtCutOffDate.Size = New System.Drawing.Size(104, 21)
        Me.txtCutOffDate.TabIndex = 8
        '
        'cboSource
        '
        Me.cboSource.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSource.Location = New System.Drawing.Point(256, 64)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(120, 21)
        Me.cboSource.TabIndex = 7
        '
        'cboTAType
        '
        Me.cboTAType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTAType.Location = New System.Drawing.Point(146, 64)
        Me.cboTAType.Name = "cboTAType"
        Me.cboTAType.Size = New System.Drawing.Size(104, 21)
        Me.cboTAType.TabIndex = 6
        '
        'cboIATA
        '
        Me.cboIATA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIATA.Location = New System.Drawing.Point(24, 64)
        Me.cboIATA.Name = "cboIATA"
        Me.cboIATA.Size = New System.Drawing.Size(116, 21)
        Me.cboIATA.TabIndex = 5
        '
        'lblCutOffDate
        '
        Me.lblCutOffDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCutOffDate.Location = New System.Drawing.Point(384, 33)
        Me.lblCutOffDate.Name = "lblCutOffDate"
        Me.lblCutOffDate.Size = New System.Drawing.Size(129, 23)
        Me.lblCutOffDate.TabIndex = 3
        Me.lblCutOffDate.Text = "CUT OFF DATE"
        Me.lblCutOffDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(256, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "SOURCE CODE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(146, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "T/A TYPE"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(24, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "IATA #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdTravelAgent)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(906, 456)
        Me.GroupBox2.TabIndex = 180
        Me.GroupBox2.TabStop = False
        '
        'grdTravelAgent
        '
        Me.grdTravelAgent.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdTravelAgent.BackColor = System.Drawing.Color.White
        Me.grdTravelAgent.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdTravelAgent.ExtendLastCol = True
        Me.grdTravelAgent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTravelAgent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdTravelAgent.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdTravelAgent.Location = New System.Drawing.Point(24, 16)
        Me.grdTravelAgent.Name = "grdTravelAgent"
        Me.grdTravelAgent.Rows.DefaultSize = 21
        Me.grdTravelAgent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdTravelAgent.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdTravelAgent.Size = New System.Drawing.Size(856, 424)
        Me.grdTravelAgent.StyleInfo = resources.GetString("grdTravelAgent.StyleInfo")
        Me.grdTravelAgent.TabIndex = 1
        Me.grdTravelAgent.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdTravelAgent.Tree.NodeImageCollapsed = CType(resources.GetObject("grdTravelAgent.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdTravelAgent.Tree.NodeImageExpanded = CType(resources.GetObject("grdTravelAgent.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(392, 96)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 61
        Me.Cal1.Visible = False
        '
        'frmTraAge_ComPay
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTraAge_ComPay"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.btnRefre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRemove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPayAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdTravelAgent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Friend WithEvents cboTAType As System.Windows.Forms.ComboBox
    Friend WithEvents cboIATA As System.Windows.Forms.ComboBox
    Friend WithEvents btnCal As System.Windows.Forms.Button
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents txtCutOffDate As System.Windows.Forms.TextBox
    Friend WithEvents grdTravelAgent As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnRefre As System.Windows.Forms.PictureBox
    Friend WithEvents btnPrint As System.Windows.Forms.PictureBox
    Friend WithEvents btnPayAll As System.Windows.Forms.PictureBox
    Friend WithEvents lblCutOffDate As System.Windows.Forms.Label
    Friend WithEvents btnRemove As System.Windows.Forms.PictureBox
End Class
