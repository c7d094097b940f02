<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroPBXwakeupSum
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
    Friend WithEvents grdWakeUp As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents pbOK As System.Windows.Forms.PictureBox
    Friend WithEvents cboWakeUpDay As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroPBXwakeupSum))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboWakeUpDay = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grdWakeUp = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.pbOK = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdWakeUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboWakeUpDay)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.grdWakeUp)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(642, 328)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "WAKE UP CALL SUMMARY"
        '
        'cboWakeUpDay
        '
        Me.cboWakeUpDay.ItemHeight = 16
        Me.cboWakeUpDay.Location = New System.Drawing.Point(239, 27)
        Me.cboWakeUpDay.Name = "cboWakeUpDay"
        Me.cboWakeUpDay.Size = New System.Drawing.Size(121, 24)
        Me.cboWakeUpDay.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(221, 14)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Wake Up Call Date"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdWakeUp
        '
        Me.grdWakeUp.BackColor = System.Drawing.Color.White
        Me.grdWakeUp.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdWakeUp.Images.Add(CType(resources.GetObject("grdWakeUp.Images"), System.Drawing.Image))
        Me.grdWakeUp.Location = New System.Drawing.Point(13, 92)
        Me.grdWakeUp.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdWakeUp.Name = "grdWakeUp"
        Me.grdWakeUp.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdWakeUp.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdWakeUp.PreviewInfo.ZoomFactor = 75
        Me.grdWakeUp.PrintInfo.PageSettings = CType(resources.GetObject("grdWakeUp.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdWakeUp.PropBag = resources.GetString("grdWakeUp.PropBag")
        Me.grdWakeUp.RowHeight = 15
        Me.grdWakeUp.Size = New System.Drawing.Size(616, 225)
        Me.grdWakeUp.TabIndex = 9
        Me.grdWakeUp.Text = "C1TrueDBGrid1"
        '
        'pbOK
        '
        Me.pbOK.Image = CType(resources.GetObject("pbOK.Image"), System.Drawing.Image)
        Me.pbOK.Location = New System.Drawing.Point(288, 344)
        Me.pbOK.Name = "pbOK"
        Me.pbOK.Size = New System.Drawing.Size(90, 45)
        Me.pbOK.TabIndex = 28
        Me.pbOK.TabStop = False
        '
        'frmFroPBXwakeupSum
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(652, 408)
        Me.Controls.Add(Me.pbOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFroPBXwakeupSum"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdWakeUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
