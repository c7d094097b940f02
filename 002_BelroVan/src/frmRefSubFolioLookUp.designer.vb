<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRefSubFolioLookUp
    Inherits Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents grdPreviousInvoices As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grpRefSubFolioInfo As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRefSubFolioLookUp))
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.grpRefSubFolioInfo = New System.Windows.Forms.GroupBox()
        Me.grdPreviousInvoices = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.grpRefSubFolioInfo.SuspendLayout()
        CType(Me.grdPreviousInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(270, 217)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(93, 46)
        Me.cmdOK.TabIndex = 10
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
        Me.cmdCancel.Location = New System.Drawing.Point(398, 217)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(93, 46)
        Me.cmdCancel.TabIndex = 15
        '
        'grpRefSubFolioInfo
        '
        Me.grpRefSubFolioInfo.Controls.Add(Me.grdPreviousInvoices)
        Me.grpRefSubFolioInfo.Controls.Add(Me.cmdOK)
        Me.grpRefSubFolioInfo.Controls.Add(Me.cmdCancel)
        Me.grpRefSubFolioInfo.Location = New System.Drawing.Point(8, 8)
        Me.grpRefSubFolioInfo.Name = "grpRefSubFolioInfo"
        Me.grpRefSubFolioInfo.Size = New System.Drawing.Size(510, 285)
        Me.grpRefSubFolioInfo.TabIndex = 88
        Me.grpRefSubFolioInfo.TabStop = False
        Me.grpRefSubFolioInfo.Text = "Previous Invoices"
        '
        'grdPreviousInvoices
        '
        Me.grdPreviousInvoices.CaptionHeight = 17
        Me.grdPreviousInvoices.Location = New System.Drawing.Point(23, 21)
        Me.grdPreviousInvoices.Name = "grdPreviousInvoices"
        Me.grdPreviousInvoices.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdPreviousInvoices.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdPreviousInvoices.PreviewInfo.ZoomFactor = 75.0R
        Me.grdPreviousInvoices.PrintInfo.PageSettings = CType(resources.GetObject("C1TrueDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdPreviousInvoices.PropBag = resources.GetString("grdPreviousInvoices.PropBag")
        Me.grdPreviousInvoices.RowHeight = 15
        Me.grdPreviousInvoices.Size = New System.Drawing.Size(468, 181)
        Me.grdPreviousInvoices.TabIndex = 16
        Me.grdPreviousInvoices.Text = "C1TrueDBGrid1"
        '
        'frmRefSubFolioLookUp
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(522, 302)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpRefSubFolioInfo)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRefSubFolioLookUp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpRefSubFolioInfo.ResumeLayout(False)
        CType(Me.grdPreviousInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
