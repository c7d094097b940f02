<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroRooHSKP
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblDirty As System.Windows.Forms.Label
    Friend WithEvents lblClean As System.Windows.Forms.Label
    Friend WithEvents lblCleanAndInsp As System.Windows.Forms.Label
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents txtRoomStatus As System.Windows.Forms.TextBox
    Friend WithEvents pbUpdate As System.Windows.Forms.PictureBox
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFroRooHSKP))
        Me.lblDirty = New System.Windows.Forms.Label()
        Me.lblClean = New System.Windows.Forms.Label()
        Me.lblCleanAndInsp = New System.Windows.Forms.Label()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.txtRoomStatus = New System.Windows.Forms.TextBox()
        Me.pbUpdate = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        '
        'lblDirty
        '
        Me.lblDirty.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDirty.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDirty.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirty.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.lblDirty.Location = New System.Drawing.Point(24, 56)
        Me.lblDirty.Name = "lblDirty"
        Me.lblDirty.Size = New System.Drawing.Size(176, 32)
        Me.lblDirty.TabIndex = 6
        Me.lblDirty.Text = "ON CHANGE"
        Me.lblDirty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDirty.Visible = False
        '
        'lblClean
        '
        Me.lblClean.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblClean.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblClean.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClean.Location = New System.Drawing.Point(208, 56)
        Me.lblClean.Name = "lblClean"
        Me.lblClean.Size = New System.Drawing.Size(176, 32)
        Me.lblClean.TabIndex = 5
        Me.lblClean.Text = "CLEAN"
        Me.lblClean.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCleanAndInsp
        '
        Me.lblCleanAndInsp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCleanAndInsp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCleanAndInsp.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCleanAndInsp.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblCleanAndInsp.Location = New System.Drawing.Point(24, 56)
        Me.lblCleanAndInsp.Name = "lblCleanAndInsp"
        Me.lblCleanAndInsp.Size = New System.Drawing.Size(176, 32)
        Me.lblCleanAndInsp.TabIndex = 4
        Me.lblCleanAndInsp.Text = "CLEAN && INSPECTED"
        Me.lblCleanAndInsp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(298, 128)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 23
        Me.pbCancel.TabStop = False
        '
        'txtRoomStatus
        '
        Me.txtRoomStatus.Enabled = False
        Me.txtRoomStatus.Location = New System.Drawing.Point(24, 8)
        Me.txtRoomStatus.Name = "txtRoomStatus"
        Me.txtRoomStatus.Size = New System.Drawing.Size(344, 22)
        Me.txtRoomStatus.TabIndex = 24
        Me.txtRoomStatus.Text = "Room #101  - Set to Clean and Inspected"
        '
        'pbUpdate
        '
        Me.pbUpdate.Image = CType(resources.GetObject("pbUpdate.Image"), System.Drawing.Image)
        Me.pbUpdate.Location = New System.Drawing.Point(189, 128)
        Me.pbUpdate.Name = "pbUpdate"
        Me.pbUpdate.Size = New System.Drawing.Size(90, 45)
        Me.pbUpdate.TabIndex = 25
        Me.pbUpdate.TabStop = False
        '
        'frmFroRooHSKP
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(418, 196)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbUpdate)
        Me.Controls.Add(Me.txtRoomStatus)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.lblDirty)
        Me.Controls.Add(Me.lblClean)
        Me.Controls.Add(Me.lblCleanAndInsp)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmFroRooHSKP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Update Housekeeping Status"
        Me.ResumeLayout(False)

    End Sub


End Class
