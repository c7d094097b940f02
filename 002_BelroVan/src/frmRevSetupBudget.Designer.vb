<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRevSetupBudget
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRevSetupBudget))
        Me.gbBudget = New System.Windows.Forms.GroupBox()
        Me.txtMonth = New System.Windows.Forms.TextBox()
        Me.pbArrowL = New System.Windows.Forms.PictureBox()
        Me.pbArrowR = New System.Windows.Forms.PictureBox()
        Me.cboBudgetType = New System.Windows.Forms.ComboBox()
        Me.lblBudgetType = New System.Windows.Forms.Label()
        Me.grdBudget = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.gbBudget.SuspendLayout()
        CType(Me.pbArrowL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbArrowR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbBudget
        '
        Me.gbBudget.Controls.Add(Me.txtMonth)
        Me.gbBudget.Controls.Add(Me.pbArrowL)
        Me.gbBudget.Controls.Add(Me.pbArrowR)
        Me.gbBudget.Controls.Add(Me.cboBudgetType)
        Me.gbBudget.Controls.Add(Me.lblBudgetType)
        Me.gbBudget.Controls.Add(Me.grdBudget)
        Me.gbBudget.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbBudget.Location = New System.Drawing.Point(8, 8)
        Me.gbBudget.Name = "gbBudget"
        Me.gbBudget.Size = New System.Drawing.Size(904, 592)
        Me.gbBudget.TabIndex = 191
        Me.gbBudget.TabStop = False
        Me.gbBudget.Text = "Budget"
        '
        'txtMonth
        '
        Me.txtMonth.Location = New System.Drawing.Point(309, 20)
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.ReadOnly = True
        Me.txtMonth.Size = New System.Drawing.Size(82, 22)
        Me.txtMonth.TabIndex = 192
        Me.txtMonth.Text = "Jan"
        Me.txtMonth.Visible = False
        '
        'pbArrowL
        '
        Me.pbArrowL.Image = CType(resources.GetObject("pbArrowL.Image"), System.Drawing.Image)
        Me.pbArrowL.Location = New System.Drawing.Point(271, 16)
        Me.pbArrowL.Name = "pbArrowL"
        Me.pbArrowL.Size = New System.Drawing.Size(37, 30)
        Me.pbArrowL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbArrowL.TabIndex = 191
        Me.pbArrowL.TabStop = False
        Me.pbArrowL.Visible = False
        '
        'pbArrowR
        '
        Me.pbArrowR.Image = CType(resources.GetObject("pbArrowR.Image"), System.Drawing.Image)
        Me.pbArrowR.Location = New System.Drawing.Point(391, 16)
        Me.pbArrowR.Name = "pbArrowR"
        Me.pbArrowR.Size = New System.Drawing.Size(37, 30)
        Me.pbArrowR.TabIndex = 190
        Me.pbArrowR.TabStop = False
        Me.pbArrowR.Visible = False
        '
        'cboBudgetType
        '
        Me.cboBudgetType.Items.AddRange(New Object() {"Monthly", "Daily"})
        Me.cboBudgetType.Location = New System.Drawing.Point(119, 24)
        Me.cboBudgetType.Name = "cboBudgetType"
        Me.cboBudgetType.Size = New System.Drawing.Size(120, 22)
        Me.cboBudgetType.TabIndex = 188
        '
        'lblBudgetType
        '
        Me.lblBudgetType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBudgetType.Location = New System.Drawing.Point(8, 24)
        Me.lblBudgetType.Name = "lblBudgetType"
        Me.lblBudgetType.Size = New System.Drawing.Size(105, 24)
        Me.lblBudgetType.TabIndex = 187
        Me.lblBudgetType.Text = "Budget"
        Me.lblBudgetType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdBudget
        '
        Me.grdBudget.BackColor = System.Drawing.Color.White
        Me.grdBudget.EditDropDown = False
        Me.grdBudget.ExtendRightColumn = True
        Me.grdBudget.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdBudget.Images.Add(CType(resources.GetObject("grdBudget.Images"), System.Drawing.Image))
        Me.grdBudget.Location = New System.Drawing.Point(8, 56)
        Me.grdBudget.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdBudget.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdBudget.Name = "grdBudget"
        Me.grdBudget.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdBudget.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdBudget.PreviewInfo.ZoomFactor = 75.0R
        Me.grdBudget.PrintInfo.PageSettings = CType(resources.GetObject("grdBudget.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdBudget.PropBag = resources.GetString("grdBudget.PropBag")
        Me.grdBudget.Size = New System.Drawing.Size(888, 528)
        Me.grdBudget.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdBudget.TabIndex = 3
        Me.grdBudget.Text = "C1TrueDBGrid1"
        Me.grdBudget.WrapCellPointer = True
        '
        'frmRevSetupBudget
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.Controls.Add(Me.gbBudget)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRevSetupBudget"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Budget"
        Me.gbBudget.ResumeLayout(False)
        Me.gbBudget.PerformLayout()
        CType(Me.pbArrowL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbArrowR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdBudget, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbBudget As System.Windows.Forms.GroupBox
    Friend WithEvents cboBudgetType As System.Windows.Forms.ComboBox
    Friend WithEvents lblBudgetType As System.Windows.Forms.Label
    Friend WithEvents pbArrowL As System.Windows.Forms.PictureBox
    Friend WithEvents pbArrowR As System.Windows.Forms.PictureBox
    Friend WithEvents txtMonth As System.Windows.Forms.TextBox
    Private WithEvents grdBudget As C1.Win.C1TrueDBGrid.C1TrueDBGrid
End Class
