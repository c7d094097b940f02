Imports BelroVan.Business
Imports C1.Win.C1FlexGrid

Partial Class frmWebRoomType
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoomImages As System.Windows.Forms.Button
    Friend WithEvents grdRoomTypes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents LstQualifiers As System.Windows.Forms.ListView
    Friend WithEvents txtRoomTypeDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblGraphicPath As System.Windows.Forms.Label
    Friend WithEvents lblLabel As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSelectedRoomType As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebRoomType))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblSelectedRoomType = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblLabel = New System.Windows.Forms.Label
        Me.lblGraphicPath = New System.Windows.Forms.Label
        Me.txtRoomTypeDesc = New System.Windows.Forms.TextBox
        Me.LstQualifiers = New System.Windows.Forms.ListView
        Me.cmdRoomImages = New System.Windows.Forms.Button
        Me.grdRoomTypes = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdRoomTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.lblSelectedRoomType)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblLabel)
        Me.GroupBox1.Controls.Add(Me.lblGraphicPath)
        Me.GroupBox1.Controls.Add(Me.txtRoomTypeDesc)
        Me.GroupBox1.Controls.Add(Me.LstQualifiers)
        Me.GroupBox1.Controls.Add(Me.cmdRoomImages)
        Me.GroupBox1.Controls.Add(Me.grdRoomTypes)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(5, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(816, 536)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ROOM TYPE SETUP"
        '
        'lblSelectedRoomType
        '
        Me.lblSelectedRoomType.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblSelectedRoomType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedRoomType.ForeColor = System.Drawing.Color.Firebrick
        Me.lblSelectedRoomType.Location = New System.Drawing.Point(552, 24)
        Me.lblSelectedRoomType.Name = "lblSelectedRoomType"
        Me.lblSelectedRoomType.Size = New System.Drawing.Size(240, 24)
        Me.lblSelectedRoomType.TabIndex = 180
        Me.lblSelectedRoomType.Text = "Selected Room Type:"
        Me.lblSelectedRoomType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(342, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 16)
        Me.Label1.TabIndex = 179
        Me.Label1.Text = "Description:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLabel
        '
        Me.lblLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblLabel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel.Location = New System.Drawing.Point(8, 28)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(112, 16)
        Me.lblLabel.TabIndex = 178
        Me.lblLabel.Text = "Graphical Path:"
        Me.lblLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGraphicPath
        '
        Me.lblGraphicPath.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblGraphicPath.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGraphicPath.Location = New System.Drawing.Point(128, 28)
        Me.lblGraphicPath.Name = "lblGraphicPath"
        Me.lblGraphicPath.Size = New System.Drawing.Size(424, 16)
        Me.lblGraphicPath.TabIndex = 177
        Me.lblGraphicPath.Text = ""
        Me.lblGraphicPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRoomTypeDesc
        '
        Me.txtRoomTypeDesc.AcceptsReturn = True
        Me.txtRoomTypeDesc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRoomTypeDesc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRoomTypeDesc.Location = New System.Drawing.Point(344, 72)
        Me.txtRoomTypeDesc.MaxLength = 2000
        Me.txtRoomTypeDesc.Multiline = True
        Me.txtRoomTypeDesc.Name = "txtRoomTypeDesc"
        Me.txtRoomTypeDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRoomTypeDesc.Size = New System.Drawing.Size(464, 160)
        Me.txtRoomTypeDesc.TabIndex = 4
        '
        'LstQualifiers
        '
        Me.LstQualifiers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LstQualifiers.CheckBoxes = True
        Me.LstQualifiers.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LstQualifiers.FullRowSelect = True
        Me.LstQualifiers.HideSelection = False
        Me.LstQualifiers.Location = New System.Drawing.Point(8, 247)
        Me.LstQualifiers.MultiSelect = False
        Me.LstQualifiers.Name = "LstQualifiers"
        Me.LstQualifiers.Size = New System.Drawing.Size(328, 281)
        Me.LstQualifiers.TabIndex = 5
        Me.LstQualifiers.UseCompatibleStateImageBehavior = False
        Me.LstQualifiers.View = System.Windows.Forms.View.Details
        '
        'cmdRoomImages
        '
        Me.cmdRoomImages.Location = New System.Drawing.Point(344, 246)
        Me.cmdRoomImages.Name = "cmdRoomImages"
        Me.cmdRoomImages.Size = New System.Drawing.Size(176, 26)
        Me.cmdRoomImages.TabIndex = 2
        Me.cmdRoomImages.Text = "Select Room Images"
        '
        'grdRoomTypes
        '
        Me.grdRoomTypes.ColumnInfo = "10,0,0,0,0,100,Columns:"
        Me.grdRoomTypes.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdRoomTypes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRoomTypes.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdRoomTypes.Location = New System.Drawing.Point(8, 55)
        Me.grdRoomTypes.Name = "grdRoomTypes"
        Me.grdRoomTypes.Rows.Count = 1
        Me.grdRoomTypes.Rows.DefaultSize = 20
        Me.grdRoomTypes.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdRoomTypes.Size = New System.Drawing.Size(328, 184)
        Me.grdRoomTypes.StyleInfo = resources.GetString("grdRoomTypes.StyleInfo")
        Me.grdRoomTypes.TabIndex = 3
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Location = New System.Drawing.Point(419, 542)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 30)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.Location = New System.Drawing.Point(331, 542)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 30)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'frmWebRoomType
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(824, 576)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWebRoomType"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdRoomTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
