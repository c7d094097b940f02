<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFroSupResSta
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFroSupResSta))
        Me.grpCashOnHand = New System.Windows.Forms.GroupBox()
        Me.dtpCashOnHand = New System.Windows.Forms.DateTimePicker()
        Me.grdCashOnHand = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpHskpDiscrepancies = New System.Windows.Forms.GroupBox()
        Me.dtpDiscrepancies = New System.Windows.Forms.DateTimePicker()
        Me.grdHskpDiscrep = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.grpOutOfService = New System.Windows.Forms.GroupBox()
        Me.grdOutOfService = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboRefresh = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.HotelStatus1 = New BelroVan.Controls.HotelStatus()
        Me.pbRefresh = New System.Windows.Forms.PictureBox()
        Me.pbPrint = New System.Windows.Forms.PictureBox()
        Me.grpCashOnHand.SuspendLayout()
        CType(Me.grdCashOnHand, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHskpDiscrepancies.SuspendLayout()
        CType(Me.grdHskpDiscrep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOutOfService.SuspendLayout()
        CType(Me.grdOutOfService, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpCashOnHand
        '
        Me.grpCashOnHand.Controls.Add(Me.dtpCashOnHand)
        Me.grpCashOnHand.Controls.Add(Me.grdCashOnHand)
        Me.grpCashOnHand.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCashOnHand.Location = New System.Drawing.Point(477, 56)
        Me.grpCashOnHand.Name = "grpCashOnHand"
        Me.grpCashOnHand.Size = New System.Drawing.Size(435, 184)
        Me.grpCashOnHand.TabIndex = 1
        Me.grpCashOnHand.TabStop = False
        Me.grpCashOnHand.Text = "OPERATOR DEPOSITS"
        '
        'dtpCashOnHand
        '
        Me.dtpCashOnHand.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCashOnHand.Location = New System.Drawing.Point(296, 10)
        Me.dtpCashOnHand.Name = "dtpCashOnHand"
        Me.dtpCashOnHand.ShowUpDown = True
        Me.dtpCashOnHand.Size = New System.Drawing.Size(128, 23)
        Me.dtpCashOnHand.TabIndex = 10
        '
        'grdCashOnHand
        '
        Me.grdCashOnHand.AllowEditing = False
        Me.grdCashOnHand.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdCashOnHand.ColumnInfo = "1,0,0,0,0,105,Columns:"
        Me.grdCashOnHand.ExtendLastCol = True
        Me.grdCashOnHand.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCashOnHand.Location = New System.Drawing.Point(10, 37)
        Me.grdCashOnHand.Name = "grdCashOnHand"
        Me.grdCashOnHand.Rows.DefaultSize = 21
        Me.grdCashOnHand.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdCashOnHand.Size = New System.Drawing.Size(415, 139)
        Me.grdCashOnHand.StyleInfo = resources.GetString("grdCashOnHand.StyleInfo")
        Me.grdCashOnHand.TabIndex = 0
        '
        'grpHskpDiscrepancies
        '
        Me.grpHskpDiscrepancies.Controls.Add(Me.dtpDiscrepancies)
        Me.grpHskpDiscrepancies.Controls.Add(Me.grdHskpDiscrep)
        Me.grpHskpDiscrepancies.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpHskpDiscrepancies.Location = New System.Drawing.Point(477, 248)
        Me.grpHskpDiscrepancies.Name = "grpHskpDiscrepancies"
        Me.grpHskpDiscrepancies.Size = New System.Drawing.Size(435, 180)
        Me.grpHskpDiscrepancies.TabIndex = 2
        Me.grpHskpDiscrepancies.TabStop = False
        Me.grpHskpDiscrepancies.Text = "HOUSEKEEPING DISCREPANCIES"
        '
        'dtpDiscrepancies
        '
        Me.dtpDiscrepancies.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDiscrepancies.Location = New System.Drawing.Point(296, 12)
        Me.dtpDiscrepancies.Name = "dtpDiscrepancies"
        Me.dtpDiscrepancies.ShowUpDown = True
        Me.dtpDiscrepancies.Size = New System.Drawing.Size(128, 23)
        Me.dtpDiscrepancies.TabIndex = 2
        '
        'grdHskpDiscrep
        '
        Me.grdHskpDiscrep.AllowEditing = False
        Me.grdHskpDiscrep.ColumnInfo = "1,0,0,0,0,105,Columns:0{Caption:""ROOM #"";StyleFixed:""TextAlign:CenterCenter;"";}" & vbTab
        Me.grdHskpDiscrep.ExtendLastCol = True
        Me.grdHskpDiscrep.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdHskpDiscrep.Location = New System.Drawing.Point(10, 40)
        Me.grdHskpDiscrep.Name = "grdHskpDiscrep"
        Me.grdHskpDiscrep.Rows.DefaultSize = 21
        Me.grdHskpDiscrep.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdHskpDiscrep.Size = New System.Drawing.Size(415, 128)
        Me.grdHskpDiscrep.StyleInfo = resources.GetString("grdHskpDiscrep.StyleInfo")
        Me.grdHskpDiscrep.TabIndex = 1
        '
        'grpOutOfService
        '
        Me.grpOutOfService.Controls.Add(Me.grdOutOfService)
        Me.grpOutOfService.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOutOfService.Location = New System.Drawing.Point(477, 432)
        Me.grpOutOfService.Name = "grpOutOfService"
        Me.grpOutOfService.Size = New System.Drawing.Size(435, 168)
        Me.grpOutOfService.TabIndex = 3
        Me.grpOutOfService.TabStop = False
        Me.grpOutOfService.Text = "OUT OF SERVICE ROOMS"
        '
        'grdOutOfService
        '
        Me.grdOutOfService.AllowEditing = False
        Me.grdOutOfService.ColumnInfo = "1,0,0,0,0,105,Columns:0{Width:142;Caption:""ROOM #"";Style:""TextAlign:CenterCenter;" &
    "ImageAlign:CenterCenter;"";StyleFixed:""TextAlign:CenterCenter;"";}" & vbTab
        Me.grdOutOfService.ExtendLastCol = True
        Me.grdOutOfService.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdOutOfService.Location = New System.Drawing.Point(10, 25)
        Me.grdOutOfService.Name = "grdOutOfService"
        Me.grdOutOfService.Rows.DefaultSize = 21
        Me.grdOutOfService.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdOutOfService.Size = New System.Drawing.Size(415, 128)
        Me.grdOutOfService.StyleInfo = resources.GetString("grdOutOfService.StyleInfo")
        Me.grdOutOfService.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(688, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 24)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "AUTO REFRESH"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.Visible = False
        '
        'cboRefresh
        '
        Me.cboRefresh.Location = New System.Drawing.Point(816, 8)
        Me.cboRefresh.Name = "cboRefresh"
        Me.cboRefresh.Size = New System.Drawing.Size(48, 22)
        Me.cboRefresh.TabIndex = 6
        Me.cboRefresh.Text = "10"
        Me.cboRefresh.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(872, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 24)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "MINS"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label2.Visible = False
        '
        'HotelStatus1
        '
        Me.HotelStatus1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.HotelStatus1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HotelStatus1.Location = New System.Drawing.Point(4, 4)
        Me.HotelStatus1.Name = "HotelStatus1"
        Me.HotelStatus1.Size = New System.Drawing.Size(472, 608)
        Me.HotelStatus1.TabIndex = 9
        '
        'pbRefresh
        '
        Me.pbRefresh.Image = CType(resources.GetObject("pbRefresh.Image"), System.Drawing.Image)
        Me.pbRefresh.Location = New System.Drawing.Point(816, 8)
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(90, 45)
        Me.pbRefresh.TabIndex = 110
        Me.pbRefresh.TabStop = False
        '
        'pbPrint
        '
        Me.pbPrint.Image = CType(resources.GetObject("pbPrint.Image"), System.Drawing.Image)
        Me.pbPrint.Location = New System.Drawing.Point(720, 8)
        Me.pbPrint.Name = "pbPrint"
        Me.pbPrint.Size = New System.Drawing.Size(91, 44)
        Me.pbPrint.TabIndex = 185
        Me.pbPrint.TabStop = False
        '
        'frmFroSupResSta
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 611)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbPrint)
        Me.Controls.Add(Me.pbRefresh)
        Me.Controls.Add(Me.HotelStatus1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboRefresh)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grpOutOfService)
        Me.Controls.Add(Me.grpHskpDiscrepancies)
        Me.Controls.Add(Me.grpCashOnHand)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFroSupResSta"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.grpCashOnHand.ResumeLayout(False)
        CType(Me.grdCashOnHand, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHskpDiscrepancies.ResumeLayout(False)
        CType(Me.grdHskpDiscrep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOutOfService.ResumeLayout(False)
        CType(Me.grdOutOfService, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpCashOnHand As System.Windows.Forms.GroupBox
    Friend WithEvents grpHskpDiscrepancies As System.Windows.Forms.GroupBox
    Friend WithEvents grpOutOfService As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboRefresh As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grdCashOnHand As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdHskpDiscrep As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grdOutOfService As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents HotelStatus1 As BelroVan.Controls.HotelStatus
    Friend WithEvents dtpDiscrepancies As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpCashOnHand As System.Windows.Forms.DateTimePicker
    Friend WithEvents pbRefresh As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrint As System.Windows.Forms.PictureBox
End Class
