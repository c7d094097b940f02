<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccCLAcc_TraLogAjustVoid
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCLAcct As System.Windows.Forms.TextBox
    Friend WithEvents cboAccNum As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbTo As System.Windows.Forms.PictureBox
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pbFrom As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cal2 As System.Windows.Forms.MonthCalendar
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents grdAcc_TraLog As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccCLAcc_TraLogAjustVoid))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbTo = New System.Windows.Forms.PictureBox()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pbFrom = New System.Windows.Forms.PictureBox()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCLAcct = New System.Windows.Forms.TextBox()
        Me.cboAccNum = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.Cal2 = New System.Windows.Forms.MonthCalendar()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdAcc_TraLog = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdAcc_TraLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbTo)
        Me.GroupBox1.Controls.Add(Me.txtTo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.pbFrom)
        Me.GroupBox1.Controls.Add(Me.txtFrom)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCLAcct)
        Me.GroupBox1.Controls.Add(Me.cboAccNum)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(896, 96)
        Me.GroupBox1.TabIndex = 178
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ADJUSTMENT AND VOIDS "
        '
        'pbTo
        '
        Me.pbTo.BackgroundImage = CType(resources.GetObject("pbTo.BackgroundImage"), System.Drawing.Image)
        Me.pbTo.Image = Global.BelroVan.My.Resources.Resources.frmFroRes___btnCal1
        Me.pbTo.Location = New System.Drawing.Point(552, 36)
        Me.pbTo.Name = "pbTo"
        Me.pbTo.Size = New System.Drawing.Size(24, 24)
        Me.pbTo.TabIndex = 196
        Me.pbTo.TabStop = False
        '
        'txtTo
        '
        Me.txtTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTo.Location = New System.Drawing.Point(456, 36)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(96, 22)
        Me.txtTo.TabIndex = 195
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(424, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 24)
        Me.Label2.TabIndex = 194
        Me.Label2.Text = "TO"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbFrom
        '
        Me.pbFrom.BackgroundImage = CType(resources.GetObject("pbFrom.BackgroundImage"), System.Drawing.Image)
        Me.pbFrom.Image = Global.BelroVan.My.Resources.Resources.frmFroRes___btnCal1
        Me.pbFrom.Location = New System.Drawing.Point(392, 36)
        Me.pbFrom.Name = "pbFrom"
        Me.pbFrom.Size = New System.Drawing.Size(24, 24)
        Me.pbFrom.TabIndex = 193
        Me.pbFrom.TabStop = False
        '
        'txtFrom
        '
        Me.txtFrom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrom.Location = New System.Drawing.Point(296, 36)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(96, 22)
        Me.txtFrom.TabIndex = 192
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(248, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 24)
        Me.Label3.TabIndex = 191
        Me.Label3.Text = "FROM"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCLAcct
        '
        Me.txtCLAcct.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCLAcct.Location = New System.Drawing.Point(8, 56)
        Me.txtCLAcct.Name = "txtCLAcct"
        Me.txtCLAcct.ReadOnly = True
        Me.txtCLAcct.Size = New System.Drawing.Size(224, 21)
        Me.txtCLAcct.TabIndex = 190
        '
        'cboAccNum
        '
        Me.cboAccNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccNum.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccNum.Location = New System.Drawing.Point(96, 32)
        Me.cboAccNum.Name = "cboAccNum"
        Me.cboAccNum.Size = New System.Drawing.Size(136, 21)
        Me.cboAccNum.TabIndex = 189
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 24)
        Me.Label1.TabIndex = 188
        Me.Label1.Text = "ACCOUNT #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(784, 32)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(91, 44)
        Me.pbRefresh.TabIndex = 187
        Me.pbRefresh.TabStop = False
        '
        'Cal2
        '
        Me.Cal2.Enabled = False
        Me.Cal2.Location = New System.Drawing.Point(162, 246)
        Me.Cal2.Name = "Cal2"
        Me.Cal2.TabIndex = 181
        Me.Cal2.Visible = False
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.Location = New System.Drawing.Point(442, 214)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 180
        Me.Cal1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdAcc_TraLog)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(896, 504)
        Me.GroupBox2.TabIndex = 182
        Me.GroupBox2.TabStop = False
        '
        'grdAcc_TraLog
        '
        Me.grdAcc_TraLog.BackColor = System.Drawing.Color.White
        Me.grdAcc_TraLog.CaptionHeight = 17
        Me.grdAcc_TraLog.Images.Add(CType(resources.GetObject("grdAcc_TraLog.Images"), System.Drawing.Image))
        Me.grdAcc_TraLog.Location = New System.Drawing.Point(8, 16)
        Me.grdAcc_TraLog.Name = "grdAcc_TraLog"
        Me.grdAcc_TraLog.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdAcc_TraLog.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdAcc_TraLog.PreviewInfo.ZoomFactor = 75.0R
        Me.grdAcc_TraLog.PrintInfo.PageSettings = CType(resources.GetObject("grdAcc_TraLog.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdAcc_TraLog.PropBag = resources.GetString("grdAcc_TraLog.PropBag")
        Me.grdAcc_TraLog.RowHeight = 15
        Me.grdAcc_TraLog.Size = New System.Drawing.Size(880, 480)
        Me.grdAcc_TraLog.TabIndex = 188
        Me.grdAcc_TraLog.Text = "C1TrueDBGrid1"
        '
        'frmAccCLAcc_TraLogAjustVoid
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cal2)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccCLAcc_TraLogAjustVoid"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdAcc_TraLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
