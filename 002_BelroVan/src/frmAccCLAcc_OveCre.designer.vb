<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccCLAcc_OveCre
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccCLAcc_OveCre))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.cboSorting = New System.Windows.Forms.ComboBox()
        Me.cboMemCode = New System.Windows.Forms.ComboBox()
        Me.cboEndAcc = New System.Windows.Forms.ComboBox()
        Me.cboStaAcc = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdAcc_OveCre = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdAcc_OveCre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbPrint)
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Controls.Add(Me.cboSorting)
        Me.GroupBox1.Controls.Add(Me.cboMemCode)
        Me.GroupBox1.Controls.Add(Me.cboEndAcc)
        Me.GroupBox1.Controls.Add(Me.cboStaAcc)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(906, 96)
        Me.GroupBox1.TabIndex = 177
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "OVER CREDIT LIMIT"
        '
        'pbPrint
        '
        Me.pbPrint.BackColor = System.Drawing.Color.Transparent
        Me.pbPrint.Location = New System.Drawing.Point(797, 40)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(93, 46)
        Me.pbPrint.TabIndex = 11
        Me.pbPrint.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.BackColor = System.Drawing.Color.Transparent
        Me.pbRefresh.Location = New System.Drawing.Point(697, 40)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(93, 46)
        Me.pbRefresh.TabIndex = 10
        Me.pbRefresh.TabStop = False
        '
        'cboSorting
        '
        Me.cboSorting.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSorting.Items.AddRange(New Object() {"BY CL ACCT", "BY COMPANY"})
        Me.cboSorting.Location = New System.Drawing.Point(549, 64)
        Me.cboSorting.Name = "cboSorting"
        Me.cboSorting.Size = New System.Drawing.Size(128, 21)
        Me.cboSorting.TabIndex = 7
        '
        'cboMemCode
        '
        Me.cboMemCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMemCode.Location = New System.Drawing.Point(417, 64)
        Me.cboMemCode.Name = "cboMemCode"
        Me.cboMemCode.Size = New System.Drawing.Size(112, 21)
        Me.cboMemCode.TabIndex = 6
        '
        'cboEndAcc
        '
        Me.cboEndAcc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEndAcc.Location = New System.Drawing.Point(269, 64)
        Me.cboEndAcc.Name = "cboEndAcc"
        Me.cboEndAcc.Size = New System.Drawing.Size(128, 21)
        Me.cboEndAcc.TabIndex = 5
        '
        'cboStaAcc
        '
        Me.cboStaAcc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStaAcc.Location = New System.Drawing.Point(269, 40)
        Me.cboStaAcc.Name = "cboStaAcc"
        Me.cboStaAcc.Size = New System.Drawing.Size(128, 21)
        Me.cboStaAcc.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(549, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 23)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "SORTING METHOD"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(417, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "MEMBER CODE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(6, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(243, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "ENDING ACCT #"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(6, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(243, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "STARTING ACCT #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdAcc_OveCre)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(906, 472)
        Me.GroupBox2.TabIndex = 178
        Me.GroupBox2.TabStop = False
        '
        'grdAcc_OveCre
        '
        Me.grdAcc_OveCre.BackColor = System.Drawing.Color.White
        Me.grdAcc_OveCre.CaptionHeight = 17
        Me.grdAcc_OveCre.ExtendRightColumn = True
        Me.grdAcc_OveCre.Images.Add(CType(resources.GetObject("grdAcc_OveCre.Images"), System.Drawing.Image))
        Me.grdAcc_OveCre.Location = New System.Drawing.Point(56, 40)
        Me.grdAcc_OveCre.Name = "grdAcc_OveCre"
        Me.grdAcc_OveCre.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdAcc_OveCre.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdAcc_OveCre.PreviewInfo.ZoomFactor = 75.0R
        Me.grdAcc_OveCre.PrintInfo.PageSettings = CType(resources.GetObject("grdAcc_OveCre.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdAcc_OveCre.PropBag = resources.GetString("grdAcc_OveCre.PropBag")
        Me.grdAcc_OveCre.RowHeight = 15
        Me.grdAcc_OveCre.Size = New System.Drawing.Size(800, 408)
        Me.grdAcc_OveCre.TabIndex = 0
        Me.grdAcc_OveCre.Text = "C1TrueDBGrid1"
        '
        'frmAccCLAcc_OveCre
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccCLAcc_OveCre"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdAcc_OveCre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdAcc_OveCre As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents cboSorting As System.Windows.Forms.ComboBox
    Friend WithEvents cboMemCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboEndAcc As System.Windows.Forms.ComboBox
    Friend WithEvents cboStaAcc As System.Windows.Forms.ComboBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
End Class
