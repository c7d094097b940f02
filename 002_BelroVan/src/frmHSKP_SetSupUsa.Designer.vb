<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHSKP_SetSupUsa
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents grdRoomType As C1.Win.C1FlexGrid.C1FlexGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpSupItems As System.Windows.Forms.GroupBox
    Friend WithEvents grpRoomType As System.Windows.Forms.GroupBox
    Friend WithEvents grpUsageItems As System.Windows.Forms.GroupBox
    Friend WithEvents grdUsage As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHSKP_SetSupUsa))
        Me.grpSupItems = New System.Windows.Forms.GroupBox()
        Me.grpUsageItems = New System.Windows.Forms.GroupBox()
        Me.grdUsage = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.grpRoomType = New System.Windows.Forms.GroupBox()
        Me.grdRoomType = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpSupItems.SuspendLayout()
        Me.grpUsageItems.SuspendLayout()
        CType(Me.grdUsage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRoomType.SuspendLayout()
        CType(Me.grdRoomType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpSupItems
        '
        Me.grpSupItems.Controls.Add(Me.grpUsageItems)
        Me.grpSupItems.Controls.Add(Me.grpRoomType)
        Me.grpSupItems.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSupItems.Location = New System.Drawing.Point(8, 8)
        Me.grpSupItems.Name = "grpSupItems"
        Me.grpSupItems.Size = New System.Drawing.Size(904, 595)
        Me.grpSupItems.TabIndex = 0
        Me.grpSupItems.TabStop = False
        '
        'grpUsageItems
        '
        Me.grpUsageItems.Controls.Add(Me.grdUsage)
        Me.grpUsageItems.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpUsageItems.Location = New System.Drawing.Point(24, 24)
        Me.grpUsageItems.Name = "grpUsageItems"
        Me.grpUsageItems.Size = New System.Drawing.Size(416, 536)
        Me.grpUsageItems.TabIndex = 5
        Me.grpUsageItems.TabStop = False
        Me.grpUsageItems.Text = "Items"
        '
        'grdUsage
        '
        Me.grdUsage.BackColor = System.Drawing.Color.White
        Me.grdUsage.CaptionHeight = 17
        Me.grdUsage.ExtendRightColumn = True
        Me.grdUsage.Images.Add(CType(resources.GetObject("grdUsage.Images"), System.Drawing.Image))
        Me.grdUsage.Location = New System.Drawing.Point(16, 24)
        Me.grdUsage.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.FloatingEditor
        Me.grdUsage.Name = "grdUsage"
        Me.grdUsage.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdUsage.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdUsage.PreviewInfo.ZoomFactor = 75.0R
        Me.grdUsage.PrintInfo.PageSettings = CType(resources.GetObject("grdUsage.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdUsage.PropBag = resources.GetString("grdUsage.PropBag")
        Me.grdUsage.RowHeight = 15
        Me.grdUsage.Size = New System.Drawing.Size(384, 496)
        Me.grdUsage.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdUsage.TabIndex = 4
        Me.grdUsage.Text = "C1TrueDBGrid1"
        Me.grdUsage.WrapCellPointer = True
        '
        'grpRoomType
        '
        Me.grpRoomType.Controls.Add(Me.grdRoomType)
        Me.grpRoomType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRoomType.Location = New System.Drawing.Point(464, 24)
        Me.grpRoomType.Name = "grpRoomType"
        Me.grpRoomType.Size = New System.Drawing.Size(432, 536)
        Me.grpRoomType.TabIndex = 4
        Me.grpRoomType.TabStop = False
        Me.grpRoomType.Text = "Room Types"
        '
        'grdRoomType
        '
        Me.grdRoomType.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRoomType.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.grdRoomType.ExtendLastCol = True
        Me.grdRoomType.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdRoomType.Location = New System.Drawing.Point(16, 24)
        Me.grdRoomType.Name = "grdRoomType"
        Me.grdRoomType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdRoomType.Rows.DefaultSize = 21
        Me.grdRoomType.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdRoomType.Size = New System.Drawing.Size(392, 496)
        Me.grdRoomType.StyleInfo = resources.GetString("grdRoomType.StyleInfo")
        Me.grdRoomType.TabIndex = 2
        '
        'frmHSKP_SetSupUsa
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 650)
        Me.Controls.Add(Me.grpSupItems)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmHSKP_SetSupUsa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmHSKP_SetSupUsa"
        Me.grpSupItems.ResumeLayout(False)
        Me.grpUsageItems.ResumeLayout(False)
        CType(Me.grdUsage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRoomType.ResumeLayout(False)
        CType(Me.grdRoomType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
