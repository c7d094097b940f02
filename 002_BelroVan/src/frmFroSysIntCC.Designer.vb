<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSysIntCC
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

    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tmrShowLog As System.Windows.Forms.Timer
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbStart As System.Windows.Forms.PictureBox
    Friend WithEvents txtDateEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtDateStart As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblRecNum As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonitor As System.Windows.Forms.PictureBox
    Friend WithEvents lvBatch As System.Windows.Forms.ListView
    Friend WithEvents lvAuth As System.Windows.Forms.ListView
    Friend WithEvents txtCC As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents prgCCTrans As System.Windows.Forms.ProgressBar
    Friend WithEvents lblCCProcess As System.Windows.Forms.Label
    Friend WithEvents btnAuthorize As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSysIntCC))
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tmrShowLog = New System.Windows.Forms.Timer(Me.components)
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.pbEnd = New System.Windows.Forms.PictureBox()
        Me.pbStart = New System.Windows.Forms.PictureBox()
        Me.txtDateEnd = New System.Windows.Forms.TextBox()
        Me.txtDateStart = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblRecNum = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.pbMonitor = New System.Windows.Forms.PictureBox()
        Me.lvBatch = New System.Windows.Forms.ListView()
        Me.lvAuth = New System.Windows.Forms.ListView()
        Me.txtCC = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.prgCCTrans = New System.Windows.Forms.ProgressBar()
        Me.lblCCProcess = New System.Windows.Forms.Label()
        Me.btnAuthorize = New System.Windows.Forms.Button()
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(6, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(908, 28)
        Me.Label10.TabIndex = 230
        Me.Label10.Text = "Credit Card"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrShowLog
        '
        Me.tmrShowLog.Interval = 1
        '
        'Cal1
        '
        Me.Cal1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(66, 96)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 269
        Me.Cal1.Visible = False
        '
        'pbEnd
        '
        Me.pbEnd.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbEnd.Location = New System.Drawing.Point(290, 68)
        Me.pbEnd.Name = "pbEnd"
        Me.pbEnd.Size = New System.Drawing.Size(24, 20)
        Me.pbEnd.TabIndex = 268
        Me.pbEnd.TabStop = False
        '
        'pbStart
        '
        Me.pbStart.Image = My.Resources.Resources.frmFroRes___btnCal1
        Me.pbStart.Location = New System.Drawing.Point(290, 44)
        Me.pbStart.Name = "pbStart"
        Me.pbStart.Size = New System.Drawing.Size(24, 20)
        Me.pbStart.TabIndex = 267
        Me.pbStart.TabStop = False
        '
        'txtDateEnd
        '
        Me.txtDateEnd.Location = New System.Drawing.Point(170, 68)
        Me.txtDateEnd.Name = "txtDateEnd"
        Me.txtDateEnd.Size = New System.Drawing.Size(112, 22)
        Me.txtDateEnd.TabIndex = 264
        Me.txtDateEnd.Text = "txtDateEnd"
        '
        'txtDateStart
        '
        Me.txtDateStart.Location = New System.Drawing.Point(170, 44)
        Me.txtDateStart.Name = "txtDateStart"
        Me.txtDateStart.Size = New System.Drawing.Size(112, 22)
        Me.txtDateStart.TabIndex = 263
        Me.txtDateStart.Text = "txtDateStart"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 16)
        Me.Label2.TabIndex = 266
        Me.Label2.Text = "End Date Made:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 16)
        Me.Label1.TabIndex = 265
        Me.Label1.Text = "Start Date Made:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRecNum
        '
        Me.lblRecNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRecNum.Location = New System.Drawing.Point(253, 588)
        Me.lblRecNum.Name = "lblRecNum"
        Me.lblRecNum.Size = New System.Drawing.Size(52, 16)
        Me.lblRecNum.TabIndex = 262
        Me.lblRecNum.Text = "0"
        Me.lblRecNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(42, 588)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(205, 16)
        Me.Label4.TabIndex = 261
        Me.Label4.Text = "Number of Records:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbRefresh
        '
        Me.pbRefresh.BackColor = System.Drawing.Color.Transparent
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(690, 55)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(92, 44)
        Me.pbRefresh.TabIndex = 258
        Me.pbRefresh.TabStop = False
        '
        'pbMonitor
        '
        Me.pbMonitor.BackColor = System.Drawing.Color.Transparent
        Me.pbMonitor.Image = CType(resources.GetObject("pbMonitor.Image"), System.Drawing.Image)
        Me.pbMonitor.Location = New System.Drawing.Point(786, 55)
        Me.pbMonitor.Name = "pbMonitor"
        Me.pbMonitor.Size = New System.Drawing.Size(92, 44)
        Me.pbMonitor.TabIndex = 257
        Me.pbMonitor.TabStop = False
        '
        'lvBatch
        '
        Me.lvBatch.FullRowSelect = True
        Me.lvBatch.HideSelection = False
        Me.lvBatch.Location = New System.Drawing.Point(42, 128)
        Me.lvBatch.Name = "lvBatch"
        Me.lvBatch.Size = New System.Drawing.Size(836, 136)
        Me.lvBatch.TabIndex = 256
        Me.lvBatch.UseCompatibleStateImageBehavior = False
        Me.lvBatch.View = System.Windows.Forms.View.Details
        '
        'lvAuth
        '
        Me.lvAuth.FullRowSelect = True
        Me.lvAuth.Location = New System.Drawing.Point(42, 276)
        Me.lvAuth.Name = "lvAuth"
        Me.lvAuth.Size = New System.Drawing.Size(836, 300)
        Me.lvAuth.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvAuth.TabIndex = 270
        Me.lvAuth.UseCompatibleStateImageBehavior = False
        Me.lvAuth.View = System.Windows.Forms.View.Details
        '
        'txtCC
        '
        Me.txtCC.Location = New System.Drawing.Point(464, 48)
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(212, 22)
        Me.txtCC.TabIndex = 271
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(320, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(138, 32)
        Me.Label9.TabIndex = 272
        Me.Label9.Text = "Credit Card #:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'prgCCTrans
        '
        Me.prgCCTrans.Location = New System.Drawing.Point(341, 106)
        Me.prgCCTrans.Name = "prgCCTrans"
        Me.prgCCTrans.Size = New System.Drawing.Size(336, 16)
        Me.prgCCTrans.TabIndex = 273
        Me.prgCCTrans.Visible = False
        '
        'lblCCProcess
        '
        Me.lblCCProcess.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCCProcess.Location = New System.Drawing.Point(341, 87)
        Me.lblCCProcess.Name = "lblCCProcess"
        Me.lblCCProcess.Size = New System.Drawing.Size(336, 16)
        Me.lblCCProcess.TabIndex = 274
        Me.lblCCProcess.Text = "Resettling Credit Cards ..."
        Me.lblCCProcess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCCProcess.Visible = False
        '
        'btnAuthorize
        '
        Me.btnAuthorize.Location = New System.Drawing.Point(745, 103)
        Me.btnAuthorize.Name = "btnAuthorize"
        Me.btnAuthorize.Size = New System.Drawing.Size(80, 23)
        Me.btnAuthorize.TabIndex = 275
        Me.btnAuthorize.Text = "Authorize"
        '
        'frmFroSysIntCC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnAuthorize)
        Me.Controls.Add(Me.lblCCProcess)
        Me.Controls.Add(Me.prgCCTrans)
        Me.Controls.Add(Me.txtCC)
        Me.Controls.Add(Me.txtDateEnd)
        Me.Controls.Add(Me.txtDateStart)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lvAuth)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.pbEnd)
        Me.Controls.Add(Me.pbStart)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblRecNum)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.pbRefresh)
        Me.Controls.Add(Me.pbMonitor)
        Me.Controls.Add(Me.lvBatch)
        Me.Controls.Add(Me.Label10)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSysIntCC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
