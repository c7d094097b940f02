<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebPackageSetup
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
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents grpWebPackagesBox As System.Windows.Forms.GroupBox
    Friend WithEvents lblSelectedWebPackage As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtWebPackageTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtWebPackageDesc As System.Windows.Forms.TextBox
    Friend WithEvents grdWebPackages As C1.Win.C1FlexGrid.C1FlexGrid
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebPackageSetup))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.grpWebPackagesBox = New System.Windows.Forms.GroupBox()
        Me.grdWebPackages = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblSelectedWebPackage = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtWebPackageTitle = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtWebPackageDesc = New System.Windows.Forms.TextBox()
        Me.grpWebPackagesBox.SuspendLayout()
        CType(Me.grdWebPackages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Location = New System.Drawing.Point(416, 424)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 30)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.Color.Transparent
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.Location = New System.Drawing.Point(328, 424)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 30)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'grpWebPackagesBox
        '
        Me.grpWebPackagesBox.Controls.Add(Me.grdWebPackages)
        Me.grpWebPackagesBox.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpWebPackagesBox.Location = New System.Drawing.Point(4, 36)
        Me.grpWebPackagesBox.Name = "grpWebPackagesBox"
        Me.grpWebPackagesBox.Size = New System.Drawing.Size(812, 228)
        Me.grpWebPackagesBox.TabIndex = 174
        Me.grpWebPackagesBox.TabStop = False
        Me.grpWebPackagesBox.Text = "WEB PACKAGE SETUP"
        '
        'grdWebPackages
        '
        Me.grdWebPackages.ColumnInfo = "4,0,0,0,0,100,Columns:"
        Me.grdWebPackages.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdWebPackages.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdWebPackages.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdWebPackages.Location = New System.Drawing.Point(4, 22)
        Me.grdWebPackages.Name = "grdWebPackages"
        Me.grdWebPackages.Rows.Count = 1
        Me.grdWebPackages.Rows.DefaultSize = 20
        Me.grdWebPackages.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdWebPackages.Size = New System.Drawing.Size(804, 198)
        Me.grdWebPackages.StyleInfo = resources.GetString("grdWebPackages.StyleInfo")
        Me.grdWebPackages.TabIndex = 4
        '
        'lblSelectedWebPackage
        '
        Me.lblSelectedWebPackage.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lblSelectedWebPackage.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedWebPackage.ForeColor = System.Drawing.Color.Firebrick
        Me.lblSelectedWebPackage.Location = New System.Drawing.Point(291, 8)
        Me.lblSelectedWebPackage.Name = "lblSelectedWebPackage"
        Me.lblSelectedWebPackage.Size = New System.Drawing.Size(240, 24)
        Me.lblSelectedWebPackage.TabIndex = 182
        Me.lblSelectedWebPackage.Text = "Selected Web Package:"
        Me.lblSelectedWebPackage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 268)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 188
        Me.Label2.Text = "Title:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWebPackageTitle
        '
        Me.txtWebPackageTitle.AcceptsReturn = True
        Me.txtWebPackageTitle.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtWebPackageTitle.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWebPackageTitle.Location = New System.Drawing.Point(4, 290)
        Me.txtWebPackageTitle.MaxLength = 30
        Me.txtWebPackageTitle.Name = "txtWebPackageTitle"
        Me.txtWebPackageTitle.Size = New System.Drawing.Size(276, 23)
        Me.txtWebPackageTitle.TabIndex = 187
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(348, 268)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 16)
        Me.Label1.TabIndex = 186
        Me.Label1.Text = "Description:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWebPackageDesc
        '
        Me.txtWebPackageDesc.AcceptsReturn = True
        Me.txtWebPackageDesc.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtWebPackageDesc.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWebPackageDesc.Location = New System.Drawing.Point(344, 290)
        Me.txtWebPackageDesc.MaxLength = 2000
        Me.txtWebPackageDesc.Multiline = True
        Me.txtWebPackageDesc.Name = "txtWebPackageDesc"
        Me.txtWebPackageDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWebPackageDesc.Size = New System.Drawing.Size(468, 120)
        Me.txtWebPackageDesc.TabIndex = 185
        '
        'frmWebPackageSetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(822, 458)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtWebPackageTitle)
        Me.Controls.Add(Me.txtWebPackageDesc)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSelectedWebPackage)
        Me.Controls.Add(Me.grpWebPackagesBox)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWebPackageSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpWebPackagesBox.ResumeLayout(False)
        CType(Me.grdWebPackages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
