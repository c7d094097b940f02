<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEventCalendar
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
 Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
    Friend WithEvents btnNextDate As System.Windows.Forms.Button
    Friend WithEvents btnPrevDate As System.Windows.Forms.Button
    Friend WithEvents txtEventDate As System.Windows.Forms.TextBox
    Friend WithEvents grdEvents As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents pbSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents btnCal1 As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
 Private Sub InitializeComponent()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEventCalendar))
Me.btnNextDate = New System.Windows.Forms.Button
Me.btnPrevDate = New System.Windows.Forms.Button
Me.txtEventDate = New System.Windows.Forms.TextBox
Me.pbSave = New System.Windows.Forms.PictureBox
Me.grdEvents = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
Me.pbClose = New System.Windows.Forms.PictureBox
Me.Cal1 = New System.Windows.Forms.MonthCalendar
Me.btnCal1 = New System.Windows.Forms.Button
CType(Me.pbSave, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.grdEvents, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'btnNextDate
'
Me.btnNextDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
Me.btnNextDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.btnNextDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.btnNextDate.ForeColor = System.Drawing.Color.Transparent
Me.btnNextDate.Image = CType(resources.GetObject("btnNextDate.Image"), System.Drawing.Image)
Me.btnNextDate.Location = New System.Drawing.Point(272, 29)
Me.btnNextDate.Name = "btnNextDate"
Me.btnNextDate.Size = New System.Drawing.Size(33, 28)
Me.btnNextDate.TabIndex = 7
Me.btnNextDate.TabStop = False
Me.btnNextDate.UseVisualStyleBackColor = False
'
'btnPrevDate
'
Me.btnPrevDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
Me.btnPrevDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.btnPrevDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.btnPrevDate.ForeColor = System.Drawing.Color.Transparent
Me.btnPrevDate.Image = CType(resources.GetObject("btnPrevDate.Image"), System.Drawing.Image)
Me.btnPrevDate.Location = New System.Drawing.Point(64, 29)
Me.btnPrevDate.Name = "btnPrevDate"
Me.btnPrevDate.Size = New System.Drawing.Size(33, 28)
Me.btnPrevDate.TabIndex = 5
Me.btnPrevDate.TabStop = False
Me.btnPrevDate.UseVisualStyleBackColor = False
'
'txtEventDate
'
Me.txtEventDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtEventDate.Location = New System.Drawing.Point(104, 32)
Me.txtEventDate.Name = "txtEventDate"
Me.txtEventDate.Size = New System.Drawing.Size(136, 22)
Me.txtEventDate.TabIndex = 6
Me.txtEventDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
'
'pbSave
'
Me.pbSave.Image = CType(resources.GetObject("pbSave.Image"), System.Drawing.Image)
Me.pbSave.Location = New System.Drawing.Point(472, 32)
Me.pbSave.Name = "pbSave"
Me.pbSave.Size = New System.Drawing.Size(75, 30)
Me.pbSave.TabIndex = 41
Me.pbSave.TabStop = False
Me.pbSave.Visible = False
'
'grdEvents
'
Me.grdEvents.AllowAddNew = True
Me.grdEvents.AllowColMove = False
Me.grdEvents.AllowDelete = True
Me.grdEvents.BackColor = System.Drawing.Color.White
Me.grdEvents.CaptionHeight = 17
Me.grdEvents.ExtendRightColumn = True
Me.grdEvents.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.grdEvents.Images.Add(CType(resources.GetObject("grdEvents.Images"), System.Drawing.Image))
Me.grdEvents.Location = New System.Drawing.Point(24, 72)
Me.grdEvents.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightCell
Me.grdEvents.Name = "grdEvents"
Me.grdEvents.PreviewInfo.Location = New System.Drawing.Point(0, 0)
Me.grdEvents.PreviewInfo.Size = New System.Drawing.Size(0, 0)
Me.grdEvents.PreviewInfo.ZoomFactor = 75
Me.grdEvents.PrintInfo.PageSettings = CType(resources.GetObject("grdEvents.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
Me.grdEvents.PropBag = resources.GetString("grdEvents.PropBag")
Me.grdEvents.RowHeight = 20
Me.grdEvents.Size = New System.Drawing.Size(624, 240)
Me.grdEvents.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
Me.grdEvents.TabIndex = 42
Me.grdEvents.Text = "Events"
Me.grdEvents.WrapCellPointer = True
'
'pbClose
'
Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
Me.pbClose.Location = New System.Drawing.Point(568, 32)
Me.pbClose.Name = "pbClose"
Me.pbClose.Size = New System.Drawing.Size(75, 30)
Me.pbClose.TabIndex = 43
Me.pbClose.TabStop = False
'
'Cal1
'
Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
Me.Cal1.Location = New System.Drawing.Point(80, 56)
Me.Cal1.MaxSelectionCount = 31
Me.Cal1.Name = "Cal1"
Me.Cal1.TabIndex = 44
Me.Cal1.Visible = False
'
'btnCal1
'
Me.btnCal1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.btnCal1.ForeColor = System.Drawing.Color.Transparent
Me.btnCal1.Image = CType(resources.GetObject("btnCal1.Image"), System.Drawing.Image)
Me.btnCal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
Me.btnCal1.Location = New System.Drawing.Point(240, 32)
Me.btnCal1.Name = "btnCal1"
Me.btnCal1.Size = New System.Drawing.Size(29, 21)
Me.btnCal1.TabIndex = 45
Me.btnCal1.TabStop = False
Me.btnCal1.Text = "..."
'
'frmEventCalendar
'
Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
Me.ClientSize = New System.Drawing.Size(672, 330)
Me.ControlBox = False
Me.Controls.Add(Me.btnCal1)
Me.Controls.Add(Me.Cal1)
Me.Controls.Add(Me.pbClose)
Me.Controls.Add(Me.grdEvents)
Me.Controls.Add(Me.pbSave)
Me.Controls.Add(Me.btnNextDate)
Me.Controls.Add(Me.btnPrevDate)
Me.Controls.Add(Me.txtEventDate)
Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmEventCalendar"
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Event Calendar"
CType(Me.pbSave, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.grdEvents, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
End Class
