<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccCLAcc_Pay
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccCLAcc_Pay))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtAccountInfo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pbPost = New System.Windows.Forms.Button()
        Me.cboAccNum = New System.Windows.Forms.ComboBox()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.cboPayment = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdAcc_Pay_Pay = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.grdAcc_Pay_Inv = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdAcc_Pay_Pay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdAcc_Pay_Inv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtAccountInfo)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.pbPost)
        Me.GroupBox1.Controls.Add(Me.cboAccNum)
        Me.GroupBox1.Controls.Add(Me.txtAmount)
        Me.GroupBox1.Controls.Add(Me.txtCompany)
        Me.GroupBox1.Controls.Add(Me.cboPayment)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(848, 88)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtAccountInfo
        '
        Me.txtAccountInfo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountInfo.Location = New System.Drawing.Point(504, 45)
        Me.txtAccountInfo.Name = "txtAccountInfo"
        Me.txtAccountInfo.Size = New System.Drawing.Size(136, 21)
        Me.txtAccountInfo.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(504, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 19)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "ACCOUNT INFO"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbPost
        '
        Me.pbPost.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbPost.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbPost.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.pbPost.Image = CType(resources.GetObject("pbPost.Image"), System.Drawing.Image)
        Me.pbPost.Location = New System.Drawing.Point(646, 24)
        Me.pbPost.Name = "pbPost"
        Me.pbPost.Size = New System.Drawing.Size(93, 46)
        Me.pbPost.TabIndex = 6
        Me.pbPost.UseVisualStyleBackColor = False
        '
        'cboAccNum
        '
        Me.cboAccNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccNum.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccNum.Location = New System.Drawing.Point(88, 21)
        Me.cboAccNum.Name = "cboAccNum"
        Me.cboAccNum.Size = New System.Drawing.Size(152, 21)
        Me.cboAccNum.TabIndex = 1
        '
        'txtAmount
        '
        Me.txtAmount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.Location = New System.Drawing.Point(320, 45)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(176, 21)
        Me.txtAmount.TabIndex = 4
        '
        'txtCompany
        '
        Me.txtCompany.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompany.Location = New System.Drawing.Point(8, 45)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.ReadOnly = True
        Me.txtCompany.Size = New System.Drawing.Size(232, 21)
        Me.txtCompany.TabIndex = 0
        '
        'cboPayment
        '
        Me.cboPayment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayment.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPayment.Location = New System.Drawing.Point(320, 21)
        Me.cboPayment.Name = "cboPayment"
        Me.cboPayment.Size = New System.Drawing.Size(176, 21)
        Me.cboPayment.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(251, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 19)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "AMOUNT"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(251, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 19)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "PAYMENT"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ACCOUNT #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(746, 24)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 46)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdAcc_Pay_Pay)
        Me.GroupBox2.Location = New System.Drawing.Point(64, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(792, 208)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "PAYMENTS"
        '
        'grdAcc_Pay_Pay
        '
        Me.grdAcc_Pay_Pay.BackColor = System.Drawing.Color.White
        Me.grdAcc_Pay_Pay.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:79;}" & vbTab & "1{Width:79;}" & vbTab & "2{Width:77;}" & vbTab & "3{Width:78;}" & vbTab & "4{Width:72;}" & vbTab & "5{Width:76;}" & vbTab & "6{Width:77;}" & vbTab & "7{Width:76;}" & vbTab & "8{Width:73;}" & vbTab & "9{Width:77;}" & vbTab
        Me.grdAcc_Pay_Pay.ExtendLastCol = True
        Me.grdAcc_Pay_Pay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAcc_Pay_Pay.Location = New System.Drawing.Point(12, 24)
        Me.grdAcc_Pay_Pay.Name = "grdAcc_Pay_Pay"
        Me.grdAcc_Pay_Pay.Rows.Count = 1
        Me.grdAcc_Pay_Pay.Rows.DefaultSize = 21
        Me.grdAcc_Pay_Pay.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdAcc_Pay_Pay.Size = New System.Drawing.Size(768, 168)
        Me.grdAcc_Pay_Pay.StyleInfo = resources.GetString("grdAcc_Pay_Pay.StyleInfo")
        Me.grdAcc_Pay_Pay.TabIndex = 8
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdAcc_Pay_Inv)
        Me.GroupBox3.Location = New System.Drawing.Point(64, 320)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(792, 264)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "INVOICES"
        '
        'grdAcc_Pay_Inv
        '
        Me.grdAcc_Pay_Inv.BackColor = System.Drawing.Color.White
        Me.grdAcc_Pay_Inv.ColumnInfo = "9,0,0,0,0,105,Columns:0{Width:98;}" & vbTab & "1{Width:100;}" & vbTab & "2{Width:98;}" & vbTab & "3{Width:92;}" & vbTab & "4{Width:75;}" & vbTab & "5{Width:84;}" & vbTab & "6{Width:74;}" & vbTab & "7{Width:74;}" & vbTab & "8{Width:68;}" & vbTab
        Me.grdAcc_Pay_Inv.ExtendLastCol = True
        Me.grdAcc_Pay_Inv.Location = New System.Drawing.Point(12, 24)
        Me.grdAcc_Pay_Inv.Name = "grdAcc_Pay_Inv"
        Me.grdAcc_Pay_Inv.Rows.Count = 1
        Me.grdAcc_Pay_Inv.Rows.DefaultSize = 21
        Me.grdAcc_Pay_Inv.Size = New System.Drawing.Size(768, 224)
        Me.grdAcc_Pay_Inv.StyleInfo = resources.GetString("grdAcc_Pay_Inv.StyleInfo")
        Me.grdAcc_Pay_Inv.TabIndex = 10
        '
        'frmAccCLAcc_Pay
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccCLAcc_Pay"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdAcc_Pay_Pay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdAcc_Pay_Inv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents cboPayment As System.Windows.Forms.ComboBox
    Friend WithEvents grdAcc_Pay_Inv As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdAcc_Pay_Pay As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnCancel As System.Windows.Forms.PictureBox
    Friend WithEvents cboAccNum As System.Windows.Forms.ComboBox
    Friend WithEvents txtAccountInfo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pbPost As System.Windows.Forms.Button
End Class
