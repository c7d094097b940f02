<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSysIntCA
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSysIntCA))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDateStart = New System.Windows.Forms.TextBox()
        Me.txtDateEnd = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbPC = New System.Windows.Forms.ComboBox()
        Me.lvReport = New System.Windows.Forms.ListView()
        Me.pbStart = New System.Windows.Forms.PictureBox()
        Me.pbEnd = New System.Windows.Forms.PictureBox()
        Me.pbMonitor = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblRecNum = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtRoom = New System.Windows.Forms.TextBox()
        Me.txtGroupID = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tmrShowLog = New System.Windows.Forms.Timer(Me.components)
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(46, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Start Date:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(46, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "End Date:"
        '
        'txtDateStart
        '
        Me.txtDateStart.Location = New System.Drawing.Point(146, 47)
        Me.txtDateStart.Name = "txtDateStart"
        Me.txtDateStart.Size = New System.Drawing.Size(112, 22)
        Me.txtDateStart.TabIndex = 2
        Me.txtDateStart.Text = "TextBox1"
        '
        'txtDateEnd
        '
        Me.txtDateEnd.Location = New System.Drawing.Point(146, 71)
        Me.txtDateEnd.Name = "txtDateEnd"
        Me.txtDateEnd.Size = New System.Drawing.Size(112, 22)
        Me.txtDateEnd.TabIndex = 3
        Me.txtDateEnd.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(338, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Posting Catagory:"
        '
        'cbPC
        '
        Me.cbPC.Items.AddRange(New Object() {"All Guest Calls", "Directory Assistance", "Local", "Long Distance", "Toll Free", "International", "900/976 Calls", "Admin Calls", "Lost Calls"})
        Me.cbPC.Location = New System.Drawing.Point(474, 47)
        Me.cbPC.Name = "cbPC"
        Me.cbPC.Size = New System.Drawing.Size(176, 22)
        Me.cbPC.TabIndex = 4
        Me.cbPC.Text = "ComboBox1"
        '
        'lvReport
        '
        Me.lvReport.FullRowSelect = True
        Me.lvReport.Location = New System.Drawing.Point(43, 130)
        Me.lvReport.Name = "lvReport"
        Me.lvReport.Size = New System.Drawing.Size(836, 446)
        Me.lvReport.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvReport.TabIndex = 6
        Me.lvReport.UseCompatibleStateImageBehavior = False
        Me.lvReport.View = System.Windows.Forms.View.Details
        '
        'pbStart
        '
        Me.pbStart.Image = My.Resources.frmFroRes___btnCal1
        Me.pbStart.Location = New System.Drawing.Point(266, 49)
        Me.pbStart.Name = "pbStart"
        Me.pbStart.Size = New System.Drawing.Size(24, 20)
        Me.pbStart.TabIndex = 7
        Me.pbStart.TabStop = False
        '
        'pbEnd
        '
        Me.pbEnd.Image = My.Resources.frmFroRes___btnCal1
        Me.pbEnd.Location = New System.Drawing.Point(266, 73)
        Me.pbEnd.Name = "pbEnd"
        Me.pbEnd.Size = New System.Drawing.Size(24, 20)
        Me.pbEnd.TabIndex = 8
        Me.pbEnd.TabStop = False
        '
        'pbMonitor
        '
        Me.pbMonitor.BackColor = System.Drawing.Color.Transparent
        Me.pbMonitor.Image = CType(resources.GetObject("pbMonitor.Image"), System.Drawing.Image)
        Me.pbMonitor.Location = New System.Drawing.Point(786, 49)
        Me.pbMonitor.Name = "pbMonitor"
        Me.pbMonitor.Size = New System.Drawing.Size(92, 44)
        Me.pbMonitor.TabIndex = 150
        Me.pbMonitor.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.BackColor = System.Drawing.Color.Transparent
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(690, 49)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(92, 44)
        Me.pbRefresh.TabIndex = 151
        Me.pbRefresh.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(42, 588)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 16)
        Me.Label4.TabIndex = 152
        Me.Label4.Text = "Number of Records:"
        '
        'lblRecNum
        '
        Me.lblRecNum.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.lblRecNum.Location = New System.Drawing.Point(182, 588)
        Me.lblRecNum.Name = "lblRecNum"
        Me.lblRecNum.Size = New System.Drawing.Size(52, 16)
        Me.lblRecNum.TabIndex = 153
        Me.lblRecNum.Text = "0"
        Me.lblRecNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.lblTotal.Location = New System.Drawing.Point(402, 588)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(76, 16)
        Me.lblTotal.TabIndex = 155
        Me.lblTotal.Text = "0"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(286, 588)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 16)
        Me.Label6.TabIndex = 154
        Me.Label6.Text = "Total Charges:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(338, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 16)
        Me.Label5.TabIndex = 156
        Me.Label5.Text = "Room Number:"
        '
        'txtRoom
        '
        Me.txtRoom.Location = New System.Drawing.Point(474, 71)
        Me.txtRoom.Name = "txtRoom"
        Me.txtRoom.Size = New System.Drawing.Size(116, 22)
        Me.txtRoom.TabIndex = 5
        '
        'txtGroupID
        '
        Me.txtGroupID.Location = New System.Drawing.Point(474, 95)
        Me.txtGroupID.Name = "txtGroupID"
        Me.txtGroupID.Size = New System.Drawing.Size(116, 22)
        Me.txtGroupID.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(338, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(132, 16)
        Me.Label7.TabIndex = 158
        Me.Label7.Text = "Group ID:"
        '
        'Cal1
        '
        Me.Cal1.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(70, 101)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 159
        Me.Cal1.Visible = False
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
        Me.Label10.TabIndex = 229
        Me.Label10.Text = "Call Accounting"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrShowLog
        '
        Me.tmrShowLog.Interval = 1
        '
        'frmFroSysIntCA
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(920, 616)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.txtGroupID)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtRoom)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblRecNum)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.pbRefresh)
        Me.Controls.Add(Me.pbMonitor)
        Me.Controls.Add(Me.pbEnd)
        Me.Controls.Add(Me.pbStart)
        Me.Controls.Add(Me.lvReport)
        Me.Controls.Add(Me.cbPC)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDateEnd)
        Me.Controls.Add(Me.txtDateStart)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFroSysIntCA"
        Me.Text = "frmFroSysIntCA"
        CType(Me.pbStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMonitor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDateStart As System.Windows.Forms.TextBox
    Friend WithEvents txtDateEnd As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbEnd As System.Windows.Forms.PictureBox
    Friend WithEvents cbPC As System.Windows.Forms.ComboBox
    Friend WithEvents pbMonitor As System.Windows.Forms.PictureBox
    Friend WithEvents lvReport As System.Windows.Forms.ListView
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblRecNum As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRoom As System.Windows.Forms.TextBox
    Friend WithEvents txtGroupID As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tmrShowLog As System.Windows.Forms.Timer
End Class
