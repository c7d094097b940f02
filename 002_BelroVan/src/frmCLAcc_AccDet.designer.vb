<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCLAcc_AccDet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCLAcc_AccDet))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnVoidAdjust = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.txtBal = New System.Windows.Forms.TextBox()
        Me.txt90 = New System.Windows.Forms.TextBox()
        Me.txt60 = New System.Windows.Forms.TextBox()
        Me.txt30 = New System.Windows.Forms.TextBox()
        Me.txtCur = New System.Windows.Forms.TextBox()
        Me.txtCLAcct = New System.Windows.Forms.TextBox()
        Me.cboAccNum = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdAcc_AccDet_Inv = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grdAging = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.grdAcc_AccDet_InvDet = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.grdAcc_AccDet_InvPay = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdAcc_AccDet_Inv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAging, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdAcc_AccDet_InvDet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdAcc_AccDet_InvPay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnVoidAdjust)
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.txtBal)
        Me.GroupBox1.Controls.Add(Me.txt90)
        Me.GroupBox1.Controls.Add(Me.txt60)
        Me.GroupBox1.Controls.Add(Me.txt30)
        Me.GroupBox1.Controls.Add(Me.txtCur)
        Me.GroupBox1.Controls.Add(Me.txtCLAcct)
        Me.GroupBox1.Controls.Add(Me.cboAccNum)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(907, 104)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'btnVoidAdjust
        '
        Me.btnVoidAdjust.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.btnVoidAdjust.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVoidAdjust.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.btnVoidAdjust.Image = CType(resources.GetObject("btnVoidAdjust.Image"), System.Drawing.Image)
        Me.btnVoidAdjust.Location = New System.Drawing.Point(800, 56)
        Me.btnVoidAdjust.Name = "btnVoidAdjust"
        Me.btnVoidAdjust.Size = New System.Drawing.Size(93, 46)
        Me.btnVoidAdjust.TabIndex = 20
        Me.btnVoidAdjust.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(800, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(93, 46)
        Me.btnRefresh.TabIndex = 19
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'txtBal
        '
        Me.txtBal.BackColor = System.Drawing.Color.AliceBlue
        Me.txtBal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBal.Location = New System.Drawing.Point(681, 56)
        Me.txtBal.Name = "txtBal"
        Me.txtBal.Size = New System.Drawing.Size(112, 21)
        Me.txtBal.TabIndex = 12
        Me.txtBal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt90
        '
        Me.txt90.BackColor = System.Drawing.Color.AliceBlue
        Me.txt90.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt90.Location = New System.Drawing.Point(569, 56)
        Me.txt90.Name = "txt90"
        Me.txt90.Size = New System.Drawing.Size(112, 21)
        Me.txt90.TabIndex = 11
        Me.txt90.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt60
        '
        Me.txt60.BackColor = System.Drawing.Color.AliceBlue
        Me.txt60.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt60.Location = New System.Drawing.Point(457, 56)
        Me.txt60.Name = "txt60"
        Me.txt60.Size = New System.Drawing.Size(112, 21)
        Me.txt60.TabIndex = 10
        Me.txt60.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt30
        '
        Me.txt30.BackColor = System.Drawing.Color.AliceBlue
        Me.txt30.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt30.Location = New System.Drawing.Point(345, 56)
        Me.txt30.Name = "txt30"
        Me.txt30.Size = New System.Drawing.Size(112, 21)
        Me.txt30.TabIndex = 9
        Me.txt30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCur
        '
        Me.txtCur.BackColor = System.Drawing.Color.AliceBlue
        Me.txtCur.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCur.Location = New System.Drawing.Point(233, 56)
        Me.txtCur.Name = "txtCur"
        Me.txtCur.Size = New System.Drawing.Size(112, 21)
        Me.txtCur.TabIndex = 8
        Me.txtCur.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCLAcct
        '
        Me.txtCLAcct.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCLAcct.Location = New System.Drawing.Point(8, 56)
        Me.txtCLAcct.Name = "txtCLAcct"
        Me.txtCLAcct.ReadOnly = True
        Me.txtCLAcct.Size = New System.Drawing.Size(218, 21)
        Me.txtCLAcct.TabIndex = 7
        '
        'cboAccNum
        '
        Me.cboAccNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccNum.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccNum.Location = New System.Drawing.Point(93, 32)
        Me.cboAccNum.Name = "cboAccNum"
        Me.cboAccNum.Size = New System.Drawing.Size(134, 21)
        Me.cboAccNum.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Azure
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(681, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 23)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "BALANCE"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Azure
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(569, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 23)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "90 DAYS"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Azure
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(457, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 23)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "60 DAYS"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Azure
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(345, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "30 DAYS"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Azure
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(233, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "CURRENT"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ACCOUNT #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdAcc_AccDet_Inv)
        Me.GroupBox2.Controls.Add(Me.grdAging)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(440, 472)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "INVOICES"
        '
        'grdAcc_AccDet_Inv
        '
        Me.grdAcc_AccDet_Inv.BackColor = System.Drawing.Color.White
        Me.grdAcc_AccDet_Inv.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.grdAcc_AccDet_Inv.ExtendLastCol = True
        Me.grdAcc_AccDet_Inv.Location = New System.Drawing.Point(8, 24)
        Me.grdAcc_AccDet_Inv.Name = "grdAcc_AccDet_Inv"
        Me.grdAcc_AccDet_Inv.Rows.Count = 1
        Me.grdAcc_AccDet_Inv.Rows.DefaultSize = 21
        Me.grdAcc_AccDet_Inv.Size = New System.Drawing.Size(424, 432)
        Me.grdAcc_AccDet_Inv.StyleInfo = resources.GetString("grdAcc_AccDet_Inv.StyleInfo")
        Me.grdAcc_AccDet_Inv.TabIndex = 0
        '
        'grdAging
        '
        Me.grdAging.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.grdAging.Location = New System.Drawing.Point(264, 264)
        Me.grdAging.Name = "grdAging"
        Me.grdAging.Rows.DefaultSize = 21
        Me.grdAging.Size = New System.Drawing.Size(80, 64)
        Me.grdAging.StyleInfo = resources.GetString("grdAging.StyleInfo")
        Me.grdAging.TabIndex = 1
        Me.grdAging.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdAcc_AccDet_InvDet)
        Me.GroupBox3.Location = New System.Drawing.Point(456, 112)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(460, 272)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "INVOICE DETAIL"
        '
        'grdAcc_AccDet_InvDet
        '
        Me.grdAcc_AccDet_InvDet.BackColor = System.Drawing.Color.White
        Me.grdAcc_AccDet_InvDet.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.grdAcc_AccDet_InvDet.ExtendLastCol = True
        Me.grdAcc_AccDet_InvDet.Location = New System.Drawing.Point(8, 24)
        Me.grdAcc_AccDet_InvDet.Name = "grdAcc_AccDet_InvDet"
        Me.grdAcc_AccDet_InvDet.Rows.Count = 1
        Me.grdAcc_AccDet_InvDet.Rows.DefaultSize = 21
        Me.grdAcc_AccDet_InvDet.Size = New System.Drawing.Size(448, 240)
        Me.grdAcc_AccDet_InvDet.StyleInfo = resources.GetString("grdAcc_AccDet_InvDet.StyleInfo")
        Me.grdAcc_AccDet_InvDet.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdAcc_AccDet_InvPay)
        Me.GroupBox4.Location = New System.Drawing.Point(456, 392)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(460, 192)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "INVOICE PAYMENTS"
        '
        'grdAcc_AccDet_InvPay
        '
        Me.grdAcc_AccDet_InvPay.BackColor = System.Drawing.Color.White
        Me.grdAcc_AccDet_InvPay.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.grdAcc_AccDet_InvPay.ExtendLastCol = True
        Me.grdAcc_AccDet_InvPay.Location = New System.Drawing.Point(8, 24)
        Me.grdAcc_AccDet_InvPay.Name = "grdAcc_AccDet_InvPay"
        Me.grdAcc_AccDet_InvPay.Rows.Count = 1
        Me.grdAcc_AccDet_InvPay.Rows.DefaultSize = 21
        Me.grdAcc_AccDet_InvPay.Size = New System.Drawing.Size(448, 160)
        Me.grdAcc_AccDet_InvPay.StyleInfo = resources.GetString("grdAcc_AccDet_InvPay.StyleInfo")
        Me.grdAcc_AccDet_InvPay.TabIndex = 0
        '
        'frmCLAcc_AccDet
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCLAcc_AccDet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdAcc_AccDet_Inv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAging, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdAcc_AccDet_InvDet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdAcc_AccDet_InvPay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCLAcct As System.Windows.Forms.TextBox
    Friend WithEvents txtBal As System.Windows.Forms.TextBox
    Friend WithEvents txt90 As System.Windows.Forms.TextBox
    Friend WithEvents txt60 As System.Windows.Forms.TextBox
    Friend WithEvents txt30 As System.Windows.Forms.TextBox
    Friend WithEvents txtCur As System.Windows.Forms.TextBox
    Friend WithEvents grdAcc_AccDet_Inv As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdAcc_AccDet_InvPay As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdAcc_AccDet_InvDet As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboAccNum As System.Windows.Forms.ComboBox
    Friend WithEvents grdAging As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnVoidAdjust As System.Windows.Forms.Button
End Class
