<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSAMMaiList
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
    Friend WithEvents grdMail_List As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents pbClose As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSAMMaiList))
        Me.grdMail_List = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.pbClose = New System.Windows.Forms.PictureBox()
        Me.grdGuestType = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        CType(Me.grdMail_List, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGuestType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdMail_List
        '
        Me.grdMail_List.AllowAddNew = True
        Me.grdMail_List.AllowDelete = True
        Me.grdMail_List.BackColor = System.Drawing.Color.White
        Me.grdMail_List.CaptionHeight = 17
        Me.grdMail_List.EditDropDown = False
        Me.grdMail_List.ExtendRightColumn = True
        Me.grdMail_List.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdMail_List.Images.Add(CType(resources.GetObject("grdMail_List.Images"), System.Drawing.Image))
        Me.grdMail_List.Location = New System.Drawing.Point(40, 32)
        Me.grdMail_List.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdMail_List.Name = "grdMail_List"
        Me.grdMail_List.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdMail_List.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdMail_List.PreviewInfo.ZoomFactor = 75.0R
        Me.grdMail_List.PrintInfo.PageSettings = CType(resources.GetObject("grdMail_List.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdMail_List.PropBag = resources.GetString("grdMail_List.PropBag")
        Me.grdMail_List.RowHeight = 15
        Me.grdMail_List.Size = New System.Drawing.Size(216, 250)
        Me.grdMail_List.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdMail_List.TabIndex = 1
        Me.grdMail_List.TabStop = False
        Me.grdMail_List.Text = "C1TrueDBGrid1"
        Me.grdMail_List.WrapCellPointer = True
        '
        'pbClose
        '
        Me.pbClose.Image = CType(resources.GetObject("pbClose.Image"), System.Drawing.Image)
        Me.pbClose.Location = New System.Drawing.Point(245, 296)
        Me.pbClose.Name = "pbClose"
        Me.pbClose.Size = New System.Drawing.Size(88, 45)
        Me.pbClose.TabIndex = 27
        Me.pbClose.TabStop = False
        '
        'grdGuestType
        '
        Me.grdGuestType.AllowAddNew = True
        Me.grdGuestType.AllowDelete = True
        Me.grdGuestType.BackColor = System.Drawing.Color.White
        Me.grdGuestType.CaptionHeight = 17
        Me.grdGuestType.EditDropDown = False
        Me.grdGuestType.ExtendRightColumn = True
        Me.grdGuestType.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdGuestType.Images.Add(CType(resources.GetObject("grdGuestType.Images"), System.Drawing.Image))
        Me.grdGuestType.Location = New System.Drawing.Point(320, 32)
        Me.grdGuestType.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdGuestType.Name = "grdGuestType"
        Me.grdGuestType.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdGuestType.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdGuestType.PreviewInfo.ZoomFactor = 75.0R
        Me.grdGuestType.PrintInfo.PageSettings = CType(resources.GetObject("grdGuestType.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdGuestType.PropBag = resources.GetString("grdGuestType.PropBag")
        Me.grdGuestType.RowHeight = 15
        Me.grdGuestType.Size = New System.Drawing.Size(216, 250)
        Me.grdGuestType.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdGuestType.TabIndex = 29
        Me.grdGuestType.TabStop = False
        Me.grdGuestType.Text = "C1TrueDBGrid1"
        Me.grdGuestType.WrapCellPointer = True
        '
        'frmSAMMaiList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(578, 362)
        Me.ControlBox = False
        Me.Controls.Add(Me.grdGuestType)
        Me.Controls.Add(Me.pbClose)
        Me.Controls.Add(Me.grdMail_List)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSAMMaiList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setup"
        CType(Me.grdMail_List, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGuestType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdGuestType As C1.Win.C1TrueDBGrid.C1TrueDBGrid

End Class
