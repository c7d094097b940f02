<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOS_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpRevenueCenters = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtReceiptFooter = New System.Windows.Forms.TextBox()
        Me.grdRevenueCenters = New System.Windows.Forms.DataGridView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdLocations = New System.Windows.Forms.DataGridView()
        Me.grpRevenueCenterItems = New System.Windows.Forms.GroupBox()
        Me.grdAccountingCodes = New System.Windows.Forms.DataGridView()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblRefresh = New System.Windows.Forms.Label()
        Me.txtRefresh = New System.Windows.Forms.TextBox()
        Me.lblNumColumns = New System.Windows.Forms.Label()
        Me.nudNumColumns = New System.Windows.Forms.NumericUpDown()
        Me.grpPaymentCodes = New System.Windows.Forms.GroupBox()
        Me.grdPayCodes = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtItemExpire = New System.Windows.Forms.TextBox()
        Me.chkAllowCash = New System.Windows.Forms.CheckBox()
        Me.grpRevenueCenters.SuspendLayout()
        CType(Me.grdRevenueCenters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdLocations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRevenueCenterItems.SuspendLayout()
        CType(Me.grdAccountingCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNumColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPaymentCodes.SuspendLayout()
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpRevenueCenters
        '
        Me.grpRevenueCenters.Controls.Add(Me.Label1)
        Me.grpRevenueCenters.Controls.Add(Me.txtReceiptFooter)
        Me.grpRevenueCenters.Controls.Add(Me.grdRevenueCenters)
        Me.grpRevenueCenters.Location = New System.Drawing.Point(12, 12)
        Me.grpRevenueCenters.Name = "grpRevenueCenters"
        Me.grpRevenueCenters.Size = New System.Drawing.Size(998, 273)
        Me.grpRevenueCenters.TabIndex = 20
        Me.grpRevenueCenters.TabStop = False
        Me.grpRevenueCenters.Text = "Revenue Centers"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(330, 196)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 18)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Receipt Footer"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtReceiptFooter
        '
        Me.txtReceiptFooter.Location = New System.Drawing.Point(488, 171)
        Me.txtReceiptFooter.MaxLength = 200
        Me.txtReceiptFooter.Multiline = True
        Me.txtReceiptFooter.Name = "txtReceiptFooter"
        Me.txtReceiptFooter.Size = New System.Drawing.Size(504, 72)
        Me.txtReceiptFooter.TabIndex = 23
        Me.txtReceiptFooter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'grdRevenueCenters
        '
        Me.grdRevenueCenters.AllowUserToDeleteRows = False
        Me.grdRevenueCenters.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRevenueCenters.Location = New System.Drawing.Point(6, 26)
        Me.grdRevenueCenters.MultiSelect = False
        Me.grdRevenueCenters.Name = "grdRevenueCenters"
        Me.grdRevenueCenters.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdRevenueCenters.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRevenueCenters.Size = New System.Drawing.Size(986, 130)
        Me.grdRevenueCenters.TabIndex = 21
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdLocations)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 557)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(417, 197)
        Me.GroupBox2.TabIndex = 200
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Revenue Center Locations"
        '
        'grdLocations
        '
        Me.grdLocations.AllowUserToDeleteRows = False
        Me.grdLocations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdLocations.Location = New System.Drawing.Point(10, 30)
        Me.grdLocations.MultiSelect = False
        Me.grdLocations.Name = "grdLocations"
        Me.grdLocations.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdLocations.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLocations.Size = New System.Drawing.Size(395, 157)
        Me.grdLocations.TabIndex = 201
        '
        'grpRevenueCenterItems
        '
        Me.grpRevenueCenterItems.Controls.Add(Me.grdAccountingCodes)
        Me.grpRevenueCenterItems.Location = New System.Drawing.Point(12, 261)
        Me.grpRevenueCenterItems.Name = "grpRevenueCenterItems"
        Me.grpRevenueCenterItems.Size = New System.Drawing.Size(998, 296)
        Me.grpRevenueCenterItems.TabIndex = 100
        Me.grpRevenueCenterItems.TabStop = False
        Me.grpRevenueCenterItems.Text = "Revenue Center Items"
        '
        'grdAccountingCodes
        '
        Me.grdAccountingCodes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAccountingCodes.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.grdAccountingCodes.Location = New System.Drawing.Point(6, 26)
        Me.grdAccountingCodes.MultiSelect = False
        Me.grdAccountingCodes.Name = "grdAccountingCodes"
        Me.grdAccountingCodes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdAccountingCodes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAccountingCodes.Size = New System.Drawing.Size(986, 262)
        Me.grdAccountingCodes.TabIndex = 101
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Transparent
        Me.btnExit.BackgroundImage = Global.BelroVan.My.Resources.Resources.btn_form_bg_70x36
        Me.btnExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.ForeColor = System.Drawing.Color.White
        Me.btnExit.Location = New System.Drawing.Point(934, 708)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(70, 36)
        Me.btnExit.TabIndex = 99
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'lblRefresh
        '
        Me.lblRefresh.AutoSize = True
        Me.lblRefresh.Location = New System.Drawing.Point(787, 575)
        Me.lblRefresh.Name = "lblRefresh"
        Me.lblRefresh.Size = New System.Drawing.Size(137, 18)
        Me.lblRefresh.TabIndex = 1
        Me.lblRefresh.Text = "Monitor Refresh"
        '
        'txtRefresh
        '
        Me.txtRefresh.Location = New System.Drawing.Point(938, 572)
        Me.txtRefresh.MaxLength = 3
        Me.txtRefresh.Name = "txtRefresh"
        Me.txtRefresh.Size = New System.Drawing.Size(66, 27)
        Me.txtRefresh.TabIndex = 2
        Me.txtRefresh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblNumColumns
        '
        Me.lblNumColumns.AutoSize = True
        Me.lblNumColumns.Location = New System.Drawing.Point(787, 607)
        Me.lblNumColumns.Name = "lblNumColumns"
        Me.lblNumColumns.Size = New System.Drawing.Size(145, 18)
        Me.lblNumColumns.TabIndex = 3
        Me.lblNumColumns.Text = "Monitor Columns"
        '
        'nudNumColumns
        '
        Me.nudNumColumns.Location = New System.Drawing.Point(938, 605)
        Me.nudNumColumns.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudNumColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumColumns.Name = "nudNumColumns"
        Me.nudNumColumns.Size = New System.Drawing.Size(66, 27)
        Me.nudNumColumns.TabIndex = 4
        Me.nudNumColumns.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNumColumns.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'grpPaymentCodes
        '
        Me.grpPaymentCodes.Controls.Add(Me.grdPayCodes)
        Me.grpPaymentCodes.Location = New System.Drawing.Point(425, 557)
        Me.grpPaymentCodes.Name = "grpPaymentCodes"
        Me.grpPaymentCodes.Size = New System.Drawing.Size(356, 197)
        Me.grpPaymentCodes.TabIndex = 300
        Me.grpPaymentCodes.TabStop = False
        Me.grpPaymentCodes.Text = "Revenue Center Payment Type"
        '
        'grdPayCodes
        '
        Me.grdPayCodes.AllowUserToDeleteRows = False
        Me.grdPayCodes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPayCodes.Location = New System.Drawing.Point(10, 30)
        Me.grdPayCodes.MultiSelect = False
        Me.grdPayCodes.Name = "grdPayCodes"
        Me.grdPayCodes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdPayCodes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPayCodes.Size = New System.Drawing.Size(333, 157)
        Me.grdPayCodes.TabIndex = 301
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(787, 641)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 18)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Item Expire"
        '
        'txtItemExpire
        '
        Me.txtItemExpire.Location = New System.Drawing.Point(938, 638)
        Me.txtItemExpire.MaxLength = 3
        Me.txtItemExpire.Name = "txtItemExpire"
        Me.txtItemExpire.Size = New System.Drawing.Size(66, 27)
        Me.txtItemExpire.TabIndex = 6
        Me.txtItemExpire.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkAllowCash
        '
        Me.chkAllowCash.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAllowCash.Location = New System.Drawing.Point(790, 671)
        Me.chkAllowCash.Name = "chkAllowCash"
        Me.chkAllowCash.Size = New System.Drawing.Size(187, 26)
        Me.chkAllowCash.TabIndex = 7
        Me.chkAllowCash.Text = "Allow Cash"
        Me.chkAllowCash.UseVisualStyleBackColor = True
        '
        'frmPOS_Setup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1022, 766)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkAllowCash)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtItemExpire)
        Me.Controls.Add(Me.grpPaymentCodes)
        Me.Controls.Add(Me.nudNumColumns)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblNumColumns)
        Me.Controls.Add(Me.lblRefresh)
        Me.Controls.Add(Me.txtRefresh)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.grpRevenueCenterItems)
        Me.Controls.Add(Me.grpRevenueCenters)
        Me.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOS_Setup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpRevenueCenters.ResumeLayout(False)
        Me.grpRevenueCenters.PerformLayout()
        CType(Me.grdRevenueCenters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdLocations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRevenueCenterItems.ResumeLayout(False)
        CType(Me.grdAccountingCodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNumColumns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPaymentCodes.ResumeLayout(False)
        CType(Me.grdPayCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpRevenueCenters As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grpRevenueCenterItems As System.Windows.Forms.GroupBox
    Friend WithEvents grdRevenueCenters As System.Windows.Forms.DataGridView
    Friend WithEvents grdLocations As System.Windows.Forms.DataGridView
    Friend WithEvents grdAccountingCodes As System.Windows.Forms.DataGridView
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblRefresh As System.Windows.Forms.Label
    Friend WithEvents txtRefresh As System.Windows.Forms.TextBox
    Friend WithEvents lblNumColumns As System.Windows.Forms.Label
    Friend WithEvents nudNumColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpPaymentCodes As System.Windows.Forms.GroupBox
    Friend WithEvents grdPayCodes As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtReceiptFooter As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtItemExpire As System.Windows.Forms.TextBox
    Friend WithEvents chkAllowCash As System.Windows.Forms.CheckBox
End Class
