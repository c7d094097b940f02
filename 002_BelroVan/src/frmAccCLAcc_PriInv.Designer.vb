<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccCLAcc_PriInv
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents fgrdAcc_PriInv As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents cboAccount As System.Windows.Forms.ComboBox
    Friend WithEvents btnSelAll As System.Windows.Forms.PictureBox
    Friend WithEvents btnCal1 As System.Windows.Forms.Button
    Friend WithEvents Cal As System.Windows.Forms.MonthCalendar
    Friend WithEvents btnCal2 As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.PictureBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents chkIncGuestFolio As CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccCLAcc_PriInv))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkIncGuestFolio = New CheckBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnCal2 = New System.Windows.Forms.Button()
        Me.btnCal1 = New System.Windows.Forms.Button()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.cboAccount = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.PictureBox()
        Me.btnSelAll = New System.Windows.Forms.PictureBox()
        Me.fgrdAcc_PriInv = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cal = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox1.SuspendLayout()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSelAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgrdAcc_PriInv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkIncGuestFolio)
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.btnCal2)
        Me.GroupBox1.Controls.Add(Me.btnCal1)
        Me.GroupBox1.Controls.Add(Me.txtEndDate)
        Me.GroupBox1.Controls.Add(Me.txtStartDate)
        Me.GroupBox1.Controls.Add(Me.txtCompany)
        Me.GroupBox1.Controls.Add(Me.cboAccount)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnPrint)
        Me.GroupBox1.Controls.Add(Me.btnSelAll)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(906, 94)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PRINT INVOICES"
        '
        'chkIncGuestFolio
        '
        Me.chkIncGuestFolio.Location = New System.Drawing.Point(618, 24)
        Me.chkIncGuestFolio.Name = "chkIncGuestFolio"
        Me.chkIncGuestFolio.Size = New System.Drawing.Size(264, 16)
        Me.chkIncGuestFolio.TabIndex = 103
        Me.chkIncGuestFolio.Text = "Include Guest Folio"
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(616, 39)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(93, 46)
        Me.btnRefresh.TabIndex = 18
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnCal2
        '
        Me.btnCal2.BackColor = System.Drawing.Color.Transparent
        Me.btnCal2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal2.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal2.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.btnCal2.Location = New System.Drawing.Point(560, 53)
        Me.btnCal2.Name = "btnCal2"
        Me.btnCal2.Size = New System.Drawing.Size(24, 24)
        Me.btnCal2.TabIndex = 5
        Me.btnCal2.Text = "CAL"
        Me.btnCal2.UseVisualStyleBackColor = False
        '
        'btnCal1
        '
        Me.btnCal1.BackColor = System.Drawing.Color.Transparent
        Me.btnCal1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal1.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal1.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.btnCal1.Location = New System.Drawing.Point(400, 53)
        Me.btnCal1.Name = "btnCal1"
        Me.btnCal1.Size = New System.Drawing.Size(24, 24)
        Me.btnCal1.TabIndex = 5
        Me.btnCal1.Text = "CAL"
        Me.btnCal1.UseVisualStyleBackColor = False
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(448, 56)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(112, 21)
        Me.txtEndDate.TabIndex = 9
        Me.txtEndDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(288, 56)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(112, 21)
        Me.txtStartDate.TabIndex = 6
        Me.txtStartDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(16, 56)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.ReadOnly = True
        Me.txtCompany.Size = New System.Drawing.Size(256, 22)
        Me.txtCompany.TabIndex = 4
        '
        'cboAccount
        '
        Me.cboAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccount.Location = New System.Drawing.Point(112, 24)
        Me.cboAccount.Name = "cboAccount"
        Me.cboAccount.Size = New System.Drawing.Size(160, 22)
        Me.cboAccount.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(448, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 28)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "END DATE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(288, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 28)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "START DATE"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(16, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ACCOUNT #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(712, 40)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 46)
        Me.btnPrint.TabIndex = 17
        Me.btnPrint.TabStop = False
        '
        'btnSelAll
        '
        Me.btnSelAll.BackColor = System.Drawing.Color.Transparent
        Me.btnSelAll.Image = CType(resources.GetObject("btnSelAll.Image"), System.Drawing.Image)
        Me.btnSelAll.Location = New System.Drawing.Point(808, 40)
        Me.btnSelAll.Name = "btnSelAll"
        Me.btnSelAll.Size = New System.Drawing.Size(93, 46)
        Me.btnSelAll.TabIndex = 17
        Me.btnSelAll.TabStop = False
        '
        'fgrdAcc_PriInv
        '
        Me.fgrdAcc_PriInv.BackColor = System.Drawing.Color.White
        Me.fgrdAcc_PriInv.ColumnInfo = "11,1,0,0,0,105,Columns:10{Style:""ImageAlign:CenterCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgrdAcc_PriInv.Location = New System.Drawing.Point(37, 120)
        Me.fgrdAcc_PriInv.Name = "fgrdAcc_PriInv"
        Me.fgrdAcc_PriInv.Rows.Count = 1
        Me.fgrdAcc_PriInv.Rows.DefaultSize = 21
        Me.fgrdAcc_PriInv.Size = New System.Drawing.Size(851, 465)
        Me.fgrdAcc_PriInv.StyleInfo = resources.GetString("fgrdAcc_PriInv.StyleInfo")
        Me.fgrdAcc_PriInv.TabIndex = 7
        Me.fgrdAcc_PriInv.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.fgrdAcc_PriInv.Tree.NodeImageCollapsed = CType(resources.GetObject("fgrdAcc_PriInv.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.fgrdAcc_PriInv.Tree.NodeImageExpanded = CType(resources.GetObject("fgrdAcc_PriInv.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'Cal
        '
        Me.Cal.Location = New System.Drawing.Point(72, 72)
        Me.Cal.Name = "Cal"
        Me.Cal.TabIndex = 8
        Me.Cal.Visible = False
        '
        'frmAccCLAcc_PriInv
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cal)
        Me.Controls.Add(Me.fgrdAcc_PriInv)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccCLAcc_PriInv"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSelAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgrdAcc_PriInv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
