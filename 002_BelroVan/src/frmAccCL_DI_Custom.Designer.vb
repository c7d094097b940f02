<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccCL_DI_Custom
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccCL_DI_Custom))
        Me.btnCancel = New System.Windows.Forms.PictureBox()
        Me.pbSaveBox_G = New System.Windows.Forms.PictureBox()
        Me.FrmItaly_EI_CustomElements1 = New BelroVan.Controls.frmItaly_EI_CustomElements()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSaveBox_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(244, 571)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(91, 44)
        Me.btnCancel.TabIndex = 176
        Me.btnCancel.TabStop = False
        '
        'pbSaveBox_G
        '
        Me.pbSaveBox_G.BackColor = System.Drawing.Color.Transparent
        Me.pbSaveBox_G.Image = CType(resources.GetObject("pbSaveBox_G.Image"), System.Drawing.Image)
        Me.pbSaveBox_G.Location = New System.Drawing.Point(135, 571)
        Me.pbSaveBox_G.Name = "pbSaveBox_G"
        Me.pbSaveBox_G.Size = New System.Drawing.Size(91, 44)
        Me.pbSaveBox_G.TabIndex = 175
        Me.pbSaveBox_G.TabStop = False
        '
        'FrmItaly_EI_CustomElements1
        '
        Me.FrmItaly_EI_CustomElements1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.FrmItaly_EI_CustomElements1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrmItaly_EI_CustomElements1.Location = New System.Drawing.Point(6, 6)
        Me.FrmItaly_EI_CustomElements1.Name = "FrmItaly_EI_CustomElements1"
        Me.FrmItaly_EI_CustomElements1.Size = New System.Drawing.Size(456, 559)
        Me.FrmItaly_EI_CustomElements1.TabIndex = 202
        '
        'frmAccCL_DI_Custom
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(471, 629)
        Me.ControlBox = False
        Me.Controls.Add(Me.FrmItaly_EI_CustomElements1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pbSaveBox_G)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccCL_DI_Custom"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSaveBox_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnCancel As PictureBox
    Friend WithEvents pbSaveBox_G As PictureBox
    Friend WithEvents FrmItaly_EI_CustomElements1 As BelroVan.Controls.frmItaly_EI_CustomElements
End Class
