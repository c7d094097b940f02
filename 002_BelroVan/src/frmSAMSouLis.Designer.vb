<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAMSouLis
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

    Friend WithEvents gbWorkOrderSearch As System.Windows.Forms.GroupBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents lblCommon As System.Windows.Forms.Label
    Friend WithEvents lblRoom As System.Windows.Forms.Label
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents cboStarting As System.Windows.Forms.ComboBox
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cboEnding As System.Windows.Forms.ComboBox
    Friend WithEvents grdSources As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMSouLis))
        Me.gbWorkOrderSearch = New System.Windows.Forms.GroupBox()
        Me.grdSources = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.cboStarting = New System.Windows.Forms.ComboBox()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.cboEnding = New System.Windows.Forms.ComboBox()
        Me.lblCommon = New System.Windows.Forms.Label()
        Me.lblRoom = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.gbWorkOrderSearch.SuspendLayout()
        CType(Me.grdSources, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbWorkOrderSearch
        '
        Me.gbWorkOrderSearch.Controls.Add(Me.grdSources)
        Me.gbWorkOrderSearch.Controls.Add(Me.cboStarting)
        Me.gbWorkOrderSearch.Controls.Add(Me.cboCategory)
        Me.gbWorkOrderSearch.Controls.Add(Me.cboEnding)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblCommon)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblRoom)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblSearch)
        Me.gbWorkOrderSearch.Controls.Add(Me.pbPrint)
        Me.gbWorkOrderSearch.Controls.Add(Me.pbRefresh)
        Me.gbWorkOrderSearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbWorkOrderSearch.Location = New System.Drawing.Point(0, 0)
        Me.gbWorkOrderSearch.Name = "gbWorkOrderSearch"
        Me.gbWorkOrderSearch.Size = New System.Drawing.Size(914, 595)
        Me.gbWorkOrderSearch.TabIndex = 1
        Me.gbWorkOrderSearch.TabStop = False
        Me.gbWorkOrderSearch.Text = "COMPANY LISTING"
        '
        'grdSources
        '
        Me.grdSources.AllowUpdate = False
        Me.grdSources.AllowUpdateOnBlur = False
        Me.grdSources.BackColor = System.Drawing.Color.White
        Me.grdSources.CaptionHeight = 17
        Me.grdSources.ExtendRightColumn = True
        Me.grdSources.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSources.Images.Add(CType(resources.GetObject("grdSources.Images"), System.Drawing.Image))
        Me.grdSources.Location = New System.Drawing.Point(10, 115)
        Me.grdSources.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdSources.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdSources.Name = "grdSources"
        Me.grdSources.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdSources.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdSources.PreviewInfo.ZoomFactor = 75.0R
        Me.grdSources.PrintInfo.PageSettings = CType(resources.GetObject("grdSources.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdSources.PropBag = resources.GetString("grdSources.PropBag")
        Me.grdSources.RowHeight = 15
        Me.grdSources.Size = New System.Drawing.Size(894, 470)
        Me.grdSources.TabIndex = 28
        Me.grdSources.Text = "C1TrueDBGrid1"
        '
        'cboStarting
        '
        Me.cboStarting.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStarting.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStarting.Location = New System.Drawing.Point(279, 29)
        Me.cboStarting.Name = "cboStarting"
        Me.cboStarting.Size = New System.Drawing.Size(126, 22)
        Me.cboStarting.TabIndex = 27
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCategory.Location = New System.Drawing.Point(439, 56)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(179, 22)
        Me.cboCategory.TabIndex = 23
        '
        'cboEnding
        '
        Me.cboEnding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnding.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEnding.Location = New System.Drawing.Point(279, 56)
        Me.cboEnding.Name = "cboEnding"
        Me.cboEnding.Size = New System.Drawing.Size(126, 22)
        Me.cboEnding.TabIndex = 21
        '
        'lblCommon
        '
        Me.lblCommon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommon.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommon.Location = New System.Drawing.Point(439, 28)
        Me.lblCommon.Name = "lblCommon"
        Me.lblCommon.Size = New System.Drawing.Size(178, 23)
        Me.lblCommon.TabIndex = 24
        Me.lblCommon.Text = "CATEGORY"
        Me.lblCommon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRoom
        '
        Me.lblRoom.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoom.Location = New System.Drawing.Point(53, 56)
        Me.lblRoom.Name = "lblRoom"
        Me.lblRoom.Size = New System.Drawing.Size(220, 23)
        Me.lblRoom.TabIndex = 22
        Me.lblRoom.Text = "ENDING COMPANY"
        Me.lblRoom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSearch
        '
        Me.lblSearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.Location = New System.Drawing.Point(53, 32)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(220, 20)
        Me.lblSearch.TabIndex = 20
        Me.lblSearch.Text = "STARTING COMPANY"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(814, 36)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 18
        Me.pbPrint.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(712, 36)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 17
        Me.pbRefresh.TabStop = False
        '
        'frmSAMSouLis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.gbWorkOrderSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSAMSouLis"
        Me.Text = "frmSAMSouLis"
        Me.gbWorkOrderSearch.ResumeLayout(False)
        CType(Me.grdSources, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
