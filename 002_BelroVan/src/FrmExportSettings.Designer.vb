<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmExportSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        dtpStart = New DateTimePicker()
        dtpEnd = New DateTimePicker()
        Label1 = New Label()
        Label2 = New Label()
        btnCancel = New Button()
        btnSubmit = New Button()
        ComboBox1 = New ComboBox()
        Label3 = New Label()
        SuspendLayout()
        ' 
        ' dtpStart
        ' 
        dtpStart.Format = DateTimePickerFormat.Custom
        dtpStart.Location = New System.Drawing.Point(12, 30)
        dtpStart.Name = "dtpStart"
        dtpStart.Size = New System.Drawing.Size(200, 22)
        dtpStart.TabIndex = 0
        ' 
        ' dtpEnd
        ' 
        dtpEnd.Format = DateTimePickerFormat.Custom
        dtpEnd.Location = New System.Drawing.Point(12, 82)
        dtpEnd.Name = "dtpEnd"
        dtpEnd.Size = New System.Drawing.Size(200, 22)
        dtpEnd.TabIndex = 1
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(12, 9)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(72, 14)
        Label1.TabIndex = 2
        Label1.Text = "Start Date"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(12, 60)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(65, 14)
        Label2.TabIndex = 3
        Label2.Text = "End Date"
        ' 
        ' btnCancel
        ' 
        btnCancel.BackColor = Color.FromArgb(CByte(59), CByte(136), CByte(200))
        btnCancel.FlatAppearance.BorderSize = 0
        btnCancel.FlatStyle = FlatStyle.Flat
        btnCancel.ForeColor = Color.White
        btnCancel.Location = New System.Drawing.Point(12, 194)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New System.Drawing.Size(197, 22)
        btnCancel.TabIndex = 214
        btnCancel.Text = "Cancel"
        btnCancel.UseVisualStyleBackColor = False
        ' 
        ' btnSubmit
        ' 
        btnSubmit.BackColor = Color.FromArgb(CByte(59), CByte(136), CByte(200))
        btnSubmit.FlatAppearance.BorderSize = 0
        btnSubmit.FlatStyle = FlatStyle.Flat
        btnSubmit.ForeColor = Color.White
        btnSubmit.Location = New System.Drawing.Point(12, 166)
        btnSubmit.Name = "btnSubmit"
        btnSubmit.Size = New System.Drawing.Size(197, 22)
        btnSubmit.TabIndex = 215
        btnSubmit.Text = "Submit"
        btnSubmit.UseVisualStyleBackColor = False
        ' 
        ' ComboBox1
        ' 
        ComboBox1.FormattingEnabled = True
        ComboBox1.Location = New System.Drawing.Point(12, 138)
        ComboBox1.Name = "ComboBox1"
        ComboBox1.Size = New System.Drawing.Size(197, 22)
        ComboBox1.TabIndex = 216
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(12, 114)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(96, 14)
        Label3.TabIndex = 217
        Label3.Text = "Export Format"
        ' 
        ' FrmExportSettings
        ' 
        AutoScaleMode = AutoScaleMode.Inherit
        BackColor = Color.FromArgb(CByte(224), CByte(234), CByte(244))
        ClientSize = New System.Drawing.Size(228, 223)
        Controls.Add(Label3)
        Controls.Add(ComboBox1)
        Controls.Add(btnSubmit)
        Controls.Add(btnCancel)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(dtpEnd)
        Controls.Add(dtpStart)
        Font = New System.Drawing.Font("Verdana", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "FrmExportSettings"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Export Settings"
        ResumeLayout(False)
        PerformLayout()

    End Sub

    Friend WithEvents dtpStart As DateTimePicker
    Friend WithEvents dtpEnd As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnSubmit As Button
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Label3 As Label
End Class
