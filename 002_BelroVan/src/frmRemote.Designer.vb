<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemote
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnNetMtng = New System.Windows.Forms.Button
        Me.btnVNC = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.btnChat = New System.Windows.Forms.Button
        Me.btnRestart = New System.Windows.Forms.Button
        Me.cmdInitiateCall = New System.Windows.Forms.Button
        Me.cmdFeatureRequest = New System.Windows.Forms.Button
        Me.txtToken = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPropertyID = New System.Windows.Forms.Label()
        Me.lblPropertyIDLabel = New System.Windows.Forms.Label()
        Me.grdUsers = New System.Windows.Forms.DataGrid()
        CType(Me.grdUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Location = New System.Drawing.Point(368, 248)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(85, 40)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'btnNetMtng
        '
        Me.btnNetMtng.ForeColor = System.Drawing.Color.Black
        Me.btnNetMtng.Location = New System.Drawing.Point(4, 136)
        Me.btnNetMtng.Name = "btnNetMtng"
        Me.btnNetMtng.Size = New System.Drawing.Size(92, 40)
        Me.btnNetMtng.TabIndex = 5
        Me.btnNetMtng.Text = "Net Meeting"
        Me.btnNetMtng.Visible = False
        '
        'btnVNC
        '
        Me.btnVNC.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVNC.ForeColor = System.Drawing.Color.Black
        Me.btnVNC.Location = New System.Drawing.Point(372, 80)
        Me.btnVNC.Name = "btnVNC"
        Me.btnVNC.Size = New System.Drawing.Size(88, 24)
        Me.btnVNC.TabIndex = 6
        Me.btnVNC.Text = "Connect"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Blue
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Location = New System.Drawing.Point(9, 296)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(451, 16)
        Me.lblStatus.TabIndex = 7
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnChat
        '
        Me.btnChat.ForeColor = System.Drawing.Color.Black
        Me.btnChat.Location = New System.Drawing.Point(4, 184)
        Me.btnChat.Name = "btnChat"
        Me.btnChat.Size = New System.Drawing.Size(92, 40)
        Me.btnChat.TabIndex = 8
        Me.btnChat.Text = "Chat"
        Me.btnChat.Visible = False
        '
        'btnRestart
        '
        Me.btnRestart.ForeColor = System.Drawing.Color.Black
        Me.btnRestart.Location = New System.Drawing.Point(12, 248)
        Me.btnRestart.Name = "btnRestart"
        Me.btnRestart.Size = New System.Drawing.Size(110, 40)
        Me.btnRestart.TabIndex = 9
        Me.btnRestart.Text = "Restart Devices"
        '
        'cmdInitiateCall
        '
        Me.cmdInitiateCall.ForeColor = System.Drawing.Color.Black
        Me.cmdInitiateCall.Location = New System.Drawing.Point(122, 248)
        Me.cmdInitiateCall.Name = "cmdInitiateCall"
        Me.cmdInitiateCall.Size = New System.Drawing.Size(110, 40)
        Me.cmdInitiateCall.TabIndex = 10
        Me.cmdInitiateCall.Text = "Initiate Callback"
        '
        'cmdFeatureRequest
        '
        Me.cmdFeatureRequest.ForeColor = System.Drawing.Color.Black
        Me.cmdFeatureRequest.Location = New System.Drawing.Point(232, 248)
        Me.cmdFeatureRequest.Name = "cmdFeatureRequest"
        Me.cmdFeatureRequest.Size = New System.Drawing.Size(110, 40)
        Me.cmdFeatureRequest.TabIndex = 11
        Me.cmdFeatureRequest.Text = "Feature Request"
        '
        'txtToken
        '
        Me.txtToken.Location = New System.Drawing.Point(284, 80)
        Me.txtToken.MaxLength = 8
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(84, 23)
        Me.txtToken.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(300, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 20)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Token:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPropertyID
        '
        Me.lblPropertyID.BackColor = System.Drawing.Color.Transparent
        Me.lblPropertyID.Font = New System.Drawing.Font("Verdana", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPropertyID.ForeColor = System.Drawing.Color.Black
        Me.lblPropertyID.Location = New System.Drawing.Point(189, 8)
        Me.lblPropertyID.Name = "lblPropertyID"
        Me.lblPropertyID.Size = New System.Drawing.Size(264, 20)
        Me.lblPropertyID.TabIndex = 65
        Me.lblPropertyID.Text = "123"
        Me.lblPropertyID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPropertyIDLabel
        '
        Me.lblPropertyIDLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblPropertyIDLabel.Font = New System.Drawing.Font("Verdana", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPropertyIDLabel.ForeColor = System.Drawing.Color.Black
        Me.lblPropertyIDLabel.Location = New System.Drawing.Point(4, 8)
        Me.lblPropertyIDLabel.Name = "lblPropertyIDLabel"
        Me.lblPropertyIDLabel.Size = New System.Drawing.Size(179, 20)
        Me.lblPropertyIDLabel.TabIndex = 64
        Me.lblPropertyIDLabel.Text = "Property ID:"
        Me.lblPropertyIDLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdUsers
        '
        Me.grdUsers.CaptionText = "Select Technician"
        Me.grdUsers.ColumnHeadersVisible = False
        Me.grdUsers.DataMember = ""
        Me.grdUsers.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdUsers.Location = New System.Drawing.Point(9, 60)
        Me.grdUsers.Name = "grdUsers"
        Me.grdUsers.ReadOnly = True
        Me.grdUsers.Size = New System.Drawing.Size(271, 180)
        Me.grdUsers.TabIndex = 303
        '
        'frmRemote
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 16)
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(466, 315)
        Me.Controls.Add(Me.grdUsers)
        Me.Controls.Add(Me.lblPropertyID)
        Me.Controls.Add(Me.lblPropertyIDLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtToken)
        Me.Controls.Add(Me.cmdFeatureRequest)
        Me.Controls.Add(Me.cmdInitiateCall)
        Me.Controls.Add(Me.btnRestart)
        Me.Controls.Add(Me.btnNetMtng)
        Me.Controls.Add(Me.btnChat)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnVNC)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRemote"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Remote Support"
        CType(Me.grdUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnNetMtng As System.Windows.Forms.Button
    Friend WithEvents btnVNC As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnChat As System.Windows.Forms.Button
    Friend WithEvents btnRestart As System.Windows.Forms.Button
    Friend WithEvents cmdInitiateCall As System.Windows.Forms.Button
    Friend WithEvents cmdFeatureRequest As System.Windows.Forms.Button
    Friend WithEvents txtToken As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPropertyID As System.Windows.Forms.Label
    Friend WithEvents lblPropertyIDLabel As System.Windows.Forms.Label
    Friend WithEvents grdUsers As System.Windows.Forms.DataGrid

End Class
