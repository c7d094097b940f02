' Lets the user choose a date range, a plan code, an open or closed status and a set of room
' types, then records that status for each day and room type and sends one status command per room
' type to the device server. The date text boxes are filled only from the shared calendar, whose
' vertical position decides which box it fills. SetupGrid rebuilds the grid and m_dv from the
' room-type table, and this clears every tick. Ticking a row writes to that row's "Selected"
' column through m_dv, and pbOK_Click later filters m_dv on that column to pick the room types it
' sends.
Option Compare Text

Imports BelroVan.Business

Public Class frm_IPAvailStatus

	Private m_StartPlanCodeID As Integer

	''' <summary>
	''' The caller sets this before the form loads, because the load handler uses it to select the
	''' plan code after the combo box has been filled.
	''' </summary>
	Public Property StartingPlanCodeID() As Integer
		Get
			Return m_StartPlanCodeID
		End Get
		Set(value As Integer)
			m_StartPlanCodeID = value
		End Set
	End Property

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Public Enum eCmdType
		PCLOSE = 0
		POPEN = 1
		POVERALL = 2
		PSPECIFIC = 3
		PGUARANTEE = 4
		PRATE = 5
		PSTATUS = 6
	End Enum

	Private m_bLoading As Boolean

	Private m_dtRT As DataTable = New DataTable
	Private marrPlanCode As ArrayList
	Private marrRoomType As ArrayList
	Private m_StartDate As Date
	Private m_EndDate As Date
	Private m_dv As DataView

	Private m_aCmdList As ArrayList = New ArrayList

	''' <summary>
	''' The setter drops the time part; the load handler moves a past start date up to the
	''' accounting date.
	''' </summary>
	Public Property StartDate() As Date
		Set(ByVal value As Date)
			m_StartDate = value.Date
		End Set
		Get
			Return m_StartDate
		End Get
	End Property
	Public Property EndDate() As Date
		Set(ByVal value As Date)
			m_EndDate = value.Date
		End Set
		Get
			Return m_EndDate
		End Get
	End Property
	Private Sub pbStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbStart.Click
		' Cal1_DateChanged reads Top 56 as the From box, so this position must match the Case
		' value there.
		Cal1.Top = 56
		Cal1.Left = 88
		Cal1.Visible = Not Cal1.Visible
		Cal1.Enabled = Not Cal1.Enabled
		If Cal1.Visible = True Then
			Cal1.BringToFront()
			If IsDate(Trim(txtDtFrom.Text)) Then
				Cal1.SetDate(CDate(Trim(txtDtFrom.Text)))
			Else
				Cal1.SetDate(Utility.AccountingTimeStamp)
			End If
			Cal1.BringToFront()
		End If
	End Sub

	Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
		Select Case Cal1.Location.Y
			Case 56 'txtDtFrom
				txtDtFrom.Text = e.Start.ToShortDateString
				' Reads the short date text back into a Date through implicit conversion.
				m_StartDate = txtDtFrom.Text
			Case 96 'txtDtTo
				txtDtTo.Text = e.End.ToShortDateString
				m_EndDate = txtDtTo.Text
		End Select
		Cal1.Visible = False
		Cal1.Enabled = False
		Cal1.SendToBack()

		' Rebuilding the grid also clears every room-type tick.
		SetupGrid()

	End Sub
	''' <summary>
	''' These strings are the grid headers and the status text that pbOK_Click compares against, so
	''' editing one changes both the display and the open test.
	''' </summary>
	Public m_sMsg_5_UC_APPLY As String = "APPLY"
	Public m_sMsg_5_UC_VM_RT As String = "VM RT"
	Public m_sMsg_5_UC_TC_RT As String = "TC RT"
	Public m_sMsg_7_UC_AMENITY As String = "AMENITY"
	Public m_sMsg_4_UC_OPEN As String = "OPEN"
	Public m_sMsg_54_Could_not_Connect_to_InnPoints_Device_ As String = "Could not Connect to ReservIT Device, Update Aborted!"
	Public m_sMsg_14_Update_Failed As String = "Update Failed!"
	Private Sub frm_IPAvailStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Dim dtToday As Date

		Globals.Translate.TranslateForm(Me)
		m_bLoading = True

		dtToday = Utility.AccountingTimeStamp.Date
		If m_StartDate < dtToday Then m_StartDate = dtToday
		' A past end date becomes start plus 13 days, which gives an inclusive 14-day range.
		If m_EndDate < dtToday Then m_EndDate = m_StartDate.AddDays(13)

		txtDtFrom.Text = m_StartDate.ToShortDateString
		txtDtTo.Text = m_EndDate.ToShortDateString

		SetupComboBox()
		cboStatus.SelectedIndex = 0
		' Must follow SetupComboBox, because the data source and ValueMember have to be in place
		' before a value can be selected.
		cboPlanCode.SelectedValue = m_StartPlanCodeID

		SetupGrid()

		m_bLoading = False
	End Sub

	Private Sub SetupComboBox()
		marrRoomType = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", , , , , True)
		' A blank entry with ID 0 goes first, so a room type ID of 0 shows as blank in grid column
		' 2.
		marrRoomType.Insert(0, (New ComboArray("", 0)))

		' Lists only plan codes whose UpdateCRSStatus is 1, sorted by PlanCode.
		marrPlanCode = Utility.BuildComboArray("IP_PlanCode", "PlanCode", "IP_PlanCodeID", , , "UpdateCRSStatus=1", "PlanCode", True)
		cboPlanCode.DataSource = marrPlanCode
		cboPlanCode.DisplayMember = "Description"
		cboPlanCode.ValueMember = "ID"

		AddHandler cboPlanCode.KeyDown, AddressOf Utility.ComboKeyDown
	End Sub
	Private Sub SetupGrid()
		Dim ldict As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
		Dim arr As ComboArray
		Dim i As Integer

		grdILRT.Clear()
		grdILRT.Rows.Count = 1

		m_dtRT = InnPoints.RoomTypeSelectGrid
		m_dv = New DataView(m_dtRT)

		' Column 0 holds the hidden IP_RoomTypeID key, 1 the tick box, 2 the mapped room type ID,
		' 3 the room type name and 4 the qualifier.
		grdILRT.Cols.Count = 5
		grdILRT.Rows.Count = m_dtRT.Rows.Count + 1

		grdILRT.Cols(0).AllowEditing = False
		grdILRT.Cols(0).Visible = False
		grdILRT.Cols(1).AllowEditing = True
		grdILRT.Cols(1).Visible = True
		grdILRT.Cols(2).AllowEditing = False
		grdILRT.Cols(3).AllowEditing = False
		grdILRT.Cols(4).AllowEditing = False

		grdILRT.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
		grdILRT.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
		grdILRT.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
		grdILRT.Cols(4).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

		grdILRT.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
		grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
		grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
		grdILRT.Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

		grdILRT.Cols(1).Width = 80
		grdILRT.Cols(2).Width = 80
		grdILRT.Cols(3).Width = 90
		grdILRT.Cols(4).Width = 90

		grdILRT(0, 1) = m_sMsg_5_UC_APPLY
		grdILRT(0, 2) = m_sMsg_5_UC_VM_RT
		grdILRT(0, 3) = m_sMsg_5_UC_TC_RT
		grdILRT(0, 4) = m_sMsg_7_UC_AMENITY

		modUtilities.PaintGrid(grdILRT, 0, 1, 0, grdILRT.Cols.Count - 1, -1, -1, -1, -1)

		grdILRT.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
		grdILRT.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Both

		i = 0
		grdILRT.Cols(0).DataType = GetType(Integer)
		grdILRT.Cols(1).DataType = GetType(Boolean)
		grdILRT.Cols(2).DataType = GetType(Integer)
		grdILRT.Cols(3).DataType = GetType(String)
		grdILRT.Cols(4).DataType = GetType(String)

		While i < m_dtRT.Rows.Count
			grdILRT.Rows.Add()
			grdILRT.Item((i + 1), 0) = CInt(m_dtRT.Rows(i)("IP_RoomTypeID"))
			grdILRT.Item((i + 1), 1) = False
			grdILRT.Item((i + 1), 2) = CInt(m_dtRT.Rows(i)("VM_RoomTypeID"))
			grdILRT.Item((i + 1), 3) = CStr(m_dtRT.Rows(i)("IP_RoomType"))
			grdILRT.Item((i + 1), 4) = CStr(m_dtRT.Rows(i)("RoomQualifier"))
			i = i + 1
		End While
		' Trims the grid back to the header row plus one row for each table row, which removes the
		' rows appended in the loop.
		grdILRT.Rows.Count = i + 1

		For Each arr In marrRoomType
			' ListDictionary.Add throws if two room types share an ID.
			ldict.Add(arr.ID, Trim(arr.Description))
		Next

		' Shows the room-type description in place of the numeric ID in column 2.
		grdILRT.Cols(2).DataMap = ldict
		grdILRT.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
		grdILRT.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

	End Sub

	Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
		Me.Close()
	End Sub

	Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
		pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
	End Sub

	Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
		pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
	End Sub

	Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
		Dim drv As DataRowView
		Dim iResult As Integer
		Dim iPlanCodeID As Integer
		Dim sCMD As String

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		' The round trip through short-date text drops the time, so the comparisons below work on
		' whole days.
		Dim dtToday As Date = Utility.AccountingTimeStamp.ToShortDateString

		' A selected value of -1 skips the discount lookup and passes -1 through, and the command
		' below then names "RACK" as the plan.
		If cboPlanCode.SelectedValue <> -1 Then
			' What is sent is the discount code of the plan code, so just pick one
			iPlanCodeID = InnPoints.GetDiscountCodeIDByPlanCodeID(cboPlanCode.SelectedValue)
		Else
			iPlanCodeID = -1
		End If

		If IsDate(Trim(txtDtFrom.Text)) Then
			m_StartDate = CDate(Trim(txtDtFrom.Text))
			' The start date is raised to today, and the end date is then raised to at least the
			' start date, so the day loop runs at least once.
			If dtToday > m_StartDate Then m_StartDate = dtToday
			If IsDate(Trim(txtDtTo.Text)) Then
				m_EndDate = CDate(Trim(txtDtTo.Text))
				If m_StartDate > m_EndDate Then m_EndDate = m_StartDate
				' OPEN stores status 0 and any other status stores 3; the comparison ignores case
				' and surrounding spaces.
				If Trim(UCase(cboStatus.Text)) = m_sMsg_4_UC_OPEN Then
					iResult = 0
				Else
					iResult = 3
				End If
				If Globals.LicenseKey.CRReservIT = True Then
					' When the licence flag is set and the device is not active, nothing is sent
					' and GetOut still closes the form.
					If Globals.DeviceServer.isDevActive("CRN", 15000) = False Then
						MsgBox(m_sMsg_54_Could_not_Connect_to_InnPoints_Device_, MsgBoxStyle.OkOnly, m_sMsg_14_Update_Failed)
						GoTo GetOut
					End If
				End If

				' Resets the filter that grdTCRT_AfterEdit leaves on one room-type ID, so the loop
				' sees every ticked row.
				m_dv.RowStateFilter = DataViewRowState.CurrentRows
				m_dv.RowFilter = "Selected <> 0"
				m_dv.Sort = ""
				For Each drv In m_dv
					Dim str As Date

					str = m_StartDate
					' Counts the days inclusively: for a start on the 3rd and an end on the 5th,
					' DateDiff gives -2, its absolute value is 2, and adding 1 gives 3, which
					' matches the three UpdateIPAvailStatus calls.
					Dim k As Integer = Math.Abs(DateDiff(DateInterval.Day, m_EndDate, m_StartDate)) + 1
					While str <= m_EndDate
						Call InnPoints.UpdateIPAvailStatus(str, drv("VM_RoomTypeID"), iPlanCodeID, iResult)
						str = str.AddDays(1)
					End While

					If cboPlanCode.SelectedValue = -1 Then
						sCMD = InnPoints.IP_PSTATUS_1Up(m_StartDate, m_EndDate, drv("VM_RoomTypeID"), "RACK", Trim(UCase(cboStatus.Text)), k)
					Else
						sCMD = InnPoints.IP_PSTATUS_1Up(m_StartDate, m_EndDate, drv("VM_RoomTypeID"), Trim(cboPlanCode.Text), Trim(UCase(cboStatus.Text)), k)
					End If
					' The command is sent only when the builder returned one.
					If sCMD <> "" Then
						Globals.DeviceServer.sbSendIP(6022, sCMD)
					End If
				Next
			End If
		End If
GetOut:
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
		Me.Close()
	End Sub

	Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
		pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
	End Sub

	Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
		pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
	End Sub

	Private Sub pbEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEnd.Click
		' Top 96 marks the To box for Cal1_DateChanged. With no valid To date, the calendar opens
		' on the From date and then on the accounting date.
		Cal1.Top = 96
		Cal1.Left = 88
		Cal1.Visible = Not Cal1.Visible
		Cal1.Enabled = Not Cal1.Enabled
		If Cal1.Visible = True Then
			Cal1.BringToFront()
			If IsDate(Trim(txtDtTo.Text)) Then
				Cal1.SetDate(CDate(Trim(txtDtTo.Text)))
			ElseIf IsDate(Trim(txtDtFrom.Text)) Then
				Cal1.SetDate(CDate(Trim(txtDtFrom.Text)))
			Else
				Cal1.SetDate(Utility.AccountingTimeStamp)
			End If
			Cal1.BringToFront()
		End If

	End Sub

	''' <summary>
	''' Finds the source row by the hidden ID in column 0 and not by grid position, because sorting
	''' a column reorders grid rows away from the table order.
	''' </summary>
	Private Sub grdTCRT_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdILRT.AfterEdit
		Dim drv As DataRowView

		If e.Col = 1 Then
			m_dv.RowStateFilter = DataViewRowState.CurrentRows
			m_dv.RowFilter = "IP_RoomTypeID=" & grdILRT.Item(e.Row, 0)
			For Each drv In m_dv
				drv.BeginEdit()
				drv("Selected") = CBool(grdILRT.Item(e.Row, 1))
				drv.EndEdit()
			Next
		End If

	End Sub
	''' <summary>
	''' Choosing a different plan code rebuilds the grid, so all ticks are cleared.
	''' </summary>
	Private Sub cboPlanCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPlanCode.SelectionChangeCommitted
		SetupGrid()
	End Sub

	''' <summary>
	''' Discards every keystroke in both date boxes, so dates can only come from the calendar.
	''' </summary>
	Private Sub txtDtFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtFrom.KeyPress, txtDtTo.KeyPress
		e.Handled = True
	End Sub

End Class
