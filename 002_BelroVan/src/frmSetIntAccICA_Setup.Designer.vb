<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetIntAccICA_Setup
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

    Friend WithEvents pbInter As System.Windows.Forms.PictureBox
    Friend WithEvents pbLDAC As System.Windows.Forms.PictureBox
    Friend WithEvents pbLocalPrefix As System.Windows.Forms.PictureBox
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHAC As System.Windows.Forms.TextBox
    Friend WithEvents g1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboGT As System.Windows.Forms.ComboBox
    Friend WithEvents rbCAC1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbCAC2 As System.Windows.Forms.RadioButton
    Friend WithEvents lblGT As System.Windows.Forms.Label
    Friend WithEvents cbGTR As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetIntAccICA_Setup))
        Me.pbInter = New System.Windows.Forms.PictureBox()
        Me.pbLDAC = New System.Windows.Forms.PictureBox()
        Me.pbLocalPrefix = New System.Windows.Forms.PictureBox()
        Me.pbOK = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbCAC1 = New System.Windows.Forms.RadioButton()
        Me.rbCAC2 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHAC = New System.Windows.Forms.TextBox()
        Me.g1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblGT = New System.Windows.Forms.Label()
        Me.cboGT = New System.Windows.Forms.ComboBox()
        Me.cbGTR = New System.Windows.Forms.CheckBox()
        CType(Me.pbInter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLDAC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbLocalPrefix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbInter
        '
        Me.pbInter.BackColor = System.Drawing.Color.Transparent
        Me.pbInter.Image = CType(resources.GetObject("pbInter.Image"), System.Drawing.Image)
        Me.pbInter.Location = New System.Drawing.Point(369, 392)
        Me.pbInter.Name = "pbInter"
        Me.pbInter.Size = New System.Drawing.Size(92, 44)
        Me.pbInter.TabIndex = 157
        Me.pbInter.TabStop = False
        '
        'pbLDAC
        '
        Me.pbLDAC.BackColor = System.Drawing.Color.Transparent
        Me.pbLDAC.Image = CType(resources.GetObject("pbLDAC.Image"), System.Drawing.Image)
        Me.pbLDAC.Location = New System.Drawing.Point(269, 392)
        Me.pbLDAC.Name = "pbLDAC"
        Me.pbLDAC.Size = New System.Drawing.Size(92, 44)
        Me.pbLDAC.TabIndex = 156
        Me.pbLDAC.TabStop = False
        '
        'pbLocalPrefix
        '
        Me.pbLocalPrefix.BackColor = System.Drawing.Color.Transparent
        Me.pbLocalPrefix.Image = CType(resources.GetObject("pbLocalPrefix.Image"), System.Drawing.Image)
        Me.pbLocalPrefix.Location = New System.Drawing.Point(169, 392)
        Me.pbLocalPrefix.Name = "pbLocalPrefix"
        Me.pbLocalPrefix.Size = New System.Drawing.Size(92, 44)
        Me.pbLocalPrefix.TabIndex = 155
        Me.pbLocalPrefix.TabStop = False
        '
        'pbOK
        '
        Me.pbOK.BackColor = System.Drawing.Color.Transparent
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(501, 392)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(92, 44)
        Me.pbOK.TabIndex = 158
        Me.pbOK.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(36, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 20)
        Me.Label1.TabIndex = 159
        Me.Label1.Text = "Charge Admin Calls:"
        '
        'rbCAC1
        '
        Me.rbCAC1.Checked = True
        Me.rbCAC1.Location = New System.Drawing.Point(206, 36)
        Me.rbCAC1.Name = "rbCAC1"
        Me.rbCAC1.Size = New System.Drawing.Size(108, 20)
        Me.rbCAC1.TabIndex = 1
        Me.rbCAC1.TabStop = True
        Me.rbCAC1.Text = "Hotel Rates"
        '
        'rbCAC2
        '
        Me.rbCAC2.Location = New System.Drawing.Point(318, 36)
        Me.rbCAC2.Name = "rbCAC2"
        Me.rbCAC2.Size = New System.Drawing.Size(80, 20)
        Me.rbCAC2.TabIndex = 2
        Me.rbCAC2.Text = "At Cost"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(36, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 20)
        Me.Label2.TabIndex = 162
        Me.Label2.Text = "Home Area Code:"
        '
        'txtHAC
        '
        Me.txtHAC.Location = New System.Drawing.Point(206, 8)
        Me.txtHAC.Name = "txtHAC"
        Me.txtHAC.Size = New System.Drawing.Size(112, 23)
        Me.txtHAC.TabIndex = 0
        '
        'g1
        '
        Me.g1.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictAll
        Me.g1.ColumnInfo = "7,1,0,0,0,110,Columns:2{Style:""DataType:System.Boolean;ImageAlign:CenterCenter;""" &
    ";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.g1.Location = New System.Drawing.Point(33, 112)
        Me.g1.Name = "g1"
        Me.g1.Rows.Count = 14
        Me.g1.Rows.DefaultSize = 22
        Me.g1.Rows.Fixed = 2
        Me.g1.Size = New System.Drawing.Size(697, 256)
        Me.g1.StyleInfo = resources.GetString("g1.StyleInfo")
        Me.g1.TabIndex = 5
        '
        'lblGT
        '
        Me.lblGT.Location = New System.Drawing.Point(36, 84)
        Me.lblGT.Name = "lblGT"
        Me.lblGT.Size = New System.Drawing.Size(168, 20)
        Me.lblGT.TabIndex = 165
        Me.lblGT.Text = "Guest Type:"
        '
        'cboGT
        '
        Me.cboGT.Location = New System.Drawing.Point(206, 80)
        Me.cboGT.Name = "cboGT"
        Me.cboGT.Size = New System.Drawing.Size(132, 24)
        Me.cboGT.TabIndex = 4
        '
        'cbGTR
        '
        Me.cbGTR.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbGTR.Location = New System.Drawing.Point(36, 60)
        Me.cbGTR.Name = "cbGTR"
        Me.cbGTR.Size = New System.Drawing.Size(184, 16)
        Me.cbGTR.TabIndex = 3
        Me.cbGTR.Text = "Use Guest Type Rates:"
        '
        'frmSetIntAccICA_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(762, 456)
        Me.ControlBox = False
        Me.Controls.Add(Me.cbGTR)
        Me.Controls.Add(Me.cboGT)
        Me.Controls.Add(Me.lblGT)
        Me.Controls.Add(Me.g1)
        Me.Controls.Add(Me.txtHAC)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.rbCAC2)
        Me.Controls.Add(Me.rbCAC1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbOK)
        Me.Controls.Add(Me.pbInter)
        Me.Controls.Add(Me.pbLDAC)
        Me.Controls.Add(Me.pbLocalPrefix)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetIntAccICA_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Image Call Accounting Setup"
        CType(Me.pbInter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLDAC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbLocalPrefix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
