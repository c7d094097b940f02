Partial Class frmFroPBXArr
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grdSearch As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtEDDate As System.Windows.Forms.TextBox
    Friend WithEvents txtSDDate As System.Windows.Forms.TextBox
    Friend WithEvents cboSearch As System.Windows.Forms.ComboBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents lblDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblDateTitle As System.Windows.Forms.Label
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroPBXArr))
        Me.grdSearch = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtEDDate = New System.Windows.Forms.TextBox()
        Me.txtSDDate = New System.Windows.Forms.TextBox()
        Me.cboSearch = New System.Windows.Forms.ComboBox()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.lblDateTitle = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdSearch
        '
        Me.grdSearch.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdSearch.AllowEditing = False
        Me.grdSearch.BackColor = System.Drawing.Color.White
        Me.grdSearch.ColumnInfo = resources.GetString("grdSearch.ColumnInfo")
        Me.grdSearch.ExtendLastCol = True
        Me.grdSearch.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdSearch.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.grdSearch.Location = New System.Drawing.Point(8, 104)
        Me.grdSearch.Name = "grdSearch"
        Me.grdSearch.Rows.DefaultSize = 21
        Me.grdSearch.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSearch.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdSearch.Size = New System.Drawing.Size(888, 488)
        Me.grdSearch.StyleInfo = resources.GetString("grdSearch.StyleInfo")
        Me.grdSearch.TabIndex = 30
        Me.grdSearch.TabStop = False
        Me.grdSearch.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdSearch.Tree.NodeImageCollapsed = CType(resources.GetObject("grdSearch.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdSearch.Tree.NodeImageExpanded = CType(resources.GetObject("grdSearch.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(488, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(208, 32)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "SEARCH  FIELD"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(24, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(205, 32)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "SEARCH   OPTIONS"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtEDDate
        '
        Me.txtEDDate.Location = New System.Drawing.Point(360, 48)
        Me.txtEDDate.Name = "txtEDDate"
        Me.txtEDDate.Size = New System.Drawing.Size(112, 22)
        Me.txtEDDate.TabIndex = 27
        '
        'txtSDDate
        '
        Me.txtSDDate.Location = New System.Drawing.Point(240, 48)
        Me.txtSDDate.Name = "txtSDDate"
        Me.txtSDDate.Size = New System.Drawing.Size(112, 22)
        Me.txtSDDate.TabIndex = 26
        '
        'cboSearch
        '
        Me.cboSearch.Location = New System.Drawing.Point(24, 48)
        Me.cboSearch.Name = "cboSearch"
        Me.cboSearch.Size = New System.Drawing.Size(208, 22)
        Me.cboSearch.TabIndex = 25
        Me.cboSearch.Text = "Guest Last Name"
        '
        'lblDateTo
        '
        Me.lblDateTo.BackColor = System.Drawing.Color.Transparent
        Me.lblDateTo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDateTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateTo.Location = New System.Drawing.Point(360, 32)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(112, 16)
        Me.lblDateTo.TabIndex = 33
        Me.lblDateTo.Text = "TO"
        Me.lblDateTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDateFrom
        '
        Me.lblDateFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDateFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateFrom.Location = New System.Drawing.Point(240, 32)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(115, 16)
        Me.lblDateFrom.TabIndex = 32
        Me.lblDateFrom.Text = "FROM"
        Me.lblDateFrom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDateTitle
        '
        Me.lblDateTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblDateTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDateTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateTitle.Location = New System.Drawing.Point(240, 16)
        Me.lblDateTitle.Name = "lblDateTitle"
        Me.lblDateTitle.Size = New System.Drawing.Size(232, 16)
        Me.lblDateTitle.TabIndex = 31
        Me.lblDateTitle.Text = "DATE RANGE"
        Me.lblDateTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(488, 48)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(208, 22)
        Me.txtSearch.TabIndex = 28
        Me.txtSearch.Text = "ALL"
        '
        'pbRefresh
        '
        Me.pbRefresh.Location = New System.Drawing.Point(808, 16)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(92, 44)
        Me.pbRefresh.TabIndex = 36
        Me.pbRefresh.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(704, 16)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 95
        Me.pbPrint.TabStop = False
        '
        'frmFroPBXArr
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbPrint)
        Me.Controls.Add(Me.pbRefresh)
        Me.Controls.Add(Me.grdSearch)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtEDDate)
        Me.Controls.Add(Me.txtSDDate)
        Me.Controls.Add(Me.cboSearch)
        Me.Controls.Add(Me.lblDateTo)
        Me.Controls.Add(Me.lblDateFrom)
        Me.Controls.Add(Me.lblDateTitle)
        Me.Controls.Add(Me.txtSearch)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroPBXArr"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
