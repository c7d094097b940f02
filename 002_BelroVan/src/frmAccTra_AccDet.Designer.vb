<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccTra_AccDet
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboAgency As System.Windows.Forms.ComboBox
    Friend WithEvents cboIATA As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grdTravelAgent As C1.Win.C1FlexGrid.C1FlexGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccTra_AccDet))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdTravelAgent = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cboIATA = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboAgency = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdTravelAgent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdTravelAgent)
        Me.GroupBox1.Controls.Add(Me.cboIATA)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cboAgency)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(872, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'grdTravelAgent
        '
        Me.grdTravelAgent.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdTravelAgent.BackColor = System.Drawing.Color.White
        Me.grdTravelAgent.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdTravelAgent.ExtendLastCol = True
        Me.grdTravelAgent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTravelAgent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(55, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(119, Byte), Integer))
        Me.grdTravelAgent.Location = New System.Drawing.Point(24, 96)
        Me.grdTravelAgent.Name = "grdTravelAgent"
        Me.grdTravelAgent.Rows.DefaultSize = 21
        Me.grdTravelAgent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdTravelAgent.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdTravelAgent.Size = New System.Drawing.Size(832, 480)
        Me.grdTravelAgent.StyleInfo = resources.GetString("grdTravelAgent.StyleInfo")
        Me.grdTravelAgent.TabIndex = 4
        Me.grdTravelAgent.TabStop = False
        Me.grdTravelAgent.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdTravelAgent.Tree.NodeImageCollapsed = CType(resources.GetObject("grdTravelAgent.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdTravelAgent.Tree.NodeImageExpanded = CType(resources.GetObject("grdTravelAgent.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'cboIATA
        '
        Me.cboIATA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIATA.Location = New System.Drawing.Point(179, 24)
        Me.cboIATA.Name = "cboIATA"
        Me.cboIATA.Size = New System.Drawing.Size(160, 21)
        Me.cboIATA.TabIndex = 1
        Me.cboIATA.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "IATA #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(149, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "AGENCY NAME"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboAgency
        '
        Me.cboAgency.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAgency.Location = New System.Drawing.Point(179, 48)
        Me.cboAgency.Name = "cboAgency"
        Me.cboAgency.Size = New System.Drawing.Size(288, 21)
        Me.cboAgency.TabIndex = 3
        Me.cboAgency.TabStop = False
        '
        'frmAccTra_AccDet
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 635)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccTra_AccDet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdTravelAgent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
