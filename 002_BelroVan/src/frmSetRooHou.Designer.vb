<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetRooHou
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grdCity As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grdGuest As C1.Win.C1TrueDBGrid.C1TrueDBGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetRooHou))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdCity = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.grdGuest = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGuest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCity)
        Me.GroupBox1.Controls.Add(Me.grdGuest)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(913, 586)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "HOUSE ACCOUNTS"
        '
        'grdCity
        '
        Me.grdCity.AllowAddNew = True
        Me.grdCity.AllowDelete = True
        Me.grdCity.BackColor = System.Drawing.Color.White
        Me.grdCity.CaptionHeight = 17
        Me.grdCity.EditDropDown = False
        Me.grdCity.ExtendRightColumn = True
        Me.grdCity.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCity.Images.Add(CType(resources.GetObject("grdCity.Images"), System.Drawing.Image))
        Me.grdCity.Location = New System.Drawing.Point(478, 51)
        Me.grdCity.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdCity.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdCity.Name = "grdCity"
        Me.grdCity.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdCity.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdCity.PreviewInfo.ZoomFactor = 75.0R
        Me.grdCity.PrintInfo.PageSettings = CType(resources.GetObject("grdCity.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdCity.PropBag = resources.GetString("grdCity.PropBag")
        Me.grdCity.RowHeight = 15
        Me.grdCity.Size = New System.Drawing.Size(345, 426)
        Me.grdCity.TabAcrossSplits = True
        Me.grdCity.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdCity.TabIndex = 5
        Me.grdCity.TabStop = False
        Me.grdCity.Text = "C1TrueDBGrid1"
        Me.grdCity.WrapCellPointer = True
        '
        'grdGuest
        '
        Me.grdGuest.AllowAddNew = True
        Me.grdGuest.AllowDelete = True
        Me.grdGuest.BackColor = System.Drawing.Color.White
        Me.grdGuest.CaptionHeight = 17
        Me.grdGuest.EditDropDown = False
        Me.grdGuest.ExtendRightColumn = True
        Me.grdGuest.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdGuest.Images.Add(CType(resources.GetObject("grdGuest.Images"), System.Drawing.Image))
        Me.grdGuest.Location = New System.Drawing.Point(102, 51)
        Me.grdGuest.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdGuest.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdGuest.Name = "grdGuest"
        Me.grdGuest.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdGuest.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdGuest.PreviewInfo.ZoomFactor = 75.0R
        Me.grdGuest.PrintInfo.PageSettings = CType(resources.GetObject("grdGuest.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdGuest.PropBag = resources.GetString("grdGuest.PropBag")
        Me.grdGuest.RowHeight = 15
        Me.grdGuest.Size = New System.Drawing.Size(337, 426)
        Me.grdGuest.TabAcrossSplits = True
        Me.grdGuest.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdGuest.TabIndex = 4
        Me.grdGuest.TabStop = False
        Me.grdGuest.Text = "C1TrueDBGrid1"
        Me.grdGuest.WrapCellPointer = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(478, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(345, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "CITY LEDGER HOUSE ACCOUNTS"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(102, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(337, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "GUEST LEDGER HOUSE ACCOUNTS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSetRooHou
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1016, 741)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetRooHou"
        Me.Text = "frmSetRooHou"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGuest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
