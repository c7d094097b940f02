<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    Friend WithEvents pbBtn1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbBtn2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbBtn3 As System.Windows.Forms.PictureBox
    Friend WithEvents pbBtn4 As System.Windows.Forms.PictureBox
    Friend WithEvents pbBtn5 As System.Windows.Forms.PictureBox
    Friend WithEvents pbBtn6 As System.Windows.Forms.PictureBox
    Friend WithEvents pbBtn7 As System.Windows.Forms.PictureBox
    Friend WithEvents pbBtn8 As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogin As System.Windows.Forms.PictureBox
    Friend WithEvents pbLogoff As System.Windows.Forms.PictureBox
    Friend WithEvents pbExit As System.Windows.Forms.PictureBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblCLISRV As System.Windows.Forms.Label
    Friend WithEvents tmrShutdown As System.Windows.Forms.Timer
    Friend WithEvents tmrSignOff As System.Windows.Forms.Timer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pbBtn1 = New System.Windows.Forms.PictureBox()
        Me.pbBtn2 = New System.Windows.Forms.PictureBox()
        Me.pbBtn3 = New System.Windows.Forms.PictureBox()
        Me.pbBtn4 = New System.Windows.Forms.PictureBox()
        Me.pbBtn5 = New System.Windows.Forms.PictureBox()
        Me.pbBtn6 = New System.Windows.Forms.PictureBox()
        Me.pbBtn7 = New System.Windows.Forms.PictureBox()
        Me.pbBtn8 = New System.Windows.Forms.PictureBox()
        Me.pbLogin = New System.Windows.Forms.PictureBox()
        Me.pbLogoff = New System.Windows.Forms.PictureBox()
        Me.pbExit = New System.Windows.Forms.PictureBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblCLISRV = New System.Windows.Forms.Label()
        Me.tmrShutdown = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSignOff = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'pbBtn1
        '
        Me.pbBtn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbBtn1.Location = New System.Drawing.Point(20, 20)
        Me.pbBtn1.Name = "pbBtn1"
        Me.pbBtn1.Size = New System.Drawing.Size(188, 88)
        Me.pbBtn1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbBtn1.TabStop = False
        Me.pbBtn1.Tag = "pb1"
        '
        'pbBtn2
        '
        Me.pbBtn2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbBtn2.Location = New System.Drawing.Point(220, 20)
        Me.pbBtn2.Name = "pbBtn2"
        Me.pbBtn2.Size = New System.Drawing.Size(188, 88)
        Me.pbBtn2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbBtn2.TabStop = False
        Me.pbBtn2.Tag = "pb2"
        '
        'pbBtn3
        '
        Me.pbBtn3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbBtn3.Location = New System.Drawing.Point(420, 20)
        Me.pbBtn3.Name = "pbBtn3"
        Me.pbBtn3.Size = New System.Drawing.Size(188, 88)
        Me.pbBtn3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbBtn3.TabStop = False
        Me.pbBtn3.Tag = "pb3"
        '
        'pbBtn4
        '
        Me.pbBtn4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbBtn4.Location = New System.Drawing.Point(620, 20)
        Me.pbBtn4.Name = "pbBtn4"
        Me.pbBtn4.Size = New System.Drawing.Size(188, 88)
        Me.pbBtn4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbBtn4.TabStop = False
        Me.pbBtn4.Tag = "pb4"
        '
        'pbBtn5
        '
        Me.pbBtn5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbBtn5.Location = New System.Drawing.Point(20, 120)
        Me.pbBtn5.Name = "pbBtn5"
        Me.pbBtn5.Size = New System.Drawing.Size(188, 88)
        Me.pbBtn5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbBtn5.TabStop = False
        Me.pbBtn5.Tag = "pb5"
        '
        'pbBtn6
        '
        Me.pbBtn6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbBtn6.Location = New System.Drawing.Point(220, 120)
        Me.pbBtn6.Name = "pbBtn6"
        Me.pbBtn6.Size = New System.Drawing.Size(188, 88)
        Me.pbBtn6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbBtn6.TabStop = False
        Me.pbBtn6.Tag = "pb6"
        '
        'pbBtn7
        '
        Me.pbBtn7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbBtn7.Location = New System.Drawing.Point(420, 120)
        Me.pbBtn7.Name = "pbBtn7"
        Me.pbBtn7.Size = New System.Drawing.Size(188, 88)
        Me.pbBtn7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbBtn7.TabStop = False
        Me.pbBtn7.Tag = "pb7"
        '
        'pbBtn8
        '
        Me.pbBtn8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbBtn8.Location = New System.Drawing.Point(620, 120)
        Me.pbBtn8.Name = "pbBtn8"
        Me.pbBtn8.Size = New System.Drawing.Size(188, 88)
        Me.pbBtn8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbBtn8.TabStop = False
        Me.pbBtn8.Tag = "pb8"
        '
        'pbLogin
        '
        Me.pbLogin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbLogin.Location = New System.Drawing.Point(820, 20)
        Me.pbLogin.Name = "pbLogin"
        Me.pbLogin.Size = New System.Drawing.Size(112, 52)
        Me.pbLogin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogin.TabStop = False
        Me.pbLogin.Tag = "pbLogin"
        '
        'pbLogoff
        '
        Me.pbLogoff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbLogoff.Location = New System.Drawing.Point(820, 80)
        Me.pbLogoff.Name = "pbLogoff"
        Me.pbLogoff.Size = New System.Drawing.Size(112, 52)
        Me.pbLogoff.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogoff.TabStop = False
        Me.pbLogoff.Tag = "pbLogoff"
        '
        'pbExit
        '
        Me.pbExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbExit.Location = New System.Drawing.Point(820, 140)
        Me.pbExit.Name = "pbExit"
        Me.pbExit.Size = New System.Drawing.Size(112, 52)
        Me.pbExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbExit.TabStop = False
        Me.pbExit.Tag = "pbExit"
        '
        'lblUser
        '
        Me.lblUser.Location = New System.Drawing.Point(20, 220)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(780, 20)
        '
        'lblCLISRV
        '
        Me.lblCLISRV.Location = New System.Drawing.Point(820, 220)
        Me.lblCLISRV.Name = "lblCLISRV"
        Me.lblCLISRV.Size = New System.Drawing.Size(112, 20)
        '
        'tmrShutdown
        '
        Me.tmrShutdown.Interval = 3000
        '
        'tmrSignOff
        '
        Me.tmrSignOff.Interval = 30000
        '
        'frmMain
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(952, 250)
        Me.Controls.Add(Me.pbBtn1)
        Me.Controls.Add(Me.pbBtn2)
        Me.Controls.Add(Me.pbBtn3)
        Me.Controls.Add(Me.pbBtn4)
        Me.Controls.Add(Me.pbBtn5)
        Me.Controls.Add(Me.pbBtn6)
        Me.Controls.Add(Me.pbBtn7)
        Me.Controls.Add(Me.pbBtn8)
        Me.Controls.Add(Me.pbLogin)
        Me.Controls.Add(Me.pbLogoff)
        Me.Controls.Add(Me.pbExit)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblCLISRV)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BelroVan"
        Me.ResumeLayout(False)

    End Sub
End Class
