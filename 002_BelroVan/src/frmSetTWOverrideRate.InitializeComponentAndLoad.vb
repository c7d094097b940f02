' Lays out the rate-override form: peak-date, room-type and discount-code grids in group boxes,
' plus buttons the designer hides. On load it translates the form and sets the audit date. It then
' builds the day grid, the room-type grid and the discount grid in that order. Before each next
' grid is built, the first data row of the grid before it is recorded as the current selection.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Partial Public Class frmSetTWOverrideRate
    Inherits System.Windows.Forms.Form

#Region " Global Variables "

#End Region

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetTWOverrideRate))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdDay = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdRoomTypeConfig = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pbCopyPeakDate = New System.Windows.Forms.PictureBox()
        Me.pbAssignAll = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grdDiscounts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pbPrate = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdRoomTypeConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pbCopyPeakDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAssignAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDiscounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdDay)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(4, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 216)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PEAK DATES"
        '
        'grdDay
        '
        Me.grdDay.BackColor = System.Drawing.Color.White
        Me.grdDay.ColumnInfo = "2,0,0,0,0,100,Columns:"
        Me.grdDay.ExtendLastCol = True
        Me.grdDay.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdDay.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDay.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdDay.Location = New System.Drawing.Point(8, 16)
        Me.grdDay.Name = "grdDay"
        Me.grdDay.Rows.Count = 1
        Me.grdDay.Rows.DefaultSize = 20
        Me.grdDay.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdDay.Size = New System.Drawing.Size(256, 192)
        Me.grdDay.StyleInfo = resources.GetString("grdDay.StyleInfo")
        Me.grdDay.TabIndex = 1
        Me.grdDay.TabStop = False
        Me.grdDay.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdDay.Tree.NodeImageCollapsed = CType(resources.GetObject("grdDay.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdDay.Tree.NodeImageExpanded = CType(resources.GetObject("grdDay.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdRoomTypeConfig)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(280, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(636, 216)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ROOM TYPES"
        '
        'grdRoomTypeConfig
        '
        Me.grdRoomTypeConfig.BackColor = System.Drawing.Color.White
        Me.grdRoomTypeConfig.ColumnInfo = "0,0,0,0,0,100,Columns:"
        Me.grdRoomTypeConfig.ExtendLastCol = True
        Me.grdRoomTypeConfig.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.grdRoomTypeConfig.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRoomTypeConfig.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdRoomTypeConfig.Location = New System.Drawing.Point(8, 16)
        Me.grdRoomTypeConfig.Name = "grdRoomTypeConfig"
        Me.grdRoomTypeConfig.Rows.Count = 1
        Me.grdRoomTypeConfig.Rows.DefaultSize = 20
        Me.grdRoomTypeConfig.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdRoomTypeConfig.Size = New System.Drawing.Size(620, 192)
        Me.grdRoomTypeConfig.StyleInfo = resources.GetString("grdRoomTypeConfig.StyleInfo")
        Me.grdRoomTypeConfig.TabIndex = 3
        Me.grdRoomTypeConfig.TabStop = False
        Me.grdRoomTypeConfig.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdRoomTypeConfig.Tree.NodeImageCollapsed = CType(resources.GetObject("grdRoomTypeConfig.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdRoomTypeConfig.Tree.NodeImageExpanded = CType(resources.GetObject("grdRoomTypeConfig.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pbCopyPeakDate)
        Me.GroupBox3.Controls.Add(Me.pbAssignAll)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.grdDiscounts)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(4, 216)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(912, 360)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "DISCOUNT CODES"
        '
        'pbCopyPeakDate
        '
        Me.pbCopyPeakDate.Image = CType(resources.GetObject("pbCopyPeakDate.Image"), System.Drawing.Image)
        Me.pbCopyPeakDate.Location = New System.Drawing.Point(32, 24)
        Me.pbCopyPeakDate.Name = "pbCopyPeakDate"
        Me.pbCopyPeakDate.Size = New System.Drawing.Size(92, 44)
        Me.pbCopyPeakDate.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbCopyPeakDate.TabIndex = 213
        Me.pbCopyPeakDate.TabStop = False
        Me.pbCopyPeakDate.Visible = False
        '
        'pbAssignAll
        '
        Me.pbAssignAll.Enabled = False
        Me.pbAssignAll.Image = CType(resources.GetObject("pbAssignAll.Image"), System.Drawing.Image)
        Me.pbAssignAll.Location = New System.Drawing.Point(32, 24)
        Me.pbAssignAll.Name = "pbAssignAll"
        Me.pbAssignAll.Size = New System.Drawing.Size(92, 44)
        Me.pbAssignAll.TabIndex = 212
        Me.pbAssignAll.TabStop = False
        Me.pbAssignAll.Visible = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(152, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(752, 32)
        Me.Label3.TabIndex = 82
        Me.Label3.Text = "Discount Code Override Rates"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdDiscounts
        '
        Me.grdDiscounts.BackColor = System.Drawing.Color.White
        Me.grdDiscounts.ColumnInfo = "15,1,0,0,0,100,Columns:"
        Me.grdDiscounts.ExtendLastCol = True
        Me.grdDiscounts.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.grdDiscounts.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDiscounts.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdDiscounts.Location = New System.Drawing.Point(8, 72)
        Me.grdDiscounts.Name = "grdDiscounts"
        Me.grdDiscounts.Rows.Count = 1
        Me.grdDiscounts.Rows.DefaultSize = 20
        Me.grdDiscounts.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdDiscounts.Size = New System.Drawing.Size(896, 280)
        Me.grdDiscounts.StyleInfo = resources.GetString("grdDiscounts.StyleInfo")
        Me.grdDiscounts.TabIndex = 81
        Me.grdDiscounts.TabStop = False
        Me.grdDiscounts.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grdDiscounts.Tree.NodeImageCollapsed = CType(resources.GetObject("grdDiscounts.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grdDiscounts.Tree.NodeImageExpanded = CType(resources.GetObject("grdDiscounts.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'pbPrate
        '
        Me.pbPrate.Enabled = False
        Me.pbPrate.Location = New System.Drawing.Point(8, 592)
        Me.pbPrate.Name = "pbPrate"
        Me.pbPrate.Size = New System.Drawing.Size(76, 23)
        Me.pbPrate.TabIndex = 213
        Me.pbPrate.Text = "PRATE"
        Me.pbPrate.Visible = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 582)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(904, 48)
        Me.Label2.TabIndex = 150
        Me.Label2.Text = "If not Active, System will use discount code's default for this season"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSetTWOverrideRate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(919, 636)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pbPrate)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSetTWOverrideRate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmSetTWOverrideRate"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdRoomTypeConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.pbCopyPeakDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAssignAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDiscounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#Region " Events "

    ''' <summary>
    ''' pbCopyPeakDate_Click also calls this handler to reload, so every selection field is reset
    ''' here.
    ''' </summary>
    Private Sub frmSetTWOverrideRate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        pbCopyPeakDate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCopy_G")
        ' The designer hides this picture box; it is shown only once the form loads.
        pbCopyPeakDate.Visible = True
        m_bGaveWarning = False

        ' Round-tripping through ToShortDateString drops the time of day, so only the accounting
        ' date is kept.
        m_AuditDate = CDate(Utility.AccountingTimeStamp().ToShortDateString)
        m_SelectedDate = Globals.VM_Date.gdatDefaultDate
        ' Row 0 is the header row, so row 1 is the first data row.
        m_Selected_Row = 1

        m_bLoading = True
        SetupgrdDay()
        ' If the first peak-date cell is not a date, the default date set above stays selected.
        If grdDay.Rows.Count > 1 AndAlso IsDate(Trim(grdDay.Item(1, 0))) Then
            m_SelectedDate = CDate(grdDay.Item(1, 0))
            m_SelectedDesc = Trim(grdDay(1, 1))
        End If
        SetupgrdRoomTypeConfig()
        If grdRoomTypeConfig.Rows.Count > 1 Then
            ' Column 0 holds the room type ID and column 4 its type text.
            m_Selected_RTID = CInt(grdRoomTypeConfig(1, 0))
            ' Option Compare Text makes this match ignore case.
            m_Selected_UserType = If(grdRoomTypeConfig(1, 4) = m_sMsg_4_UC_USER, True, False)
        Else
            ' With no room types, RTID 0 and a non-user type are selected.
            m_Selected_RTID = 0
            m_Selected_UserType = False
        End If

        SetupgrdDiscounts()
        ' Cleared only after all three grids are built.
        m_bLoading = False

    End Sub

#End Region

End Class
