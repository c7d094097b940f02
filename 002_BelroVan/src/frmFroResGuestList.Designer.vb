<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroResGuestList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroResGuestList))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grdGuestList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.btnGuestAddNew = New System.Windows.Forms.Button()
        Me.btnGuestUpdate = New System.Windows.Forms.Button()
        Me.btnGuestOK = New System.Windows.Forms.Button()
        CType(Me.grdGuestList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.Transparent
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(280, 328)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(93, 46)
        Me.btnOK.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Transparent
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(520, 328)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 46)
        Me.btnCancel.TabIndex = 2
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
        Me.lblTitle.Font = New System.Drawing.Font(
    "Verdana", 9.75!,
    System.Drawing.FontStyle.Bold,
    System.Drawing.GraphicsUnit.Point,
    CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(32, 2)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(792, 60)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAddNew
        '
        Me.btnAddNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddNew.ForeColor = System.Drawing.Color.Transparent
        Me.btnAddNew.Image = CType(resources.GetObject("btnAddNew.Image"), System.Drawing.Image)
        Me.btnAddNew.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAddNew.Location = New System.Drawing.Point(767, 17)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(59, 20)
        Me.btnAddNew.TabIndex = 57
        Me.btnAddNew.Visible = False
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
        'btnGuestUpdate
        '
        Me.btnGuestUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuestUpdate.ForeColor = System.Drawing.Color.Transparent
        Me.btnGuestUpdate.Image = CType(resources.GetObject("btnGuestUpdate.Image"), System.Drawing.Image)
        Me.btnGuestUpdate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnGuestUpdate.Location = New System.Drawing.Point(408, 336)
        Me.btnGuestUpdate.Name = "btnGuestUpdate"
        Me.btnGuestUpdate.Size = New System.Drawing.Size(80, 32)
        Me.btnGuestUpdate.TabIndex = 59
        Me.btnGuestUpdate.Visible = False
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
        'frmFroResGuestList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(888, 389)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnAddNew)
        Me.Controls.Add(Me.btnGuestOK)
        Me.Controls.Add(Me.btnGuestUpdate)
        Me.Controls.Add(Me.btnGuestAddNew)
        Me.Controls.Add(Me.grdGuestList)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroResGuestList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " "
        CType(Me.grdGuestList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grdGuestList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnAddNew As Button
    Friend WithEvents btnGuestAddNew As Button
    Friend WithEvents btnGuestUpdate As Button
    Friend WithEvents btnGuestOK As Button
End Class
