''' <summary>
''' Lets the user copy one week of a department's staff schedule onto a later week within a
''' sixteen-week span. The caller sets StartDate first, which fills the From list with week ranges.
''' It then sets SelectedWeek, which rebuilds the To list with only the weeks after the chosen one
''' and selects that week in From. Changing the From selection calls SelectedWeek again, so the To
''' list follows it. OK passes the department, the From week's first day and a week offset to the
''' supervisor business layer, then closes the form.
''' </summary>
Public Class frmFroSupStfSchCW

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler cboDept.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
		AddHandler cboFrom.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
		AddHandler cboTo.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
		AddHandler cboFrom.SelectedIndexChanged, AddressOf cboFrom_SelectedIndexChanged

		'Add any initialization after the InitializeComponent() call
		OnNew()

		'Translate
		Business.Globals.Translate.TranslateForm(Me)
	End Sub

	Private mdatStartDate As Date
	Private mdatToStartDate As Date
	Public m_sMsg_ALL As String = "ALL"
	Public m_sMsg_Could_not_copy_week As String = "Could not copy week!"
	Private mintDeptID As Integer
	Private mintSelectedWeek As Integer
	Private marrFrom As New ArrayList
	Private marrTo As New ArrayList
	Private marrDept As New ArrayList

	Private Sub OnNew()
		marrDept = Business.Utility.BuildComboArray("Department", "Description", "DeptID", "DeptCode", "", "", "", True)
		' Entry 0, with ID 0, stands for all departments, so choosing it passes 0 to the copy.
		marrDept.Insert(0, New BelroVan.Business.ComboArray(m_sMsg_ALL, 0))
		cboDept.DataSource = marrDept
		cboDept.ValueMember = "ID"
		cboDept.DisplayMember = "Description"

	End Sub

	Public Property StartDate() As Date
		Get
			Return mdatStartDate
		End Get
		Set(ByVal Value As Date)
			Dim sDate As String
			Dim iIndex As Integer
			mdatStartDate = Value

			' Sixteen weeks, indices 0 to 15. Each entry's ID is its week index and its text spans
			' that week's first to seventh day, for example start plus 7 to start plus 13 days for
			' index 1.
			For iIndex = 0 To 15
				sDate = mdatStartDate.AddDays((iIndex * 7)).ToShortDateString
				sDate &= "-"
				sDate &= mdatStartDate.AddDays((iIndex * 7) + 6).ToShortDateString
				marrFrom.Add(New BelroVan.Business.ComboArray(sDate, iIndex))
			Next

			cboFrom.DataSource = marrFrom
			cboFrom.ValueMember = "ID"
			cboFrom.DisplayMember = "Description"

		End Set
	End Property

	Public Property DeptID() As Integer
		Get
			Return mintDeptID
		End Get
		Set(ByVal Value As Integer)
			mintDeptID = Value
			cboDept.SelectedValue = mintDeptID

		End Set
	End Property

	Public Property SelectedWeek() As Integer
		Get
			Return mintSelectedWeek
		End Get
		Set(ByVal Value As Integer)
			mintSelectedWeek = Value
			Dim iIndex As Integer
			Dim sDate As String
			' The To list begins with the week after the selected one. For SelectedWeek 3 it
			' starts 28 days after StartDate, and the loop below runs 0 to 12, giving 13 entries
			' for weeks 4 to 15.
			mdatToStartDate = mdatStartDate.AddDays(7 * (mintSelectedWeek + 1))
			marrTo = New ArrayList

			For iIndex = 0 To 15 - (mintSelectedWeek + 1)
				sDate = mdatToStartDate.AddDays((iIndex * 7)).ToShortDateString
				sDate &= "-"
				sDate &= mdatToStartDate.AddDays((iIndex * 7) + 6).ToShortDateString
				marrTo.Add(New BelroVan.Business.ComboArray(sDate, iIndex))
			Next

			cboTo.DataSource = marrTo
			cboTo.ValueMember = "ID"
			cboTo.DisplayMember = "Description"
			' This raises cboFrom_SelectedIndexChanged, but mintSelectedWeek already matches, so
			' the setter is not entered again.
			cboFrom.SelectedIndex = mintSelectedWeek
		End Set
	End Property

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		' With no department selected nothing is copied, but the form still closes.
		If cboDept.SelectedIndex <> -1 Then
			Dim datFromDate As Date
			Dim iToWeek As Integer
			datFromDate = mdatStartDate.AddDays(cboFrom.SelectedIndex * 7)
			' To index 0 is the week right after From, so the offset is index plus one. For
			' example, From week 3 with To index 2 gives 3, which is week 6.
			iToWeek = cboTo.SelectedIndex + 1

			Try
				Business.Supervisor.SchedCopyWeek(CInt(cboDept.SelectedValue), datFromDate, iToWeek)
			Catch ex As Exception
				' Any failure of the copy is reported only by this message, and the form then
				' closes as usual.
				MsgBox(m_sMsg_Could_not_copy_week)
			End Try
		End If
		Me.Close()
	End Sub

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	Private Sub cboFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		' Skips an empty selection (-1) and a re-selection of the current week, which the
		' SelectedWeek setter itself triggers.
		If cboFrom.SelectedIndex >= 0 AndAlso cboFrom.SelectedIndex <> mintSelectedWeek Then
			SelectedWeek = cboFrom.SelectedIndex
		End If
	End Sub

	Private Sub cmdOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
		' The hover handlers swap between blue and grey images fetched through the translation
		' layer.
		cmdOK.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
	End Sub

	Private Sub cmdOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
		cmdOK.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
	End Sub

	Private Sub cmdCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
		cmdCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
	End Sub

	Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
		cmdCancel.Image = Business.Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
	End Sub
End Class
