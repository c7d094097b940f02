<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroCasSea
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
    'It can be modified using the Windows Form Designer.   Modifications using the code editor are not supported.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroCasSea))
        Me.txtEDDate = New System.Windows.Forms.TextBox
        Me.txtSDDate = New System.Windows.Forms.TextBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.cboSearch = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.grdSearch = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cboSearchField = New System.Windows.Forms.ComboBox
        Me.Cal1 = New System.Windows.Forms.MonthCalendar
        Me.btnCal2 = New System.Windows.Forms.Button
        Me.btnCal1 = New System.Windows.Forms.Button
        Me.cboGroupSearch = New System.Windows.Forms.ComboBox
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.LblLast4CC = New System.Windows.Forms.Label
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtEDDate
        '
        Me.txtEDDate.Location = New System.Drawing.Point(432, 48)
        Me.txtEDDate.Name = "txtEDDate"
        Me.txtEDDate.Size = New System.Drawing.Size(104, 22)
        Me.txtEDDate.TabIndex = 2
        '
        'txtSDDate
        '
        Me.txtSDDate.Location = New System.Drawing.Point(304, 48)
        Me.txtSDDate.Name = "txtSDDate"
        Me.txtSDDate.Size = New System.Drawing.Size(104, 22)
        Me.txtSDDate.TabIndex = 1
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(592, 48)
        Me.txtSearch.MaxLength = 20
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(208, 22)
        Me.txtSearch.TabIndex = 3
        Me.txtSearch.Text = "ALL"
        '
        'cboSearch
        '
        Me.cboSearch.Items.AddRange(New Object() {"City Ledger Account", "Confirmation Number", "Credit Card Number", "Last Name", "Room Number", "CRS / 3rd Party Conf #"})
        Me.cboSearch.Location = New System.Drawing.Point(24, 48)
        Me.cboSearch.Name = "cboSearch"
        Me.cboSearch.Size = New System.Drawing.Size(208, 22)
        Me.cboSearch.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(432, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "TO"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(304, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "FROM"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(304, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(256, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Arrival Dates"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(24, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(205, 32)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "SEARCH   OPTIONS"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(592, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(208, 32)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "SEARCH  FIELD"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdSearch
        '
        Me.grdSearch.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdSearch.AllowEditing = False
        Me.grdSearch.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdSearch.BackColor = System.Drawing.Color.White
        Me.grdSearch.ColumnInfo = "10,0,0,0,0,105,Columns:0{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:90;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Widt" & _
                "h:90;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Width:80;}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{Width:60;}" & Global.Microsoft.VisualBasic.ChrW(9) & "6{Width:40" & _
                ";}" & Global.Microsoft.VisualBasic.ChrW(9) & "7{Width:200;}" & Global.Microsoft.VisualBasic.ChrW(9) & "8{Width:200;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdSearch.ExtendLastCol = True
        Me.grdSearch.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdSearch.Location = New System.Drawing.Point(8, 88)
        Me.grdSearch.Name = "grdSearch"
        Me.grdSearch.Rows.Count = 1
        Me.grdSearch.Rows.DefaultSize = 21
        Me.grdSearch.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdSearch.Size = New System.Drawing.Size(904, 504)
        Me.grdSearch.StyleInfo = resources.GetString("grdSearch.StyleInfo")
        Me.grdSearch.TabIndex = 5
        Me.grdSearch.TabStop = False
        Me.grdSearch.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdSearch.Tree.NodeImageCollapsed = CType(resources.GetObject("grdSearch.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdSearch.Tree.NodeImageExpanded = CType(resources.GetObject("grdSearch.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'cboSearchField
        '
        Me.cboSearchField.Items.AddRange(New Object() {"Guest Last Name", "Incentive ID #", "Group Name", "Source Code", "Room Type", "Central Res Confirmation #", "Confirmation Number", "Room Checked IN", "Room Blocked", "Travel Agent", "Credit Card Number", "City Ledger Account", "Phone Number"})
        Me.cboSearchField.Location = New System.Drawing.Point(592, 48)
        Me.cboSearchField.Name = "cboSearchField"
        Me.cboSearchField.Size = New System.Drawing.Size(208, 22)
        Me.cboSearchField.TabIndex = 4
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(528, 80)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 91
        Me.Cal1.Visible = False
        '
        'btnCal2
        '
        Me.btnCal2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal2.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal2.Image = CType(resources.GetObject("btnCal2.Image"), System.Drawing.Image)
        Me.btnCal2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal2.Location = New System.Drawing.Point(534, 48)
        Me.btnCal2.Name = "btnCal2"
        Me.btnCal2.Size = New System.Drawing.Size(29, 21)
        Me.btnCal2.TabIndex = 94
        Me.btnCal2.TabStop = False
        Me.btnCal2.Text = "..."
        '
        'btnCal1
        '
        Me.btnCal1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCal1.ForeColor = System.Drawing.Color.Transparent
        Me.btnCal1.Image = CType(resources.GetObject("btnCal1.Image"), System.Drawing.Image)
        Me.btnCal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCal1.Location = New System.Drawing.Point(406, 48)
        Me.btnCal1.Name = "btnCal1"
        Me.btnCal1.Size = New System.Drawing.Size(29, 21)
        Me.btnCal1.TabIndex = 93
        Me.btnCal1.TabStop = False
        Me.btnCal1.Text = "..."
        '
        'cboGroupSearch
        '
        Me.cboGroupSearch.Items.AddRange(New Object() {"Group ID", "Group Name"})
        Me.cboGroupSearch.Location = New System.Drawing.Point(24, 48)
        Me.cboGroupSearch.Name = "cboGroupSearch"
        Me.cboGroupSearch.Size = New System.Drawing.Size(208, 22)
        Me.cboGroupSearch.TabIndex = 95
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(810, 18)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(96, 48)
        Me.btnRefresh.TabIndex = 96
        '
        'LblLast4CC
        '
        Me.LblLast4CC.BackColor = System.Drawing.Color.Transparent
        Me.LblLast4CC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblLast4CC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblLast4CC.Location = New System.Drawing.Point(592, 72)
        Me.LblLast4CC.Name = "LblLast4CC"
        Me.LblLast4CC.Size = New System.Drawing.Size(208, 16)
        Me.LblLast4CC.TabIndex = 98
        Me.LblLast4CC.Text = "Last 4 digits of CC"
        Me.LblLast4CC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblLast4CC.Visible = False
        '
        'frmFroCasSea
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.LblLast4CC)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnCal2)
        Me.Controls.Add(Me.btnCal1)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.grdSearch)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtEDDate)
        Me.Controls.Add(Me.txtSDDate)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.cboSearch)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboSearchField)
        Me.Controls.Add(Me.cboGroupSearch)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Transparent
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroCasSea"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.grdSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtEDDate As System.Windows.Forms.TextBox
    Friend WithEvents txtSDDate As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents cboSearch As System.Windows.Forms.ComboBox
    Friend WithEvents grdSearch As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboSearchField As System.Windows.Forms.ComboBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents btnCal2 As System.Windows.Forms.Button
    Friend WithEvents btnCal1 As System.Windows.Forms.Button
    Friend WithEvents cboGroupSearch As System.Windows.Forms.ComboBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents LblLast4CC As System.Windows.Forms.Label
End Class
