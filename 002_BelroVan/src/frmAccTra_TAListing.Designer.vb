<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccTra_TAListing
#Region "Windows Form Designer generated code "
	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccTra_TAListing))
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.grdTravelAgent = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.btnPrint = New System.Windows.Forms.PictureBox
		Me.btnRefre = New System.Windows.Forms.PictureBox
		Me.cboSortBy = New System.Windows.Forms.ComboBox
		Me.cboSource = New System.Windows.Forms.ComboBox
		Me.cboTAType = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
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
		Me.GroupBox1.Size = New System.Drawing.Size(856, 595)
		Me.GroupBox1.TabIndex = 178
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "T/A LISTING"
		'
		'grdTravelAgent
		'
		Me.grdTravelAgent.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.grdTravelAgent.AllowEditing = False
		Me.grdTravelAgent.BackColor = System.Drawing.Color.White
		Me.grdTravelAgent.ColumnInfo = "10,0,0,0,0,105,Columns:"
		Me.grdTravelAgent.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grdTravelAgent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
		Me.grdTravelAgent.Location = New System.Drawing.Point(8, 152)
		Me.grdTravelAgent.Name = "grdTravelAgent"
		Me.grdTravelAgent.Rows.DefaultSize = 21
		Me.grdTravelAgent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.grdTravelAgent.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
		Me.grdTravelAgent.Size = New System.Drawing.Size(832, 424)
		Me.grdTravelAgent.StyleInfo = resources.GetString("grdTravelAgent.StyleInfo")
		Me.grdTravelAgent.TabIndex = 7
		Me.grdTravelAgent.TabStop = False
		Me.grdTravelAgent.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.grdTravelAgent.Tree.NodeImageCollapsed = CType(resources.GetObject("grdTravelAgent.Tree.NodeImageCollapsed"), System.Drawing.Image)
		Me.grdTravelAgent.Tree.NodeImageExpanded = CType(resources.GetObject("grdTravelAgent.Tree.NodeImageExpanded"), System.Drawing.Image)
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.btnPrint)
		Me.GroupBox2.Controls.Add(Me.btnRefre)
		Me.GroupBox2.Controls.Add(Me.cboSortBy)
		Me.GroupBox2.Controls.Add(Me.cboSource)
		Me.GroupBox2.Controls.Add(Me.cboTAType)
		Me.GroupBox2.Controls.Add(Me.Label3)
		Me.GroupBox2.Controls.Add(Me.Label2)
		Me.GroupBox2.Controls.Add(Me.Label1)
		Me.GroupBox2.Location = New System.Drawing.Point(8, 32)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(832, 104)
		Me.GroupBox2.TabIndex = 0
		Me.GroupBox2.TabStop = False
		'
		'btnPrint
		'
		Me.btnPrint.BackColor = System.Drawing.Color.Transparent
		Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
		Me.btnPrint.Location = New System.Drawing.Point(714, 32)
		Me.btnPrint.Name = "btnPrint"
		Me.btnPrint.Size = New System.Drawing.Size(93, 46)
		Me.btnPrint.TabIndex = 20
		Me.btnPrint.TabStop = False
		'
		'btnRefre
		'
		Me.btnRefre.BackColor = System.Drawing.Color.Transparent
		Me.btnRefre.Image = CType(resources.GetObject("btnRefre.Image"), System.Drawing.Image)
		Me.btnRefre.Location = New System.Drawing.Point(586, 32)
		Me.btnRefre.Name = "btnRefre"
		Me.btnRefre.Size = New System.Drawing.Size(93, 46)
		Me.btnRefre.TabIndex = 19
		Me.btnRefre.TabStop = False
		'
		'cboSortBy
		'
		Me.cboSortBy.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboSortBy.Items.AddRange(New Object() {"NUMERICAL", "ALPHABETICAL"})
		Me.cboSortBy.Location = New System.Drawing.Point(379, 64)
		Me.cboSortBy.Name = "cboSortBy"
		Me.cboSortBy.Size = New System.Drawing.Size(136, 21)
		Me.cboSortBy.TabIndex = 5
		'
		'cboSource
		'
		Me.cboSource.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboSource.Location = New System.Drawing.Point(199, 64)
		Me.cboSource.Name = "cboSource"
		Me.cboSource.Size = New System.Drawing.Size(136, 21)
		Me.cboSource.TabIndex = 4
		'
		'cboTAType
		'
		Me.cboTAType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboTAType.Location = New System.Drawing.Point(19, 64)
		Me.cboTAType.Name = "cboTAType"
		Me.cboTAType.Size = New System.Drawing.Size(136, 21)
		Me.cboTAType.TabIndex = 3
		'
		'Label3
		'
		Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label3.Location = New System.Drawing.Point(379, 33)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(136, 23)
		Me.Label3.TabIndex = 2
		Me.Label3.Text = "SORTING METHOD"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label2
		'
		Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label2.Location = New System.Drawing.Point(199, 33)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(136, 23)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "COMPANY CODE"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label1
		'
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label1.Location = New System.Drawing.Point(19, 32)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(136, 24)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "T/A TYPE"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'frmAccTra_TAListing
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
		Me.Name = "frmAccTra_TAListing"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.GroupBox1.ResumeLayout(False)
		CType(Me.grdTravelAgent, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox2.ResumeLayout(False)
		CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.btnRefre, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents btnPrint As System.Windows.Forms.PictureBox
	Friend WithEvents btnRefre As System.Windows.Forms.PictureBox
	Friend WithEvents cboSortBy As System.Windows.Forms.ComboBox
	Friend WithEvents cboSource As System.Windows.Forms.ComboBox
	Friend WithEvents cboTAType As System.Windows.Forms.ComboBox
	Friend WithEvents grdTravelAgent As C1.Win.C1FlexGrid.C1FlexGrid
#End Region
End Class
