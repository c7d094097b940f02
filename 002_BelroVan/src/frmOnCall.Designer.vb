<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOnCall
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOnCall))
        Me.tabOnCall = New System.Windows.Forms.TabControl()
        Me.tpgGuestRequests = New System.Windows.Forms.TabPage()
        Me.lblGuestSoon = New System.Windows.Forms.Label()
        Me.lblGuestTexts = New System.Windows.Forms.Label()
        Me.lblSpecialRequests = New System.Windows.Forms.Label()
        Me.grdSpecialRequests = New System.Windows.Forms.DataGridView()
        Me.grdGuestTexts = New System.Windows.Forms.DataGridView()
        Me.tpgHotel = New System.Windows.Forms.TabPage()
        Me.lblNeedsPBX = New System.Windows.Forms.Label()
        Me.lbl911 = New System.Windows.Forms.Label()
        Me.lblManagement = New System.Windows.Forms.Label()
        Me.grdManagement = New System.Windows.Forms.DataGridView()
        Me.grd911 = New System.Windows.Forms.DataGridView()
        Me.tpgServices = New System.Windows.Forms.TabPage()
        Me.lblMaintenance = New System.Windows.Forms.Label()
        Me.grdMaintenance = New System.Windows.Forms.DataGridView()
        Me.lblHouseKeeping = New System.Windows.Forms.Label()
        Me.grdHouseKeeping = New System.Windows.Forms.DataGridView()
        Me.lblOnCall = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkNotifyPhoneNumber = New System.Windows.Forms.CheckBox()
        Me.txtNotifyPhoneNumber = New System.Windows.Forms.TextBox()
        Me.tabOnCall.SuspendLayout()
        Me.tpgGuestRequests.SuspendLayout()
        CType(Me.grdSpecialRequests, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGuestTexts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgHotel.SuspendLayout()
        CType(Me.grdManagement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd911, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgServices.SuspendLayout()
        CType(Me.grdMaintenance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHouseKeeping, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabOnCall
        '
        Me.tabOnCall.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabOnCall.Controls.Add(Me.tpgGuestRequests)
        Me.tabOnCall.Controls.Add(Me.tpgHotel)
        Me.tabOnCall.Controls.Add(Me.tpgServices)
        Me.tabOnCall.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabOnCall.Location = New System.Drawing.Point(9, 12)
        Me.tabOnCall.Name = "tabOnCall"
        Me.tabOnCall.SelectedIndex = 0
        Me.tabOnCall.Size = New System.Drawing.Size(694, 402)
        Me.tabOnCall.TabIndex = 0
        '
        'tpgGuestRequests
        '
        Me.tpgGuestRequests.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.tpgGuestRequests.Controls.Add(Me.txtNotifyPhoneNumber)
        Me.tpgGuestRequests.Controls.Add(Me.chkNotifyPhoneNumber)
        Me.tpgGuestRequests.Controls.Add(Me.lblGuestSoon)
        Me.tpgGuestRequests.Controls.Add(Me.lblGuestTexts)
        Me.tpgGuestRequests.Controls.Add(Me.lblSpecialRequests)
        Me.tpgGuestRequests.Controls.Add(Me.grdSpecialRequests)
        Me.tpgGuestRequests.Controls.Add(Me.grdGuestTexts)
        Me.tpgGuestRequests.Location = New System.Drawing.Point(4, 26)
        Me.tpgGuestRequests.Name = "tpgGuestRequests"
        Me.tpgGuestRequests.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgGuestRequests.Size = New System.Drawing.Size(686, 372)
        Me.tpgGuestRequests.TabIndex = 0
        Me.tpgGuestRequests.Text = "Guest Requests"
        '
        'lblGuestSoon
        '
        Me.lblGuestSoon.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGuestSoon.Location = New System.Drawing.Point(3, 143)
        Me.lblGuestSoon.Name = "lblGuestSoon"
        Me.lblGuestSoon.Size = New System.Drawing.Size(341, 23)
        Me.lblGuestSoon.TabIndex = 103
        Me.lblGuestSoon.Text = "Guest Text Request features are coming soon."
        Me.lblGuestSoon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGuestTexts
        '
        Me.lblGuestTexts.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGuestTexts.Location = New System.Drawing.Point(3, 3)
        Me.lblGuestTexts.Name = "lblGuestTexts"
        Me.lblGuestTexts.Size = New System.Drawing.Size(338, 23)
        Me.lblGuestTexts.TabIndex = 101
        Me.lblGuestTexts.Text = "Guest Texts"
        Me.lblGuestTexts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSpecialRequests
        '
        Me.lblSpecialRequests.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecialRequests.Location = New System.Drawing.Point(347, 3)
        Me.lblSpecialRequests.Name = "lblSpecialRequests"
        Me.lblSpecialRequests.Size = New System.Drawing.Size(339, 23)
        Me.lblSpecialRequests.TabIndex = 104
        Me.lblSpecialRequests.Text = "Special Requests"
        Me.lblSpecialRequests.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdSpecialRequests
        '
        Me.grdSpecialRequests.AllowUserToDeleteRows = False
        Me.grdSpecialRequests.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSpecialRequests.Location = New System.Drawing.Point(350, 31)
        Me.grdSpecialRequests.MultiSelect = False
        Me.grdSpecialRequests.Name = "grdSpecialRequests"
        Me.grdSpecialRequests.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSpecialRequests.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSpecialRequests.Size = New System.Drawing.Size(330, 335)
        Me.grdSpecialRequests.TabIndex = 105
        '
        'grdGuestTexts
        '
        Me.grdGuestTexts.AllowUserToDeleteRows = False
        Me.grdGuestTexts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdGuestTexts.Location = New System.Drawing.Point(9, 31)
        Me.grdGuestTexts.MultiSelect = False
        Me.grdGuestTexts.Name = "grdGuestTexts"
        Me.grdGuestTexts.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdGuestTexts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdGuestTexts.Size = New System.Drawing.Size(330, 282)
        Me.grdGuestTexts.TabIndex = 102
        Me.grdGuestTexts.Visible = False
        '
        'tpgHotel
        '
        Me.tpgHotel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.tpgHotel.Controls.Add(Me.lblNeedsPBX)
        Me.tpgHotel.Controls.Add(Me.lbl911)
        Me.tpgHotel.Controls.Add(Me.lblManagement)
        Me.tpgHotel.Controls.Add(Me.grdManagement)
        Me.tpgHotel.Controls.Add(Me.grd911)
        Me.tpgHotel.Location = New System.Drawing.Point(4, 26)
        Me.tpgHotel.Name = "tpgHotel"
        Me.tpgHotel.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgHotel.Size = New System.Drawing.Size(686, 354)
        Me.tpgHotel.TabIndex = 1
        Me.tpgHotel.Text = "Hotel"
        '
        'lblNeedsPBX
        '
        Me.lblNeedsPBX.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNeedsPBX.Location = New System.Drawing.Point(356, 153)
        Me.lblNeedsPBX.Name = "lblNeedsPBX"
        Me.lblNeedsPBX.Size = New System.Drawing.Size(313, 23)
        Me.lblNeedsPBX.TabIndex = 205
        Me.lblNeedsPBX.Text = "These function requires a PBX Interface."
        Me.lblNeedsPBX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl911
        '
        Me.lbl911.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl911.Location = New System.Drawing.Point(347, 4)
        Me.lbl911.Name = "lbl911"
        Me.lbl911.Size = New System.Drawing.Size(333, 23)
        Me.lbl911.TabIndex = 203
        Me.lbl911.Text = "911"
        Me.lbl911.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblManagement
        '
        Me.lblManagement.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblManagement.Location = New System.Drawing.Point(6, 4)
        Me.lblManagement.Name = "lblManagement"
        Me.lblManagement.Size = New System.Drawing.Size(333, 23)
        Me.lblManagement.TabIndex = 201
        Me.lblManagement.Text = "Management"
        Me.lblManagement.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdManagement
        '
        Me.grdManagement.AllowUserToDeleteRows = False
        Me.grdManagement.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdManagement.Location = New System.Drawing.Point(9, 31)
        Me.grdManagement.MultiSelect = False
        Me.grdManagement.Name = "grdManagement"
        Me.grdManagement.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdManagement.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdManagement.Size = New System.Drawing.Size(330, 273)
        Me.grdManagement.TabIndex = 202
        '
        'grd911
        '
        Me.grd911.AllowUserToDeleteRows = False
        Me.grd911.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd911.Location = New System.Drawing.Point(350, 31)
        Me.grd911.MultiSelect = False
        Me.grd911.Name = "grd911"
        Me.grd911.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grd911.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd911.Size = New System.Drawing.Size(330, 273)
        Me.grd911.TabIndex = 204
        '
        'tpgServices
        '
        Me.tpgServices.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.tpgServices.Controls.Add(Me.lblMaintenance)
        Me.tpgServices.Controls.Add(Me.grdMaintenance)
        Me.tpgServices.Controls.Add(Me.lblHouseKeeping)
        Me.tpgServices.Controls.Add(Me.grdHouseKeeping)
        Me.tpgServices.Location = New System.Drawing.Point(4, 26)
        Me.tpgServices.Name = "tpgServices"
        Me.tpgServices.Size = New System.Drawing.Size(686, 354)
        Me.tpgServices.TabIndex = 2
        Me.tpgServices.Text = "Services"
        '
        'lblMaintenance
        '
        Me.lblMaintenance.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaintenance.Location = New System.Drawing.Point(347, 5)
        Me.lblMaintenance.Name = "lblMaintenance"
        Me.lblMaintenance.Size = New System.Drawing.Size(333, 23)
        Me.lblMaintenance.TabIndex = 303
        Me.lblMaintenance.Text = "Maintenance"
        Me.lblMaintenance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdMaintenance
        '
        Me.grdMaintenance.AllowUserToDeleteRows = False
        Me.grdMaintenance.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMaintenance.Location = New System.Drawing.Point(350, 31)
        Me.grdMaintenance.MultiSelect = False
        Me.grdMaintenance.Name = "grdMaintenance"
        Me.grdMaintenance.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdMaintenance.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMaintenance.Size = New System.Drawing.Size(330, 273)
        Me.grdMaintenance.TabIndex = 304
        '
        'lblHouseKeeping
        '
        Me.lblHouseKeeping.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHouseKeeping.Location = New System.Drawing.Point(6, 5)
        Me.lblHouseKeeping.Name = "lblHouseKeeping"
        Me.lblHouseKeeping.Size = New System.Drawing.Size(333, 23)
        Me.lblHouseKeeping.TabIndex = 301
        Me.lblHouseKeeping.Text = "House Keeping"
        Me.lblHouseKeeping.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdHouseKeeping
        '
        Me.grdHouseKeeping.AllowUserToDeleteRows = False
        Me.grdHouseKeeping.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdHouseKeeping.Location = New System.Drawing.Point(9, 31)
        Me.grdHouseKeeping.MultiSelect = False
        Me.grdHouseKeeping.Name = "grdHouseKeeping"
        Me.grdHouseKeeping.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdHouseKeeping.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdHouseKeeping.Size = New System.Drawing.Size(330, 273)
        Me.grdHouseKeeping.TabIndex = 302
        '
        'lblOnCall
        '
        Me.lblOnCall.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnCall.Location = New System.Drawing.Point(12, 420)
        Me.lblOnCall.Name = "lblOnCall"
        Me.lblOnCall.Size = New System.Drawing.Size(532, 36)
        Me.lblOnCall.TabIndex = 999
        Me.lblOnCall.Text = "At least one user must be selected for On-Call in each category to save/close upd" &
    "ates. Otherwise select cancel."
        Me.lblOnCall.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblOnCall.Visible = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BackgroundImage = My.Resources.Resources.btn_form_bg_70x36
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(629, 420)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(70, 36)
        Me.btnClose.TabIndex = 997
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = My.Resources.Resources.btn_form_bg_70x36
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.Location = New System.Drawing.Point(553, 420)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 36)
        Me.btnCancel.TabIndex = 998
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'chkNotifyPhoneNumber
        '
        Me.chkNotifyPhoneNumber.AutoSize = True
        Me.chkNotifyPhoneNumber.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNotifyPhoneNumber.Location = New System.Drawing.Point(9, 319)
        Me.chkNotifyPhoneNumber.Name = "chkNotifyPhoneNumber"
        Me.chkNotifyPhoneNumber.Size = New System.Drawing.Size(202, 17)
        Me.chkNotifyPhoneNumber.TabIndex = 106
        Me.chkNotifyPhoneNumber.Text = "Also notify this phone number:"
        Me.chkNotifyPhoneNumber.UseVisualStyleBackColor = True
        '
        'txtNotifyPhoneNumber
        '
        Me.txtNotifyPhoneNumber.Location = New System.Drawing.Point(9, 342)
        Me.txtNotifyPhoneNumber.Name = "txtNotifyPhoneNumber"
        Me.txtNotifyPhoneNumber.Size = New System.Drawing.Size(330, 22)
        Me.txtNotifyPhoneNumber.TabIndex = 107
        '
        'frmOnCall
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(709, 468)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblOnCall)
        Me.Controls.Add(Me.tabOnCall)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOnCall"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "On-Call"
        Me.TopMost = True
        Me.tabOnCall.ResumeLayout(False)
        Me.tpgGuestRequests.ResumeLayout(False)
        Me.tpgGuestRequests.PerformLayout()
        CType(Me.grdSpecialRequests, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGuestTexts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgHotel.ResumeLayout(False)
        CType(Me.grdManagement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd911, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgServices.ResumeLayout(False)
        CType(Me.grdMaintenance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHouseKeeping, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabOnCall As TabControl
    Friend WithEvents tpgGuestRequests As TabPage
    Friend WithEvents tpgHotel As TabPage
    Friend WithEvents tpgServices As TabPage
    Friend WithEvents lblSpecialRequests As Label
    Friend WithEvents grdSpecialRequests As DataGridView
    Friend WithEvents lblGuestTexts As Label
    Friend WithEvents lblOnCall As Label
    Friend WithEvents btnClose As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblGuestSoon As Label
    Friend WithEvents lblNeedsPBX As Label
    Friend WithEvents lbl911 As Label
    Friend WithEvents grd911 As DataGridView
    Friend WithEvents lblManagement As Label
    Friend WithEvents grdManagement As DataGridView
    Friend WithEvents lblMaintenance As Label
    Friend WithEvents grdMaintenance As DataGridView
    Friend WithEvents lblHouseKeeping As Label
    Friend WithEvents grdHouseKeeping As DataGridView
    Friend WithEvents grdGuestTexts As DataGridView
    Friend WithEvents txtNotifyPhoneNumber As TextBox
    Friend WithEvents chkNotifyPhoneNumber As CheckBox
End Class
