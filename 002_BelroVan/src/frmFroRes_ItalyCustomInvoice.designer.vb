<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroRes_ItalyCustomInvoice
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroRes_ItalyCustomInvoice))
        Me.btnCancel = New System.Windows.Forms.PictureBox()
        Me.pbSaveBox_G = New System.Windows.Forms.PictureBox()
        Me.FrmItaly_EI_CustomElements1 = New Global.BelroVan.Controls.frmItaly_EI_CustomElements()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSaveBox_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(248, 558)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(91, 44)
        Me.btnCancel.TabIndex = 176
        Me.btnCancel.TabStop = False
        '
        'pbSaveBox_G
        '
        Me.pbSaveBox_G.BackColor = System.Drawing.Color.Transparent
        Me.pbSaveBox_G.Image = CType(resources.GetObject("pbSaveBox_G.Image"), System.Drawing.Image)
        Me.pbSaveBox_G.Location = New System.Drawing.Point(130, 558)
        Me.pbSaveBox_G.Name = "pbSaveBox_G"
        Me.pbSaveBox_G.Size = New System.Drawing.Size(91, 44)
        Me.pbSaveBox_G.TabIndex = 175
        Me.pbSaveBox_G.TabStop = False
        '
        'FrmItaly_EI_CustomElements1
        '
        Me.FrmItaly_EI_CustomElements1.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.FrmItaly_EI_CustomElements1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrmItaly_EI_CustomElements1.Location = New System.Drawing.Point(2, 2)
        Me.FrmItaly_EI_CustomElements1.Name = "FrmItaly_EI_CustomElements1"
        Me.FrmItaly_EI_CustomElements1.Size = New System.Drawing.Size(456, 557)
        Me.FrmItaly_EI_CustomElements1.TabIndex = 177
        '
        'frmFroRes_ItalyCustomInvoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(464, 612)
        Me.ControlBox = False
        Me.Controls.Add(Me.FrmItaly_EI_CustomElements1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pbSaveBox_G)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroRes_ItalyCustomInvoice"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Digital Invoice Custom Elements"
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSaveBox_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnCancel As PictureBox
    Friend WithEvents pbSaveBox_G As PictureBox
    Friend WithEvents FrmItaly_EI_CustomElements1 As Global.BelroVan.Controls.frmItaly_EI_CustomElements
End Class
