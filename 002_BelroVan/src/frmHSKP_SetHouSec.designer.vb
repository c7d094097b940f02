<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHSKP_SetHouSec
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

    Friend WithEvents grpSetHouSec As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdRooms As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents grdSections As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHSKP_SetHouSec))
        Me.grpSetHouSec = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdSections = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdRooms = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.grpSetHouSec.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdSections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdRooms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpSetHouSec
        '
        Me.grpSetHouSec.Controls.Add(Me.GroupBox1)
        Me.grpSetHouSec.Controls.Add(Me.GroupBox2)
        Me.grpSetHouSec.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.grpSetHouSec.Location = New System.Drawing.Point(8, 8)
        Me.grpSetHouSec.Name = "grpSetHouSec"
        Me.grpSetHouSec.Size = New System.Drawing.Size(896, 595)
        Me.grpSetHouSec.TabIndex = 2
        Me.grpSetHouSec.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdSections)
        Me.GroupBox1.Location = New System.Drawing.Point(128, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(312, 536)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SECTIONS"
        '
        'grdSections
        '
        Me.grdSections.AllowAddNew = True
        Me.grdSections.AllowDelete = True
        Me.grdSections.BackColor = System.Drawing.Color.White
        Me.grdSections.CaptionHeight = 17
        Me.grdSections.ExtendRightColumn = True
        Me.grdSections.Images.Add(CType(resources.GetObject("grdSections.Images"), System.Drawing.Image))
        Me.grdSections.Location = New System.Drawing.Point(24, 24)
        Me.grdSections.Name = "grdSections"
        Me.grdSections.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdSections.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdSections.PreviewInfo.ZoomFactor = 75.0R
        Me.grdSections.PrintInfo.PageSettings = CType(resources.GetObject("grdSections.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdSections.PropBag = resources.GetString("grdSections.PropBag")
        Me.grdSections.RowHeight = 15
        Me.grdSections.Size = New System.Drawing.Size(264, 488)
        Me.grdSections.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.grdSections.TabIndex = 0
        Me.grdSections.Text = "C1TrueDBGrid1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdRooms)
        Me.GroupBox2.Location = New System.Drawing.Point(488, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(312, 536)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ROOMS"
        '
        'grdRooms
        '
        Me.grdRooms.BackColor = System.Drawing.Color.White
        Me.grdRooms.CaptionHeight = 17
        Me.grdRooms.ExtendRightColumn = True
        Me.grdRooms.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRooms.Images.Add(CType(resources.GetObject("grdRooms.Images"), System.Drawing.Image))
        Me.grdRooms.Location = New System.Drawing.Point(24, 24)
        Me.grdRooms.Name = "grdRooms"
        Me.grdRooms.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdRooms.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdRooms.PreviewInfo.ZoomFactor = 75.0R
        Me.grdRooms.PrintInfo.PageSettings = CType(resources.GetObject("grdRooms.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdRooms.PropBag = resources.GetString("grdRooms.PropBag")
        Me.grdRooms.RowHeight = 15
        Me.grdRooms.Size = New System.Drawing.Size(264, 488)
        Me.grdRooms.TabIndex = 0
        Me.grdRooms.Text = "C1TrueDBGrid2"
        '
        'frmHSKP_SetHouSec
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 650)
        Me.Controls.Add(Me.grpSetHouSec)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmHSKP_SetHouSec"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmHSKP_SetHouSec"
        Me.grpSetHouSec.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdSections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdRooms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
