<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccTra_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtInHouseCom As System.Windows.Forms.TextBox
    Friend WithEvents txtRegCom As System.Windows.Forms.TextBox
    Friend WithEvents grdTASource As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grdTAIncentive As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccTra_Setup))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdTAIncentive = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.grdTASource = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtInHouseCom = New System.Windows.Forms.TextBox
        Me.txtRegCom = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdTAIncentive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdTASource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(906, 595)
        Me.GroupBox1.TabIndex = 179
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SETUP"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdTAIncentive)
        Me.GroupBox4.Location = New System.Drawing.Point(408, 64)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(488, 488)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "TRAVEL AGENT INCENTIVE DATES"
        '
        'grdTAIncentive
        '
        Me.grdTAIncentive.AllowAddNew = True
        Me.grdTAIncentive.AllowColMove = False
        Me.grdTAIncentive.AllowDelete = True
        Me.grdTAIncentive.BackColor = System.Drawing.Color.White
        Me.grdTAIncentive.CaptionHeight = 17
        Me.grdTAIncentive.EditDropDown = False
        Me.grdTAIncentive.ExtendRightColumn = True
        Me.grdTAIncentive.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTAIncentive.Images.Add(CType(resources.GetObject("grdTAIncentive.Images"), System.Drawing.Image))
        Me.grdTAIncentive.Location = New System.Drawing.Point(16, 24)
        Me.grdTAIncentive.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdTAIncentive.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdTAIncentive.Name = "grdTAIncentive"
        Me.grdTAIncentive.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdTAIncentive.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdTAIncentive.PreviewInfo.ZoomFactor = 75
        Me.grdTAIncentive.PrintInfo.PageSettings = CType(resources.GetObject("grdTAIncentive.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdTAIncentive.PropBag = resources.GetString("grdTAIncentive.PropBag")
        Me.grdTAIncentive.RowHeight = 15
        Me.grdTAIncentive.Size = New System.Drawing.Size(456, 448)
        Me.grdTAIncentive.TabAcrossSplits = True
        Me.grdTAIncentive.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.grdTAIncentive.TabIndex = 3
        Me.grdTAIncentive.Text = "C1TrueDBGrid1"
        Me.grdTAIncentive.WrapCellPointer = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdTASource)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 232)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(376, 320)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "COMPANY CODES"
        '
        'grdTASource
        '
        Me.grdTASource.AllowAddNew = True
        Me.grdTASource.AllowDelete = True
        Me.grdTASource.BackColor = System.Drawing.Color.White
        Me.grdTASource.EditDropDown = False
        Me.grdTASource.ExtendRightColumn = True
        Me.grdTASource.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTASource.Images.Add(CType(resources.GetObject("grdTASource.Images"), System.Drawing.Image))
        Me.grdTASource.Location = New System.Drawing.Point(13, 24)
        Me.grdTASource.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdTASource.Name = "grdTASource"
        Me.grdTASource.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdTASource.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdTASource.PreviewInfo.ZoomFactor = 75
        Me.grdTASource.PrintInfo.PageSettings = CType(resources.GetObject("grdTASource.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdTASource.PropBag = resources.GetString("grdTASource.PropBag")
        Me.grdTASource.Size = New System.Drawing.Size(347, 280)
        Me.grdTASource.TabAcrossSplits = True
        Me.grdTASource.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.grdTASource.TabIndex = 2
        Me.grdTASource.Text = "C1TrueDBGrid1"
        Me.grdTASource.WrapCellPointer = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtInHouseCom)
        Me.GroupBox2.Controls.Add(Me.txtRegCom)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(376, 152)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "STANDARD COMMISSIONS"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(344, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 20)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "%"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(344, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "%"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtInHouseCom
        '
        Me.txtInHouseCom.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInHouseCom.Location = New System.Drawing.Point(264, 88)
        Me.txtInHouseCom.Name = "txtInHouseCom"
        Me.txtInHouseCom.Size = New System.Drawing.Size(72, 21)
        Me.txtInHouseCom.TabIndex = 3
        '
        'txtRegCom
        '
        Me.txtRegCom.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegCom.Location = New System.Drawing.Point(264, 40)
        Me.txtRegCom.Name = "txtRegCom"
        Me.txtRegCom.Size = New System.Drawing.Size(72, 21)
        Me.txtRegCom.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(252, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "INHOUSE SALES COMMISSION"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(249, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "REGULAR T/A COMMISSION"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAccTra_Setup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccTra_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdTAIncentive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdTASource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
