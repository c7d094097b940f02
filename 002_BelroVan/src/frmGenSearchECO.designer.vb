Partial Class frmGenSearchECO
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

    Friend WithEvents grpExpresCheckOut As System.Windows.Forms.GroupBox
    Friend WithEvents grdExpressCO As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grpListOption As System.Windows.Forms.GroupBox
    Friend WithEvents radInRoomMovie As System.Windows.Forms.RadioButton
    Friend WithEvents radECO As System.Windows.Forms.RadioButton
    Friend WithEvents grpOrderBy As System.Windows.Forms.GroupBox
    Friend WithEvents radGuestName As System.Windows.Forms.RadioButton
    Friend WithEvents radRoomNumber As System.Windows.Forms.RadioButton
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents cmdOK_ECO As System.Windows.Forms.Button
    Friend WithEvents lstSearch As System.Windows.Forms.ListBox
    Friend WithEvents grpMovie As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCloseECO As System.Windows.Forms.Button
    Friend WithEvents cmdCloseMovie As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenSearchECO))
        Me.grpExpresCheckOut = New System.Windows.Forms.GroupBox
        Me.cmdOK_ECO = New System.Windows.Forms.Button
        Me.cmdCloseECO = New System.Windows.Forms.Button
        Me.grdExpressCO = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grpListOption = New System.Windows.Forms.GroupBox
        Me.radInRoomMovie = New System.Windows.Forms.RadioButton
        Me.radECO = New System.Windows.Forms.RadioButton
        Me.grpOrderBy = New System.Windows.Forms.GroupBox
        Me.radGuestName = New System.Windows.Forms.RadioButton
        Me.radRoomNumber = New System.Windows.Forms.RadioButton
        Me.lblCaption = New System.Windows.Forms.Label
        Me.lstSearch = New System.Windows.Forms.ListBox
        Me.grpMovie = New System.Windows.Forms.GroupBox
        Me.cmdCloseMovie = New System.Windows.Forms.Button
        Me.chkSeletAll = New System.Windows.Forms.CheckBox
        Me.grpExpresCheckOut.SuspendLayout()
        CType(Me.grdExpressCO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpListOption.SuspendLayout()
        Me.grpOrderBy.SuspendLayout()
        Me.grpMovie.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpExpresCheckOut
        '
        Me.grpExpresCheckOut.Controls.Add(Me.chkSeletAll)
        Me.grpExpresCheckOut.Controls.Add(Me.cmdOK_ECO)
        Me.grpExpresCheckOut.Controls.Add(Me.cmdCloseECO)
        Me.grpExpresCheckOut.Controls.Add(Me.grdExpressCO)
        Me.grpExpresCheckOut.Location = New System.Drawing.Point(10, 70)
        Me.grpExpresCheckOut.Name = "grpExpresCheckOut"
        Me.grpExpresCheckOut.Size = New System.Drawing.Size(660, 290)
        Me.grpExpresCheckOut.TabIndex = 149
        Me.grpExpresCheckOut.TabStop = False
        '
        'cmdOK_ECO
        '
        Me.cmdOK_ECO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdOK_ECO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK_ECO.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK_ECO.ForeColor = System.Drawing.Color.Transparent
        Me.cmdOK_ECO.Image = CType(resources.GetObject("cmdOK_ECO.Image"), System.Drawing.Image)
        Me.cmdOK_ECO.Location = New System.Drawing.Point(280, 260)
        Me.cmdOK_ECO.Name = "cmdOK_ECO"
        Me.cmdOK_ECO.Size = New System.Drawing.Size(64, 20)
        Me.cmdOK_ECO.TabIndex = 151
        Me.cmdOK_ECO.UseVisualStyleBackColor = False
        '
        'cmdCloseECO
        '
        Me.cmdCloseECO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCloseECO.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCloseECO.Image = CType(resources.GetObject("cmdCloseECO.Image"), System.Drawing.Image)
        Me.cmdCloseECO.Location = New System.Drawing.Point(370, 260)
        Me.cmdCloseECO.Name = "cmdCloseECO"
        Me.cmdCloseECO.Size = New System.Drawing.Size(60, 20)
        Me.cmdCloseECO.TabIndex = 150
        '
        'grdExpressCO
        '
        Me.grdExpressCO.ColumnInfo = "10,0,0,0,0,85,Columns:"
        Me.grdExpressCO.Location = New System.Drawing.Point(10, 20)
        Me.grdExpressCO.Name = "grdExpressCO"
        Me.grdExpressCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdExpressCO.Rows.DefaultSize = 19
        Me.grdExpressCO.Size = New System.Drawing.Size(640, 230)
        Me.grdExpressCO.StyleInfo = resources.GetString("grdExpressCO.StyleInfo")
        Me.grdExpressCO.TabIndex = 146
        '
        'grpListOption
        '
        Me.grpListOption.Controls.Add(Me.radInRoomMovie)
        Me.grpListOption.Controls.Add(Me.radECO)
        Me.grpListOption.Location = New System.Drawing.Point(330, 30)
        Me.grpListOption.Name = "grpListOption"
        Me.grpListOption.Size = New System.Drawing.Size(332, 32)
        Me.grpListOption.TabIndex = 152
        Me.grpListOption.TabStop = False
        Me.grpListOption.Text = "List Option"
        '
        'radInRoomMovie
        '
        Me.radInRoomMovie.Location = New System.Drawing.Point(200, 11)
        Me.radInRoomMovie.Name = "radInRoomMovie"
        Me.radInRoomMovie.Size = New System.Drawing.Size(127, 16)
        Me.radInRoomMovie.TabIndex = 1
        Me.radInRoomMovie.Text = "In Room Movie Req"
        '
        'radECO
        '
        Me.radECO.Checked = True
        Me.radECO.Location = New System.Drawing.Point(70, 10)
        Me.radECO.Name = "radECO"
        Me.radECO.Size = New System.Drawing.Size(120, 16)
        Me.radECO.TabIndex = 0
        Me.radECO.TabStop = True
        Me.radECO.Text = "Express Check Out"
        '
        'grpOrderBy
        '
        Me.grpOrderBy.Controls.Add(Me.radGuestName)
        Me.grpOrderBy.Controls.Add(Me.radRoomNumber)
        Me.grpOrderBy.Location = New System.Drawing.Point(10, 30)
        Me.grpOrderBy.Name = "grpOrderBy"
        Me.grpOrderBy.Size = New System.Drawing.Size(317, 32)
        Me.grpOrderBy.TabIndex = 151
        Me.grpOrderBy.TabStop = False
        Me.grpOrderBy.Text = "Sort By"
        '
        'radGuestName
        '
        Me.radGuestName.Location = New System.Drawing.Point(190, 11)
        Me.radGuestName.Name = "radGuestName"
        Me.radGuestName.Size = New System.Drawing.Size(104, 16)
        Me.radGuestName.TabIndex = 1
        Me.radGuestName.Text = "Guest Name"
        '
        'radRoomNumber
        '
        Me.radRoomNumber.Checked = True
        Me.radRoomNumber.Location = New System.Drawing.Point(70, 11)
        Me.radRoomNumber.Name = "radRoomNumber"
        Me.radRoomNumber.Size = New System.Drawing.Size(112, 16)
        Me.radRoomNumber.TabIndex = 0
        Me.radRoomNumber.TabStop = True
        Me.radRoomNumber.Text = "Room Number"
        '
        'lblCaption
        '
        Me.lblCaption.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.Location = New System.Drawing.Point(180, 10)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(294, 20)
        Me.lblCaption.TabIndex = 150
        Me.lblCaption.Text = "EXPRESS CHECK OUT"
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstSearch
        '
        Me.lstSearch.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSearch.HorizontalScrollbar = True
        Me.lstSearch.ItemHeight = 14
        Me.lstSearch.Location = New System.Drawing.Point(10, 10)
        Me.lstSearch.Name = "lstSearch"
        Me.lstSearch.Size = New System.Drawing.Size(640, 242)
        Me.lstSearch.TabIndex = 153
        '
        'grpMovie
        '
        Me.grpMovie.Controls.Add(Me.cmdCloseMovie)
        Me.grpMovie.Controls.Add(Me.lstSearch)
        Me.grpMovie.Location = New System.Drawing.Point(10, 360)
        Me.grpMovie.Name = "grpMovie"
        Me.grpMovie.Size = New System.Drawing.Size(660, 290)
        Me.grpMovie.TabIndex = 154
        Me.grpMovie.TabStop = False
        '
        'cmdCloseMovie
        '
        Me.cmdCloseMovie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCloseMovie.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCloseMovie.Image = CType(resources.GetObject("cmdCloseMovie.Image"), System.Drawing.Image)
        Me.cmdCloseMovie.Location = New System.Drawing.Point(370, 260)
        Me.cmdCloseMovie.Name = "cmdCloseMovie"
        Me.cmdCloseMovie.Size = New System.Drawing.Size(60, 20)
        Me.cmdCloseMovie.TabIndex = 154
        '
        'chkSeletAll
        '
        Me.chkSeletAll.AutoSize = True
        Me.chkSeletAll.Location = New System.Drawing.Point(44, 260)
        Me.chkSeletAll.Name = "chkSeletAll"
        Me.chkSeletAll.Size = New System.Drawing.Size(70, 17)
        Me.chkSeletAll.TabIndex = 152
        Me.chkSeletAll.Text = "Select All"
        Me.chkSeletAll.UseVisualStyleBackColor = True
        '
        'frmGenSearchECO
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(674, 374)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpMovie)
        Me.Controls.Add(Me.grpListOption)
        Me.Controls.Add(Me.grpOrderBy)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.grpExpresCheckOut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGenSearchECO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpExpresCheckOut.ResumeLayout(False)
        Me.grpExpresCheckOut.PerformLayout()
        CType(Me.grdExpressCO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpListOption.ResumeLayout(False)
        Me.grpOrderBy.ResumeLayout(False)
        Me.grpMovie.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkSeletAll As System.Windows.Forms.CheckBox

End Class
