' Lays out the form's three group boxes, each holding a grid, and queues guarantee commands for
' minimum-night-stay rows. InitializeComponent suspends layout and begins grid initialization
' before setting properties, then ends them once every property is set. QueuePGUARANTEE reads a
' row's date, room type and discount code, maps the code to a plan code, and appends one command
' to m_aCmdList.
Option Compare Text

Imports BelroVan.Business

Partial Public Class frmSetRatMin
    Inherits System.Windows.Forms.Form


#Region "Windows Form Designer generated code"

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetRatMin))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cbMinNightByRT = New System.Windows.Forms.CheckBox
        Me.grdRT = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pbAssignAll = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.grdMNS = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblRTDesc = New System.Windows.Forms.Label
        Me.lblRT = New System.Windows.Forms.Label
        Me.lblDay = New System.Windows.Forms.Label
        Me.grdDC = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdRT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbAssignAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdMNS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdDC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbMinNightByRT)
        Me.GroupBox1.Controls.Add(Me.grdRT)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 288)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(376, 336)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ROOM TYPES"
        '
        'cbMinNightByRT
        '
        Me.cbMinNightByRT.AutoEllipsis = True
        Me.cbMinNightByRT.Location = New System.Drawing.Point(8, 14)
        Me.cbMinNightByRT.Name = "cbMinNightByRT"
        Me.cbMinNightByRT.Size = New System.Drawing.Size(344, 36)
        Me.cbMinNightByRT.TabIndex = 214
        Me.cbMinNightByRT.Text = "Minimum Night Stay by Room Type"
        '
        'grdRT
        '
        Me.grdRT.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdRT.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdRT.ExtendLastCol = True
        Me.grdRT.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdRT.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdRT.Location = New System.Drawing.Point(8, 56)
        Me.grdRT.Name = "grdRT"
        Me.grdRT.Rows.Count = 1
        Me.grdRT.Rows.DefaultSize = 21
        Me.grdRT.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdRT.Size = New System.Drawing.Size(344, 272)
        Me.grdRT.StyleInfo = resources.GetString("grdRT.StyleInfo")
        Me.grdRT.TabIndex = 129
        Me.grdRT.TabStop = False
        '
        'pbAssignAll
        '
        Me.pbAssignAll.Image = CType(resources.GetObject("pbAssignAll.Image"), System.Drawing.Image)
        Me.pbAssignAll.Location = New System.Drawing.Point(8, 24)
        Me.pbAssignAll.Name = "pbAssignAll"
        Me.pbAssignAll.Size = New System.Drawing.Size(92, 44)
        Me.pbAssignAll.TabIndex = 213
        Me.pbAssignAll.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.grdMNS)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(376, 288)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "MINIMUM NIGHT STAY DATES"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 240)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(344, 32)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "Soft=Soft Close          MLOS=Min Length of Stay  CTA=Close to Arrival"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdMNS
        '
        Me.grdMNS.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdMNS.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdMNS.ExtendLastCol = True
        Me.grdMNS.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdMNS.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdMNS.Location = New System.Drawing.Point(8, 24)
        Me.grdMNS.Name = "grdMNS"
        Me.grdMNS.Rows.Count = 1
        Me.grdMNS.Rows.DefaultSize = 21
        Me.grdMNS.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdMNS.Size = New System.Drawing.Size(344, 208)
        Me.grdMNS.StyleInfo = resources.GetString("grdMNS.StyleInfo")
        Me.grdMNS.TabIndex = 129
        Me.grdMNS.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblRTDesc)
        Me.GroupBox3.Controls.Add(Me.lblRT)
        Me.GroupBox3.Controls.Add(Me.lblDay)
        Me.GroupBox3.Controls.Add(Me.grdDC)
        Me.GroupBox3.Controls.Add(Me.pbAssignAll)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(368, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(544, 616)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "DISCOUNT CODES"
        '
        'lblRTDesc
        '
        Me.lblRTDesc.Location = New System.Drawing.Point(128, 56)
        Me.lblRTDesc.Name = "lblRTDesc"
        Me.lblRTDesc.Size = New System.Drawing.Size(216, 23)
        Me.lblRTDesc.TabIndex = 216
        '
        'lblRT
        '
        Me.lblRT.Location = New System.Drawing.Point(232, 32)
        Me.lblRT.Name = "lblRT"
        Me.lblRT.Size = New System.Drawing.Size(104, 23)
        Me.lblRT.TabIndex = 215
        '
        'lblDay
        '
        Me.lblDay.Location = New System.Drawing.Point(128, 32)
        Me.lblDay.Name = "lblDay"
        Me.lblDay.Size = New System.Drawing.Size(96, 23)
        Me.lblDay.TabIndex = 214
        '
        'grdDC
        '
        Me.grdDC.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdDC.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdDC.ExtendLastCol = True
        Me.grdDC.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.grdDC.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.grdDC.Location = New System.Drawing.Point(8, 88)
        Me.grdDC.Name = "grdDC"
        Me.grdDC.Rows.Count = 1
        Me.grdDC.Rows.DefaultSize = 21
        Me.grdDC.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdDC.Size = New System.Drawing.Size(528, 520)
        Me.grdDC.StyleInfo = resources.GetString("grdDC.StyleInfo")
        Me.grdDC.TabIndex = 129
        Me.grdDC.TabStop = False
        '
        'frmSetRatMin
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(920, 640)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetRatMin"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdRT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbAssignAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdMNS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdDC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

    ''' <summary>
    ''' Queues one guarantee command for the row's date, and only when the CRBestWestern2
    ''' license flag is set.
    ''' </summary>
    Private Sub QueuePGUARANTEE(ByRef dr As DataRow)

        ' When the license flag is off, the method returns without queuing anything.
        If Globals.LicenseKey.CRBestWestern2 Then

            Dim strCRSCode As String
            Dim sCmd As String
            Dim iRoomTypeID As Integer

            ' Dropping the time lets the audit-date comparison and the formatted command work on
            ' whole days.
            Dim DtB As Date = CDate(dr("MinNightStayDate")).Date
            Dim DtE As Date = DtB

            ' A DBNull room type becomes 0; any other value is converted to Integer implicitly.
            If dr.Item("RoomTypeID") IsNot System.Convert.DBNull Then iRoomTypeID = dr.Item("RoomTypeID") Else iRoomTypeID = 0

            ' A null or -1 discount code maps to RACK. A code with no plan code maps to NONE,
            ' which is never queued.
            If dr.Item("DiscountCodeID") IsNot System.Convert.DBNull Then
                If CInt(dr.Item("DiscountCodeID")) <> -1 Then
                    strCRSCode = TwoWay.GetTWPlanCodeByDCID(CInt(dr.Item("DiscountCodeID")))
                    If strCRSCode = "" Then strCRSCode = "NONE"
                Else
                    strCRSCode = "RACK"
                End If
            Else
                strCRSCode = "RACK"
            End If

            ' Dates before the audit date are never queued.
            If DtB >= m_AuditDate Then
                ' With the by-room-type box unchecked, room type 0 is sent, as for a null room
                ' type.
                If Me.cbMinNightByRT.Checked = False Then iRoomTypeID = 0
                ' Gives "MM/dd/yy~MM/dd/yy~12~RACK"; begin and end are always the same day.
                sCmd = Format(DtB, "MM\/dd\/yy") & "~" & Format(DtE, "MM\/dd\/yy") & "~" & iRoomTypeID & "~" & strCRSCode

                If strCRSCode <> "NONE" Then
                    ' RACK is queued without calling UpdateCRSGuarantee; other codes only when
                    ' it returns True.
                    If strCRSCode = "RACK" OrElse TwoWay.UpdateCRSGuarantee(strCRSCode) Then
                        ' Each accepted row adds exactly one command, so calling this twice for
                        ' the same row queues it twice.
                        Me.m_aCmdList.Add(New ComboArray(sCmd, 4))
                    End If
                End If
            End If
        End If

    End Sub

End Class
