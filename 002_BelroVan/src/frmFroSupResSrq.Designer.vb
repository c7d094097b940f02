<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFroSupResSrq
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

    Friend WithEvents grpSpecialRequest As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cboRequestStatus As ComboBox
    Friend WithEvents cboListOptions As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtSearchBy As TextBox
    Friend WithEvents pbCalStart As PictureBox
    Friend WithEvents pbCalEnd As PictureBox
    Friend WithEvents pbRefresh As PictureBox
    Friend WithEvents txtEndDate As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtStartDate As TextBox
    Friend WithEvents Label1 As Label
    Private WithEvents grdRequests As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents Cal1 As MonthCalendar
    Friend WithEvents pbPrint As PictureBox
    Friend WithEvents cboDEP As ComboBox
    Friend WithEvents Label2 As Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmFroSupResSrq))
        Me.grpSpecialRequest = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboDEP = New System.Windows.Forms.ComboBox()
        Me.Cal1 = New System.Windows.Forms.MonthCalendar()
        Me.grdRequests = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.pbCalStart = New System.Windows.Forms.PictureBox()
        Me.pbCalEnd = New System.Windows.Forms.PictureBox()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSearchBy = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboListOptions = New System.Windows.Forms.ComboBox()
        Me.cboRequestStatus = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.grpSpecialRequest.SuspendLayout()
        CType(Me.grdRequests, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpSpecialRequest
        '
        Me.grpSpecialRequest.Controls.Add(Me.Label2)
        Me.grpSpecialRequest.Controls.Add(Me.cboDEP)
        Me.grpSpecialRequest.Controls.Add(Me.Cal1)
        Me.grpSpecialRequest.Controls.Add(Me.grdRequests)
        Me.grpSpecialRequest.Controls.Add(Me.pbCalStart)
        Me.grpSpecialRequest.Controls.Add(Me.pbCalEnd)
        Me.grpSpecialRequest.Controls.Add(Me.pbRefresh)
        Me.grpSpecialRequest.Controls.Add(Me.txtEndDate)
        Me.grpSpecialRequest.Controls.Add(Me.Label6)
        Me.grpSpecialRequest.Controls.Add(Me.txtStartDate)
        Me.grpSpecialRequest.Controls.Add(Me.Label1)
        Me.grpSpecialRequest.Controls.Add(Me.txtSearchBy)
        Me.grpSpecialRequest.Controls.Add(Me.Label5)
        Me.grpSpecialRequest.Controls.Add(Me.cboListOptions)
        Me.grpSpecialRequest.Controls.Add(Me.cboRequestStatus)
        Me.grpSpecialRequest.Controls.Add(Me.Label3)
        Me.grpSpecialRequest.Controls.Add(Me.Label4)
        Me.grpSpecialRequest.Controls.Add(Me.pbPrint)
        Me.grpSpecialRequest.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSpecialRequest.Location = New System.Drawing.Point(0, 0)
        Me.grpSpecialRequest.Name = "grpSpecialRequest"
        Me.grpSpecialRequest.Size = New System.Drawing.Size(908, 576)
        Me.grpSpecialRequest.TabIndex = 0
        Me.grpSpecialRequest.TabStop = False
        Me.grpSpecialRequest.Text = "SPECIAL REQUEST"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(203, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 24)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "DEPARTMENT"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDEP
        '
        Me.cboDEP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDEP.Location = New System.Drawing.Point(341, 86)
        Me.cboDEP.Name = "cboDEP"
        Me.cboDEP.Size = New System.Drawing.Size(160, 24)
        Me.cboDEP.TabIndex = 106
        Me.cboDEP.Tag = "DEP"
        '
        'Cal1
        '
        Me.Cal1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Cal1.Location = New System.Drawing.Point(629, 486)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.TabIndex = 52
        Me.Cal1.Visible = False
        '
        'grdRequests
        '
        Me.grdRequests.BackColor = System.Drawing.Color.White
        Me.grdRequests.CaptionHeight = 17
        Me.grdRequests.EditDropDown = False
        Me.grdRequests.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRequests.Images.Add(CType(resources.GetObject("grdRequests.Images"), System.Drawing.Image))
        Me.grdRequests.Location = New System.Drawing.Point(8, 120)
        Me.grdRequests.Name = "grdRequests"
        Me.grdRequests.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdRequests.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdRequests.PreviewInfo.ZoomFactor = 75.0R
        Me.grdRequests.PrintInfo.PageSettings = CType(resources.GetObject("grdRequests.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdRequests.PropBag = resources.GetString("grdRequests.PropBag")
        Me.grdRequests.RecordSelectors = False
        Me.grdRequests.RowHeight = 15
        Me.grdRequests.Size = New System.Drawing.Size(890, 440)
        Me.grdRequests.TabIndex = 51
        Me.grdRequests.Text = "C1TrueDBGrid1"
        '
        'pbCalStart
        '
        Me.pbCalStart.Image = My.Resources.frmFroRes___btnCal1
        Me.pbCalStart.Location = New System.Drawing.Point(611, 64)
        Me.pbCalStart.Name = "pbCalStart"
        Me.pbCalStart.Size = New System.Drawing.Size(24, 22)
        Me.pbCalStart.TabIndex = 50
        Me.pbCalStart.TabStop = False
        '
        'pbCalEnd
        '
        Me.pbCalEnd.Image = My.Resources.frmFroRes___btnCal1
        Me.pbCalEnd.Location = New System.Drawing.Point(750, 64)
        Me.pbCalEnd.Name = "pbCalEnd"
        Me.pbCalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbCalEnd.TabIndex = 49
        Me.pbCalEnd.TabStop = False
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(808, 16)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 48
        Me.pbRefresh.TabStop = False
        '
        'txtEndDate
        '
        Me.txtEndDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndDate.Location = New System.Drawing.Point(662, 64)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(88, 22)
        Me.txtEndDate.TabIndex = 45
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(662, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 23)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "END DATE"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtStartDate
        '
        Me.txtStartDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartDate.Location = New System.Drawing.Point(522, 64)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(89, 22)
        Me.txtStartDate.TabIndex = 44
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(522, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 23)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "START DATE"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSearchBy
        '
        Me.txtSearchBy.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchBy.Location = New System.Drawing.Point(341, 56)
        Me.txtSearchBy.Name = "txtSearchBy"
        Me.txtSearchBy.Size = New System.Drawing.Size(156, 22)
        Me.txtSearchBy.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(203, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(131, 24)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "SEARCH FOR"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboListOptions
        '
        Me.cboListOptions.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboListOptions.Location = New System.Drawing.Point(341, 26)
        Me.cboListOptions.Name = "cboListOptions"
        Me.cboListOptions.Size = New System.Drawing.Size(156, 22)
        Me.cboListOptions.TabIndex = 7
        Me.cboListOptions.Text = "ALL"
        '
        'cboRequestStatus
        '
        Me.cboRequestStatus.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRequestStatus.Location = New System.Drawing.Point(22, 64)
        Me.cboRequestStatus.Name = "cboRequestStatus"
        Me.cboRequestStatus.Size = New System.Drawing.Size(175, 22)
        Me.cboRequestStatus.TabIndex = 5
        Me.cboRequestStatus.Text = "ALL"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(203, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 24)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "SEARCH BY"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(22, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(175, 24)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "REQUEST STATUS"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(808, 64)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(90, 45)
        Me.pbPrint.TabIndex = 53
        Me.pbPrint.TabStop = False
        '
        'frmFroSupResSrq
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpSpecialRequest)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSupResSrq"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpSpecialRequest.ResumeLayout(False)
        Me.grpSpecialRequest.PerformLayout()
        CType(Me.grdRequests, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCalEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
