<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroPreprintConf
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

    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblBy As System.Windows.Forms.Label
    Friend WithEvents cboBy As System.Windows.Forms.ComboBox
    Friend WithEvents lblMedium As System.Windows.Forms.Label
    Friend WithEvents cboMedium As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.lblBy = New System.Windows.Forms.Label()
        Me.cboBy = New System.Windows.Forms.ComboBox()
        Me.lblMedium = New System.Windows.Forms.Label()
        Me.cboMedium = New System.Windows.Forms.ComboBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(10, 13)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(140, 20)
        Me.lblFrom.Text = "FROM"
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(155, 10)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(120, 21)
        Me.dtpFrom.TabIndex = 0
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(10, 43)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(140, 20)
        Me.lblTo.Text = "TO"
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(155, 40)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(120, 21)
        Me.dtpTo.TabIndex = 1
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lblBy
        '
        Me.lblBy.Location = New System.Drawing.Point(10, 73)
        Me.lblBy.Name = "lblBy"
        Me.lblBy.Size = New System.Drawing.Size(140, 20)
        Me.lblBy.Text = "BY"
        '
        'cboBy
        '
        Me.cboBy.Location = New System.Drawing.Point(155, 70)
        Me.cboBy.Name = "cboBy"
        Me.cboBy.Size = New System.Drawing.Size(200, 21)
        Me.cboBy.TabIndex = 2
        Me.cboBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblMedium
        '
        Me.lblMedium.Location = New System.Drawing.Point(10, 103)
        Me.lblMedium.Name = "lblMedium"
        Me.lblMedium.Size = New System.Drawing.Size(140, 20)
        Me.lblMedium.Text = "SEND BY"
        '
        'cboMedium
        '
        Me.cboMedium.Location = New System.Drawing.Point(155, 100)
        Me.cboMedium.Name = "cboMedium"
        Me.cboMedium.Size = New System.Drawing.Size(200, 21)
        Me.cboMedium.TabIndex = 3
        Me.cboMedium.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(155, 136)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 26)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(251, 136)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 26)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "CANCEL"
        '
        'frmFroPreprintConf
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(380, 174)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.lblBy)
        Me.Controls.Add(Me.cboBy)
        Me.Controls.Add(Me.lblMedium)
        Me.Controls.Add(Me.cboMedium)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroPreprintConf"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmFroPreprintConf"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
