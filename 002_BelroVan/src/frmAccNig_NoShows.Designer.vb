<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccNig_NoShows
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

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents grdNoShows As C1.Win.C1FlexGrid.C1FlexGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.grdNoShows = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.grdNoShows, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(600, 24)
        Me.lblTitle.Text = "NO SHOWS"
        '
        'grdNoShows
        '
        Me.grdNoShows.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdNoShows.ColumnInfo = "10,0,0,0,0,100,Columns:"
        Me.grdNoShows.AllowEditing = False
        Me.grdNoShows.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdNoShows.Rows.DefaultSize = 20
        Me.grdNoShows.Location = New System.Drawing.Point(8, 40)
        Me.grdNoShows.Name = "grdNoShows"
        Me.grdNoShows.Size = New System.Drawing.Size(900, 585)
        Me.grdNoShows.TabIndex = 1
        '
        'frmAccNig_NoShows
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.Controls.Add(Me.grdNoShows)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmAccNig_NoShows"
        Me.Text = "No Shows"
        CType(Me.grdNoShows, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
