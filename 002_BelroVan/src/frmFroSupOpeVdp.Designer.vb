<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSupOpeVdp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents grpOperatorDeposits As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents txteEndDate As System.Windows.Forms.TextBox
    Friend WithEvents grpDepositsGrid As System.Windows.Forms.GroupBox
    Friend WithEvents grdDeposits As C1.Win.C1FlexGrid.C1FlexGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSupOpeVdp))
        Me.grpOperatorDeposits = New System.Windows.Forms.GroupBox()
        Me.txteEndDate = New System.Windows.Forms.TextBox()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpDepositsGrid = New System.Windows.Forms.GroupBox()
        Me.grdDeposits = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpOperatorDeposits.SuspendLayout()
        Me.grpDepositsGrid.SuspendLayout()
        CType(Me.grdDeposits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpOperatorDeposits
        '
        Me.grpOperatorDeposits.Controls.Add(Me.txteEndDate)
        Me.grpOperatorDeposits.Controls.Add(Me.txtStartDate)
        Me.grpOperatorDeposits.Controls.Add(Me.Label2)
        Me.grpOperatorDeposits.Controls.Add(Me.Label1)
        Me.grpOperatorDeposits.Location = New System.Drawing.Point(8, 8)
        Me.grpOperatorDeposits.Name = "grpOperatorDeposits"
        Me.grpOperatorDeposits.Size = New System.Drawing.Size(904, 80)
        Me.grpOperatorDeposits.TabIndex = 0
        Me.grpOperatorDeposits.TabStop = False
        Me.grpOperatorDeposits.Text = "VERIFIED OPERATOR DEPOSITS"
        '
        'txteEndDate
        '
        Me.txteEndDate.Location = New System.Drawing.Point(480, 48)
        Me.txteEndDate.Name = "txteEndDate"
        Me.txteEndDate.Size = New System.Drawing.Size(136, 22)
        Me.txteEndDate.TabIndex = 3
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(288, 48)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(136, 22)
        Me.txtStartDate.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(480, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "End Date"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(288, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Start Date"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpDepositsGrid
        '
        Me.grpDepositsGrid.Controls.Add(Me.grdDeposits)
        Me.grpDepositsGrid.Location = New System.Drawing.Point(8, 88)
        Me.grpDepositsGrid.Name = "grpDepositsGrid"
        Me.grpDepositsGrid.Size = New System.Drawing.Size(904, 488)
        Me.grpDepositsGrid.TabIndex = 1
        Me.grpDepositsGrid.TabStop = False
        '
        'grdDeposits
        '
        Me.grdDeposits.ColumnInfo = resources.GetString("grdDeposits.ColumnInfo")
        Me.grdDeposits.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDeposits.Location = New System.Drawing.Point(16, 32)
        Me.grdDeposits.Name = "grdDeposits"
        Me.grdDeposits.Rows.DefaultSize = 20
        Me.grdDeposits.Size = New System.Drawing.Size(880, 440)
        Me.grdDeposits.StyleInfo = resources.GetString("grdDeposits.StyleInfo")
        Me.grdDeposits.TabIndex = 0
        '
        'frmFroSupOpeVdp
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(918, 588)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpDepositsGrid)
        Me.Controls.Add(Me.grpOperatorDeposits)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSupOpeVdp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpOperatorDeposits.ResumeLayout(False)
        Me.grpOperatorDeposits.PerformLayout()
        Me.grpDepositsGrid.ResumeLayout(False)
        CType(Me.grdDeposits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
