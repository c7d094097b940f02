<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanyLookUp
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

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents grpCompanyInfo As System.Windows.Forms.GroupBox
    Friend WithEvents DBgrdMultiRes As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents lblCompanyID As System.Windows.Forms.Label
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents txtCompanyID As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox

    Friend WithEvents grdCompany As C1.Win.C1FlexGrid.C1FlexGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompanyLookUp))
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.grpCompanyInfo = New System.Windows.Forms.GroupBox
        Me.grdCompany = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblCompanyID = New System.Windows.Forms.Label
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.txtCompanyID = New System.Windows.Forms.TextBox
        Me.txtCompanyName = New System.Windows.Forms.TextBox
        Me.grpCompanyInfo.SuspendLayout()
        CType(Me.grdCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdSave.ForeColor = System.Drawing.Color.Transparent
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSave.Location = New System.Drawing.Point(280, 256)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 46)
        Me.cmdSave.TabIndex = 10
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdCancel.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(408, 256)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(93, 46)
        Me.cmdCancel.TabIndex = 15
        '
        'grpCompanyInfo
        '
        Me.grpCompanyInfo.Controls.Add(Me.grdCompany)
        Me.grpCompanyInfo.Controls.Add(Me.lblCompanyID)
        Me.grpCompanyInfo.Controls.Add(Me.lblCompanyName)
        Me.grpCompanyInfo.Controls.Add(Me.txtCompanyID)
        Me.grpCompanyInfo.Controls.Add(Me.txtCompanyName)
        Me.grpCompanyInfo.Controls.Add(Me.cmdSave)
        Me.grpCompanyInfo.Controls.Add(Me.cmdCancel)
        Me.grpCompanyInfo.Location = New System.Drawing.Point(8, 8)
        Me.grpCompanyInfo.Name = "grpCompanyInfo"
        Me.grpCompanyInfo.Size = New System.Drawing.Size(510, 310)
        Me.grpCompanyInfo.TabIndex = 88
        Me.grpCompanyInfo.TabStop = False
        Me.grpCompanyInfo.Text = "COMPANY INFO"
        '
        'grdCompany
        '
        Me.grdCompany.AllowEditing = False
        Me.grdCompany.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdCompany.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdCompany.Location = New System.Drawing.Point(8, 80)
        Me.grdCompany.Name = "grdCompany"
        Me.grdCompany.Rows.Count = 2
        Me.grdCompany.Rows.DefaultSize = 21
        Me.grdCompany.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdCompany.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdCompany.Size = New System.Drawing.Size(488, 168)
        Me.grdCompany.StyleInfo = resources.GetString("grdCompany.StyleInfo")
        Me.grdCompany.TabIndex = 85
        '
        'lblCompanyID
        '
        Me.lblCompanyID.Location = New System.Drawing.Point(40, 48)
        Me.lblCompanyID.Name = "lblCompanyID"
        Me.lblCompanyID.Size = New System.Drawing.Size(120, 20)
        Me.lblCompanyID.TabIndex = 34
        Me.lblCompanyID.Text = "COMPANY CODE"
        Me.lblCompanyID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Location = New System.Drawing.Point(40, 24)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(120, 21)
        Me.lblCompanyName.TabIndex = 30
        Me.lblCompanyName.Text = "COMPANY NAME"
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCompanyID
        '
        Me.txtCompanyID.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompanyID.Location = New System.Drawing.Point(168, 48)
        Me.txtCompanyID.MaxLength = 20
        Me.txtCompanyID.Name = "txtCompanyID"
        Me.txtCompanyID.Size = New System.Drawing.Size(224, 22)
        Me.txtCompanyID.TabIndex = 5
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtCompanyName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompanyName.Location = New System.Drawing.Point(168, 24)
        Me.txtCompanyName.MaxLength = 30
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(224, 22)
        Me.txtCompanyName.TabIndex = 1
        '
        'frmCompanyLookUp
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(522, 322)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpCompanyInfo)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompanyLookUp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.grpCompanyInfo.ResumeLayout(False)
        Me.grpCompanyInfo.PerformLayout()
        CType(Me.grdCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
