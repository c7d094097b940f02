Partial Class frmFroRoomMemberSearch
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

    Friend WithEvents grdGuestList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnGuestAddNew As System.Windows.Forms.Button
    Friend WithEvents btnGuestOK As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroRoomMemberSearch))
        Me.grdGuestList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnGuestAddNew = New System.Windows.Forms.Button()
        Me.btnGuestOK = New System.Windows.Forms.Button()
        CType(Me.grdGuestList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdGuestList
        '
        Me.grdGuestList.AllowEditing = False
        Me.grdGuestList.ColumnInfo = resources.GetString("grdGuestList.ColumnInfo")
        Me.grdGuestList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdGuestList.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.grdGuestList.Location = New System.Drawing.Point(16, 65)
        Me.grdGuestList.Name = "grdGuestList"
        Me.grdGuestList.Rows.Count = 20
        Me.grdGuestList.Rows.DefaultSize = 21
        Me.grdGuestList.ShowCursor = True
        Me.grdGuestList.Size = New System.Drawing.Size(825, 250)
        Me.grdGuestList.StyleInfo = resources.GetString("grdGuestList.StyleInfo")
        Me.grdGuestList.TabIndex = 3
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(32, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(792, 60)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGuestAddNew
        '
        Me.btnGuestAddNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuestAddNew.ForeColor = System.Drawing.Color.Transparent
        Me.btnGuestAddNew.Image = CType(resources.GetObject("btnGuestAddNew.Image"), System.Drawing.Image)
        Me.btnGuestAddNew.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnGuestAddNew.Location = New System.Drawing.Point(528, 336)
        Me.btnGuestAddNew.Name = "btnGuestAddNew"
        Me.btnGuestAddNew.Size = New System.Drawing.Size(80, 32)
        Me.btnGuestAddNew.TabIndex = 58
        Me.btnGuestAddNew.Visible = False
        '
        'btnGuestOK
        '
        Me.btnGuestOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuestOK.ForeColor = System.Drawing.Color.Transparent
        Me.btnGuestOK.Image = CType(resources.GetObject("btnGuestOK.Image"), System.Drawing.Image)
        Me.btnGuestOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnGuestOK.Location = New System.Drawing.Point(288, 336)
        Me.btnGuestOK.Name = "btnGuestOK"
        Me.btnGuestOK.Size = New System.Drawing.Size(80, 32)
        Me.btnGuestOK.TabIndex = 60
        Me.btnGuestOK.Visible = False
        '
        'frmFroRoomMemberSearch
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(888, 389)
        Me.ControlBox = False
        Me.Controls.Add(Me.grdGuestList)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnGuestAddNew)
        Me.Controls.Add(Me.btnGuestOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroRoomMemberSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " "
        CType(Me.grdGuestList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
