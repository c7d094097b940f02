<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccCLAcc_AccLis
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccCLAcc_AccLis))
        Me.cboSorting = New System.Windows.Forms.ComboBox()
        Me.cboMemCode = New System.Windows.Forms.ComboBox()
        Me.cboEndAcc = New System.Windows.Forms.ComboBox()
        Me.cboStaAcc = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdCLAccListing_C1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdCLAccListing_C1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboSorting
        '
        Me.cboSorting.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSorting.Location = New System.Drawing.Point(533, 56)
        Me.cboSorting.Name = "cboSorting"
        Me.cboSorting.Size = New System.Drawing.Size(128, 21)
        Me.cboSorting.TabIndex = 7
        '
        'cboMemCode
        '
        Me.cboMemCode.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMemCode.Location = New System.Drawing.Point(395, 56)
        Me.cboMemCode.Name = "cboMemCode"
        Me.cboMemCode.Size = New System.Drawing.Size(121, 21)
        Me.cboMemCode.TabIndex = 6
        '
        'cboEndAcc
        '
        Me.cboEndAcc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEndAcc.Location = New System.Drawing.Point(257, 56)
        Me.cboEndAcc.Name = "cboEndAcc"
        Me.cboEndAcc.Size = New System.Drawing.Size(121, 21)
        Me.cboEndAcc.TabIndex = 5
        '
        'cboStaAcc
        '
        Me.cboStaAcc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStaAcc.Location = New System.Drawing.Point(257, 24)
        Me.cboStaAcc.Name = "cboStaAcc"
        Me.cboStaAcc.Size = New System.Drawing.Size(121, 21)
        Me.cboStaAcc.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(533, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 21)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "SORTING METHOD"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(395, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(121, 21)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "MEMBER CODE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(18, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(222, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "ENDING ACCT #"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(18, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(222, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "STARTING ACCT #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdCLAccListing_C1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(906, 464)
        Me.GroupBox2.TabIndex = 180
        Me.GroupBox2.TabStop = False
        '
        'grdCLAccListing_C1
        '
        Me.grdCLAccListing_C1.BackColor = System.Drawing.Color.White
        Me.grdCLAccListing_C1.CaptionHeight = 17
        Me.grdCLAccListing_C1.Images.Add(CType(resources.GetObject("grdCLAccListing_C1.Images"), System.Drawing.Image))
        Me.grdCLAccListing_C1.Location = New System.Drawing.Point(32, 32)
        Me.grdCLAccListing_C1.Name = "grdCLAccListing_C1"
        Me.grdCLAccListing_C1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdCLAccListing_C1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdCLAccListing_C1.PreviewInfo.ZoomFactor = 75.0R
        Me.grdCLAccListing_C1.PrintInfo.PageSettings = CType(resources.GetObject("grdCLAccListing_C1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdCLAccListing_C1.PropBag = resources.GetString("grdCLAccListing_C1.PropBag")
        Me.grdCLAccListing_C1.RowHeight = 15
        Me.grdCLAccListing_C1.Size = New System.Drawing.Size(848, 416)
        Me.grdCLAccListing_C1.TabIndex = 0
        Me.grdCLAccListing_C1.Text = "C1TrueDBGrid1"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pbPrint)
        Me.GroupBox3.Controls.Add(Me.pbRefresh)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.cboStaAcc)
        Me.GroupBox3.Controls.Add(Me.cboEndAcc)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.cboMemCode)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cboSorting)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(906, 96)
        Me.GroupBox3.TabIndex = 181
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ACCOUNTING LISTING"
        '
        'pbPrint
        '
        Me.pbPrint.BackColor = System.Drawing.Color.Transparent
        Me.pbPrint.Location = New System.Drawing.Point(788, 24)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(93, 46)
        Me.pbPrint.TabIndex = 11
        Me.pbPrint.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.BackColor = System.Drawing.Color.Transparent
        Me.pbRefresh.Location = New System.Drawing.Point(678, 24)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(93, 46)
        Me.pbRefresh.TabIndex = 10
        Me.pbRefresh.TabStop = False
        '
        'frmAccCLAcc_AccLis
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccCLAcc_AccLis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdCLAccListing_C1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboMemCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboEndAcc As System.Windows.Forms.ComboBox
    Friend WithEvents cboStaAcc As System.Windows.Forms.ComboBox
    Friend WithEvents cboSorting As System.Windows.Forms.ComboBox
    Private WithEvents grdCLAccListing_C1 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
End Class
