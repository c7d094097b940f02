<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccOwn_OwnPay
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

#Region "Windows Form Designer generated code"
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnCal2 As System.Windows.Forms.Button
    Friend WithEvents btnCal1 As System.Windows.Forms.Button
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents cboCatCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboRoom As System.Windows.Forms.ComboBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents grdOwner As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnPayAll As System.Windows.Forms.PictureBox
    Friend WithEvents btnPrint As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccOwn_OwnPay))
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnCal2 = New System.Windows.Forms.Button()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.btnPrint = New System.Windows.Forms.PictureBox()
        Me.btnCal1 = New System.Windows.Forms.Button()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.cboCatCode = New System.Windows.Forms.ComboBox()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnPayAll = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.grdOwner = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPayAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(566, 98)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 181
        Me.Cal1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.btnCal2)
        Me.GroupBox2.Controls.Add(Me.pbRefresh)
        Me.GroupBox2.Controls.Add(Me.btnPrint)
        Me.GroupBox2.Controls.Add(Me.btnCal1)
        Me.GroupBox2.Controls.Add(Me.txtEndDate)
        Me.GroupBox2.Controls.Add(Me.txtStartDate)
        Me.GroupBox2.Controls.Add(Me.cboCatCode)
        Me.GroupBox2.Controls.Add(Me.cboRoom)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.btnPayAll)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(906, 96)
        Me.GroupBox2.TabIndex = 182
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "OWNERS PAYABLE"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(439, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 23)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "END DATE"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCal2
        '
        Me.btnCal2.BackColor = System.Drawing.Color.Transparent
        Me.btnCal2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal2.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal2.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.btnCal2.Location = New System.Drawing.Point(519, 65)
        Me.btnCal2.Name = "btnCal2"
        Me.btnCal2.Size = New System.Drawing.Size(24, 24)
        Me.btnCal2.TabIndex = 24
        Me.btnCal2.UseVisualStyleBackColor = False
        '
        'pbRefresh
        '
        Me.pbRefresh.BackColor = System.Drawing.Color.Transparent
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(608, 32)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(93, 46)
        Me.pbRefresh.TabIndex = 23
        Me.pbRefresh.TabStop = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(800, 32)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 46)
        Me.btnPrint.TabIndex = 22
        Me.btnPrint.TabStop = False
        '
        'btnCal1
        '
        Me.btnCal1.BackColor = System.Drawing.Color.Transparent
        Me.btnCal1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal1.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal1.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.btnCal1.Location = New System.Drawing.Point(409, 64)
        Me.btnCal1.Name = "btnCal1"
        Me.btnCal1.Size = New System.Drawing.Size(24, 24)
        Me.btnCal1.TabIndex = 8
        Me.btnCal1.UseVisualStyleBackColor = False
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(439, 65)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(80, 21)
        Me.txtEndDate.TabIndex = 6
        Me.txtEndDate.Text = "01/01/1900"
        '
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(329, 64)
        Me.txtStartDate.MaxLength = 10
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(80, 21)
        Me.txtStartDate.TabIndex = 5
        Me.txtStartDate.Text = "01/01/1900"
        '
        'cboCatCode
        '
        Me.cboCatCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCatCode.Location = New System.Drawing.Point(152, 64)
        Me.cboCatCode.Name = "cboCatCode"
        Me.cboCatCode.Size = New System.Drawing.Size(171, 21)
        Me.cboCatCode.TabIndex = 4
        '
        'cboRoom
        '
        Me.cboRoom.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRoom.Location = New System.Drawing.Point(24, 64)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(122, 21)
        Me.cboRoom.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(329, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "START DATE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(152, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(171, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "CATEGORY CODE"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(24, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ROOM #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPayAll
        '
        Me.btnPayAll.BackColor = System.Drawing.Color.Transparent
        Me.btnPayAll.Image = CType(resources.GetObject("btnPayAll.Image"), System.Drawing.Image)
        Me.btnPayAll.Location = New System.Drawing.Point(704, 32)
        Me.btnPayAll.Name = "btnPayAll"
        Me.btnPayAll.Size = New System.Drawing.Size(93, 46)
        Me.btnPayAll.TabIndex = 22
        Me.btnPayAll.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdOwner)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(904, 456)
        Me.GroupBox3.TabIndex = 183
        Me.GroupBox3.TabStop = False
        '
        'grdOwner
        '
        Me.grdOwner.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdOwner.BackColor = System.Drawing.Color.White
        Me.grdOwner.ColumnInfo = "10,0,0,0,0,100,Columns:"
        Me.grdOwner.ExtendLastCol = True
        Me.grdOwner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdOwner.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdOwner.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdOwner.Location = New System.Drawing.Point(24, 16)
        Me.grdOwner.Name = "grdOwner"
        Me.grdOwner.Rows.DefaultSize = 20
        Me.grdOwner.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdOwner.Size = New System.Drawing.Size(856, 424)
        Me.grdOwner.StyleInfo = resources.GetString("grdOwner.StyleInfo")
        Me.grdOwner.TabIndex = 2
        Me.grdOwner.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdOwner.Tree.NodeImageCollapsed = CType(resources.GetObject("grdOwner.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdOwner.Tree.NodeImageExpanded = CType(resources.GetObject("grdOwner.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'frmAccOwn_OwnPay
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAccOwn_OwnPay"
        Me.Text = "frmAccOwn_OwnPay"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPayAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdOwner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
