<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccTra_Worksheet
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.PictureBox
    Friend WithEvents btnRefre As System.Windows.Forms.PictureBox
    Friend WithEvents txtFisical As System.Windows.Forms.TextBox
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Friend WithEvents cboTAType As System.Windows.Forms.ComboBox
    Friend WithEvents cboIATA As System.Windows.Forms.ComboBox
    Friend WithEvents grdTravelAgent As C1.Win.C1FlexGrid.C1FlexGrid
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccTra_Worksheet))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdTravelAgent = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnPrint = New System.Windows.Forms.PictureBox()
        Me.btnRefre = New System.Windows.Forms.PictureBox()
        Me.txtFisical = New System.Windows.Forms.TextBox()
        Me.cboSource = New System.Windows.Forms.ComboBox()
        Me.cboTAType = New System.Windows.Forms.ComboBox()
        Me.cboIATA = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdTravelAgent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRefre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdTravelAgent)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(856, 552)
        Me.GroupBox1.TabIndex = 179
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "1099 WORKSHEET"
        '
        'grdTravelAgent
        '
        Me.grdTravelAgent.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdTravelAgent.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdTravelAgent.BackColor = System.Drawing.Color.White
        Me.grdTravelAgent.ColumnInfo = "10,0,0,0,0,100,Columns:"
        Me.grdTravelAgent.ExtendLastCol = True
        Me.grdTravelAgent.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTravelAgent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdTravelAgent.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdTravelAgent.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.grdTravelAgent.Location = New System.Drawing.Point(8, 136)
        Me.grdTravelAgent.Name = "grdTravelAgent"
        Me.grdTravelAgent.Rows.DefaultSize = 20
        Me.grdTravelAgent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdTravelAgent.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdTravelAgent.Size = New System.Drawing.Size(832, 424)
        Me.grdTravelAgent.StyleInfo = resources.GetString("grdTravelAgent.StyleInfo")
        Me.grdTravelAgent.TabIndex = 9
        Me.grdTravelAgent.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdTravelAgent.Tree.NodeImageCollapsed = CType(resources.GetObject("grdTravelAgent.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdTravelAgent.Tree.NodeImageExpanded = CType(resources.GetObject("grdTravelAgent.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnPrint)
        Me.GroupBox2.Controls.Add(Me.btnRefre)
        Me.GroupBox2.Controls.Add(Me.txtFisical)
        Me.GroupBox2.Controls.Add(Me.cboSource)
        Me.GroupBox2.Controls.Add(Me.cboTAType)
        Me.GroupBox2.Controls.Add(Me.cboIATA)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 40)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(829, 88)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.Enabled = False
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(727, 24)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 46)
        Me.btnPrint.TabIndex = 22
        Me.btnPrint.TabStop = False
        Me.btnPrint.Visible = False
        '
        'btnRefre
        '
        Me.btnRefre.BackColor = System.Drawing.Color.Transparent
        Me.btnRefre.Image = CType(resources.GetObject("btnRefre.Image"), System.Drawing.Image)
        Me.btnRefre.Location = New System.Drawing.Point(615, 24)
        Me.btnRefre.Name = "btnRefre"
        Me.btnRefre.Size = New System.Drawing.Size(93, 46)
        Me.btnRefre.TabIndex = 21
        Me.btnRefre.TabStop = False
        '
        'txtFisical
        '
        Me.txtFisical.Location = New System.Drawing.Point(506, 48)
        Me.txtFisical.Name = "txtFisical"
        Me.txtFisical.Size = New System.Drawing.Size(48, 22)
        Me.txtFisical.TabIndex = 7
        '
        'cboSource
        '
        Me.cboSource.Location = New System.Drawing.Point(328, 48)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(120, 22)
        Me.cboSource.TabIndex = 6
        '
        'cboTAType
        '
        Me.cboTAType.Location = New System.Drawing.Point(188, 48)
        Me.cboTAType.Name = "cboTAType"
        Me.cboTAType.Size = New System.Drawing.Size(120, 22)
        Me.cboTAType.TabIndex = 5
        '
        'cboIATA
        '
        Me.cboIATA.Location = New System.Drawing.Point(20, 48)
        Me.cboIATA.Name = "cboIATA"
        Me.cboIATA.Size = New System.Drawing.Size(145, 22)
        Me.cboIATA.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(470, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 23)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "FISCAL YEAR"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(328, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "COMPANY CODE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(188, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "T/A TYPE"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(20, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "IATA #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmAccTra_Worksheet
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccTra_Worksheet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdTravelAgent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRefre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
