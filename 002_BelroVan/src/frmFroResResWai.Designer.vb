<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroResResWai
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroResResWai))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.btnCal2 = New System.Windows.Forms.Button()
        Me.btnCal1 = New System.Windows.Forms.Button()
        Me.txtEDDate = New System.Windows.Forms.TextBox()
        Me.txtSDDate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdWaitList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdWaitList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Controls.Add(Me.btnCal2)
        Me.GroupBox1.Controls.Add(Me.btnCal1)
        Me.GroupBox1.Controls.Add(Me.txtEDDate)
        Me.GroupBox1.Controls.Add(Me.txtSDDate)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cboStatus)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtSearch)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(880, 88)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Reservation Waiting List"
        '
        'pbRefresh
        '
        Me.pbRefresh.BackColor = System.Drawing.Color.Transparent
        Me.pbRefresh.BackgroundImage = CType(resources.GetObject("pbRefresh.BackgroundImage"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(720, 24)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(93, 46)
        Me.pbRefresh.TabIndex = 98
        Me.pbRefresh.TabStop = False
        '
        'btnCal2
        '
        Me.btnCal2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal2.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal2.Image = My.Resources.frmFroRes___btnCal1
        Me.btnCal2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal2.Location = New System.Drawing.Point(254, 56)
        Me.btnCal2.Name = "btnCal2"
        Me.btnCal2.Size = New System.Drawing.Size(29, 21)
        Me.btnCal2.TabIndex = 97
        Me.btnCal2.TabStop = False
        Me.btnCal2.Text = "..."
        '
        'btnCal1
        '
        Me.btnCal1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal1.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal1.Image = My.Resources.frmFroRes___btnCal1
        Me.btnCal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal1.Location = New System.Drawing.Point(128, 56)
        Me.btnCal1.Name = "btnCal1"
        Me.btnCal1.Size = New System.Drawing.Size(29, 21)
        Me.btnCal1.TabIndex = 96
        Me.btnCal1.TabStop = False
        Me.btnCal1.Text = "..."
        '
        'txtEDDate
        '
        Me.txtEDDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtEDDate.Location = New System.Drawing.Point(157, 56)
        Me.txtEDDate.Name = "txtEDDate"
        Me.txtEDDate.Size = New System.Drawing.Size(96, 22)
        Me.txtEDDate.TabIndex = 68
        '
        'txtSDDate
        '
        Me.txtSDDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSDDate.Location = New System.Drawing.Point(32, 56)
        Me.txtSDDate.Name = "txtSDDate"
        Me.txtSDDate.Size = New System.Drawing.Size(96, 22)
        Me.txtSDDate.TabIndex = 67
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(157, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(123, 16)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "TO"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(32, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "FROM"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(32, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(248, 16)
        Me.Label11.TabIndex = 64
        Me.Label11.Text = "DATE RANGE"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboStatus
        '
        Me.cboStatus.ItemHeight = 14
        Me.cboStatus.Location = New System.Drawing.Point(470, 56)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(176, 22)
        Me.cboStatus.TabIndex = 63
        Me.cboStatus.Tag = "RoomTypeConfig"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(304, 55)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(160, 22)
        Me.Label8.TabIndex = 62
        Me.Label8.Text = "Wait List Status"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSearch
        '
        Me.txtSearch.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.txtSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSearch.Location = New System.Drawing.Point(470, 24)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(176, 21)
        Me.txtSearch.TabIndex = 57
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(304, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 22)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "Last Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdWaitList)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(880, 384)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        '
        'grdWaitList
        '
        Me.grdWaitList.ColumnInfo = resources.GetString("grdWaitList.ColumnInfo")
        Me.grdWaitList.ExtendLastCol = True
        Me.grdWaitList.Location = New System.Drawing.Point(16, 24)
        Me.grdWaitList.Name = "grdWaitList"
        Me.grdWaitList.Rows.DefaultSize = 21
        Me.grdWaitList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdWaitList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdWaitList.Size = New System.Drawing.Size(848, 352)
        Me.grdWaitList.StyleInfo = resources.GetString("grdWaitList.StyleInfo")
        Me.grdWaitList.TabIndex = 0
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(16, 176)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 94
        Me.Cal1.Visible = False
        '
        'frmFroResResWai
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroResResWai"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdWaitList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEDDate As System.Windows.Forms.TextBox
    Friend WithEvents txtSDDate As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents grdWaitList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents btnCal2 As System.Windows.Forms.Button
    Friend WithEvents btnCal1 As System.Windows.Forms.Button
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox

End Class
