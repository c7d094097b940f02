' Loads the employee, department and permission tables when the form opens, binds the employees to
' a grid, checks each edited grid row before it is committed, and switches the access panel when
' the selected row changes. m_bLoading is raised while the tables are loaded and the grid is
' configured, so the grid's BeforeUpdate and RowColChange handlers do nothing while the grid is
' being bound. m_EmployeeID holds the selected employee from one row change to the next, so
' UpdateSecurityRecord runs for the old employee before the new one is read. Option Compare Text
' makes every string comparison in this file case-insensitive.
Option Compare Text

#Region " NameSpace References "

Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business
Imports BelroVan.Data.DBAccess
Imports BelroVan.Data

#End Region

Partial Public Class frmAdmSec
	Inherits System.Windows.Forms.Form

#Region " Class Constants & Variables "
	'=========================================
	'	Form Constants
	'=========================================
	'*** Form Messages & Labels ***
	'========================
	' Data
	'========================

#End Region

#Region " Controls "

#End Region

#Region " Form Events "

	''' <summary>
	''' Scans m_dtEmployees in order and returns the EmployeeID of the first row whose trimmed login
	''' equals the trimmed argument, ignoring case. For example, " jdoe " matches a row with
	''' EmpLogin "JDOE". Only rows loaded by frmAdmSec_Load are searched, so employee 1 is found
	''' only when employee 1 is logged in.
	''' </summary>
	Private Function LoginExists(ByVal sLogin As String) As Integer

		Dim dr As DataRow
		' -1 is returned when no row matches.
		Dim wEmployeeID As Integer = -1


		For Each dr In m_dtEmployees.Rows
			If Trim(UCase(CStr(dr("EmpLogin")))) = UCase(Trim(sLogin)) Then
				wEmployeeID = CInt(dr("EmployeeID"))
				Exit For
			End If
		Next

		Return wEmployeeID

	End Function

#End Region

	Private Sub frmAdmSec_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

		Globals.Translate.TranslateForm(Me)

		' Set before the grid is bound so that grid events raised during binding and column setup
		' are ignored.
		m_bLoading = True

		'*** Load Datatables ***
		If Globals.VM_EmpLogIn.EmployeeID = 1 Then
			' Only employee 1 gets its own row. Every other user loads a filter that leaves it
			' out. Both queries list active employees first, then sort by ID.
			m_dtEmployees = Globals.Tables.SecEmployee(" Order By StatusActive Desc, EmployeeID Asc ", 1)
		Else
			m_dtEmployees = Globals.Tables.SecEmployee(" WHERE EmployeeID <> 1 Order By StatusActive Desc, EmployeeID Asc ", 1)
		End If

		' Text alerts are enabled only when SMTP_Server is neither null nor empty. AndAlso stops
		' Len from running on a DBNull value.
		If Not IsDBNull(Business.Management.GetSystemParam().Tables(0).Rows(0)("SMTP_Server")) AndAlso Len(Business.Management.GetSystemParam().Tables(0).Rows(0)("SMTP_Server")) > 0 Then
			Me.grpTextAlerts.Enabled = True
		Else
			Me.grpTextAlerts.Enabled = False
		End If
		' Departments must be loaded before SetupGrdEmployee, because that method builds the
		' department dropdown from m_dtDept.
		m_dtDept = Globals.Tables.Department("")
		m_dtSecurity = Globals.Tables.SecEmployeePermission("")
		'*** Setup The Grid ***
		SetupGrdEmployee()

		m_bLoading = False


		'get the cellphone carriers
		marrCarriers = Utility.BuildComboArray("SMSDomains", "Name", "ID", "", "", "", "", True)
		' A blank entry with ID 0 goes at index 0, so RowColChange's SelectedIndex = 0 shows no
		' carrier.
		marrCarriers.Insert(0, New ComboArray("", 0))
		With cboCarrier
			.DataSource = marrCarriers
			.ValueMember = "ID"
			.DisplayMember = "Description"
		End With

		' Only language preferences with an ID of 3 or less are offered.
		marrLangPref = Utility.BuildComboArray("LanguagePreference", "LanguageDescription", "LanguagePrefID", "", "", "LanguagePrefID <= 3", "", True)
		With cboLanguagePreference
			.DataSource = marrLangPref
			.ValueMember = "ID"
			.DisplayMember = "Description"
		End With
		cboLanguagePreference.SelectedValue = Globals.Translate.LanguageID
	End Sub

	''' <summary>
	''' Columns are set mostly by position, so the column order of m_dtEmployees must match these
	''' indexes. RowColChange reads column 0, which is hidden here, as the EmployeeID. Column 2 is
	''' shown locked, while the hidden column 3 is the password that BeforeUpdate reads.
	''' </summary>
	Private Sub SetupGrdEmployee()

		Dim vItemYes As C1.Win.C1TrueDBGrid.ValueItem
		Dim vItemNo As C1.Win.C1TrueDBGrid.ValueItem
		Dim drDept As DataRow

		With grdEmployee
			'*** Set DataSource ***
			.DataSource = m_dtEmployees

			'*** Set Style Props ***
			.HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
			.HeadingStyle.ForeColor = Utility.GridHeaderTextColor
			.RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
			.BackColor = Utility.GridBkgrColor

			'*** Set Column Props ***
			.Splits(0).DisplayColumns(0).Visible = False

			.Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
			.Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
			.Splits(0).DisplayColumns(1).Width = 60

			.Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
			.Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
			.Splits(0).DisplayColumns(2).Locked = True
			.Splits(0).DisplayColumns(2).Width = 80

			.Splits(0).DisplayColumns(3).Visible = False
			.Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
			.Splits(0).DisplayColumns(3).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

			.Splits(0).DisplayColumns(4).Width = 95
			.Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
			.Splits(0).DisplayColumns(4).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

			.Splits(0).DisplayColumns(5).Width = 95
			.Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
			.Splits(0).DisplayColumns(5).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

			.Splits(0).DisplayColumns(6).Width = 100
			.Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
			.Splits(0).DisplayColumns(6).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

			.Splits(0).DisplayColumns(7).Visible = False

			.Splits(0).DisplayColumns(8).Width = 60
			.Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
			.Splits(0).DisplayColumns(8).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

			.Splits(0).DisplayColumns(9).Width = 70
			.Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
			.Splits(0).DisplayColumns(9).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

			.Splits(0).DisplayColumns(10).Width = 95
			.Splits(0).DisplayColumns(10).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
			.Splits(0).DisplayColumns(10).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

			.Splits(0).DisplayColumns(11).Width = 110
			.Splits(0).DisplayColumns(11).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
			.Splits(0).DisplayColumns(11).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far

			' These columns are hidden by name, so their place in the table does not matter.
			.Splits(0).DisplayColumns("CELL_PHONE").Visible = False
			.Splits(0).DisplayColumns("CELL_CARRIER_ID").Visible = False

			.Splits(0).DisplayColumns("SMS_HSKP").Visible = False
			.Splits(0).DisplayColumns("SMS_MAINT").Visible = False
			.Splits(0).DisplayColumns("SMS_MGMT").Visible = False
			.Splits(0).DisplayColumns("SMS_TurnOn").Visible = False
			.Splits(0).DisplayColumns("BW_FDI").Width = 35
			.Splits(0).DisplayColumns("BW_FDI").HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
			.Splits(0).DisplayColumns("BW_FDI").Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
			.Columns("BW_FDI").Caption = m_sMsg_BW_FDI
			' DataWidth caps how many characters can be typed into the cell, here 3.
			.Columns("BW_FDI").DataWidth = 3

			.Splits(0).DisplayColumns(12).Visible = False
			.Splits(0).DisplayColumns(13).Visible = False

			.Splits(0).DisplayColumns(14).Visible = False

			.Splits(0).DisplayColumns(15).Visible = False

			.Splits(0).DisplayColumns(16).Visible = False
			.Splits(0).DisplayColumns(17).Visible = False
			.Splits(0).DisplayColumns(18).Visible = False
			.Splits(0).DisplayColumns(19).Visible = False

			'*** Set Column Captions ***
			.Columns(1).Caption = m_sMsg_Login_Name
			' Input limits are 8 characters for the login, 25 for the hidden password column, 15
			' for the first name and 20 for the last name.
			.Columns(1).DataWidth = 8

			.Columns(2).Caption = m_sMsg_Login_Password
			.Columns(2).DataWidth = 8

			.Columns(3).Caption = m_sMsg_Login_Password
			.Columns(3).DataWidth = 25

			.Columns(4).Caption = m_sMsg_First_Name
			.Columns(4).DataWidth = 15

			.Columns(5).Caption = m_sMsg_Last_Name
			.Columns(5).DataWidth = 20

			.Columns(6).Caption = m_sMsg_Dept_Name

			.Columns(8).Caption = m_sMsg_Is_Active

			.Columns(9).Caption = m_sMsg_Can_Exit

			.Columns(10).Caption = m_sMsg_Is_Supervisor

			.Columns(11).Caption = m_sMsg_Can_Override_Rates

			'*** Make Column Header Height Bigger ***
			.Splits(0).ColumnCaptionHeight = 34
			'*** Set AllowAdd ***
			.AllowAddNew = True
			.AllowUpdate = True
			' Rows can be added and edited in the grid but never deleted from it.
			.AllowDelete = False

			'*** DropDown List Department ***
			.Splits(0).DisplayColumns(6).DropDownList = True
			' With Translate on, the cell stores the DeptID as a string and shows its Description.
			' For example, DeptID 4 displays its description while Value stays "4". BeforeUpdate
			' then converts that value with CInt.
			.Columns(6).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
			.Columns(6).ValueItems.Translate = True
			For Each drDept In m_dtDept.Rows
				' A new ValueItem is made for each department. It is added before its properties
				' are set, which works because the collection holds the same object.
				Dim vItem1 = New C1.Win.C1TrueDBGrid.ValueItem
				.Columns(6).ValueItems.Values.Add(vItem1)
				vItem1.DisplayValue = CStr(drDept("Description"))
				vItem1.Value = CStr(CInt(drDept("DeptID")))
			Next

		End With

		'*** Specific to the Is Active, Yes, No, Column ***
		grdEmployee.Columns(8).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
		grdEmployee.Columns(8).ValueItems.Translate = True
		' The same two ValueItem objects are added to columns 8 through 11. Each reassignment
		' writes the same "False"/"True" values and Yes/No captions again, so the four columns
		' share identical items.
		vItemYes = New C1.Win.C1TrueDBGrid.ValueItem
		vItemNo = New C1.Win.C1TrueDBGrid.ValueItem
		grdEmployee.Columns(8).ValueItems.Values.Add(vItemNo)
		vItemNo.DisplayValue = m_sMsg_No_Flag
		vItemNo.Value = CStr(CBool(False))
		grdEmployee.Columns(8).ValueItems.Values.Add(vItemYes)
		vItemYes.DisplayValue = m_sMsg_Yes_Flag
		vItemYes.Value = CStr(CBool(True))

		'*** Specific to the Can Exit, Yes, No, Column ***
		grdEmployee.Columns(9).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
		grdEmployee.Columns(9).ValueItems.Translate = True
		grdEmployee.Columns(9).ValueItems.Values.Add(vItemNo)
		vItemNo.DisplayValue = m_sMsg_No_Flag
		vItemNo.Value = CStr(CBool(False))
		grdEmployee.Columns(9).ValueItems.Values.Add(vItemYes)
		vItemYes.DisplayValue = m_sMsg_Yes_Flag
		vItemYes.Value = CStr(CBool(True))

		'*** Specific to the Is Supervisor, Yes, No, Column ***
		grdEmployee.Columns(10).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
		grdEmployee.Columns(10).ValueItems.Translate = True
		grdEmployee.Columns(10).ValueItems.Values.Add(vItemNo)
		vItemNo.DisplayValue = m_sMsg_No_Flag
		vItemNo.Value = CStr(CBool(False))
		grdEmployee.Columns(10).ValueItems.Values.Add(vItemYes)
		vItemYes.DisplayValue = m_sMsg_Yes_Flag
		vItemYes.Value = CStr(CBool(True))


		'*** Specific to the Can Override Rates, Yes, No, Column ***
		grdEmployee.Columns(11).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
		grdEmployee.Columns(11).ValueItems.Translate = True
		grdEmployee.Columns(11).ValueItems.Values.Add(vItemNo)
		vItemNo.DisplayValue = m_sMsg_No_Flag
		vItemNo.Value = CStr(CBool(False))
		grdEmployee.Columns(11).ValueItems.Values.Add(vItemYes)
		vItemYes.DisplayValue = m_sMsg_Yes_Flag
		vItemYes.Value = CStr(CBool(True))

	End Sub

	''' <summary>
	''' Runs before an edited or new grid row is committed. Setting e.Cancel keeps the row in edit
	''' mode. Each missing required field shows its own message box, so a row with several gaps
	''' produces several boxes.
	''' </summary>
	Private Sub grdEmployee_BeforeUpdate(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdEmployee.BeforeUpdate
		Dim sLoginName As String
		Dim sLoginPassword As String
		Dim sFirstName As String
		Dim sLastName As String
		Dim nDeptId As Integer

		If Not m_bLoading Then
			'*** Trim Strings ***
			sLoginName = Trim(grdEmployee.Columns(1).Text)
			sLoginPassword = Trim(grdEmployee.Columns(3).Text)
			sFirstName = Trim(grdEmployee.Columns(4).Text)
			sLastName = Trim(grdEmployee.Columns(5).Text)

			'*** Do Not Allow ADMIN Login ***
			If UCase(sLoginName) = "ADMIN" And Not Globals.VM_EmpLogIn.EmployeeID = 1 Then
				MsgBox(m_sMsg_Admin_Reserved_Warning)
				e.Cancel = True
				Exit Sub
			End If

			'*** Get DeptID ***
			If Len(Trim(grdEmployee.Columns(6).Text)) > 0 Then
				' If the department cell is empty, nDeptId stays 0, and the check further down
				' rejects the row.
				If CInt(grdEmployee.Columns(6).Value) > 0 Then
					nDeptId = CInt(grdEmployee.Columns(6).Value)
				Else
					nDeptId = 0
				End If
			End If

			'*** Set Is Active Defaults ***
			If Trim(grdEmployee.Columns(8).Text) = String.Empty Then
				' Empty flag cells get defaults before validation: active 1, can exit 0,
				' supervisor 0, override rates 1. These defaults are written even when the row is
				' then cancelled.
				grdEmployee.Columns(8).Value = 1
			End If

			'*** Set CanExit Defaults ***
			If Trim(grdEmployee.Columns(9).Text) = String.Empty Then
				grdEmployee.Columns(9).Value = 0
			End If

			'*** Set Is Supervisor Defaults ***
			If Trim(grdEmployee.Columns(10).Text) = String.Empty Then
				grdEmployee.Columns(10).Value = 0
			End If

			'*** Set Can Override Rates Defaults ***
			If Trim(grdEmployee.Columns(11).Text) = String.Empty Then
				grdEmployee.Columns(11).Value = 1
			End If

			'*** Throw Error If Require Is Not Met ***
			If sLoginName = String.Empty Then
				MsgBox(m_sMsg_Login_Required)
				e.Cancel = True
			End If
			If sLoginPassword = String.Empty Then
				MsgBox(m_sMsg_Password_Required)
				e.Cancel = True
			End If
			If sFirstName = String.Empty Then
				MsgBox(m_sMsg_First_Name_Required)
				e.Cancel = True
			End If
			If sLastName = String.Empty Then
				MsgBox(m_sMsg_Last_Name_Required)
				e.Cancel = True
			End If
			If nDeptId <= 0 Then
				MsgBox(m_sMsg_Dept_Required)
				e.Cancel = True
			End If

		End If
	End Sub

	''' <summary>
	''' Keeps the access panel in step with the selected grid row, and saves the previous employee's
	''' security settings first.
	''' </summary>
	Private Sub grdEmployee_RowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdEmployee.RowColChange
		Dim ctl As Control
		Dim ex As Exception

		If Not m_bLoading Then
			' A move to another column on the same row changes nothing.
			If grdEmployee.Row = e.LastRow Then Return

			If m_EmployeeID > 0 Then
				' This must run before m_EmployeeID is overwritten below, otherwise the settings
				' would be stored against the wrong employee.
				UpdateSecurityRecord()
			End If

			' A blank ID in column 0 means a new row that has not been saved yet, so the panel is
			' disabled and cleared.
			If grdEmployee.Columns(0).CellText(grdEmployee.Row) <> "" Then
				m_EmployeeID = CInt(grdEmployee.Columns(0).CellText(grdEmployee.Row))
				' An ID of 0 leaves the panel exactly as it was.
				If m_EmployeeID <> 0 Then
					grpAccess.Enabled = True
					For Each ctl In grpAccess.Controls
						' Controls in grpAccess that are not CheckBoxes make the cast throw. The
						' empty Catch skips them.
						Try
							CType(ctl, CheckBox).Enabled = True
						Catch ex
						End Try
					Next

					Me.cboLanguagePreference.SelectedValue = GetLangPref(m_EmployeeID)

					' These five boxes stay disabled even though the loop above enabled every
					' checkbox.
					Me.cbFO_Res.Enabled = False
					Me.cbHK_MaidAssign.Enabled = False
					Me.cbMaint_WorkOrders.Enabled = False
					Me.cbSAM_Source.Enabled = False
					Me.cbMGT_Admin.Enabled = False

					' Called after m_EmployeeID is set, so the boxes reflect the newly selected
					' employee.
					UpdateCheckBoxes()
				End If
			Else
				m_EmployeeID = 0
				grpAccess.Enabled = False
				For Each ctl In grpAccess.Controls
					Try
						CType(ctl, CheckBox).Checked = False
					Catch ex
					End Try
				Next

				' For a new row, the language, alerts, carrier and phone go back to their
				' defaults. Carrier index 0 is the blank entry inserted at load.
				cboLanguagePreference.SelectedValue = Globals.Translate.LanguageID
				cbAlert_CreditC.Checked = False
				chkHSKP.Checked = False
				chkMAINT.Checked = False
				chkMGMT.Checked = False
				cboCarrier.SelectedIndex = 0
				txtPhone.Text = ""
			End If
		End If

	End Sub

End Class
