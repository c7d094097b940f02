<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccCLAcc_InvLisHis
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents cboAccount As System.Windows.Forms.ComboBox
    Friend WithEvents grdAccCLAcc_InvHis As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdAccCLAcc_InvDetHis As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdAccCLAcc_InvHis_PayApp As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnCal1 As System.Windows.Forms.Button
    Friend WithEvents btnCal2 As System.Windows.Forms.Button
    Friend WithEvents Cal As System.Windows.Forms.MonthCalendar
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccCLAcc_InvLisHis))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.btnCal1 = New System.Windows.Forms.Button()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.cboAccount = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCal2 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdAccCLAcc_InvHis = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.grdAccCLAcc_InvDetHis = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.grdAccCLAcc_InvHis_PayApp = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cal = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdAccCLAcc_InvHis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdAccCLAcc_InvDetHis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdAccCLAcc_InvHis_PayApp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Controls.Add(Me.btnCal1)
        Me.GroupBox1.Controls.Add(Me.txtEndDate)
        Me.GroupBox1.Controls.Add(Me.txtStartDate)
        Me.GroupBox1.Controls.Add(Me.txtCompany)
        Me.GroupBox1.Controls.Add(Me.cboAccount)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnCal2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(906, 88)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.BackColor = System.Drawing.Color.Transparent
        Me.pbRefresh.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbRefresh.Location = New System.Drawing.Point(783, 21)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(93, 46)
        Me.pbRefresh.TabIndex = 15
        Me.pbRefresh.TabStop = False
        '
        'btnCal1
        '
        Me.btnCal1.BackColor = System.Drawing.Color.Transparent
        Me.btnCal1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal1.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal1.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.btnCal1.Location = New System.Drawing.Point(376, 43)
        Me.btnCal1.Name = "btnCal1"
        Me.btnCal1.Size = New System.Drawing.Size(24, 24)
        Me.btnCal1.TabIndex = 13
        Me.btnCal1.UseVisualStyleBackColor = False
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(408, 45)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(104, 21)
        Me.txtEndDate.TabIndex = 9
        Me.txtEndDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(272, 45)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(104, 21)
        Me.txtStartDate.TabIndex = 6
        Me.txtStartDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCompany
        '
        Me.txtCompany.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompany.Location = New System.Drawing.Point(32, 45)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.ReadOnly = True
        Me.txtCompany.Size = New System.Drawing.Size(216, 21)
        Me.txtCompany.TabIndex = 5
        '
        'cboAccount
        '
        Me.cboAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccount.Location = New System.Drawing.Point(128, 21)
        Me.cboAccount.Name = "cboAccount"
        Me.cboAccount.Size = New System.Drawing.Size(120, 21)
        Me.cboAccount.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(408, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 21)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "END DATE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(272, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "START DATE"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(32, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ACCOUNT #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCal2
        '
        Me.btnCal2.BackColor = System.Drawing.Color.Transparent
        Me.btnCal2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal2.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal2.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.btnCal2.Location = New System.Drawing.Point(512, 40)
        Me.btnCal2.Name = "btnCal2"
        Me.btnCal2.Size = New System.Drawing.Size(24, 24)
        Me.btnCal2.TabIndex = 13
        Me.btnCal2.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdAccCLAcc_InvHis)
        Me.GroupBox2.Location = New System.Drawing.Point(40, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(344, 456)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "INVOICE HISTORY"
        '
        'grdAccCLAcc_InvHis
        '
        Me.grdAccCLAcc_InvHis.BackColor = System.Drawing.Color.White
        Me.grdAccCLAcc_InvHis.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.grdAccCLAcc_InvHis.ExtendLastCol = True
        Me.grdAccCLAcc_InvHis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAccCLAcc_InvHis.Location = New System.Drawing.Point(8, 24)
        Me.grdAccCLAcc_InvHis.Name = "grdAccCLAcc_InvHis"
        Me.grdAccCLAcc_InvHis.Rows.Count = 1
        Me.grdAccCLAcc_InvHis.Rows.DefaultSize = 21
        Me.grdAccCLAcc_InvHis.Size = New System.Drawing.Size(328, 424)
        Me.grdAccCLAcc_InvHis.StyleInfo = resources.GetString("grdAccCLAcc_InvHis.StyleInfo")
        Me.grdAccCLAcc_InvHis.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdAccCLAcc_InvDetHis)
        Me.GroupBox3.Location = New System.Drawing.Point(424, 104)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(464, 240)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "INVOICE DETAIL"
        '
        'grdAccCLAcc_InvDetHis
        '
        Me.grdAccCLAcc_InvDetHis.BackColor = System.Drawing.Color.White
        Me.grdAccCLAcc_InvDetHis.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.grdAccCLAcc_InvDetHis.ExtendLastCol = True
        Me.grdAccCLAcc_InvDetHis.Location = New System.Drawing.Point(8, 24)
        Me.grdAccCLAcc_InvDetHis.Name = "grdAccCLAcc_InvDetHis"
        Me.grdAccCLAcc_InvDetHis.Rows.Count = 1
        Me.grdAccCLAcc_InvDetHis.Rows.DefaultSize = 21
        Me.grdAccCLAcc_InvDetHis.Size = New System.Drawing.Size(448, 208)
        Me.grdAccCLAcc_InvDetHis.StyleInfo = resources.GetString("grdAccCLAcc_InvDetHis.StyleInfo")
        Me.grdAccCLAcc_InvDetHis.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdAccCLAcc_InvHis_PayApp)
        Me.GroupBox4.Location = New System.Drawing.Point(424, 352)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(464, 208)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "PAYMENTS APPLIED TO INVOICE"
        '
        'grdAccCLAcc_InvHis_PayApp
        '
        Me.grdAccCLAcc_InvHis_PayApp.BackColor = System.Drawing.Color.White
        Me.grdAccCLAcc_InvHis_PayApp.ColumnInfo = "10,1,0,0,0,105,Columns:5{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "6{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "7{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "8{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "9{Vi" &
    "sible:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdAccCLAcc_InvHis_PayApp.ExtendLastCol = True
        Me.grdAccCLAcc_InvHis_PayApp.Location = New System.Drawing.Point(8, 24)
        Me.grdAccCLAcc_InvHis_PayApp.Name = "grdAccCLAcc_InvHis_PayApp"
        Me.grdAccCLAcc_InvHis_PayApp.Rows.Count = 1
        Me.grdAccCLAcc_InvHis_PayApp.Rows.DefaultSize = 21
        Me.grdAccCLAcc_InvHis_PayApp.Size = New System.Drawing.Size(448, 176)
        Me.grdAccCLAcc_InvHis_PayApp.StyleInfo = resources.GetString("grdAccCLAcc_InvHis_PayApp.StyleInfo")
        Me.grdAccCLAcc_InvHis_PayApp.TabIndex = 0
        '
        'Cal
        '
        Me.Cal.Location = New System.Drawing.Point(180, 100)
        Me.Cal.Name = "Cal"
        Me.Cal.TabIndex = 1
        Me.Cal.Visible = False
        '
        'frmAccCLAcc_InvLisHis
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cal)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccCLAcc_InvLisHis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdAccCLAcc_InvHis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdAccCLAcc_InvDetHis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdAccCLAcc_InvHis_PayApp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
