<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmWebAnalyticsSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents grpGoogleAnalytics As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtGADomainName As System.Windows.Forms.TextBox
    Friend WithEvents lblGADomainName As System.Windows.Forms.Label
    Friend WithEvents txtGAWebPropertyID As System.Windows.Forms.TextBox
    Friend WithEvents lblGAWebPropertyID As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmWebAnalyticsSetup))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.grpGoogleAnalytics = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtGADomainName = New System.Windows.Forms.TextBox()
        Me.lblGADomainName = New System.Windows.Forms.Label()
        Me.txtGAWebPropertyID = New System.Windows.Forms.TextBox()
        Me.lblGAWebPropertyID = New System.Windows.Forms.Label()
        Me.grpGoogleAnalytics.SuspendLayout
        Me.SuspendLayout
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"),System.Drawing.Image)
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Location = New System.Drawing.Point(264, 95)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 30)
        Me.cmdCancel.TabIndex = 7
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"),System.Drawing.Image)
        Me.cmdOK.Location = New System.Drawing.Point(172, 95)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 30)
        Me.cmdOK.TabIndex = 6
        '
        'grpGoogleAnalytics
        '
        Me.grpGoogleAnalytics.Controls.Add(Me.Label9)
        Me.grpGoogleAnalytics.Controls.Add(Me.txtGADomainName)
        Me.grpGoogleAnalytics.Controls.Add(Me.lblGADomainName)
        Me.grpGoogleAnalytics.Controls.Add(Me.txtGAWebPropertyID)
        Me.grpGoogleAnalytics.Controls.Add(Me.lblGAWebPropertyID)
        Me.grpGoogleAnalytics.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.grpGoogleAnalytics.Location = New System.Drawing.Point(4, 12)
        Me.grpGoogleAnalytics.Name = "grpGoogleAnalytics"
        Me.grpGoogleAnalytics.Size = New System.Drawing.Size(500, 76)
        Me.grpGoogleAnalytics.TabIndex = 185
        Me.grpGoogleAnalytics.TabStop = false
        Me.grpGoogleAnalytics.Text = "Google Analytics"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label9.Location = New System.Drawing.Point(344, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(152, 16)
        Me.Label9.TabIndex = 195
        Me.Label9.Text = "(e.g. res.myhotels.com)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGADomainName
        '
        Me.txtGADomainName.Location = New System.Drawing.Point(114, 46)
        Me.txtGADomainName.MaxLength = 100
        Me.txtGADomainName.Name = "txtGADomainName"
        Me.txtGADomainName.Size = New System.Drawing.Size(230, 23)
        Me.txtGADomainName.TabIndex = 194
        Me.txtGADomainName.Text = ""
        '
        'lblGADomainName
        '
        Me.lblGADomainName.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGADomainName.Location = New System.Drawing.Point(2, 49)
        Me.lblGADomainName.Name = "lblGADomainName"
        Me.lblGADomainName.Size = New System.Drawing.Size(102, 16)
        Me.lblGADomainName.TabIndex = 193
        Me.lblGADomainName.Text = "Domain Name:"
        Me.lblGADomainName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGAWebPropertyID
        '
        Me.txtGAWebPropertyID.Location = New System.Drawing.Point(114, 17)
        Me.txtGAWebPropertyID.MaxLength = 20
        Me.txtGAWebPropertyID.Name = "txtGAWebPropertyID"
        Me.txtGAWebPropertyID.Size = New System.Drawing.Size(166, 23)
        Me.txtGAWebPropertyID.TabIndex = 192
        Me.txtGAWebPropertyID.Text = ""
        '
        'lblGAWebPropertyID
        '
        Me.lblGAWebPropertyID.Font = New System.Drawing.Font("Verdana", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGAWebPropertyID.Location = New System.Drawing.Point(2, 23)
        Me.lblGAWebPropertyID.Name = "lblGAWebPropertyID"
        Me.lblGAWebPropertyID.Size = New System.Drawing.Size(118, 16)
        Me.lblGAWebPropertyID.TabIndex = 191
        Me.lblGAWebPropertyID.Text = "Web Property ID:"
        Me.lblGAWebPropertyID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmWebAnalyticsSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(234,Byte),Integer), CType(CType(244,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(510, 134)
        Me.ControlBox = false
        Me.Controls.Add(Me.grpGoogleAnalytics)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmWebAnalyticsSetup"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpGoogleAnalytics.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub

End Class
