<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSysIntCR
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSysIntCR))
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.tmrShowLog = New System.Windows.Forms.Timer(Me.components)
        Me.txtCR = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.pbMonitor = New System.Windows.Forms.PictureBox()
        Me.lvReport = New System.Windows.Forms.ListView()
        Me.lblRecNum = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.pbEnd = New System.Windows.Forms.PictureBox()
        Me.pbStart = New System.Windows.Forms.PictureBox()
        Me.txtDateEnd = New System.Windows.Forms.TextBox()
        Me.txtDateStart = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbAvail = New System.Windows.Forms.Button()
        Me.btnPCAlloc = New System.Windows.Forms.Button()
        Me.pbPrint_G = New System.Windows.Forms.PictureBox()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(6, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(908, 28)
        Me.lblTitle.TabIndex = 230
        Me.lblTitle.Text = "Central Reservations"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrShowLog
        '
        Me.tmrShowLog.Interval = 1
        '
        'txtCR
        '
        Me.txtCR.Location = New System.Drawing.Point(452, 44)
        Me.txtCR.Name = "txtCR"
        Me.txtCR.Size = New System.Drawing.Size(116, 22)
        Me.txtCR.TabIndex = 236
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(332, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 16)
        Me.Label7.TabIndex = 244
        Me.Label7.Text = "Central Res #:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(452, 68)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(116, 22)
        Me.txtName.TabIndex = 237
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(332, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 16)
        Me.Label9.TabIndex = 242
        Me.Label9.Text = "Guest Name:"
        '
        'pbRefresh
        '
        Me.pbRefresh.BackColor = System.Drawing.Color.Transparent
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(596, 43)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(92, 44)
        Me.pbRefresh.TabIndex = 241
        Me.pbRefresh.TabStop = False
        '
        'pbMonitor
        '
        Me.pbMonitor.BackColor = System.Drawing.Color.Transparent
        Me.pbMonitor.Image = CType(resources.GetObject("pbMonitor.Image"), System.Drawing.Image)
        Me.pbMonitor.Location = New System.Drawing.Point(786, 43)
        Me.pbMonitor.Name = "pbMonitor"
        Me.pbMonitor.Size = New System.Drawing.Size(92, 44)
        Me.pbMonitor.TabIndex = 240
        Me.pbMonitor.TabStop = False
        '
        'lvReport
        '
        Me.lvReport.FullRowSelect = True
        Me.lvReport.Location = New System.Drawing.Point(42, 112)
        Me.lvReport.Name = "lvReport"
        Me.lvReport.Size = New System.Drawing.Size(836, 456)
        Me.lvReport.TabIndex = 239
        Me.lvReport.UseCompatibleStateImageBehavior = False
        Me.lvReport.View = System.Windows.Forms.View.Details
        '
        'lblRecNum
        '
        Me.lblRecNum.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.lblRecNum.Location = New System.Drawing.Point(182, 588)
        Me.lblRecNum.Name = "lblRecNum"
        Me.lblRecNum.Size = New System.Drawing.Size(52, 16)
        Me.lblRecNum.TabIndex = 246
        Me.lblRecNum.Text = "0"
        Me.lblRecNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(42, 588)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 16)
        Me.Label4.TabIndex = 245
        Me.Label4.Text = "Number of Records:"
        '
        'Cal1
        '
        Me.Cal1.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(68, 97)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 253
        Me.Cal1.Visible = False
        '
        'pbEnd
        '
        Me.pbEnd.Image = CType(My.Resources.Resources.frmFroRes___btnCal1, System.Drawing.Image)
        Me.pbEnd.Location = New System.Drawing.Point(292, 69)
        Me.pbEnd.Name = "pbEnd"
        Me.pbEnd.Size = New System.Drawing.Size(24, 20)
        Me.pbEnd.TabIndex = 252
        Me.pbEnd.TabStop = False
        '
        'pbStart
        '
        Me.pbStart.Image = CType(My.Resources.Resources.frmFroRes___btnCal1, System.Drawing.Image)
        Me.pbStart.Location = New System.Drawing.Point(292, 45)
        Me.pbStart.Name = "pbStart"
        Me.pbStart.Size = New System.Drawing.Size(24, 20)
        Me.pbStart.TabIndex = 251
        Me.pbStart.TabStop = False
        '
        'txtDateEnd
        '
        Me.txtDateEnd.Location = New System.Drawing.Point(172, 69)
        Me.txtDateEnd.Name = "txtDateEnd"
        Me.txtDateEnd.Size = New System.Drawing.Size(112, 22)
        Me.txtDateEnd.TabIndex = 248
        '
        'txtDateStart
        '
        Me.txtDateStart.Location = New System.Drawing.Point(172, 45)
        Me.txtDateStart.Name = "txtDateStart"
        Me.txtDateStart.Size = New System.Drawing.Size(112, 22)
        Me.txtDateStart.TabIndex = 247
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(44, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 250
        Me.Label2.Text = "End Date Made:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(44, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 249
        Me.Label1.Text = "Start Date Made:"
        '
        'pbAvail
        '
        Me.pbAvail.Image = CType(resources.GetObject("pbAvail.Image"), System.Drawing.Image)
        Me.pbAvail.Location = New System.Drawing.Point(724, 580)
        Me.pbAvail.Name = "pbAvail"
        Me.pbAvail.Size = New System.Drawing.Size(148, 28)
        Me.pbAvail.TabIndex = 254
        '
        'btnPCAlloc
        '
        Me.btnPCAlloc.Image = CType(resources.GetObject("btnPCAlloc.Image"), System.Drawing.Image)
        Me.btnPCAlloc.Location = New System.Drawing.Point(568, 580)
        Me.btnPCAlloc.Name = "btnPCAlloc"
        Me.btnPCAlloc.Size = New System.Drawing.Size(148, 28)
        Me.btnPCAlloc.TabIndex = 255
        '
        'pbPrint_G
        '
        Me.pbPrint_G.Image = CType(resources.GetObject("pbPrint_G.Image"), System.Drawing.Image)
        Me.pbPrint_G.Location = New System.Drawing.Point(692, 43)
        Me.pbPrint_G.Name = "pbPrint_G"
        Me.pbPrint_G.Size = New System.Drawing.Size(91, 44)
        Me.pbPrint_G.TabIndex = 258
        Me.pbPrint_G.TabStop = False
        '
        'frmFroSysIntCR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(920, 616)
        Me.Controls.Add(Me.pbPrint_G)
        Me.Controls.Add(Me.btnPCAlloc)
        Me.Controls.Add(Me.pbAvail)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.pbEnd)
        Me.Controls.Add(Me.pbStart)
        Me.Controls.Add(Me.txtDateEnd)
        Me.Controls.Add(Me.txtDateStart)
        Me.Controls.Add(Me.txtCR)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblRecNum)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.pbRefresh)
        Me.Controls.Add(Me.pbMonitor)
        Me.Controls.Add(Me.lvReport)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFroSysIntCR"
        Me.Text = "frmFroSysintCR"
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tmrShowLog As System.Windows.Forms.Timer
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents pbMonitor As System.Windows.Forms.PictureBox
    Friend WithEvents lvReport As System.Windows.Forms.ListView
    Friend WithEvents lblRecNum As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCR As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbEnd As System.Windows.Forms.PictureBox
    Friend WithEvents pbStart As System.Windows.Forms.PictureBox
    Friend WithEvents txtDateEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtDateStart As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pbAvail As System.Windows.Forms.Button
    Friend WithEvents btnPCAlloc As System.Windows.Forms.Button
    Friend WithEvents pbPrint_G As System.Windows.Forms.PictureBox
End Class
