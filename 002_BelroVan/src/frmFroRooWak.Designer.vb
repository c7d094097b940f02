<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroRooWak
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pbAddNew As System.Windows.Forms.Button
    Friend WithEvents dtWakeUpTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboWakeUpDay As System.Windows.Forms.ComboBox
    Friend WithEvents grdWakupCall As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbCancel As System.Windows.Forms.Button
    Friend WithEvents pbDetail As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroRooWak))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbCancel = New System.Windows.Forms.Button()
        Me.pbAddNew = New System.Windows.Forms.Button()
        Me.dtWakeUpTime = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboWakeUpDay = New System.Windows.Forms.ComboBox()
        Me.pbDetail = New System.Windows.Forms.Button()
        Me.grdWakupCall = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdWakupCall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.pbAddNew)
        Me.GroupBox1.Controls.Add(Me.dtWakeUpTime)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cboWakeUpDay)
        Me.GroupBox1.Controls.Add(Me.pbDetail)
        Me.GroupBox1.Controls.Add(Me.grdWakupCall)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 271)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Wake Up Calls"
        '
        'pbCancel
        '
        Me.pbCancel.BackColor = System.Drawing.Color.Transparent
        Me.pbCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbCancel.ForeColor = System.Drawing.Color.Transparent
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbCancel.Location = New System.Drawing.Point(280, 64)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(59, 20)
        Me.pbCancel.TabIndex = 7
        Me.pbCancel.UseVisualStyleBackColor = False
        '
        'pbAddNew
        '
        Me.pbAddNew.BackColor = System.Drawing.Color.Transparent
        Me.pbAddNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbAddNew.ForeColor = System.Drawing.Color.Transparent
        Me.pbAddNew.Image = CType(resources.GetObject("pbAddNew.Image"), System.Drawing.Image)
        Me.pbAddNew.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbAddNew.Location = New System.Drawing.Point(280, 40)
        Me.pbAddNew.Name = "pbAddNew"
        Me.pbAddNew.Size = New System.Drawing.Size(59, 20)
        Me.pbAddNew.TabIndex = 6
        Me.pbAddNew.UseVisualStyleBackColor = False
        '
        'dtWakeUpTime
        '
        Me.dtWakeUpTime.Checked = False
        Me.dtWakeUpTime.CustomFormat = "h:mmtt"
        Me.dtWakeUpTime.Enabled = False
        Me.dtWakeUpTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtWakeUpTime.Location = New System.Drawing.Point(96, 56)
        Me.dtWakeUpTime.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtWakeUpTime.Name = "dtWakeUpTime"
        Me.dtWakeUpTime.Size = New System.Drawing.Size(120, 22)
        Me.dtWakeUpTime.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(48, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 20)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Time"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!)
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(48, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 20)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Day"
        '
        'cboWakeUpDay
        '
        Me.cboWakeUpDay.BackColor = System.Drawing.SystemColors.Window
        Me.cboWakeUpDay.Enabled = False
        Me.cboWakeUpDay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboWakeUpDay.ItemHeight = 14
        Me.cboWakeUpDay.Location = New System.Drawing.Point(96, 24)
        Me.cboWakeUpDay.Name = "cboWakeUpDay"
        Me.cboWakeUpDay.Size = New System.Drawing.Size(121, 22)
        Me.cboWakeUpDay.TabIndex = 1
        '
        'pbDetail
        '
        Me.pbDetail.BackColor = System.Drawing.Color.Transparent
        Me.pbDetail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbDetail.ForeColor = System.Drawing.Color.Transparent
        Me.pbDetail.Image = CType(resources.GetObject("pbDetail.Image"), System.Drawing.Image)
        Me.pbDetail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbDetail.Location = New System.Drawing.Point(280, 16)
        Me.pbDetail.Name = "pbDetail"
        Me.pbDetail.Size = New System.Drawing.Size(59, 20)
        Me.pbDetail.TabIndex = 4
        Me.pbDetail.UseVisualStyleBackColor = False
        '
        'grdWakupCall
        '
        Me.grdWakupCall.AllowEditing = False
        Me.grdWakupCall.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.MultiColumn
        Me.grdWakupCall.ColumnInfo = resources.GetString("grdWakupCall.ColumnInfo")
        Me.grdWakupCall.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdWakupCall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdWakupCall.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdWakupCall.Location = New System.Drawing.Point(16, 96)
        Me.grdWakupCall.Name = "grdWakupCall"
        Me.grdWakupCall.Rows.DefaultSize = 21
        Me.grdWakupCall.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdWakupCall.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdWakupCall.Size = New System.Drawing.Size(328, 168)
        Me.grdWakupCall.StyleInfo = resources.GetString("grdWakupCall.StyleInfo")
        Me.grdWakupCall.TabIndex = 5
        '
        'frmFroRooWak
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(400, 298)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmFroRooWak"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WakeUp Calls"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdWakupCall, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
