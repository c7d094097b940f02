<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSysInt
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

    Friend WithEvents lvDevices As System.Windows.Forms.ListView
    Friend WithEvents btnShowDevSRV As System.Windows.Forms.Button
    Friend WithEvents btnShowDevSRVlog As System.Windows.Forms.Button


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSysInt))
        Me.lvDevices = New System.Windows.Forms.ListView()
        Me.btnShowDevSRV = New System.Windows.Forms.Button()
        Me.btnShowDevSRVlog = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lvDevices
        '
        Me.lvDevices.FullRowSelect = True
        Me.lvDevices.Location = New System.Drawing.Point(16, 24)
        Me.lvDevices.Name = "lvDevices"
        Me.lvDevices.Size = New System.Drawing.Size(891, 332)
        Me.lvDevices.TabIndex = 1
        Me.lvDevices.UseCompatibleStateImageBehavior = False
        Me.lvDevices.View = System.Windows.Forms.View.Details
        '
        'btnShowDevSRV
        '
        Me.btnShowDevSRV.Image = CType(resources.GetObject("btnShowDevSRV.Image"), System.Drawing.Image)
        Me.btnShowDevSRV.Location = New System.Drawing.Point(16, 368)
        Me.btnShowDevSRV.Name = "btnShowDevSRV"
        Me.btnShowDevSRV.Size = New System.Drawing.Size(148, 28)
        Me.btnShowDevSRV.TabIndex = 2
        '
        'btnShowDevSRVlog
        '
        Me.btnShowDevSRVlog.Image = CType(resources.GetObject("btnShowDevSRVlog.Image"), System.Drawing.Image)
        Me.btnShowDevSRVlog.Location = New System.Drawing.Point(180, 368)
        Me.btnShowDevSRVlog.Name = "btnShowDevSRVlog"
        Me.btnShowDevSRVlog.Size = New System.Drawing.Size(148, 28)
        Me.btnShowDevSRVlog.TabIndex = 3
        '
        'frmFroSysInt
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnShowDevSRVlog)
        Me.Controls.Add(Me.btnShowDevSRV)
        Me.Controls.Add(Me.lvDevices)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSysInt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
