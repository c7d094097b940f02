<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManWarSea
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManWarSea))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.grdWarrantyItemSearch = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cboWarrantyItems = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSerialNumber = New System.Windows.Forms.TextBox()
        Me.cboCommonAreas = New System.Windows.Forms.ComboBox()
        Me.cboRooms = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdWarrantyItemSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pbPrint)
        Me.GroupBox1.Controls.Add(Me.pbRefresh)
        Me.GroupBox1.Controls.Add(Me.grdWarrantyItemSearch)
        Me.GroupBox1.Controls.Add(Me.cboWarrantyItems)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtSerialNumber)
        Me.GroupBox1.Controls.Add(Me.cboCommonAreas)
        Me.GroupBox1.Controls.Add(Me.cboRooms)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "WARRANTY ITEM SEARCH"
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(702, 40)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 21
        Me.pbPrint.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(808, 40)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 20
        Me.pbRefresh.TabStop = False
        '
        'grdWarrantyItemSearch
        '
        Me.grdWarrantyItemSearch.BackColor = System.Drawing.Color.White
        Me.grdWarrantyItemSearch.ColumnInfo = "8,1,0,0,0,105,Columns:6{Style:""Format:""""d"""";"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "7{Style:""Format:""""d"""";"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.grdWarrantyItemSearch.ExtendLastCol = True
        Me.grdWarrantyItemSearch.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdWarrantyItemSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdWarrantyItemSearch.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdWarrantyItemSearch.Location = New System.Drawing.Point(10, 115)
        Me.grdWarrantyItemSearch.Name = "grdWarrantyItemSearch"
        Me.grdWarrantyItemSearch.Rows.DefaultSize = 21
        Me.grdWarrantyItemSearch.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdWarrantyItemSearch.Size = New System.Drawing.Size(894, 470)
        Me.grdWarrantyItemSearch.StyleInfo = resources.GetString("grdWarrantyItemSearch.StyleInfo")
        Me.grdWarrantyItemSearch.TabIndex = 19
        Me.grdWarrantyItemSearch.TabStop = False
        Me.grdWarrantyItemSearch.Tree.LineColor = System.Drawing.Color.FromArgb(128, 128, 128)
        Me.grdWarrantyItemSearch.Tree.NodeImageCollapsed = CType(resources.GetObject("grdWarrantyItemSearch.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdWarrantyItemSearch.Tree.NodeImageExpanded = CType(resources.GetObject("grdWarrantyItemSearch.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'cboWarrantyItems
        '
        Me.cboWarrantyItems.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWarrantyItems.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboWarrantyItems.Items.AddRange(New Object() {""})
        Me.cboWarrantyItems.Location = New System.Drawing.Point(190, 53)
        Me.cboWarrantyItems.Name = "cboWarrantyItems"
        Me.cboWarrantyItems.Size = New System.Drawing.Size(159, 22)
        Me.cboWarrantyItems.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(22, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 23)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "SERIAL #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerialNumber.Location = New System.Drawing.Point(22, 53)
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.Size = New System.Drawing.Size(147, 22)
        Me.txtSerialNumber.TabIndex = 0
        '
        'cboCommonAreas
        '
        Me.cboCommonAreas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommonAreas.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCommonAreas.Location = New System.Drawing.Point(512, 53)
        Me.cboCommonAreas.Name = "cboCommonAreas"
        Me.cboCommonAreas.Size = New System.Drawing.Size(169, 22)
        Me.cboCommonAreas.TabIndex = 3
        '
        'cboRooms
        '
        Me.cboRooms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRooms.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRooms.Location = New System.Drawing.Point(370, 53)
        Me.cboRooms.Name = "cboRooms"
        Me.cboRooms.Size = New System.Drawing.Size(121, 22)
        Me.cboRooms.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(190, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(159, 23)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "WARRANTY ITEM"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(512, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(169, 23)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "COMMON AREA"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(370, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 23)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "ROOM #"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmManWarSea
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(224, 234, 244)
        Me.ClientSize = New System.Drawing.Size(1024, 610)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmManWarSea"
        Me.Text = "frmManWarSea"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdWarrantyItemSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents grdWarrantyItemSearch As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboCommonAreas As System.Windows.Forms.ComboBox
    Friend WithEvents cboRooms As System.Windows.Forms.ComboBox
    Friend WithEvents cboWarrantyItems As System.Windows.Forms.ComboBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
End Class
