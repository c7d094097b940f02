<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroResBook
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

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblNights As System.Windows.Forms.Label
    Friend WithEvents nudNights As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAdults As System.Windows.Forms.Label
    Friend WithEvents nudAdults As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblChildren As System.Windows.Forms.Label
    Friend WithEvents nudChildren As System.Windows.Forms.NumericUpDown
    Friend WithEvents grdMain As System.Windows.Forms.DataGridView
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lblNights = New System.Windows.Forms.Label()
        Me.nudNights = New System.Windows.Forms.NumericUpDown()
        Me.lblAdults = New System.Windows.Forms.Label()
        Me.nudAdults = New System.Windows.Forms.NumericUpDown()
        Me.lblChildren = New System.Windows.Forms.Label()
        Me.nudChildren = New System.Windows.Forms.NumericUpDown()
        Me.grdMain = New System.Windows.Forms.DataGridView()
        Me.pnlTop.SuspendLayout()
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Controls.Add(Me.btnPrev)
        Me.pnlTop.Controls.Add(Me.txtDate)
        Me.pnlTop.Controls.Add(Me.btnNext)
        Me.pnlTop.Controls.Add(Me.lblNights)
        Me.pnlTop.Controls.Add(Me.nudNights)
        Me.pnlTop.Controls.Add(Me.lblAdults)
        Me.pnlTop.Controls.Add(Me.nudAdults)
        Me.pnlTop.Controls.Add(Me.lblChildren)
        Me.pnlTop.Controls.Add(Me.nudChildren)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(914, 40)
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(8, 11)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(200, 20)
        Me.lblTitle.Text = "BOOKING"
        '
        'btnPrev
        '
        Me.btnPrev.Location = New System.Drawing.Point(210, 6)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(32, 26)
        Me.btnPrev.TabIndex = 0
        Me.btnPrev.Text = "<"
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(246, 8)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(90, 21)
        Me.txtDate.TabIndex = 1
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(340, 6)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(32, 26)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = ">"
        '
        'lblNights
        '
        Me.lblNights.Location = New System.Drawing.Point(390, 8)
        Me.lblNights.Name = "lblNights"
        Me.lblNights.Size = New System.Drawing.Size(60, 21)
        Me.lblNights.Text = "NIGHTS"
        '
        'nudNights
        '
        Me.nudNights.Location = New System.Drawing.Point(452, 8)
        Me.nudNights.Name = "nudNights"
        Me.nudNights.Size = New System.Drawing.Size(50, 21)
        Me.nudNights.Minimum = 1
        Me.nudNights.Maximum = 99
        Me.nudNights.Value = 1
        Me.nudNights.TabIndex = 3
        '
        'lblAdults
        '
        Me.lblAdults.Location = New System.Drawing.Point(512, 8)
        Me.lblAdults.Name = "lblAdults"
        Me.lblAdults.Size = New System.Drawing.Size(60, 21)
        Me.lblAdults.Text = "ADULTS"
        '
        'nudAdults
        '
        Me.nudAdults.Location = New System.Drawing.Point(574, 8)
        Me.nudAdults.Name = "nudAdults"
        Me.nudAdults.Size = New System.Drawing.Size(50, 21)
        Me.nudAdults.Minimum = 1
        Me.nudAdults.Maximum = 20
        Me.nudAdults.Value = 1
        Me.nudAdults.TabIndex = 4
        '
        'lblChildren
        '
        Me.lblChildren.Location = New System.Drawing.Point(634, 8)
        Me.lblChildren.Name = "lblChildren"
        Me.lblChildren.Size = New System.Drawing.Size(70, 21)
        Me.lblChildren.Text = "CHILDREN"
        '
        'nudChildren
        '
        Me.nudChildren.Location = New System.Drawing.Point(706, 8)
        Me.nudChildren.Name = "nudChildren"
        Me.nudChildren.Size = New System.Drawing.Size(50, 21)
        Me.nudChildren.Maximum = 20
        Me.nudChildren.TabIndex = 5
        '
        'grdMain
        '
        Me.grdMain.AllowUserToAddRows = False
        Me.grdMain.AllowUserToDeleteRows = False
        Me.grdMain.AllowUserToResizeRows = False
        Me.grdMain.BackgroundColor = System.Drawing.Color.White
        Me.grdMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMain.MultiSelect = False
        Me.grdMain.Name = "grdMain"
        Me.grdMain.ReadOnly = True
        Me.grdMain.RowHeadersWidth = 90
        Me.grdMain.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdMain.TabIndex = 9
        '
        'frmFroResBook
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(914, 595)
        Me.Controls.Add(Me.grdMain)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFroResBook"
        Me.Text = "frmFroResBook"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
