<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHSKP_SetTimAll
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHSKP_SetTimAll))
        Me.grpWeekly = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkSetRoomDirtyOnCheckOut = New System.Windows.Forms.CheckBox()
        Me.grpDaily = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboDaily = New System.Windows.Forms.ComboBox()
        Me.grpWklySelect = New System.Windows.Forms.GroupBox()
        Me.cboDay3 = New System.Windows.Forms.ComboBox()
        Me.cboDay4 = New System.Windows.Forms.ComboBox()
        Me.lblDay4 = New System.Windows.Forms.Label()
        Me.cboDay5 = New System.Windows.Forms.ComboBox()
        Me.lblDay3 = New System.Windows.Forms.Label()
        Me.cboDay1 = New System.Windows.Forms.ComboBox()
        Me.cboDay2 = New System.Windows.Forms.ComboBox()
        Me.cboDay6 = New System.Windows.Forms.ComboBox()
        Me.lblDay2 = New System.Windows.Forms.Label()
        Me.lblDay1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboDay7 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grpRoomType = New System.Windows.Forms.GroupBox()
        Me.grdTimAllot = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbFocus = New System.Windows.Forms.Button()
        Me.grpWeekly.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpDaily.SuspendLayout()
        Me.grpWklySelect.SuspendLayout()
        Me.grpRoomType.SuspendLayout()
        CType(Me.grdTimAllot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpWeekly
        '
        Me.grpWeekly.Controls.Add(Me.GroupBox1)
        Me.grpWeekly.Controls.Add(Me.grpDaily)
        Me.grpWeekly.Controls.Add(Me.grpWklySelect)
        Me.grpWeekly.Controls.Add(Me.grpRoomType)
        Me.grpWeekly.Location = New System.Drawing.Point(8, 8)
        Me.grpWeekly.Name = "grpWeekly"
        Me.grpWeekly.Size = New System.Drawing.Size(904, 595)
        Me.grpWeekly.TabIndex = 0
        Me.grpWeekly.TabStop = False
        Me.grpWeekly.Text = "Weekly/Monthly Service"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSetRoomDirtyOnCheckOut)
        Me.GroupBox1.Location = New System.Drawing.Point(464, 496)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(393, 80)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CheckOut"
        '
        'chkSetRoomDirtyOnCheckOut
        '
        Me.chkSetRoomDirtyOnCheckOut.Location = New System.Drawing.Point(12, 18)
        Me.chkSetRoomDirtyOnCheckOut.Name = "chkSetRoomDirtyOnCheckOut"
        Me.chkSetRoomDirtyOnCheckOut.Size = New System.Drawing.Size(361, 53)
        Me.chkSetRoomDirtyOnCheckOut.TabIndex = 0
        Me.chkSetRoomDirtyOnCheckOut.Text = "Set Room Dirty on CheckOut"
        '
        'grpDaily
        '
        Me.grpDaily.Controls.Add(Me.Label1)
        Me.grpDaily.Controls.Add(Me.cboDaily)
        Me.grpDaily.Location = New System.Drawing.Point(464, 40)
        Me.grpDaily.Name = "grpDaily"
        Me.grpDaily.Size = New System.Drawing.Size(393, 120)
        Me.grpDaily.TabIndex = 3
        Me.grpDaily.TabStop = False
        Me.grpDaily.Text = "Daily Service Schedule"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(361, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "# Days for Change Service"
        '
        'cboDaily
        '
        Me.cboDaily.Items.AddRange(New Object() {"Select One", "1", "2", "3", "4", "5", "6", "7"})
        Me.cboDaily.Location = New System.Drawing.Point(151, 65)
        Me.cboDaily.Name = "cboDaily"
        Me.cboDaily.Size = New System.Drawing.Size(120, 22)
        Me.cboDaily.TabIndex = 14
        '
        'grpWklySelect
        '
        Me.grpWklySelect.Controls.Add(Me.cboDay3)
        Me.grpWklySelect.Controls.Add(Me.cboDay4)
        Me.grpWklySelect.Controls.Add(Me.lblDay4)
        Me.grpWklySelect.Controls.Add(Me.cboDay5)
        Me.grpWklySelect.Controls.Add(Me.lblDay3)
        Me.grpWklySelect.Controls.Add(Me.cboDay1)
        Me.grpWklySelect.Controls.Add(Me.cboDay2)
        Me.grpWklySelect.Controls.Add(Me.cboDay6)
        Me.grpWklySelect.Controls.Add(Me.lblDay2)
        Me.grpWklySelect.Controls.Add(Me.lblDay1)
        Me.grpWklySelect.Controls.Add(Me.Label3)
        Me.grpWklySelect.Controls.Add(Me.Label4)
        Me.grpWklySelect.Controls.Add(Me.cboDay7)
        Me.grpWklySelect.Controls.Add(Me.Label5)
        Me.grpWklySelect.Location = New System.Drawing.Point(464, 192)
        Me.grpWklySelect.Name = "grpWklySelect"
        Me.grpWklySelect.Size = New System.Drawing.Size(393, 280)
        Me.grpWklySelect.TabIndex = 2
        Me.grpWklySelect.TabStop = False
        Me.grpWklySelect.Text = "Weekly/Monthly Service Schedule"
        '
        'cboDay3
        '
        Me.cboDay3.Items.AddRange(New Object() {"Select...", "Change", "Make", "No Serv"})
        Me.cboDay3.Location = New System.Drawing.Point(151, 104)
        Me.cboDay3.Name = "cboDay3"
        Me.cboDay3.Size = New System.Drawing.Size(88, 22)
        Me.cboDay3.TabIndex = 18
        '
        'cboDay4
        '
        Me.cboDay4.Items.AddRange(New Object() {"Select...", "Change", "Make", "No Serv"})
        Me.cboDay4.Location = New System.Drawing.Point(151, 136)
        Me.cboDay4.Name = "cboDay4"
        Me.cboDay4.Size = New System.Drawing.Size(88, 22)
        Me.cboDay4.TabIndex = 20
        '
        'lblDay4
        '
        Me.lblDay4.Location = New System.Drawing.Point(48, 136)
        Me.lblDay4.Name = "lblDay4"
        Me.lblDay4.Size = New System.Drawing.Size(80, 23)
        Me.lblDay4.TabIndex = 21
        Me.lblDay4.Text = "Day 4"
        '
        'cboDay5
        '
        Me.cboDay5.Items.AddRange(New Object() {"Select...", "Change", "Make", "No Serv"})
        Me.cboDay5.Location = New System.Drawing.Point(151, 168)
        Me.cboDay5.Name = "cboDay5"
        Me.cboDay5.Size = New System.Drawing.Size(88, 22)
        Me.cboDay5.TabIndex = 22
        '
        'lblDay3
        '
        Me.lblDay3.Location = New System.Drawing.Point(48, 104)
        Me.lblDay3.Name = "lblDay3"
        Me.lblDay3.Size = New System.Drawing.Size(80, 23)
        Me.lblDay3.TabIndex = 19
        Me.lblDay3.Text = "Day 3"
        '
        'cboDay1
        '
        Me.cboDay1.Items.AddRange(New Object() {"Select...", "Change", "Make", "No Serv"})
        Me.cboDay1.Location = New System.Drawing.Point(151, 40)
        Me.cboDay1.Name = "cboDay1"
        Me.cboDay1.Size = New System.Drawing.Size(88, 22)
        Me.cboDay1.TabIndex = 16
        '
        'cboDay2
        '
        Me.cboDay2.Items.AddRange(New Object() {"Select...", "Change", "Make", "No Serv"})
        Me.cboDay2.Location = New System.Drawing.Point(151, 72)
        Me.cboDay2.Name = "cboDay2"
        Me.cboDay2.Size = New System.Drawing.Size(88, 22)
        Me.cboDay2.TabIndex = 14
        '
        'cboDay6
        '
        Me.cboDay6.Items.AddRange(New Object() {"Select...", "Change", "Make", "No Serv"})
        Me.cboDay6.Location = New System.Drawing.Point(151, 200)
        Me.cboDay6.Name = "cboDay6"
        Me.cboDay6.Size = New System.Drawing.Size(88, 22)
        Me.cboDay6.TabIndex = 24
        '
        'lblDay2
        '
        Me.lblDay2.Location = New System.Drawing.Point(48, 72)
        Me.lblDay2.Name = "lblDay2"
        Me.lblDay2.Size = New System.Drawing.Size(80, 23)
        Me.lblDay2.TabIndex = 15
        Me.lblDay2.Text = "Day 2"
        '
        'lblDay1
        '
        Me.lblDay1.Location = New System.Drawing.Point(48, 40)
        Me.lblDay1.Name = "lblDay1"
        Me.lblDay1.Size = New System.Drawing.Size(80, 23)
        Me.lblDay1.TabIndex = 17
        Me.lblDay1.Text = "Day 1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(48, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 23)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Day 5"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(48, 200)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 23)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Day 6"
        '
        'cboDay7
        '
        Me.cboDay7.Items.AddRange(New Object() {"Select...", "Change", "Make", "No Serv"})
        Me.cboDay7.Location = New System.Drawing.Point(151, 232)
        Me.cboDay7.Name = "cboDay7"
        Me.cboDay7.Size = New System.Drawing.Size(88, 22)
        Me.cboDay7.TabIndex = 26
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(48, 232)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 23)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Day 7"
        '
        'grpRoomType
        '
        Me.grpRoomType.Controls.Add(Me.grdTimAllot)
        Me.grpRoomType.Controls.Add(Me.pbFocus)
        Me.grpRoomType.Location = New System.Drawing.Point(24, 32)
        Me.grpRoomType.Name = "grpRoomType"
        Me.grpRoomType.Size = New System.Drawing.Size(392, 528)
        Me.grpRoomType.TabIndex = 1
        Me.grpRoomType.TabStop = False
        Me.grpRoomType.Text = "Room Types"
        '
        'grdTimAllot
        '
        Me.grdTimAllot.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.grdTimAllot.ExtendLastCol = True
        Me.grdTimAllot.Location = New System.Drawing.Point(24, 24)
        Me.grdTimAllot.Name = "grdTimAllot"
        Me.grdTimAllot.Rows.DefaultSize = 21
        Me.grdTimAllot.Size = New System.Drawing.Size(336, 472)
        Me.grdTimAllot.StyleInfo = resources.GetString("grdTimAllot.StyleInfo")
        Me.grdTimAllot.TabIndex = 0
        '
        'pbFocus
        '
        Me.pbFocus.Location = New System.Drawing.Point(192, 288)
        Me.pbFocus.Name = "pbFocus"
        Me.pbFocus.Size = New System.Drawing.Size(75, 23)
        Me.pbFocus.TabIndex = 1
        Me.pbFocus.Text = "Focus"
        '
        'frmHSKP_SetTimAll
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(919, 650)
        Me.Controls.Add(Me.grpWeekly)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmHSKP_SetTimAll"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpWeekly.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpDaily.ResumeLayout(False)
        Me.grpWklySelect.ResumeLayout(False)
        Me.grpRoomType.ResumeLayout(False)
        CType(Me.grdTimAllot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdTimAllot As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grpRoomType As System.Windows.Forms.GroupBox
    Friend WithEvents grpWeekly As System.Windows.Forms.GroupBox
    Friend WithEvents grpWklySelect As System.Windows.Forms.GroupBox
    Friend WithEvents grpDaily As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboDaily As System.Windows.Forms.ComboBox
    Friend WithEvents cboDay7 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboDay6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboDay5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboDay4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblDay4 As System.Windows.Forms.Label
    Friend WithEvents cboDay3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblDay3 As System.Windows.Forms.Label
    Friend WithEvents cboDay1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblDay1 As System.Windows.Forms.Label
    Friend WithEvents cboDay2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblDay2 As System.Windows.Forms.Label
    Friend WithEvents pbFocus As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSetRoomDirtyOnCheckOut As System.Windows.Forms.CheckBox
End Class
