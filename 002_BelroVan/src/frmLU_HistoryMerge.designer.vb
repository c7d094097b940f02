<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLU_HistoryMerge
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
    Friend WithEvents grdGuest As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LblCount As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents btnProcess As System.Windows.Forms.PictureBox
    Friend WithEvents btnGueDue As System.Windows.Forms.PictureBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLU_HistoryMerge))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdGuest = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.pbClose = New System.Windows.Forms.PictureBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LblCount = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.btnProcess = New System.Windows.Forms.PictureBox()
        Me.btnGueDue = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdGuest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnGueDue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdGuest)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(744, 296)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GUEST HISTORY MERGE"
        '
        'grdGuest
        '
        Me.grdGuest.BackColor = System.Drawing.Color.White
        Me.grdGuest.ExtendRightColumn = True
        Me.grdGuest.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdGuest.Images.Add(CType(resources.GetObject("grdGuest.Images"), System.Drawing.Image))
        Me.grdGuest.Location = New System.Drawing.Point(8, 24)
        Me.grdGuest.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdGuest.Name = "grdGuest"
        Me.grdGuest.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdGuest.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdGuest.PreviewInfo.ZoomFactor = 75.0R
        Me.grdGuest.PrintInfo.PageSettings = CType(resources.GetObject("grdGuest.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdGuest.PropBag = resources.GetString("grdGuest.PropBag")
        Me.grdGuest.RowHeight = 15
        Me.grdGuest.Size = New System.Drawing.Size(720, 264)
        Me.grdGuest.TabIndex = 17
        Me.grdGuest.Text = "C1TrueDBGrid1"
        '
        'pbClose
        '
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(656, 368)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(90, 45)
        Me.pbClose.TabIndex = 29
        Me.pbClose.TabStop = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 384)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(640, 16)
        Me.ProgressBar1.TabIndex = 33
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'LblCount
        '
        Me.LblCount.Location = New System.Drawing.Point(608, 56)
        Me.LblCount.Name = "LblCount"
        Me.LblCount.Size = New System.Drawing.Size(144, 16)
        Me.LblCount.TabIndex = 34
        Me.LblCount.Text = "Count: 0"
        Me.LblCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 14)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "LAST NAME"
        '
        'txtLastName
        '
        Me.txtLastName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastName.Location = New System.Drawing.Point(16, 32)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(132, 22)
        Me.txtLastName.TabIndex = 35
        '
        'btnProcess
        '
        Me.btnProcess.BackColor = System.Drawing.Color.Transparent
        Me.btnProcess.Image = CType(resources.GetObject("btnProcess.Image"), System.Drawing.Image)
        Me.btnProcess.Location = New System.Drawing.Point(400, 16)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(93, 46)
        Me.btnProcess.TabIndex = 37
        Me.btnProcess.TabStop = False
        '
        'btnGueDue
        '
        Me.btnGueDue.BackColor = System.Drawing.Color.Transparent
        Me.btnGueDue.Image = CType(resources.GetObject("btnGueDue.Image"), System.Drawing.Image)
        Me.btnGueDue.Location = New System.Drawing.Point(264, 16)
        Me.btnGueDue.Name = "btnGueDue"
        Me.btnGueDue.Size = New System.Drawing.Size(93, 46)
        Me.btnGueDue.TabIndex = 38
        Me.btnGueDue.TabStop = False
        '
        'frmLU_HistoryMerge
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(762, 416)
        Me.Controls.Add(Me.btnGueDue)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtLastName)
        Me.Controls.Add(Me.LblCount)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.pbClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmLU_HistoryMerge"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdGuest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnProcess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnGueDue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
