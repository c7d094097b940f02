<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroGroPic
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

    Friend WithEvents grpAllocations As System.Windows.Forms.GroupBox
    Friend WithEvents grdRoomList As C1.Win.C1FlexGrid.C1FlexGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroGroPic))
        Me.grpAllocations = New System.Windows.Forms.GroupBox()
        Me.grdRoomList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpAllocations.SuspendLayout()
        CType(Me.grdRoomList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAllocations
        '
        Me.grpAllocations.Controls.Add(Me.grdRoomList)
        Me.grpAllocations.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpAllocations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpAllocations.Location = New System.Drawing.Point(8, 16)
        Me.grpAllocations.Name = "grpAllocations"
        Me.grpAllocations.Size = New System.Drawing.Size(904, 584)
        Me.grpAllocations.TabIndex = 44
        Me.grpAllocations.TabStop = False
        Me.grpAllocations.Text = "Room Pickup For"
        '
        'grdRoomList
        '
        Me.grdRoomList.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdRoomList.BackColor = System.Drawing.Color.White
        Me.grdRoomList.ColumnInfo = "10,4,0,0,0,105,Columns:0{Width:33;}	1{Width:33;}	2{Width:32;}	3{Width:33;}" & _
    "	4{Width:32;}	5{Width:28;}	6{Width:33;}	7{Width:32;}	8{Width:32;}	9{Width:38;}" & _
    "	"
        Me.grdRoomList.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRoomList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdRoomList.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRoomList.Location = New System.Drawing.Point(12, 26)
        Me.grdRoomList.Name = "grdRoomList"
        Me.grdRoomList.Rows.DefaultSize = 21
        Me.grdRoomList.Rows.Fixed = 2
        Me.grdRoomList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdRoomList.Size = New System.Drawing.Size(884, 550)
        Me.grdRoomList.StyleInfo = resources.GetString("grdRoomList.StyleInfo")
        Me.grdRoomList.TabIndex = 0
        Me.grdRoomList.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRoomList.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRoomList.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRoomList.Tree.NodeImageExpanded = CType(resources.GetObject("grdRoomList.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'frmFroGroPic
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpAllocations)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroGroPic"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmFroGroPic"
        Me.grpAllocations.ResumeLayout(False)
        CType(Me.grdRoomList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
