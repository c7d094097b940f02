Partial Class frmGenSearch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lstSearch As System.Windows.Forms.ListBox
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents grpOrderBy As System.Windows.Forms.GroupBox
    Friend WithEvents radRoomNumber As System.Windows.Forms.RadioButton
    Friend WithEvents radGuestName As System.Windows.Forms.RadioButton
    Friend WithEvents grdSearch As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdCCDetail As System.Windows.Forms.Button
    Friend WithEvents btnRelease As System.Windows.Forms.Button
    Friend WithEvents cmdView As System.Windows.Forms.Button
    Friend WithEvents cmdPrintCCReceipt As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenSearch))
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lstSearch = New System.Windows.Forms.ListBox()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.grpOrderBy = New System.Windows.Forms.GroupBox()
        Me.radGuestName = New System.Windows.Forms.RadioButton()
        Me.radRoomNumber = New System.Windows.Forms.RadioButton()
        Me.grdSearch = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.cmdCCDetail = New System.Windows.Forms.Button()
        Me.btnRelease = New System.Windows.Forms.Button()
        Me.cmdView = New System.Windows.Forms.Button()
        Me.cmdPrintCCReceipt = New System.Windows.Forms.Button()
        Me.grpOrderBy.SuspendLayout()
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.ForeColor = System.Drawing.Color.Transparent
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.Location = New System.Drawing.Point(240, 298)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(60, 20)
        Me.cmdClose.TabIndex = 5
        '
        'lstSearch
        '
        Me.lstSearch.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSearch.HorizontalScrollbar = True
        Me.lstSearch.ItemHeight = 14
        Me.lstSearch.Location = New System.Drawing.Point(10, 52)
        Me.lstSearch.Name = "lstSearch"
        Me.lstSearch.Size = New System.Drawing.Size(655, 242)
        Me.lstSearch.TabIndex = 6
        '
        'lblCaption
        '
        Me.lblCaption.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.Location = New System.Drawing.Point(10, 0)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(294, 20)
        Me.lblCaption.TabIndex = 7
        Me.lblCaption.Text = "CHECKED IN ROOMS"
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpOrderBy
        '
        Me.grpOrderBy.Controls.Add(Me.radGuestName)
        Me.grpOrderBy.Controls.Add(Me.radRoomNumber)
        Me.grpOrderBy.Location = New System.Drawing.Point(10, 18)
        Me.grpOrderBy.Name = "grpOrderBy"
        Me.grpOrderBy.Size = New System.Drawing.Size(317, 32)
        Me.grpOrderBy.TabIndex = 28
        Me.grpOrderBy.TabStop = False
        Me.grpOrderBy.Text = "Sort By"
        '
        'radGuestName
        '
        Me.radGuestName.Location = New System.Drawing.Point(190, 11)
        Me.radGuestName.Name = "radGuestName"
        Me.radGuestName.Size = New System.Drawing.Size(104, 16)
        Me.radGuestName.TabIndex = 1
        Me.radGuestName.Text = "Guest Name"
        '
        'radRoomNumber
        '
        Me.radRoomNumber.Checked = True
        Me.radRoomNumber.Location = New System.Drawing.Point(70, 11)
        Me.radRoomNumber.Name = "radRoomNumber"
        Me.radRoomNumber.Size = New System.Drawing.Size(112, 16)
        Me.radRoomNumber.TabIndex = 0
        Me.radRoomNumber.TabStop = True
        Me.radRoomNumber.Text = "Room Number"
        '
        'grdSearch
        '
        Me.grdSearch.ColumnInfo = "4,0,0,0,0,105,Columns:"
        Me.grdSearch.Location = New System.Drawing.Point(10, 22)
        Me.grdSearch.Name = "grdSearch"
        Me.grdSearch.Rows.DefaultSize = 21
        Me.grdSearch.Size = New System.Drawing.Size(500, 272)
        Me.grdSearch.StyleInfo = resources.GetString("grdSearch.StyleInfo")
        Me.grdSearch.TabIndex = 29
        Me.grdSearch.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.Location = New System.Drawing.Point(168, 296)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(64, 24)
        Me.cmdOK.TabIndex = 30
        Me.cmdOK.UseVisualStyleBackColor = False
        Me.cmdOK.Visible = False
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelectAll.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectAll.ForeColor = System.Drawing.Color.Transparent
        Me.cmdSelectAll.Image = CType(resources.GetObject("cmdSelectAll.Image"), System.Drawing.Image)
        Me.cmdSelectAll.Location = New System.Drawing.Point(392, 296)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(80, 24)
        Me.cmdSelectAll.TabIndex = 31
        Me.cmdSelectAll.UseVisualStyleBackColor = False
        Me.cmdSelectAll.Visible = False
        '
        'cmdCCDetail
        '
        Me.cmdCCDetail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCCDetail.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCCDetail.Image = CType(resources.GetObject("cmdCCDetail.Image"), System.Drawing.Image)
        Me.cmdCCDetail.Location = New System.Drawing.Point(96, 298)
        Me.cmdCCDetail.Name = "cmdCCDetail"
        Me.cmdCCDetail.Size = New System.Drawing.Size(60, 20)
        Me.cmdCCDetail.TabIndex = 33
        Me.cmdCCDetail.Visible = False
        '
        'btnRelease
        '
        Me.btnRelease.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.btnRelease.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRelease.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRelease.ForeColor = System.Drawing.Color.Transparent
        Me.btnRelease.Image = CType(resources.GetObject("btnRelease.Image"), System.Drawing.Image)
        Me.btnRelease.Location = New System.Drawing.Point(10, 296)
        Me.btnRelease.Name = "btnRelease"
        Me.btnRelease.Size = New System.Drawing.Size(62, 22)
        Me.btnRelease.TabIndex = 34
        Me.btnRelease.UseVisualStyleBackColor = False
        Me.btnRelease.Visible = False
        '
        'cmdView
        '
        Me.cmdView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdView.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdView.ForeColor = System.Drawing.Color.Transparent
        Me.cmdView.Image = CType(resources.GetObject("cmdView.Image"), System.Drawing.Image)
        Me.cmdView.Location = New System.Drawing.Point(600, 296)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(59, 24)
        Me.cmdView.TabIndex = 35
        Me.cmdView.Visible = False
        '
        'cmdPrintCCReceipt
        '
        Me.cmdPrintCCReceipt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdPrintCCReceipt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrintCCReceipt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintCCReceipt.ForeColor = System.Drawing.Color.Transparent
        Me.cmdPrintCCReceipt.Image = CType(resources.GetObject("cmdPrintCCReceipt.Image"), System.Drawing.Image)
        Me.cmdPrintCCReceipt.Location = New System.Drawing.Point(504, 298)
        Me.cmdPrintCCReceipt.Name = "cmdPrintCCReceipt"
        Me.cmdPrintCCReceipt.Size = New System.Drawing.Size(64, 20)
        Me.cmdPrintCCReceipt.TabIndex = 36
        Me.cmdPrintCCReceipt.UseVisualStyleBackColor = False
        Me.cmdPrintCCReceipt.Visible = False
        '
        'frmGenSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(674, 322)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdPrintCCReceipt)
        Me.Controls.Add(Me.cmdView)
        Me.Controls.Add(Me.btnRelease)
        Me.Controls.Add(Me.grpOrderBy)
        Me.Controls.Add(Me.cmdCCDetail)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.grdSearch)
        Me.Controls.Add(Me.lstSearch)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGenSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpOrderBy.ResumeLayout(False)
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
