<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSysIntMonCR2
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblLog As System.Windows.Forms.Label
    Friend WithEvents lvFile As System.Windows.Forms.ListView
    Friend WithEvents lblPacket As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblXML As System.Windows.Forms.Label
    Friend WithEvents lstXML As System.Windows.Forms.ListBox
    Friend WithEvents txtXML As System.Windows.Forms.TextBox
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox
    Friend WithEvents pbReload As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblLog = New System.Windows.Forms.Label
        Me.lvFile = New System.Windows.Forms.ListView
        Me.lblPacket = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblXML = New System.Windows.Forms.Label
        Me.lstXML = New System.Windows.Forms.ListBox
        Me.txtXML = New System.Windows.Forms.TextBox
        Me.pbClose = New System.Windows.Forms.PictureBox
        Me.pbReload = New System.Windows.Forms.PictureBox
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbReload, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(44, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 20)
        Me.Label1.Text = "Log File:"
        '
        'lblLog
        '
        Me.lblLog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLog.Location = New System.Drawing.Point(44, 36)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.Size = New System.Drawing.Size(744, 24)
        Me.lblLog.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lvFile
        '
        Me.lvFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvFile.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvFile.FullRowSelect = True
        Me.lvFile.Location = New System.Drawing.Point(44, 64)
        Me.lvFile.Name = "lvFile"
        Me.lvFile.Size = New System.Drawing.Size(744, 164)
        Me.lvFile.TabIndex = 1
        Me.lvFile.UseCompatibleStateImageBehavior = False
        Me.lvFile.View = System.Windows.Forms.View.Details
        '
        'lblPacket
        '
        Me.lblPacket.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPacket.BackColor = System.Drawing.Color.White
        Me.lblPacket.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPacket.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPacket.Location = New System.Drawing.Point(44, 232)
        Me.lblPacket.Name = "lblPacket"
        Me.lblPacket.Size = New System.Drawing.Size(744, 36)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(44, 276)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(248, 20)
        Me.Label2.Text = "XML Error Folder:"
        '
        'lblXML
        '
        Me.lblXML.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblXML.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblXML.Location = New System.Drawing.Point(44, 296)
        Me.lblXML.Name = "lblXML"
        Me.lblXML.Size = New System.Drawing.Size(744, 24)
        Me.lblXML.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstXML
        '
        Me.lstXML.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstXML.IntegralHeight = False
        Me.lstXML.Location = New System.Drawing.Point(44, 324)
        Me.lstXML.Name = "lstXML"
        Me.lstXML.Size = New System.Drawing.Size(240, 200)
        Me.lstXML.TabIndex = 2
        '
        'txtXML
        '
        Me.txtXML.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtXML.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXML.Location = New System.Drawing.Point(292, 324)
        Me.txtXML.Multiline = True
        Me.txtXML.Name = "txtXML"
        Me.txtXML.ReadOnly = True
        Me.txtXML.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtXML.Size = New System.Drawing.Size(496, 200)
        Me.txtXML.TabIndex = 3
        Me.txtXML.WordWrap = False
        '
        'pbClose
        '
        Me.pbClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbClose.BackColor = System.Drawing.Color.Transparent
        Me.pbClose.Location = New System.Drawing.Point(712, 532)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(76, 32)
        Me.pbClose.TabStop = False
        '
        'pbReload
        '
        Me.pbReload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbReload.BackColor = System.Drawing.Color.Transparent
        Me.pbReload.Location = New System.Drawing.Point(712, 2)
        Me.pbReload.Name = "pbReload"
        Me.pbReload.Size = New System.Drawing.Size(76, 32)
        Me.pbReload.TabStop = False
        '
        'frmFroSysIntMonCR2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(828, 572)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbReload)
        Me.Controls.Add(Me.pbClose)
        Me.Controls.Add(Me.txtXML)
        Me.Controls.Add(Me.lstXML)
        Me.Controls.Add(Me.lblXML)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblPacket)
        Me.Controls.Add(Me.lvFile)
        Me.Controls.Add(Me.lblLog)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmFroSysIntMonCR2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Error Logs"
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbReload, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
