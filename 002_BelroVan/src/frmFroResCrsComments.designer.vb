<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroResCrsComments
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroResCrsComments))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rFilterPreReg = New System.Windows.Forms.RadioButton()
        Me.rFilterAll = New System.Windows.Forms.RadioButton()
        Me.rFilterMisc = New System.Windows.Forms.RadioButton()
        Me.rFilterRes = New System.Windows.Forms.RadioButton()
        Me.rFilterProduct = New System.Windows.Forms.RadioButton()
        Me.rFilterCC = New System.Windows.Forms.RadioButton()
        Me.dgComments = New System.Windows.Forms.DataGridView()
        Me.pbExit_G = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbExit_G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rFilterPreReg)
        Me.GroupBox1.Controls.Add(Me.rFilterAll)
        Me.GroupBox1.Controls.Add(Me.rFilterMisc)
        Me.GroupBox1.Controls.Add(Me.rFilterRes)
        Me.GroupBox1.Controls.Add(Me.rFilterProduct)
        Me.GroupBox1.Controls.Add(Me.rFilterCC)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(672, 64)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search Options"
        '
        'rFilterPreReg
        '
        Me.rFilterPreReg.Location = New System.Drawing.Point(563, 24)
        Me.rFilterPreReg.Name = "rFilterPreReg"
        Me.rFilterPreReg.Size = New System.Drawing.Size(100, 18)
        Me.rFilterPreReg.TabIndex = 7
        Me.rFilterPreReg.TabStop = True
        Me.rFilterPreReg.Text = "PreReg Notes"
        Me.rFilterPreReg.UseVisualStyleBackColor = True
        Me.rFilterPreReg.Visible = False
        '
        'rFilterAll
        '
        Me.rFilterAll.Location = New System.Drawing.Point(8, 24)
        Me.rFilterAll.Name = "rFilterAll"
        Me.rFilterAll.Size = New System.Drawing.Size(55, 18)
        Me.rFilterAll.TabIndex = 2
        Me.rFilterAll.TabStop = True
        Me.rFilterAll.Text = "All"
        Me.rFilterAll.UseVisualStyleBackColor = True
        '
        'rFilterMisc
        '
        Me.rFilterMisc.Location = New System.Drawing.Point(457, 24)
        Me.rFilterMisc.Name = "rFilterMisc"
        Me.rFilterMisc.Size = New System.Drawing.Size(100, 18)
        Me.rFilterMisc.TabIndex = 6
        Me.rFilterMisc.TabStop = True
        Me.rFilterMisc.Text = "Misc"
        Me.rFilterMisc.UseVisualStyleBackColor = True
        '
        'rFilterRes
        '
        Me.rFilterRes.Location = New System.Drawing.Point(69, 24)
        Me.rFilterRes.Name = "rFilterRes"
        Me.rFilterRes.Size = New System.Drawing.Size(118, 18)
        Me.rFilterRes.TabIndex = 3
        Me.rFilterRes.TabStop = True
        Me.rFilterRes.Text = "Reservation"
        Me.rFilterRes.UseVisualStyleBackColor = True
        '
        'rFilterProduct
        '
        Me.rFilterProduct.Location = New System.Drawing.Point(317, 24)
        Me.rFilterProduct.Name = "rFilterProduct"
        Me.rFilterProduct.Size = New System.Drawing.Size(134, 18)
        Me.rFilterProduct.TabIndex = 5
        Me.rFilterProduct.TabStop = True
        Me.rFilterProduct.Text = "Products/Services"
        Me.rFilterProduct.UseVisualStyleBackColor = True
        '
        'rFilterCC
        '
        Me.rFilterCC.Location = New System.Drawing.Point(193, 24)
        Me.rFilterCC.Name = "rFilterCC"
        Me.rFilterCC.Size = New System.Drawing.Size(118, 18)
        Me.rFilterCC.TabIndex = 4
        Me.rFilterCC.TabStop = True
        Me.rFilterCC.Text = "Credit Card"
        Me.rFilterCC.UseVisualStyleBackColor = True
        '
        'dgComments
        '
        Me.dgComments.AllowUserToAddRows = False
        Me.dgComments.AllowUserToDeleteRows = False
        Me.dgComments.AllowUserToResizeRows = False
        Me.dgComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgComments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgComments.Location = New System.Drawing.Point(12, 82)
        Me.dgComments.Name = "dgComments"
        Me.dgComments.Size = New System.Drawing.Size(770, 291)
        Me.dgComments.TabIndex = 10
        '
        'pbExit_G
        '
        Me.pbExit_G.Image = CType(resources.GetObject("pbExit_G.Image"), System.Drawing.Image)
        Me.pbExit_G.Location = New System.Drawing.Point(691, 23)
        Me.pbExit_G.Name = "pbExit_G"
        Me.pbExit_G.Size = New System.Drawing.Size(91, 44)
        Me.pbExit_G.TabIndex = 202
        Me.pbExit_G.TabStop = False
        '
        'frmFroResCrsComments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(794, 454)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbExit_G)
        Me.Controls.Add(Me.dgComments)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(810, 493)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(810, 493)
        Me.Name = "frmFroResCrsComments"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CRS Comments"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbExit_G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
   Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
   Friend WithEvents rFilterCC As System.Windows.Forms.RadioButton
   Friend WithEvents rFilterProduct As System.Windows.Forms.RadioButton
   Friend WithEvents dgComments As System.Windows.Forms.DataGridView
   Friend WithEvents pbExit_G As System.Windows.Forms.PictureBox
   Friend WithEvents rFilterRes As System.Windows.Forms.RadioButton
    Friend WithEvents rFilterMisc As System.Windows.Forms.RadioButton
    Friend WithEvents rFilterAll As System.Windows.Forms.RadioButton
    Friend WithEvents rFilterPreReg As System.Windows.Forms.RadioButton
End Class
