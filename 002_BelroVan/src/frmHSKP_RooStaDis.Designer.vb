<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHSKP_RooStaDis
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHSKP_RooStaDis))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnSave = New System.Windows.Forms.PictureBox()
        Me.btnCancel = New System.Windows.Forms.PictureBox()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cboRmSta_Dis = New System.Windows.Forms.ComboBox()
        Me.cboInStatus_Dis = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtClnStatus = New System.Windows.Forms.TextBox()
        Me.txtRmStatus = New System.Windows.Forms.TextBox()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grpRmHist = New System.Windows.Forms.GroupBox()
        Me.grdHSKP_ResHis = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3.SuspendLayout()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grpRmHist.SuspendLayout()
        CType(Me.grdHSKP_ResHis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnSave)
        Me.GroupBox3.Controls.Add(Me.btnCancel)
        Me.GroupBox3.Controls.Add(Me.txtComments)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.cboRoom)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(888, 208)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(288, 152)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(93, 46)
        Me.btnSave.TabIndex = 9
        Me.btnSave.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(504, 152)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 46)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.TabStop = False
        '
        'txtComments
        '
        Me.txtComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(472, 80)
        Me.txtComments.MaxLength = 118
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(392, 56)
        Me.txtComments.TabIndex = 7
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cboRmSta_Dis)
        Me.GroupBox5.Controls.Add(Me.cboInStatus_Dis)
        Me.GroupBox5.Location = New System.Drawing.Point(224, 72)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(232, 48)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        '
        'cboRmSta_Dis
        '
        Me.cboRmSta_Dis.Location = New System.Drawing.Point(128, 16)
        Me.cboRmSta_Dis.Name = "cboRmSta_Dis"
        Me.cboRmSta_Dis.Size = New System.Drawing.Size(96, 21)
        Me.cboRmSta_Dis.TabIndex = 0
        '
        'cboInStatus_Dis
        '
        Me.cboInStatus_Dis.Location = New System.Drawing.Point(8, 16)
        Me.cboInStatus_Dis.Name = "cboInStatus_Dis"
        Me.cboInStatus_Dis.Size = New System.Drawing.Size(96, 21)
        Me.cboInStatus_Dis.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtClnStatus)
        Me.GroupBox4.Controls.Add(Me.txtRmStatus)
        Me.GroupBox4.Location = New System.Drawing.Point(118, 72)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(100, 48)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        '
        'txtClnStatus
        '
        Me.txtClnStatus.Enabled = False
        Me.txtClnStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClnStatus.Location = New System.Drawing.Point(14, 12)
        Me.txtClnStatus.Multiline = True
        Me.txtClnStatus.Name = "txtClnStatus"
        Me.txtClnStatus.Size = New System.Drawing.Size(32, 28)
        Me.txtClnStatus.TabIndex = 1
        Me.txtClnStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRmStatus
        '
        Me.txtRmStatus.Enabled = False
        Me.txtRmStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRmStatus.Location = New System.Drawing.Point(54, 12)
        Me.txtRmStatus.Multiline = True
        Me.txtRmStatus.Name = "txtRmStatus"
        Me.txtRmStatus.Size = New System.Drawing.Size(32, 28)
        Me.txtRmStatus.TabIndex = 0
        Me.txtRmStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboRoom
        '
        Me.cboRoom.Location = New System.Drawing.Point(24, 88)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(88, 21)
        Me.cboRoom.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(472, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(392, 40)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "COMMENTS"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(224, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(232, 40)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "HSKP STATUS"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(118, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 40)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "FD STATUS"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(24, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 40)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "ROOM #"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpRmHist
        '
        Me.grpRmHist.Controls.Add(Me.grdHSKP_ResHis)
        Me.grpRmHist.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRmHist.Location = New System.Drawing.Point(8, 232)
        Me.grpRmHist.Name = "grpRmHist"
        Me.grpRmHist.Size = New System.Drawing.Size(888, 344)
        Me.grpRmHist.TabIndex = 2
        Me.grpRmHist.TabStop = False
        Me.grpRmHist.Text = "RESERVATION HISTORY"
        '
        'grdHSKP_ResHis
        '
        Me.grdHSKP_ResHis.BackColor = System.Drawing.Color.White
        Me.grdHSKP_ResHis.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.grdHSKP_ResHis.Location = New System.Drawing.Point(24, 24)
        Me.grdHSKP_ResHis.Name = "grdHSKP_ResHis"
        Me.grdHSKP_ResHis.Rows.DefaultSize = 21
        Me.grdHSKP_ResHis.Size = New System.Drawing.Size(848, 288)
        Me.grdHSKP_ResHis.StyleInfo = resources.GetString("grdHSKP_ResHis.StyleInfo")
        Me.grdHSKP_ResHis.TabIndex = 0
        Me.grdHSKP_ResHis.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdHSKP_ResHis.Tree.NodeImageCollapsed = CType(resources.GetObject("grdHSKP_ResHis.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdHSKP_ResHis.Tree.NodeImageExpanded = CType(resources.GetObject("grdHSKP_ResHis.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.grpRmHist)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 595)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'frmHSKP_RooStaDis
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmHSKP_RooStaDis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmHSKP_RooStaDis"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.grpRmHist.ResumeLayout(False)
        CType(Me.grdHSKP_ResHis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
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


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboRoom As System.Windows.Forms.ComboBox
    Friend WithEvents grdHSKP_ResHis As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtClnStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtRmStatus As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.PictureBox
    Friend WithEvents grpRmHist As System.Windows.Forms.GroupBox
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents cboRmSta_Dis As System.Windows.Forms.ComboBox
    Friend WithEvents cboInStatus_Dis As System.Windows.Forms.ComboBox
#End Region

End Class
