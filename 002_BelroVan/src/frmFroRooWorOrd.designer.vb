<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroRooWorOrd
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFroRooWorOrd))
        Me.grpCompleted = New System.Windows.Forms.GroupBox()
        Me.cboCompletedBy = New System.Windows.Forms.ComboBox()
        Me.txtTotalCost = New System.Windows.Forms.TextBox()
        Me.txtMiscCost = New System.Windows.Forms.TextBox()
        Me.txtLaborCost = New System.Windows.Forms.TextBox()
        Me.txtMaterialCost = New System.Windows.Forms.TextBox()
        Me.txtDateCompleted = New System.Windows.Forms.TextBox()
        Me.txtReportedBy = New System.Windows.Forms.TextBox()
        Me.txtDateReported = New System.Windows.Forms.TextBox()
        Me.lblTotalCost = New System.Windows.Forms.Label()
        Me.lblMiscCost = New System.Windows.Forms.Label()
        Me.lblLaborCost = New System.Windows.Forms.Label()
        Me.lblMaterialCost = New System.Windows.Forms.Label()
        Me.lblCompletedBy = New System.Windows.Forms.Label()
        Me.lblDateCompleted = New System.Windows.Forms.Label()
        Me.lblReportedBy = New System.Windows.Forms.Label()
        Me.lblDateReported = New System.Windows.Forms.Label()
        Me.grpNewWO = New System.Windows.Forms.GroupBox()
        Me.txtWorkOrderDetail = New System.Windows.Forms.TextBox()
        Me.lblWorkOrderDetail = New System.Windows.Forms.Label()
        Me.pbCalEnd = New System.Windows.Forms.PictureBox()
        Me.cboMaintItem = New System.Windows.Forms.ComboBox()
        Me.cboAssignedTo = New System.Windows.Forms.ComboBox()
        Me.txtBackInServiceDate = New System.Windows.Forms.TextBox()
        Me.txtOutOfServiceDate = New System.Windows.Forms.TextBox()
        Me.lblMaintItem = New System.Windows.Forms.Label()
        Me.lblBackInServiceDate = New System.Windows.Forms.Label()
        Me.lblOutOfServiceDate = New System.Windows.Forms.Label()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.lblAssignedTo = New System.Windows.Forms.Label()
        Me.pbSaveWO = New System.Windows.Forms.PictureBox()
        Me.pbCompleteWO = New System.Windows.Forms.PictureBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.grpCompleted.SuspendLayout()
        Me.grpNewWO.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCompleted
        '
        Me.grpCompleted.Controls.Add(Me.cboCompletedBy)
        Me.grpCompleted.Controls.Add(Me.txtTotalCost)
        Me.grpCompleted.Controls.Add(Me.txtMiscCost)
        Me.grpCompleted.Controls.Add(Me.txtLaborCost)
        Me.grpCompleted.Controls.Add(Me.txtMaterialCost)
        Me.grpCompleted.Controls.Add(Me.txtDateCompleted)
        Me.grpCompleted.Controls.Add(Me.txtReportedBy)
        Me.grpCompleted.Controls.Add(Me.txtDateReported)
        Me.grpCompleted.Controls.Add(Me.lblTotalCost)
        Me.grpCompleted.Controls.Add(Me.lblMiscCost)
        Me.grpCompleted.Controls.Add(Me.lblLaborCost)
        Me.grpCompleted.Controls.Add(Me.lblMaterialCost)
        Me.grpCompleted.Controls.Add(Me.lblCompletedBy)
        Me.grpCompleted.Controls.Add(Me.lblDateCompleted)
        Me.grpCompleted.Controls.Add(Me.lblReportedBy)
        Me.grpCompleted.Controls.Add(Me.lblDateReported)
        Me.grpCompleted.Location = New System.Drawing.Point(24, 16)
        Me.grpCompleted.Name = "grpCompleted"
        Me.grpCompleted.Size = New System.Drawing.Size(414, 347)
        Me.grpCompleted.TabIndex = 16
        Me.grpCompleted.TabStop = False
        Me.grpCompleted.Text = "COMPLETED INFORMATION"
        '
        'cboCompletedBy
        '
        Me.cboCompletedBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompletedBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCompletedBy.Location = New System.Drawing.Point(200, 152)
        Me.cboCompletedBy.Name = "cboCompletedBy"
        Me.cboCompletedBy.Size = New System.Drawing.Size(176, 22)
        Me.cboCompletedBy.TabIndex = 8
        '
        'txtTotalCost
        '
        Me.txtTotalCost.Enabled = False
        Me.txtTotalCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalCost.Location = New System.Drawing.Point(197, 301)
        Me.txtTotalCost.Name = "txtTotalCost"
        Me.txtTotalCost.Size = New System.Drawing.Size(176, 22)
        Me.txtTotalCost.TabIndex = 7
        Me.txtTotalCost.Text = ""
        '
        'txtMiscCost
        '
        Me.txtMiscCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMiscCost.Location = New System.Drawing.Point(197, 263)
        Me.txtMiscCost.Name = "txtMiscCost"
        Me.txtMiscCost.Size = New System.Drawing.Size(176, 22)
        Me.txtMiscCost.TabIndex = 6
        Me.txtMiscCost.Text = ""
        '
        'txtLaborCost
        '
        Me.txtLaborCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLaborCost.Location = New System.Drawing.Point(197, 225)
        Me.txtLaborCost.Name = "txtLaborCost"
        Me.txtLaborCost.Size = New System.Drawing.Size(176, 22)
        Me.txtLaborCost.TabIndex = 5
        Me.txtLaborCost.Text = ""
        '
        'txtMaterialCost
        '
        Me.txtMaterialCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaterialCost.Location = New System.Drawing.Point(197, 187)
        Me.txtMaterialCost.Name = "txtMaterialCost"
        Me.txtMaterialCost.Size = New System.Drawing.Size(176, 22)
        Me.txtMaterialCost.TabIndex = 4
        Me.txtMaterialCost.Text = ""
        '
        'txtDateCompleted
        '
        Me.txtDateCompleted.Enabled = False
        Me.txtDateCompleted.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateCompleted.Location = New System.Drawing.Point(197, 111)
        Me.txtDateCompleted.Name = "txtDateCompleted"
        Me.txtDateCompleted.Size = New System.Drawing.Size(176, 22)
        Me.txtDateCompleted.TabIndex = 2
        Me.txtDateCompleted.Text = ""
        '
        'txtReportedBy
        '
        Me.txtReportedBy.Enabled = False
        Me.txtReportedBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportedBy.Location = New System.Drawing.Point(197, 73)
        Me.txtReportedBy.Name = "txtReportedBy"
        Me.txtReportedBy.Size = New System.Drawing.Size(176, 22)
        Me.txtReportedBy.TabIndex = 3
        Me.txtReportedBy.Text = ""
        '
        'txtDateReported
        '
        Me.txtDateReported.Enabled = False
        Me.txtDateReported.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateReported.Location = New System.Drawing.Point(197, 35)
        Me.txtDateReported.Name = "txtDateReported"
        Me.txtDateReported.Size = New System.Drawing.Size(176, 22)
        Me.txtDateReported.TabIndex = 6
        Me.txtDateReported.Text = ""
        '
        'lblTotalCost
        '
        Me.lblTotalCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCost.Location = New System.Drawing.Point(25, 300)
        Me.lblTotalCost.Name = "lblTotalCost"
        Me.lblTotalCost.Size = New System.Drawing.Size(152, 23)
        Me.lblTotalCost.TabIndex = 7
        Me.lblTotalCost.Text = "TOTAL COST"
        '
        'lblMiscCost
        '
        Me.lblMiscCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMiscCost.Location = New System.Drawing.Point(25, 262)
        Me.lblMiscCost.Name = "lblMiscCost"
        Me.lblMiscCost.Size = New System.Drawing.Size(152, 23)
        Me.lblMiscCost.TabIndex = 6
        Me.lblMiscCost.Text = "MISC COST"
        '
        'lblLaborCost
        '
        Me.lblLaborCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLaborCost.Location = New System.Drawing.Point(25, 224)
        Me.lblLaborCost.Name = "lblLaborCost"
        Me.lblLaborCost.Size = New System.Drawing.Size(152, 23)
        Me.lblLaborCost.TabIndex = 5
        Me.lblLaborCost.Text = "LABOR COST"
        '
        'lblMaterialCost
        '
        Me.lblMaterialCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaterialCost.Location = New System.Drawing.Point(25, 186)
        Me.lblMaterialCost.Name = "lblMaterialCost"
        Me.lblMaterialCost.Size = New System.Drawing.Size(152, 23)
        Me.lblMaterialCost.TabIndex = 4
        Me.lblMaterialCost.Text = "MATERIAL COST"
        '
        'lblCompletedBy
        '
        Me.lblCompletedBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompletedBy.Location = New System.Drawing.Point(25, 148)
        Me.lblCompletedBy.Name = "lblCompletedBy"
        Me.lblCompletedBy.Size = New System.Drawing.Size(152, 23)
        Me.lblCompletedBy.TabIndex = 3
        Me.lblCompletedBy.Text = "COMPLETED BY"
        '
        'lblDateCompleted
        '
        Me.lblDateCompleted.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateCompleted.Location = New System.Drawing.Point(25, 110)
        Me.lblDateCompleted.Name = "lblDateCompleted"
        Me.lblDateCompleted.Size = New System.Drawing.Size(152, 23)
        Me.lblDateCompleted.TabIndex = 2
        Me.lblDateCompleted.Text = "DATE COMPLETED"
        '
        'lblReportedBy
        '
        Me.lblReportedBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportedBy.Location = New System.Drawing.Point(25, 72)
        Me.lblReportedBy.Name = "lblReportedBy"
        Me.lblReportedBy.Size = New System.Drawing.Size(152, 23)
        Me.lblReportedBy.TabIndex = 1
        Me.lblReportedBy.Text = "REPORTED BY"
        '
        'lblDateReported
        '
        Me.lblDateReported.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateReported.Location = New System.Drawing.Point(25, 34)
        Me.lblDateReported.Name = "lblDateReported"
        Me.lblDateReported.Size = New System.Drawing.Size(152, 23)
        Me.lblDateReported.TabIndex = 0
        Me.lblDateReported.Text = "DATE REPORTED"
        '
        'grpNewWO
        '
        Me.grpNewWO.Controls.Add(Me.txtWorkOrderDetail)
        Me.grpNewWO.Controls.Add(Me.lblWorkOrderDetail)
        Me.grpNewWO.Controls.Add(Me.pbCalEnd)
        Me.grpNewWO.Controls.Add(Me.cboMaintItem)
        Me.grpNewWO.Controls.Add(Me.cboAssignedTo)
        Me.grpNewWO.Controls.Add(Me.txtBackInServiceDate)
        Me.grpNewWO.Controls.Add(Me.txtOutOfServiceDate)
        Me.grpNewWO.Controls.Add(Me.lblMaintItem)
        Me.grpNewWO.Controls.Add(Me.lblBackInServiceDate)
        Me.grpNewWO.Controls.Add(Me.lblOutOfServiceDate)
        Me.grpNewWO.Controls.Add(Me.Cal1)
        Me.grpNewWO.Controls.Add(Me.lblAssignedTo)
        Me.grpNewWO.Location = New System.Drawing.Point(24, 16)
        Me.grpNewWO.Name = "grpNewWO"
        Me.grpNewWO.Size = New System.Drawing.Size(414, 347)
        Me.grpNewWO.TabIndex = 17
        Me.grpNewWO.TabStop = False
        Me.grpNewWO.Text = "WORK ORDER INFORMATION"
        Me.grpNewWO.Visible = False
        '
        'txtWorkOrderDetail
        '
        Me.txtWorkOrderDetail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWorkOrderDetail.Location = New System.Drawing.Point(192, 176)
        Me.txtWorkOrderDetail.MaxLength = 250
        Me.txtWorkOrderDetail.Multiline = True
        Me.txtWorkOrderDetail.Name = "txtWorkOrderDetail"
        Me.txtWorkOrderDetail.Size = New System.Drawing.Size(208, 160)
        Me.txtWorkOrderDetail.TabIndex = 54
        Me.txtWorkOrderDetail.Text = ""
        '
        'lblWorkOrderDetail
        '
        Me.lblWorkOrderDetail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorkOrderDetail.Location = New System.Drawing.Point(16, 176)
        Me.lblWorkOrderDetail.Name = "lblWorkOrderDetail"
        Me.lblWorkOrderDetail.Size = New System.Drawing.Size(164, 23)
        Me.lblWorkOrderDetail.TabIndex = 55
        Me.lblWorkOrderDetail.Text = "WORK ORDER DETAIL"
        '
        'pbCalEnd
        '
        Me.pbCalEnd.BackgroundImage = CType(resources.GetObject("pbCalEnd.BackgroundImage"), System.Drawing.Image)
        Me.pbCalEnd.Location = New System.Drawing.Point(336, 72)
        Me.pbCalEnd.Name = "pbCalEnd"
        Me.pbCalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbCalEnd.TabIndex = 52
        Me.pbCalEnd.TabStop = False
        '
        'cboMaintItem
        '
        Me.cboMaintItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMaintItem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMaintItem.Location = New System.Drawing.Point(192, 144)
        Me.cboMaintItem.Name = "cboMaintItem"
        Me.cboMaintItem.Size = New System.Drawing.Size(136, 22)
        Me.cboMaintItem.TabIndex = 50
        '
        'cboAssignedTo
        '
        Me.cboAssignedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssignedTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAssignedTo.Location = New System.Drawing.Point(192, 112)
        Me.cboAssignedTo.Name = "cboAssignedTo"
        Me.cboAssignedTo.Size = New System.Drawing.Size(136, 22)
        Me.cboAssignedTo.TabIndex = 47
        '
        'txtBackInServiceDate
        '
        Me.txtBackInServiceDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBackInServiceDate.Location = New System.Drawing.Point(192, 72)
        Me.txtBackInServiceDate.Name = "txtBackInServiceDate"
        Me.txtBackInServiceDate.Size = New System.Drawing.Size(136, 22)
        Me.txtBackInServiceDate.TabIndex = 45
        Me.txtBackInServiceDate.Text = ""
        '
        'txtOutOfServiceDate
        '
        Me.txtOutOfServiceDate.Enabled = False
        Me.txtOutOfServiceDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutOfServiceDate.Location = New System.Drawing.Point(192, 40)
        Me.txtOutOfServiceDate.Name = "txtOutOfServiceDate"
        Me.txtOutOfServiceDate.Size = New System.Drawing.Size(136, 22)
        Me.txtOutOfServiceDate.TabIndex = 44
        Me.txtOutOfServiceDate.Text = ""
        '
        'lblMaintItem
        '
        Me.lblMaintItem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaintItem.Location = New System.Drawing.Point(16, 144)
        Me.lblMaintItem.Name = "lblMaintItem"
        Me.lblMaintItem.Size = New System.Drawing.Size(164, 23)
        Me.lblMaintItem.TabIndex = 51
        Me.lblMaintItem.Text = "MAINT ITEM"
        '
        'lblBackInServiceDate
        '
        Me.lblBackInServiceDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackInServiceDate.Location = New System.Drawing.Point(16, 72)
        Me.lblBackInServiceDate.Name = "lblBackInServiceDate"
        Me.lblBackInServiceDate.Size = New System.Drawing.Size(164, 23)
        Me.lblBackInServiceDate.TabIndex = 48
        Me.lblBackInServiceDate.Text = "BACK IN SERVICE DATE"
        '
        'lblOutOfServiceDate
        '
        Me.lblOutOfServiceDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutOfServiceDate.Location = New System.Drawing.Point(16, 40)
        Me.lblOutOfServiceDate.Name = "lblOutOfServiceDate"
        Me.lblOutOfServiceDate.Size = New System.Drawing.Size(164, 23)
        Me.lblOutOfServiceDate.TabIndex = 46
        Me.lblOutOfServiceDate.Text = "OUT OF SERVICE DATE"
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(136, 104)
        Me.Cal1.MaxSelectionCount = 1
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 53
        Me.Cal1.Visible = False
        '
        'lblAssignedTo
        '
        Me.lblAssignedTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssignedTo.Location = New System.Drawing.Point(16, 112)
        Me.lblAssignedTo.Name = "lblAssignedTo"
        Me.lblAssignedTo.Size = New System.Drawing.Size(164, 23)
        Me.lblAssignedTo.TabIndex = 49
        Me.lblAssignedTo.Text = "ASSIGNED TO"
        '
        'pbSaveWO
        '
        Me.pbSaveWO.Image = CType(resources.GetObject("pbSaveWO.Image"), System.Drawing.Image)
        Me.pbSaveWO.Location = New System.Drawing.Point(184, 376)
        Me.pbSaveWO.Name = "pbSaveWO"
        Me.pbSaveWO.Size = New System.Drawing.Size(90, 45)
        Me.pbSaveWO.TabIndex = 24
        Me.pbSaveWO.TabStop = False
        '
        'pbCompleteWO
        '
        Me.pbCompleteWO.Image = CType(resources.GetObject("pbCompleteWO.Image"), System.Drawing.Image)
        Me.pbCompleteWO.Location = New System.Drawing.Point(75, 376)
        Me.pbCompleteWO.Name = "pbCompleteWO"
        Me.pbCompleteWO.Size = New System.Drawing.Size(90, 45)
        Me.pbCompleteWO.TabIndex = 23
        Me.pbCompleteWO.TabStop = False
        Me.pbCompleteWO.Visible = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(304, 376)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 22
        Me.pbCancel.TabStop = False
        '
        'frmFroRooWorOrd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(466, 436)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbSaveWO)
        Me.Controls.Add(Me.pbCompleteWO)
        Me.Controls.Add(Me.pbCancel)
        Me.Controls.Add(Me.grpCompleted)
        Me.Controls.Add(Me.grpNewWO)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmFroRooWorOrd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Work Order Completed"
        Me.grpCompleted.ResumeLayout(False)
        Me.grpNewWO.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
    Friend WithEvents cboCompletedBy As System.Windows.Forms.ComboBox
    Friend WithEvents txtTotalCost As System.Windows.Forms.TextBox
    Friend WithEvents txtMiscCost As System.Windows.Forms.TextBox
    Friend WithEvents txtLaborCost As System.Windows.Forms.TextBox
    Friend WithEvents txtMaterialCost As System.Windows.Forms.TextBox
    Friend WithEvents txtDateCompleted As System.Windows.Forms.TextBox
    Friend WithEvents txtReportedBy As System.Windows.Forms.TextBox
    Friend WithEvents txtDateReported As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalCost As System.Windows.Forms.Label
    Friend WithEvents lblMiscCost As System.Windows.Forms.Label
    Friend WithEvents lblLaborCost As System.Windows.Forms.Label
    Friend WithEvents lblMaterialCost As System.Windows.Forms.Label
    Friend WithEvents lblCompletedBy As System.Windows.Forms.Label
    Friend WithEvents lblDateCompleted As System.Windows.Forms.Label
    Friend WithEvents lblReportedBy As System.Windows.Forms.Label
    Friend WithEvents lblDateReported As System.Windows.Forms.Label
    Friend WithEvents pbCalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents cboMaintItem As System.Windows.Forms.ComboBox
    Friend WithEvents cboAssignedTo As System.Windows.Forms.ComboBox
    Friend WithEvents txtBackInServiceDate As System.Windows.Forms.TextBox
    Friend WithEvents txtOutOfServiceDate As System.Windows.Forms.TextBox
    Friend WithEvents lblMaintItem As System.Windows.Forms.Label
    Friend WithEvents lblAssignedTo As System.Windows.Forms.Label
    Friend WithEvents lblBackInServiceDate As System.Windows.Forms.Label
    Friend WithEvents lblOutOfServiceDate As System.Windows.Forms.Label
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents grpNewWO As System.Windows.Forms.GroupBox
    Friend WithEvents pbSaveWO As System.Windows.Forms.PictureBox
    Friend WithEvents pbCompleteWO As System.Windows.Forms.PictureBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents txtWorkOrderDetail As System.Windows.Forms.TextBox
    Friend WithEvents lblWorkOrderDetail As System.Windows.Forms.Label
    Friend WithEvents grpCompleted As System.Windows.Forms.GroupBox
End Class
