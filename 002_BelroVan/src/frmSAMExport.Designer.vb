<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAMExport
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

    Friend WithEvents rdoGuest As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSource As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTA As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCL As System.Windows.Forms.RadioButton
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents pbBrowse As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoGuest = New System.Windows.Forms.RadioButton()
        Me.rdoSource = New System.Windows.Forms.RadioButton()
        Me.rdoTA = New System.Windows.Forms.RadioButton()
        Me.rdoCL = New System.Windows.Forms.RadioButton()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.pbBrowse = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'rdoGuest
        '
        Me.rdoGuest.Location = New System.Drawing.Point(16, 16)
        Me.rdoGuest.Name = "rdoGuest"
        Me.rdoGuest.Size = New System.Drawing.Size(200, 22)
        Me.rdoGuest.TabIndex = 0
        Me.rdoGuest.Text = "Guests"
        '
        'rdoSource
        '
        Me.rdoSource.Location = New System.Drawing.Point(16, 42)
        Me.rdoSource.Name = "rdoSource"
        Me.rdoSource.Size = New System.Drawing.Size(200, 22)
        Me.rdoSource.TabIndex = 1
        Me.rdoSource.Text = "Source Codes"
        '
        'rdoTA
        '
        Me.rdoTA.Location = New System.Drawing.Point(16, 68)
        Me.rdoTA.Name = "rdoTA"
        Me.rdoTA.Size = New System.Drawing.Size(200, 22)
        Me.rdoTA.TabIndex = 2
        Me.rdoTA.Text = "Travel Agents"
        '
        'rdoCL
        '
        Me.rdoCL.Location = New System.Drawing.Point(16, 94)
        Me.rdoCL.Name = "rdoCL"
        Me.rdoCL.Size = New System.Drawing.Size(200, 22)
        Me.rdoCL.TabIndex = 3
        Me.rdoCL.Text = "City Ledger Accounts"
        '
        'lblFile
        '
        Me.lblFile.Location = New System.Drawing.Point(16, 130)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(80, 20)
        Me.lblFile.Text = "File"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(100, 128)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(420, 22)
        Me.txtFile.TabIndex = 5
        '
        'pbBrowse
        '
        Me.pbBrowse.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.pbBrowse.FlatAppearance.BorderSize = 0
        Me.pbBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.pbBrowse.ForeColor = System.Drawing.Color.White
        Me.pbBrowse.Location = New System.Drawing.Point(528, 128)
        Me.pbBrowse.Name = "pbBrowse"
        Me.pbBrowse.Size = New System.Drawing.Size(90, 22)
        Me.pbBrowse.TabIndex = 6
        Me.pbBrowse.Text = "Browse"
        Me.pbBrowse.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnExport.FlatAppearance.BorderSize = 0
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.ForeColor = System.Drawing.Color.White
        Me.btnExport.Location = New System.Drawing.Point(100, 164)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(160, 24)
        Me.btnExport.TabIndex = 7
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'frmSAMExport
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.pbBrowse)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.rdoCL)
        Me.Controls.Add(Me.rdoTA)
        Me.Controls.Add(Me.rdoSource)
        Me.Controls.Add(Me.rdoGuest)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmSAMExport"
        Me.Text = "Export"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
