<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroGroRoo
#Region "Windows Form Designer generated code "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroGroRoo))
        Me.grpRoomingList = New System.Windows.Forms.GroupBox()
        Me.btnRepFroGroRooLabel = New System.Windows.Forms.PictureBox()
        Me.btnRepFroGroRoo = New System.Windows.Forms.PictureBox()
        Me.btnVPUFroGroRoo = New System.Windows.Forms.PictureBox()
        Me.btnExpFroGroRoo = New System.Windows.Forms.PictureBox()
        Me.btnClearRm = New System.Windows.Forms.PictureBox()
        Me.grdRooms = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grdRoomList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbOKBox = New System.Windows.Forms.PictureBox()
        Me.pbCancelBox = New System.Windows.Forms.PictureBox()
        Me.pbSelAllBox = New System.Windows.Forms.PictureBox()
        Me.roomKeyButton = New BelroVan.Controls.Buttons.LargeFormButton()
        Me.grpRoomingList.SuspendLayout()
        CType(Me.btnRepFroGroRooLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRepFroGroRoo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnVPUFroGroRoo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnExpFroGroRoo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClearRm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRooms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRoomList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOKBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancelBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSelAllBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpRoomingList
        '
        Me.grpRoomingList.Controls.Add(Me.roomKeyButton)
        Me.grpRoomingList.Controls.Add(Me.btnRepFroGroRooLabel)
        Me.grpRoomingList.Controls.Add(Me.btnRepFroGroRoo)
        Me.grpRoomingList.Controls.Add(Me.btnVPUFroGroRoo)
        Me.grpRoomingList.Controls.Add(Me.btnExpFroGroRoo)
        Me.grpRoomingList.Controls.Add(Me.btnClearRm)
        Me.grpRoomingList.Controls.Add(Me.grdRooms)
        Me.grpRoomingList.Controls.Add(Me.grdRoomList)
        Me.grpRoomingList.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grpRoomingList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpRoomingList.Location = New System.Drawing.Point(8, 8)
        Me.grpRoomingList.Name = "grpRoomingList"
        Me.grpRoomingList.Size = New System.Drawing.Size(904, 592)
        Me.grpRoomingList.TabIndex = 43
        Me.grpRoomingList.TabStop = False
        Me.grpRoomingList.Text = "Rooming List"
        '
        'btnRepFroGroRooLabel
        '
        Me.btnRepFroGroRooLabel.Image = CType(resources.GetObject("btnRepFroGroRooLabel.Image"), System.Drawing.Image)
        Me.btnRepFroGroRooLabel.Location = New System.Drawing.Point(240, 544)
        Me.btnRepFroGroRooLabel.Name = "btnRepFroGroRooLabel"
        Me.btnRepFroGroRooLabel.Size = New System.Drawing.Size(91, 44)
        Me.btnRepFroGroRooLabel.TabIndex = 12
        Me.btnRepFroGroRooLabel.TabStop = False
        '
        'btnRepFroGroRoo
        '
        Me.btnRepFroGroRoo.Image = CType(resources.GetObject("btnRepFroGroRoo.Image"), System.Drawing.Image)
        Me.btnRepFroGroRoo.Location = New System.Drawing.Point(128, 544)
        Me.btnRepFroGroRoo.Name = "btnRepFroGroRoo"
        Me.btnRepFroGroRoo.Size = New System.Drawing.Size(91, 44)
        Me.btnRepFroGroRoo.TabIndex = 10
        Me.btnRepFroGroRoo.TabStop = False
        '
        'btnVPUFroGroRoo
        '
        Me.btnVPUFroGroRoo.Image = CType(resources.GetObject("btnVPUFroGroRoo.Image"), System.Drawing.Image)
        Me.btnVPUFroGroRoo.Location = New System.Drawing.Point(352, 544)
        Me.btnVPUFroGroRoo.Name = "btnVPUFroGroRoo"
        Me.btnVPUFroGroRoo.Size = New System.Drawing.Size(91, 44)
        Me.btnVPUFroGroRoo.TabIndex = 9
        Me.btnVPUFroGroRoo.TabStop = False
        '
        'btnExpFroGroRoo
        '
        Me.btnExpFroGroRoo.Image = CType(resources.GetObject("btnExpFroGroRoo.Image"), System.Drawing.Image)
        Me.btnExpFroGroRoo.Location = New System.Drawing.Point(696, 544)
        Me.btnExpFroGroRoo.Name = "btnExpFroGroRoo"
        Me.btnExpFroGroRoo.Size = New System.Drawing.Size(91, 44)
        Me.btnExpFroGroRoo.TabIndex = 8
        Me.btnExpFroGroRoo.TabStop = False
        '
        'btnClearRm
        '
        Me.btnClearRm.Image = CType(resources.GetObject("btnClearRm.Image"), System.Drawing.Image)
        Me.btnClearRm.Location = New System.Drawing.Point(808, 544)
        Me.btnClearRm.Name = "btnClearRm"
        Me.btnClearRm.Size = New System.Drawing.Size(91, 44)
        Me.btnClearRm.TabIndex = 7
        Me.btnClearRm.TabStop = False
        '
        'grdRooms
        '
        Me.grdRooms.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRooms.AllowEditing = False
        Me.grdRooms.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdRooms.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdRooms.ColumnInfo = resources.GetString("grdRooms.ColumnInfo")
        Me.grdRooms.ExtendLastCol = True
        Me.grdRooms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRooms.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.grdRooms.Location = New System.Drawing.Point(800, 24)
        Me.grdRooms.Name = "grdRooms"
        Me.grdRooms.Rows.DefaultSize = 20
        Me.grdRooms.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdRooms.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdRooms.Size = New System.Drawing.Size(96, 512)
        Me.grdRooms.StyleInfo = resources.GetString("grdRooms.StyleInfo")
        Me.grdRooms.TabIndex = 2
        Me.grdRooms.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRooms.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRooms.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRooms.Tree.NodeImageExpanded = CType(resources.GetObject("grdRooms.Tree.NodeImageExpanded"), System.Drawing.Image)
        Me.grdRooms.Visible = False
        '
        'grdRoomList
        '
        Me.grdRoomList.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdRoomList.ColumnInfo = resources.GetString("grdRoomList.ColumnInfo")
        Me.grdRoomList.ExtendLastCol = True
        Me.grdRoomList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRoomList.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.grdRoomList.Location = New System.Drawing.Point(12, 26)
        Me.grdRoomList.Name = "grdRoomList"
        Me.grdRoomList.Rows.DefaultSize = 20
        Me.grdRoomList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdRoomList.Size = New System.Drawing.Size(885, 510)
        Me.grdRoomList.StyleInfo = resources.GetString("grdRoomList.StyleInfo")
        Me.grdRoomList.TabIndex = 0
        Me.grdRoomList.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRoomList.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRoomList.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRoomList.Tree.NodeImageExpanded = CType(resources.GetObject("grdRoomList.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'pbOKBox
        '
        Me.pbOKBox.Image = CType(resources.GetObject("pbOKBox.Image"), System.Drawing.Image)
        Me.pbOKBox.Location = New System.Drawing.Point(688, 552)
        Me.pbOKBox.Name = "pbOKBox"
        Me.pbOKBox.Size = New System.Drawing.Size(91, 44)
        Me.pbOKBox.TabIndex = 200
        Me.pbOKBox.TabStop = False
        Me.pbOKBox.Visible = False
        '
        'pbCancelBox
        '
        Me.pbCancelBox.BackColor = System.Drawing.Color.Transparent
        Me.pbCancelBox.Image = CType(resources.GetObject("pbCancelBox.Image"), System.Drawing.Image)
        Me.pbCancelBox.Location = New System.Drawing.Point(808, 552)
        Me.pbCancelBox.Name = "pbCancelBox"
        Me.pbCancelBox.Size = New System.Drawing.Size(91, 44)
        Me.pbCancelBox.TabIndex = 199
        Me.pbCancelBox.TabStop = False
        Me.pbCancelBox.Visible = False
        '
        'pbSelAllBox
        '
        Me.pbSelAllBox.Image = CType(resources.GetObject("pbSelAllBox.Image"), System.Drawing.Image)
        Me.pbSelAllBox.Location = New System.Drawing.Point(24, 552)
        Me.pbSelAllBox.Name = "pbSelAllBox"
        Me.pbSelAllBox.Size = New System.Drawing.Size(91, 44)
        Me.pbSelAllBox.TabIndex = 201
        Me.pbSelAllBox.TabStop = False
        Me.pbSelAllBox.Visible = False
        '
        'roomKeyButton
        '
        Me.roomKeyButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.roomKeyButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.roomKeyButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.roomKeyButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.roomKeyButton.Font = New System.Drawing.Font("Verdana", 11.25!)
        Me.roomKeyButton.ForeColor = System.Drawing.Color.White
        Me.roomKeyButton.Location = New System.Drawing.Point(458, 544)
        Me.roomKeyButton.Name = "roomKeyButton"
        Me.roomKeyButton.Size = New System.Drawing.Size(91, 44)
        Me.roomKeyButton.TabIndex = 165
        Me.roomKeyButton.Text = "KEY"
        Me.roomKeyButton.UseCompatibleTextRendering = True
        Me.roomKeyButton.UseVisualStyleBackColor = False
        '
        'frmFroGroRoo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbSelAllBox)
        Me.Controls.Add(Me.grpRoomingList)
        Me.Controls.Add(Me.pbOKBox)
        Me.Controls.Add(Me.pbCancelBox)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroGroRoo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpRoomingList.ResumeLayout(False)
        CType(Me.btnRepFroGroRooLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRepFroGroRoo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnVPUFroGroRoo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnExpFroGroRoo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClearRm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRooms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRoomList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOKBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancelBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSelAllBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents grdRoomList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbOKBox As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancelBox As System.Windows.Forms.PictureBox
    Friend WithEvents grdRooms As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grpRoomingList As System.Windows.Forms.GroupBox
    Friend WithEvents pbSelAllBox As System.Windows.Forms.PictureBox
    Friend WithEvents btnExpFroGroRoo As System.Windows.Forms.PictureBox
    Friend WithEvents btnVPUFroGroRoo As System.Windows.Forms.PictureBox
    Friend WithEvents btnRepFroGroRoo As System.Windows.Forms.PictureBox
    Friend WithEvents btnClearRm As System.Windows.Forms.PictureBox
    Friend WithEvents btnRepFroGroRooLabel As System.Windows.Forms.PictureBox
    Friend WithEvents roomKeyButton As BelroVan.Controls.Buttons.LargeFormButton
#End Region
End Class
