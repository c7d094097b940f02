Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAMTraLis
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
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents cboMemberCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboTAType As System.Windows.Forms.ComboBox
    Private WithEvents grdTravelAgents As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMTraLis))
        Me.gbWorkOrderSearch = New System.Windows.Forms.GroupBox()
        Me.grdTravelAgents = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.cboMemberCode = New System.Windows.Forms.ComboBox()
        Me.cboTAType = New System.Windows.Forms.ComboBox()
        Me.lblCommon = New System.Windows.Forms.Label()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.gbWorkOrderSearch.SuspendLayout()
        CType(Me.grdTravelAgents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbWorkOrderSearch
        '
        Me.gbWorkOrderSearch.Controls.Add(Me.grdTravelAgents)
        Me.gbWorkOrderSearch.Controls.Add(Me.cboMemberCode)
        Me.gbWorkOrderSearch.Controls.Add(Me.cboTAType)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblCommon)
        Me.gbWorkOrderSearch.Controls.Add(Me.lblSearch)
        Me.gbWorkOrderSearch.Controls.Add(Me.pbPrint)
        Me.gbWorkOrderSearch.Controls.Add(Me.pbRefresh)
        Me.gbWorkOrderSearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbWorkOrderSearch.Location = New System.Drawing.Point(0, 0)
        Me.gbWorkOrderSearch.Name = "gbWorkOrderSearch"
        Me.gbWorkOrderSearch.Size = New System.Drawing.Size(914, 595)
        Me.gbWorkOrderSearch.TabIndex = 1
        Me.gbWorkOrderSearch.TabStop = False
        Me.gbWorkOrderSearch.Text = "T/A LISTING"
        '
        'grdTravelAgents
        '
        Me.grdTravelAgents.AllowUpdate = False
        Me.grdTravelAgents.AllowUpdateOnBlur = False
        Me.grdTravelAgents.BackColor = System.Drawing.Color.White
        Me.grdTravelAgents.CaptionHeight = 17
        Me.grdTravelAgents.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTravelAgents.Images.Add(CType(resources.GetObject("grdTravelAgents.Images"), System.Drawing.Image))
        Me.grdTravelAgents.Location = New System.Drawing.Point(10, 115)
        Me.grdTravelAgents.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdTravelAgents.Name = "grdTravelAgents"
        Me.grdTravelAgents.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdTravelAgents.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdTravelAgents.PreviewInfo.ZoomFactor = 75.0R
        Me.grdTravelAgents.PrintInfo.PageSettings = CType(resources.GetObject("grdTravelAgents.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdTravelAgents.PropBag = resources.GetString("grdTravelAgents.PropBag")
        Me.grdTravelAgents.RowHeight = 15
        Me.grdTravelAgents.Size = New System.Drawing.Size(894, 470)
        Me.grdTravelAgents.TabIndex = 27
        Me.grdTravelAgents.Text = "C1TrueDBGrid1"
        '
        'cboMemberCode
        '
        Me.cboMemberCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMemberCode.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMemberCode.Location = New System.Drawing.Point(357, 57)
        Me.cboMemberCode.Name = "cboMemberCode"
        Me.cboMemberCode.Size = New System.Drawing.Size(126, 22)
        Me.cboMemberCode.TabIndex = 23
        '
        'cboTAType
        '
        Me.cboTAType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTAType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTAType.Location = New System.Drawing.Point(54, 57)
        Me.cboTAType.Name = "cboTAType"
        Me.cboTAType.Size = New System.Drawing.Size(145, 22)
        Me.cboTAType.TabIndex = 21
        '
        'lblCommon
        '
        Me.lblCommon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommon.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommon.Location = New System.Drawing.Point(357, 29)
        Me.lblCommon.Name = "lblCommon"
        Me.lblCommon.Size = New System.Drawing.Size(125, 23)
        Me.lblCommon.TabIndex = 24
        Me.lblCommon.Text = "COMPANY CODE"
        Me.lblCommon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSearch
        '
        Me.lblSearch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.Location = New System.Drawing.Point(54, 32)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(142, 20)
        Me.lblSearch.TabIndex = 20
        Me.lblSearch.Text = "T/A TYPE"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'frmSAMTraLis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.gbWorkOrderSearch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSAMTraLis"
        Me.Text = "frmSAMTraLis"
        Me.gbWorkOrderSearch.ResumeLayout(False)
        CType(Me.grdTravelAgents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
