<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItalySetup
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
        Me.btnSpesometro = New System.Windows.Forms.Button()
        Me.btnTTSetup = New System.Windows.Forms.Button()
        Me.btnDocumentNumberSetup = New System.Windows.Forms.Button()
        Me.chkOmitRoomType = New System.Windows.Forms.CheckBox()
        Me.btnElectronicInvoice = New System.Windows.Forms.Button()
        Me.chkOmitCityLookup = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnSpesometro
        '
        Me.btnSpesometro.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnSpesometro.FlatAppearance.BorderSize = 0
        Me.btnSpesometro.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSpesometro.ForeColor = System.Drawing.Color.White
        Me.btnSpesometro.Location = New System.Drawing.Point(12, 44)
        Me.btnSpesometro.Name = "btnSpesometro"
        Me.btnSpesometro.Size = New System.Drawing.Size(125, 26)
        Me.btnSpesometro.TabIndex = 20
        Me.btnSpesometro.Text = "Spesometro"
        Me.btnSpesometro.UseVisualStyleBackColor = False
        '
        'btnTTSetup
        '
        Me.btnTTSetup.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnTTSetup.FlatAppearance.BorderSize = 0
        Me.btnTTSetup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTTSetup.ForeColor = System.Drawing.Color.White
        Me.btnTTSetup.Location = New System.Drawing.Point(12, 12)
        Me.btnTTSetup.Name = "btnTTSetup"
        Me.btnTTSetup.Size = New System.Drawing.Size(125, 26)
        Me.btnTTSetup.TabIndex = 10
        Me.btnTTSetup.Text = "Tourist Tax"
        Me.btnTTSetup.UseVisualStyleBackColor = False
        '
        'btnDocumentNumberSetup
        '
        Me.btnDocumentNumberSetup.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnDocumentNumberSetup.FlatAppearance.BorderSize = 0
        Me.btnDocumentNumberSetup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDocumentNumberSetup.ForeColor = System.Drawing.Color.White
        Me.btnDocumentNumberSetup.Location = New System.Drawing.Point(143, 12)
        Me.btnDocumentNumberSetup.Name = "btnDocumentNumberSetup"
        Me.btnDocumentNumberSetup.Size = New System.Drawing.Size(125, 26)
        Me.btnDocumentNumberSetup.TabIndex = 30
        Me.btnDocumentNumberSetup.Text = "Document #"
        Me.btnDocumentNumberSetup.UseVisualStyleBackColor = False
        '
        'chkOmitRoomType
        '
        Me.chkOmitRoomType.AutoSize = True
        Me.chkOmitRoomType.Location = New System.Drawing.Point(22, 76)
        Me.chkOmitRoomType.Name = "chkOmitRoomType"
        Me.chkOmitRoomType.Size = New System.Drawing.Size(243, 18)
        Me.chkOmitRoomType.TabIndex = 40
        Me.chkOmitRoomType.Text = "Omit RoomType on Invoice/Receipt"
        Me.chkOmitRoomType.UseVisualStyleBackColor = True
        '
        'btnElectronicInvoice
        '
        Me.btnElectronicInvoice.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnElectronicInvoice.FlatAppearance.BorderSize = 0
        Me.btnElectronicInvoice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnElectronicInvoice.ForeColor = System.Drawing.Color.White
        Me.btnElectronicInvoice.Location = New System.Drawing.Point(143, 44)
        Me.btnElectronicInvoice.Name = "btnElectronicInvoice"
        Me.btnElectronicInvoice.Size = New System.Drawing.Size(125, 26)
        Me.btnElectronicInvoice.TabIndex = 41
        Me.btnElectronicInvoice.Text = "Electronic Invoice"
        Me.btnElectronicInvoice.UseVisualStyleBackColor = False
        '
        'chkOmitCityLookup
        '
        Me.chkOmitCityLookup.AutoSize = True
        Me.chkOmitCityLookup.Location = New System.Drawing.Point(25, 100)
        Me.chkOmitCityLookup.Name = "chkOmitCityLookup"
        Me.chkOmitCityLookup.Size = New System.Drawing.Size(226, 18)
        Me.chkOmitCityLookup.TabIndex = 42
        Me.chkOmitCityLookup.Text = "Omit Room Member City Lookup"
        Me.chkOmitCityLookup.UseVisualStyleBackColor = True
        '
        'frmItalySetup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(277, 130)
        Me.Controls.Add(Me.chkOmitCityLookup)
        Me.Controls.Add(Me.btnElectronicInvoice)
        Me.Controls.Add(Me.chkOmitRoomType)
        Me.Controls.Add(Me.btnDocumentNumberSetup)
        Me.Controls.Add(Me.btnTTSetup)
        Me.Controls.Add(Me.btnSpesometro)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmItalySetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Italy Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnSpesometro As Button
    Friend WithEvents btnTTSetup As Button
    Friend WithEvents btnDocumentNumberSetup As Button
    Friend WithEvents chkOmitRoomType As CheckBox
    Friend WithEvents btnElectronicInvoice As Button
    Friend WithEvents chkOmitCityLookup As CheckBox
End Class
