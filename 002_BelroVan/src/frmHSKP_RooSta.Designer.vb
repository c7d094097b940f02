<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHSKP_RooSta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHSKP_RooSta))
        Me.grpRooSta = New System.Windows.Forms.GroupBox()
        Me.grdRooSta = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnClean = New System.Windows.Forms.Button()
        Me.btnClnIns = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboMaid = New System.Windows.Forms.ComboBox()
        Me.grpRooSta.SuspendLayout()
        CType(Me.grdRooSta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpRooSta
        '
        Me.grpRooSta.Controls.Add(Me.grdRooSta)
        Me.grpRooSta.Controls.Add(Me.GroupBox1)
        Me.grpRooSta.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRooSta.Location = New System.Drawing.Point(8, 0)
        Me.grpRooSta.Name = "grpRooSta"
        Me.grpRooSta.Size = New System.Drawing.Size(904, 595)
        Me.grpRooSta.TabIndex = 1
        Me.grpRooSta.TabStop = False
        '
        'grdRooSta
        '
        Me.grdRooSta.AllowEditing = False
        Me.grdRooSta.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grdRooSta.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdRooSta.BackColor = System.Drawing.Color.White
        Me.grdRooSta.ColumnInfo = "12,0,0,0,0,105,Columns:"
        Me.grdRooSta.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.grdRooSta.Location = New System.Drawing.Point(16, 97)
        Me.grdRooSta.Name = "grdRooSta"
        Me.grdRooSta.Rows.DefaultSize = 21
        Me.grdRooSta.Rows.Fixed = 0
        Me.grdRooSta.Size = New System.Drawing.Size(880, 479)
        Me.grdRooSta.StyleInfo = resources.GetString("grdRooSta.StyleInfo")
        Me.grdRooSta.TabIndex = 3
        Me.grdRooSta.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRooSta.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRooSta.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRooSta.Tree.NodeImageExpanded = CType(resources.GetObject("grdRooSta.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btnClean)
        Me.GroupBox1.Controls.Add(Me.btnClnIns)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboMaid)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 91)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(472, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 30)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "(Click to set ON CHANGE rooms)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(256, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 30)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "(Click to set ALL rooms)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnClean
        '
        Me.btnClean.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnClean.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClean.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClean.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClean.Location = New System.Drawing.Point(472, 18)
        Me.btnClean.Name = "btnClean"
        Me.btnClean.Size = New System.Drawing.Size(176, 32)
        Me.btnClean.TabIndex = 6
        Me.btnClean.Text = "CLEAN"
        Me.btnClean.UseVisualStyleBackColor = False
        '
        'btnClnIns
        '
        Me.btnClnIns.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnClnIns.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClnIns.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClnIns.ForeColor = System.Drawing.Color.DarkBlue
        Me.btnClnIns.Location = New System.Drawing.Point(256, 18)
        Me.btnClnIns.Name = "btnClnIns"
        Me.btnClnIns.Size = New System.Drawing.Size(176, 32)
        Me.btnClnIns.TabIndex = 5
        Me.btnClnIns.Text = "CLEAN && INSPECTED"
        Me.btnClnIns.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.Label4.Location = New System.Drawing.Point(688, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 32)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "ON CHANGE"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(40, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "HOUSEKEEPER"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboMaid
        '
        Me.cboMaid.ItemHeight = 14
        Me.cboMaid.Items.AddRange(New Object() {"Alma" & Global.Microsoft.VisualBasic.ChrW(9), "Berta", "Carla", "Dora", "Edna", "Fiona"})
        Me.cboMaid.Location = New System.Drawing.Point(40, 45)
        Me.cboMaid.Name = "cboMaid"
        Me.cboMaid.Size = New System.Drawing.Size(176, 22)
        Me.cboMaid.TabIndex = 4
        '
        'frmHSKP_RooSta
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.grpRooSta)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmHSKP_RooSta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmHSKP_RooSta"
        Me.grpRooSta.ResumeLayout(False)
        CType(Me.grdRooSta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpRooSta As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdRooSta As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboMaid As System.Windows.Forms.ComboBox
    Friend WithEvents btnClnIns As System.Windows.Forms.Button
    Friend WithEvents btnClean As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
