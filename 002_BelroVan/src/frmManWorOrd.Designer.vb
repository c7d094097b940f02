Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManWorOrd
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDateReported As System.Windows.Forms.Label
    Friend WithEvents lblReportedBy As System.Windows.Forms.Label
    Friend WithEvents lblDateCompleted As System.Windows.Forms.Label
    Friend WithEvents lblCompletedBy As System.Windows.Forms.Label
    Friend WithEvents lblMaterialCost As System.Windows.Forms.Label
    Friend WithEvents lblLaborCost As System.Windows.Forms.Label
    Friend WithEvents lblMiscCost As System.Windows.Forms.Label
    Friend WithEvents lblTotalCost As System.Windows.Forms.Label
    Friend WithEvents txtDateReported As System.Windows.Forms.TextBox
    Friend WithEvents txtReportedBy As System.Windows.Forms.TextBox
    Friend WithEvents txtDateCompleted As System.Windows.Forms.TextBox
    Friend WithEvents txtMaterialCost As System.Windows.Forms.TextBox
    Friend WithEvents txtLaborCost As System.Windows.Forms.TextBox
    Friend WithEvents txtMiscCost As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalCost As System.Windows.Forms.TextBox
    Friend WithEvents lblRoomNumber As System.Windows.Forms.Label
    Friend WithEvents lblCommonArea As System.Windows.Forms.Label
    Friend WithEvents lblOutOfServiceDate As System.Windows.Forms.Label
    Friend WithEvents lblBackInServiceDate As System.Windows.Forms.Label
    Friend WithEvents lblAssignedTo As System.Windows.Forms.Label
    Friend WithEvents lblReferedTo As System.Windows.Forms.Label
    Friend WithEvents lblMaintItem As System.Windows.Forms.Label
    Friend WithEvents lblWorkOrderDetail As System.Windows.Forms.Label
    Friend WithEvents txtWorkOrderDetail As System.Windows.Forms.TextBox
    Friend WithEvents txtOutOfServiceDate As System.Windows.Forms.TextBox
    Friend WithEvents txtBackInServiceDate As System.Windows.Forms.TextBox
    Friend WithEvents cboCommonArea As System.Windows.Forms.ComboBox
    Friend WithEvents cboAssignedTo As System.Windows.Forms.ComboBox
    Friend WithEvents cboMaintItem As System.Windows.Forms.ComboBox
    Friend WithEvents lblReferralComment As System.Windows.Forms.Label
    Friend WithEvents txtReferralComment As System.Windows.Forms.TextBox
    Friend WithEvents txtReferredTo As System.Windows.Forms.TextBox
    Friend WithEvents cboRooms As System.Windows.Forms.ComboBox
    Friend WithEvents pbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pbCompleteWO As System.Windows.Forms.PictureBox
    Friend WithEvents pbSaveWO As System.Windows.Forms.PictureBox
    Friend WithEvents pbCalStart As System.Windows.Forms.PictureBox
    Friend WithEvents pbCalEnd As System.Windows.Forms.PictureBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents pbDelete As System.Windows.Forms.PictureBox
    Friend WithEvents btnPrint As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManWorOrd))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnPrint = New System.Windows.Forms.PictureBox()
        Me.pbDelete = New System.Windows.Forms.PictureBox()
        Me.pbCalStart = New System.Windows.Forms.PictureBox()
        Me.pbCalEnd = New System.Windows.Forms.PictureBox()
        Me.pbSaveWO = New System.Windows.Forms.PictureBox()
        Me.pbCompleteWO = New System.Windows.Forms.PictureBox()
        Me.pbCancel = New System.Windows.Forms.PictureBox()
        Me.cboMaintItem = New System.Windows.Forms.ComboBox()
        Me.cboAssignedTo = New System.Windows.Forms.ComboBox()
        Me.cboCommonArea = New System.Windows.Forms.ComboBox()
        Me.cboRooms = New System.Windows.Forms.ComboBox()
        Me.txtReferralComment = New System.Windows.Forms.TextBox()
        Me.txtReferredTo = New System.Windows.Forms.TextBox()
        Me.txtBackInServiceDate = New System.Windows.Forms.TextBox()
        Me.txtOutOfServiceDate = New System.Windows.Forms.TextBox()
        Me.txtWorkOrderDetail = New System.Windows.Forms.TextBox()
        Me.lblWorkOrderDetail = New System.Windows.Forms.Label()
        Me.lblMaintItem = New System.Windows.Forms.Label()
        Me.lblReferralComment = New System.Windows.Forms.Label()
        Me.lblReferedTo = New System.Windows.Forms.Label()
        Me.lblAssignedTo = New System.Windows.Forms.Label()
        Me.lblBackInServiceDate = New System.Windows.Forms.Label()
        Me.lblOutOfServiceDate = New System.Windows.Forms.Label()
        Me.lblCommonArea = New System.Windows.Forms.Label()
        Me.lblRoomNumber = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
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
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.GroupBox1.SuspendLayout()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSaveWO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCompleteWO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnPrint)
        Me.GroupBox1.Controls.Add(Me.pbDelete)
        Me.GroupBox1.Controls.Add(Me.pbCalStart)
        Me.GroupBox1.Controls.Add(Me.pbCalEnd)
        Me.GroupBox1.Controls.Add(Me.pbSaveWO)
        Me.GroupBox1.Controls.Add(Me.pbCompleteWO)
        Me.GroupBox1.Controls.Add(Me.pbCancel)
        Me.GroupBox1.Controls.Add(Me.cboMaintItem)
        Me.GroupBox1.Controls.Add(Me.cboAssignedTo)
        Me.GroupBox1.Controls.Add(Me.cboCommonArea)
        Me.GroupBox1.Controls.Add(Me.cboRooms)
        Me.GroupBox1.Controls.Add(Me.txtReferralComment)
        Me.GroupBox1.Controls.Add(Me.txtReferredTo)
        Me.GroupBox1.Controls.Add(Me.txtBackInServiceDate)
        Me.GroupBox1.Controls.Add(Me.txtOutOfServiceDate)
        Me.GroupBox1.Controls.Add(Me.txtWorkOrderDetail)
        Me.GroupBox1.Controls.Add(Me.lblWorkOrderDetail)
        Me.GroupBox1.Controls.Add(Me.lblMaintItem)
        Me.GroupBox1.Controls.Add(Me.lblReferralComment)
        Me.GroupBox1.Controls.Add(Me.lblReferedTo)
        Me.GroupBox1.Controls.Add(Me.lblAssignedTo)
        Me.GroupBox1.Controls.Add(Me.lblBackInServiceDate)
        Me.GroupBox1.Controls.Add(Me.lblOutOfServiceDate)
        Me.GroupBox1.Controls.Add(Me.lblCommonArea)
        Me.GroupBox1.Controls.Add(Me.lblRoomNumber)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Cal1)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(914, 595)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "WORK ORDER"
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.Transparent
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(237, 505)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 46)
        Me.btnPrint.TabIndex = 136
        Me.btnPrint.TabStop = False
        '
        'pbDelete
        '
        Me.pbDelete.BackColor = System.Drawing.Color.Transparent
        Me.pbDelete.Image = CType(resources.GetObject("pbDelete.Image"), System.Drawing.Image)
        Me.pbDelete.Location = New System.Drawing.Point(400, 32)
        Me.pbDelete.Name = "pbDelete"
        Me.pbDelete.Size = New System.Drawing.Size(76, 32)
        Me.pbDelete.TabIndex = 135
        Me.pbDelete.TabStop = False
        '
        'pbCalStart
        '
        Me.pbCalStart.Image = CType(resources.GetObject("pbCalStart.Image"), System.Drawing.Image)
        Me.pbCalStart.Location = New System.Drawing.Point(342, 111)
        Me.pbCalStart.Name = "pbCalStart"
        Me.pbCalStart.Size = New System.Drawing.Size(24, 22)
        Me.pbCalStart.TabIndex = 43
        Me.pbCalStart.TabStop = False
        '
        'pbCalEnd
        '
        Me.pbCalEnd.Image = CType(resources.GetObject("pbCalEnd.Image"), System.Drawing.Image)
        Me.pbCalEnd.Location = New System.Drawing.Point(342, 149)
        Me.pbCalEnd.Name = "pbCalEnd"
        Me.pbCalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbCalEnd.TabIndex = 42
        Me.pbCalEnd.TabStop = False
        '
        'pbSaveWO
        '
        Me.pbSaveWO.Image = CType(resources.GetObject("pbSaveWO.Image"), System.Drawing.Image)
        Me.pbSaveWO.Location = New System.Drawing.Point(356, 506)
        Me.pbSaveWO.Name = "pbSaveWO"
        Me.pbSaveWO.Size = New System.Drawing.Size(90, 45)
        Me.pbSaveWO.TabIndex = 21
        Me.pbSaveWO.TabStop = False
        '
        'pbCompleteWO
        '
        Me.pbCompleteWO.Image = CType(resources.GetObject("pbCompleteWO.Image"), System.Drawing.Image)
        Me.pbCompleteWO.Location = New System.Drawing.Point(472, 506)
        Me.pbCompleteWO.Name = "pbCompleteWO"
        Me.pbCompleteWO.Size = New System.Drawing.Size(90, 45)
        Me.pbCompleteWO.TabIndex = 20
        Me.pbCompleteWO.TabStop = False
        '
        'pbCancel
        '
        Me.pbCancel.Image = CType(resources.GetObject("pbCancel.Image"), System.Drawing.Image)
        Me.pbCancel.Location = New System.Drawing.Point(588, 506)
        Me.pbCancel.Name = "pbCancel"
        Me.pbCancel.Size = New System.Drawing.Size(90, 45)
        Me.pbCancel.TabIndex = 19
        Me.pbCancel.TabStop = False
        '
        'cboMaintItem
        '
        Me.cboMaintItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMaintItem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMaintItem.Location = New System.Drawing.Point(200, 339)
        Me.cboMaintItem.Name = "cboMaintItem"
        Me.cboMaintItem.Size = New System.Drawing.Size(136, 22)
        Me.cboMaintItem.TabIndex = 8
        '
        'cboAssignedTo
        '
        Me.cboAssignedTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssignedTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAssignedTo.Location = New System.Drawing.Point(200, 187)
        Me.cboAssignedTo.Name = "cboAssignedTo"
        Me.cboAssignedTo.Size = New System.Drawing.Size(136, 22)
        Me.cboAssignedTo.TabIndex = 5
        '
        'cboCommonArea
        '
        Me.cboCommonArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommonArea.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCommonArea.Location = New System.Drawing.Point(200, 73)
        Me.cboCommonArea.Name = "cboCommonArea"
        Me.cboCommonArea.Size = New System.Drawing.Size(136, 22)
        Me.cboCommonArea.TabIndex = 2
        '
        'cboRooms
        '
        Me.cboRooms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRooms.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRooms.Location = New System.Drawing.Point(200, 35)
        Me.cboRooms.Name = "cboRooms"
        Me.cboRooms.Size = New System.Drawing.Size(136, 22)
        Me.cboRooms.TabIndex = 1
        '
        'txtReferralComment
        '
        Me.txtReferralComment.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReferralComment.Location = New System.Drawing.Point(200, 263)
        Me.txtReferralComment.MaxLength = 250
        Me.txtReferralComment.Multiline = True
        Me.txtReferralComment.Name = "txtReferralComment"
        Me.txtReferralComment.Size = New System.Drawing.Size(283, 60)
        Me.txtReferralComment.TabIndex = 7
        '
        'txtReferredTo
        '
        Me.txtReferredTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReferredTo.Location = New System.Drawing.Point(200, 225)
        Me.txtReferredTo.MaxLength = 30
        Me.txtReferredTo.Name = "txtReferredTo"
        Me.txtReferredTo.Size = New System.Drawing.Size(283, 22)
        Me.txtReferredTo.TabIndex = 6
        '
        'txtBackInServiceDate
        '
        Me.txtBackInServiceDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBackInServiceDate.Location = New System.Drawing.Point(200, 149)
        Me.txtBackInServiceDate.Name = "txtBackInServiceDate"
        Me.txtBackInServiceDate.Size = New System.Drawing.Size(136, 22)
        Me.txtBackInServiceDate.TabIndex = 4
        '
        'txtOutOfServiceDate
        '
        Me.txtOutOfServiceDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutOfServiceDate.Location = New System.Drawing.Point(200, 111)
        Me.txtOutOfServiceDate.Name = "txtOutOfServiceDate"
        Me.txtOutOfServiceDate.Size = New System.Drawing.Size(136, 22)
        Me.txtOutOfServiceDate.TabIndex = 3
        '
        'txtWorkOrderDetail
        '
        Me.txtWorkOrderDetail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWorkOrderDetail.Location = New System.Drawing.Point(200, 376)
        Me.txtWorkOrderDetail.MaxLength = 250
        Me.txtWorkOrderDetail.Multiline = True
        Me.txtWorkOrderDetail.Name = "txtWorkOrderDetail"
        Me.txtWorkOrderDetail.Size = New System.Drawing.Size(674, 79)
        Me.txtWorkOrderDetail.TabIndex = 9
        '
        'lblWorkOrderDetail
        '
        Me.lblWorkOrderDetail.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorkOrderDetail.Location = New System.Drawing.Point(23, 376)
        Me.lblWorkOrderDetail.Name = "lblWorkOrderDetail"
        Me.lblWorkOrderDetail.Size = New System.Drawing.Size(164, 79)
        Me.lblWorkOrderDetail.TabIndex = 11
        Me.lblWorkOrderDetail.Text = "WORK ORDER DETAIL"
        '
        'lblMaintItem
        '
        Me.lblMaintItem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaintItem.Location = New System.Drawing.Point(23, 338)
        Me.lblMaintItem.Name = "lblMaintItem"
        Me.lblMaintItem.Size = New System.Drawing.Size(164, 23)
        Me.lblMaintItem.TabIndex = 10
        Me.lblMaintItem.Text = "MAINT ITEM"
        '
        'lblReferralComment
        '
        Me.lblReferralComment.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferralComment.Location = New System.Drawing.Point(23, 262)
        Me.lblReferralComment.Name = "lblReferralComment"
        Me.lblReferralComment.Size = New System.Drawing.Size(164, 23)
        Me.lblReferralComment.TabIndex = 9
        Me.lblReferralComment.Text = "REFERRAL COMMENT"
        '
        'lblReferedTo
        '
        Me.lblReferedTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferedTo.Location = New System.Drawing.Point(23, 224)
        Me.lblReferedTo.Name = "lblReferedTo"
        Me.lblReferedTo.Size = New System.Drawing.Size(164, 23)
        Me.lblReferedTo.TabIndex = 8
        Me.lblReferedTo.Text = "REFERRED TO"
        '
        'lblAssignedTo
        '
        Me.lblAssignedTo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssignedTo.Location = New System.Drawing.Point(23, 186)
        Me.lblAssignedTo.Name = "lblAssignedTo"
        Me.lblAssignedTo.Size = New System.Drawing.Size(164, 23)
        Me.lblAssignedTo.TabIndex = 7
        Me.lblAssignedTo.Text = "ASSIGNED TO"
        '
        'lblBackInServiceDate
        '
        Me.lblBackInServiceDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBackInServiceDate.Location = New System.Drawing.Point(23, 148)
        Me.lblBackInServiceDate.Name = "lblBackInServiceDate"
        Me.lblBackInServiceDate.Size = New System.Drawing.Size(164, 23)
        Me.lblBackInServiceDate.TabIndex = 6
        Me.lblBackInServiceDate.Text = "BACK IN SERVICE DATE"
        '
        'lblOutOfServiceDate
        '
        Me.lblOutOfServiceDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutOfServiceDate.Location = New System.Drawing.Point(23, 110)
        Me.lblOutOfServiceDate.Name = "lblOutOfServiceDate"
        Me.lblOutOfServiceDate.Size = New System.Drawing.Size(164, 23)
        Me.lblOutOfServiceDate.TabIndex = 5
        Me.lblOutOfServiceDate.Text = "OUT OF SERVICE DATE"
        '
        'lblCommonArea
        '
        Me.lblCommonArea.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommonArea.Location = New System.Drawing.Point(23, 72)
        Me.lblCommonArea.Name = "lblCommonArea"
        Me.lblCommonArea.Size = New System.Drawing.Size(164, 23)
        Me.lblCommonArea.TabIndex = 4
        Me.lblCommonArea.Text = "COMMON AREA"
        '
        'lblRoomNumber
        '
        Me.lblRoomNumber.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoomNumber.Location = New System.Drawing.Point(23, 34)
        Me.lblRoomNumber.Name = "lblRoomNumber"
        Me.lblRoomNumber.Size = New System.Drawing.Size(164, 23)
        Me.lblRoomNumber.TabIndex = 3
        Me.lblRoomNumber.Text = "ROOM #"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboCompletedBy)
        Me.GroupBox2.Controls.Add(Me.txtTotalCost)
        Me.GroupBox2.Controls.Add(Me.txtMiscCost)
        Me.GroupBox2.Controls.Add(Me.txtLaborCost)
        Me.GroupBox2.Controls.Add(Me.txtMaterialCost)
        Me.GroupBox2.Controls.Add(Me.txtDateCompleted)
        Me.GroupBox2.Controls.Add(Me.txtReportedBy)
        Me.GroupBox2.Controls.Add(Me.txtDateReported)
        Me.GroupBox2.Controls.Add(Me.lblTotalCost)
        Me.GroupBox2.Controls.Add(Me.lblMiscCost)
        Me.GroupBox2.Controls.Add(Me.lblLaborCost)
        Me.GroupBox2.Controls.Add(Me.lblMaterialCost)
        Me.GroupBox2.Controls.Add(Me.lblCompletedBy)
        Me.GroupBox2.Controls.Add(Me.lblDateCompleted)
        Me.GroupBox2.Controls.Add(Me.lblReportedBy)
        Me.GroupBox2.Controls.Add(Me.lblDateReported)
        Me.GroupBox2.Location = New System.Drawing.Point(500, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(414, 347)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "COMPLETED INFORMATION"
        '
        'cboCompletedBy
        '
        Me.cboCompletedBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompletedBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCompletedBy.Location = New System.Drawing.Point(197, 152)
        Me.cboCompletedBy.Name = "cboCompletedBy"
        Me.cboCompletedBy.Size = New System.Drawing.Size(176, 22)
        Me.cboCompletedBy.TabIndex = 8
        '
        'txtTotalCost
        '
        Me.txtTotalCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalCost.Location = New System.Drawing.Point(197, 301)
        Me.txtTotalCost.Name = "txtTotalCost"
        Me.txtTotalCost.Size = New System.Drawing.Size(176, 22)
        Me.txtTotalCost.TabIndex = 7
        '
        'txtMiscCost
        '
        Me.txtMiscCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMiscCost.Location = New System.Drawing.Point(197, 263)
        Me.txtMiscCost.Name = "txtMiscCost"
        Me.txtMiscCost.Size = New System.Drawing.Size(176, 22)
        Me.txtMiscCost.TabIndex = 6
        '
        'txtLaborCost
        '
        Me.txtLaborCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLaborCost.Location = New System.Drawing.Point(197, 225)
        Me.txtLaborCost.Name = "txtLaborCost"
        Me.txtLaborCost.Size = New System.Drawing.Size(176, 22)
        Me.txtLaborCost.TabIndex = 5
        '
        'txtMaterialCost
        '
        Me.txtMaterialCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaterialCost.Location = New System.Drawing.Point(197, 187)
        Me.txtMaterialCost.Name = "txtMaterialCost"
        Me.txtMaterialCost.Size = New System.Drawing.Size(176, 22)
        Me.txtMaterialCost.TabIndex = 4
        '
        'txtDateCompleted
        '
        Me.txtDateCompleted.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateCompleted.Location = New System.Drawing.Point(197, 111)
        Me.txtDateCompleted.Name = "txtDateCompleted"
        Me.txtDateCompleted.Size = New System.Drawing.Size(176, 22)
        Me.txtDateCompleted.TabIndex = 2
        '
        'txtReportedBy
        '
        Me.txtReportedBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReportedBy.Location = New System.Drawing.Point(197, 73)
        Me.txtReportedBy.Name = "txtReportedBy"
        Me.txtReportedBy.Size = New System.Drawing.Size(176, 22)
        Me.txtReportedBy.TabIndex = 3
        '
        'txtDateReported
        '
        Me.txtDateReported.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateReported.Location = New System.Drawing.Point(197, 35)
        Me.txtDateReported.Name = "txtDateReported"
        Me.txtDateReported.Size = New System.Drawing.Size(176, 22)
        Me.txtDateReported.TabIndex = 6
        '
        'lblTotalCost
        '
        Me.lblTotalCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCost.Location = New System.Drawing.Point(6, 300)
        Me.lblTotalCost.Name = "lblTotalCost"
        Me.lblTotalCost.Size = New System.Drawing.Size(185, 23)
        Me.lblTotalCost.TabIndex = 7
        Me.lblTotalCost.Text = "TOTAL COST"
        '
        'lblMiscCost
        '
        Me.lblMiscCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMiscCost.Location = New System.Drawing.Point(6, 262)
        Me.lblMiscCost.Name = "lblMiscCost"
        Me.lblMiscCost.Size = New System.Drawing.Size(185, 23)
        Me.lblMiscCost.TabIndex = 6
        Me.lblMiscCost.Text = "MISC COST"
        '
        'lblLaborCost
        '
        Me.lblLaborCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLaborCost.Location = New System.Drawing.Point(6, 225)
        Me.lblLaborCost.Name = "lblLaborCost"
        Me.lblLaborCost.Size = New System.Drawing.Size(185, 23)
        Me.lblLaborCost.TabIndex = 5
        Me.lblLaborCost.Text = "LABOR COST"
        '
        'lblMaterialCost
        '
        Me.lblMaterialCost.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaterialCost.Location = New System.Drawing.Point(6, 186)
        Me.lblMaterialCost.Name = "lblMaterialCost"
        Me.lblMaterialCost.Size = New System.Drawing.Size(185, 23)
        Me.lblMaterialCost.TabIndex = 4
        Me.lblMaterialCost.Text = "MATERIAL COST"
        '
        'lblCompletedBy
        '
        Me.lblCompletedBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompletedBy.Location = New System.Drawing.Point(6, 148)
        Me.lblCompletedBy.Name = "lblCompletedBy"
        Me.lblCompletedBy.Size = New System.Drawing.Size(185, 23)
        Me.lblCompletedBy.TabIndex = 3
        Me.lblCompletedBy.Text = "COMPLETED BY"
        '
        'lblDateCompleted
        '
        Me.lblDateCompleted.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateCompleted.Location = New System.Drawing.Point(6, 110)
        Me.lblDateCompleted.Name = "lblDateCompleted"
        Me.lblDateCompleted.Size = New System.Drawing.Size(185, 23)
        Me.lblDateCompleted.TabIndex = 2
        Me.lblDateCompleted.Text = "DATE COMPLETED"
        '
        'lblReportedBy
        '
        Me.lblReportedBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportedBy.Location = New System.Drawing.Point(6, 72)
        Me.lblReportedBy.Name = "lblReportedBy"
        Me.lblReportedBy.Size = New System.Drawing.Size(185, 23)
        Me.lblReportedBy.TabIndex = 1
        Me.lblReportedBy.Text = "REPORTED BY"
        '
        'lblDateReported
        '
        Me.lblDateReported.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateReported.Location = New System.Drawing.Point(6, 34)
        Me.lblDateReported.Name = "lblDateReported"
        Me.lblDateReported.Size = New System.Drawing.Size(185, 23)
        Me.lblDateReported.TabIndex = 0
        Me.lblDateReported.Text = "DATE REPORTED"
        '
        'Cal1
        '
        Me.Cal1.Enabled = False
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(248, 144)
        Me.Cal1.MaxSelectionCount = 1
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 43
        Me.Cal1.Visible = False
        '
        'frmManWorOrd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(916, 616)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmManWorOrd"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.btnPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSaveWO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCompleteWO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cboCompletedBy As System.Windows.Forms.ComboBox
End Class
