' Shows a read-only list of city ledger accounts and lets the user filter it by account range and
' member code. On load, three combos are bound (start account, end account, member code), and then
' the grid is filled from a stored procedure using whatever those combos show. Refresh re-runs the
' same query. Double-clicking a row raises SelectSearchID with the row's hidden ID. Print ignores
' the grid's data: it builds its own WHERE clause from the combo texts and passes the resulting
' table to a CLAcctList report. Because of Option Compare Text, string tests such as the one
' against "All" ignore case.
Option Compare Text
Imports C1.Win.C1TrueDBGrid
Imports BelroVan.Business
Imports System.Data.SqlClient
Public Class frmSAMCitLis

#Region " Public Variables "

	''' <summary>
	''' Captions for grid columns 1 to 8, applied in SetupgrdCityLedger. STATE is declared third
	''' here but goes on column 6.
	''' </summary>
	Public m_sMsg_CL_ACCT As String = "C/L ACCT"
	Public m_sMsg_MEMBER_CODE As String = "MEMBER CODE"
	Public m_sMsg_STATE As String = "STATE"
	Public m_sMsg_COMPANY As String = "COMPANY"
	Public m_sMsg_LASTNAME As String = "LASTNAME"
	Public m_sMsg_FIRSTNAME As String = "FIRSTNAME"
	Public m_sMsg_PHONE As String = "PHONE"
	Public m_sMsg_EMAIL As String = "EMAIL"
	''' <summary>
	''' Caption of the first member code item. pbPrint_Click compares the combo text against this
	''' field to skip the member filter, so both places must keep using it.
	''' </summary>
	Public m_sMsg_0x000047ac_All As String = "All"

#End Region

#Region " Private Variables "
	Private mdtCLMemberCode As New DataTable

	''' <summary>
	''' The start and end combos each get their own list. Two combos bound to one shared list would
	''' share a binding position and move together.
	''' </summary>
	Private marrCityLedgerStart As ArrayList
	Private marrCityLedgerEnd As ArrayList
	Private marrMemberCode As ArrayList
	Private m_ds As DataSet

#End Region


#Region " Event Declaration "

	Public Event CloseMDIChild(ByVal sender As Object, ByVal e As System.EventArgs)
	Public Event SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)

#End Region

#Region " Event Trigger Methods "

	Protected Overridable Sub ChildFormRaiseEvent(ByVal e As System.EventArgs)
		RaiseEvent CloseMDIChild(Me, e)
	End Sub

	Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
		RaiseEvent SelectSearchID(Me, e)
	End Sub

#End Region

	''' <summary>
	''' Order matters here: m_ds must exist and the combos must be bound before SetupgrdCityLedger.
	''' That method clears m_ds and reads the combos' current values.
	''' </summary>
	Private Sub frmManWorSea_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Call Globals.Translate.TranslateForm(Me)
		m_ds = New DataSet
		mdtCLMemberCode = Globals.Tables.CLMemberCode("")
		Call SetupcboBoxes()
		Call SetupgrdCityLedger()

	End Sub

	Private Sub SetupcboBoxes()

		marrCityLedgerStart = Utility.BuildComboArray("CityLedger", "CLACCT", "CLID", "", "", "", "", True)
		' The blank item at index 0 leaves that end of the range open. A bound combo normally
		' starts on index 0, so the first query runs with empty account bounds.
		Call marrCityLedgerStart.Insert(0, New ComboArray(""))
		Me.cboStarting.DataSource = marrCityLedgerStart
		Me.cboStarting.DisplayMember = "Description"
		Me.cboStarting.ValueMember = "ID"
		AddHandler Me.cboStarting.KeyDown, AddressOf Utility.ComboKeyDown

		marrCityLedgerEnd = Utility.BuildComboArray("CityLedger", "CLACCT", "CLID", "", "", "", "", True)
		Call marrCityLedgerEnd.Insert(0, New ComboArray(""))
		Me.cboEnding.DataSource = marrCityLedgerEnd
		Me.cboEnding.DisplayMember = "Description"
		Me.cboEnding.ValueMember = "ID"
		AddHandler Me.cboEnding.KeyDown, AddressOf Utility.ComboKeyDown

		marrMemberCode = Utility.BuildComboArray("CLMemberCode", "Description", "MemberCodeID", "", "", "", "", True)
		' Puts "All" first so the unfiltered member choice is the default. GetAccountListRange
		' turns a member code of -1 into 0 for the procedure.
		Call marrMemberCode.Insert(0, New ComboArray(Me.m_sMsg_0x000047ac_All))
		Me.cboMemberCode.DataSource = marrMemberCode
		Me.cboMemberCode.DisplayMember = "Description"
		Me.cboMemberCode.ValueMember = "ID"
		AddHandler Me.cboMemberCode.KeyDown, AddressOf Utility.ComboKeyDown

	End Sub


	Private Sub SetupgrdCityLedger()
		m_ds.Clear()
		'update with stored procedure
		m_ds = GetAccountListRange(cboStarting.Text, cboEnding.Text, CInt(Me.cboMemberCode.SelectedValue))
		Dim hasErrors As Boolean = m_ds.HasErrors
		Me.grdCityLedger.ClearFields()

		' Unbinding first makes the grid bind to the new table from scratch.
		grdCityLedger.DataSource = Nothing
		With Me.grdCityLedger
			.DataSource = m_ds.Tables(0)
			.DataMember = m_ds.Tables(0).TableName

			.HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
			.HeadingStyle.ForeColor = Utility.GridHeaderTextColor
			.RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
			.BackColor = Utility.GridBkgrColor

			' Column 0 holds the row ID: it is hidden here but read by the double-click handler.
			' The widths and captions below assume the result has at least nine columns in the
			' order the captions give.
			.Splits(0).DisplayColumns(0).Visible = False

			.Splits(0).DisplayColumns(1).Width = 100
			.Splits(0).DisplayColumns(2).Width = 90
			.Splits(0).DisplayColumns(3).Width = 165
			.Splits(0).DisplayColumns(4).Width = 88
			.Splits(0).DisplayColumns(5).Width = 88
			.Splits(0).DisplayColumns(6).Width = 45
			.Splits(0).DisplayColumns(7).Width = 110
			.Splits(0).DisplayColumns(8).Width = 175

			.Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
			.Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
			.Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
			.Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
			.Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
			.Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
			.Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
			.Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

			.Columns(1).Caption = Me.m_sMsg_CL_ACCT
			.Columns(2).Caption = Me.m_sMsg_MEMBER_CODE
			.Columns(3).Caption = Me.m_sMsg_COMPANY
			.Columns(4).Caption = Me.m_sMsg_LASTNAME
			.Columns(5).Caption = Me.m_sMsg_FIRSTNAME
			.Columns(6).Caption = Me.m_sMsg_STATE
			.Columns(7).Caption = Me.m_sMsg_PHONE

			.Columns(8).Caption = Me.m_sMsg_EMAIL

			' Set the height of the grid header so things fit properly
			.Splits(0).ColumnCaptionHeight = 30
		End With

	End Sub

	Private Function GetAccountListRange(ByVal strAcctFrom As String, ByVal strAcctTo As String, ByVal iMemberCode As Integer) As DataSet
		Dim dsData As DataSet
		Dim strSQL As String = ""
		Dim params(2) As SqlParameter
		strSQL = "usp_VM_GetAcctListRange"
		params(0) = New SqlParameter("@AcctStart", strAcctFrom)
		params(1) = New SqlParameter("@AcctEnd", strAcctTo)
		If iMemberCode = -1 Then
			params(2) = New SqlParameter("@MemberID", 0)
		Else
			params(2) = New SqlParameter("@MemberID", iMemberCode)
		End If
		' The table name passed here does not matter to the caller, because SetupgrdCityLedger
		' reads Tables(0) and that table's own TableName.
		dsData = Globals.SQLServer.ExecSPReturnDS(strSQL, params, "SalesSourceTotal")
		Return dsData

	End Function

	Private Sub grdCityLedger_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdCityLedger.BeforeColEdit
		' Every edit attempt is cancelled, so the grid stays read-only.
		e.Cancel = True

	End Sub


	Private Sub grdCityLedger_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCityLedger.DoubleClick
		Dim SelectSearchData As New SelectSearchIDEventArgs
		' This reads the hidden ID column of the current row; an empty cell means there is no row to select.
		If Len(Trim(Me.grdCityLedger.Columns(0).Text)) = 0 Then Exit Sub
		' The ID goes out through SelectSearchID, and only then is the form sent back.
		SelectSearchData.GenID = CInt(Me.grdCityLedger.Columns(0).Text)
		SelectSearchRaiseEvent(SelectSearchData)
		Me.SendToBack()

	End Sub
	Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
		SetupgrdCityLedger()

	End Sub

	Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
		' The "_B" image is shown while the mouse is over the button and the "_G" image when it
		' leaves; the print button below does the same.
		Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")

	End Sub

	Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
		Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")

	End Sub
	Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
		Me.pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
	End Sub

	Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
		Me.pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
	End Sub

	Private Sub cboStarting_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStarting.SelectionChangeCommitted
		Dim strStart As String = Me.cboStarting.Text
		' FindString matches by prefix, so the end combo moves to the first item whose text starts
		' with the chosen start account. This turns a single-account range into one pick; the end
		' combo keeps its value when nothing matches.
		Dim index As Integer = Me.cboEnding.FindString(strStart)
		If index <> -1 Then
			Me.cboEnding.SelectedIndex = index
		End If
	End Sub

	Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click
		' Printing does not reuse m_ds. It runs a fresh query through CityLedger.dtAccLis,
		' filtered by the combo texts.
		Dim PrintAcctList As New CLAcctList
		Dim dtAcctList As New DataTable
		Dim strWhere As String = ""
		Dim strAndor As String = ""
		' Account filter: if both bounds are set it uses BETWEEN; if only one is set it uses
		' equality on that one; if neither is set there is no filter. For example, start "100"
		' with an empty end gives " ( CLAcct = '100' ) ". Single quotes are doubled in every
		' literal.
		If Len(Trim(Me.cboStarting.Text)) > 0 Then
			If Len(Trim(Me.cboEnding.Text)) > 0 Then
				strWhere = " ( CLAcct BETWEEN '" & Replace(Trim(Me.cboStarting.Text), "'", "''") & "' AND '" & Replace(Trim(Me.cboEnding.Text), "'", "''") & "' ) "
				strAndor = " AND "
			Else
				strWhere = " ( CLAcct = '" & Replace(Trim(Me.cboStarting.Text), "'", "''") & "' ) "
				strAndor = " AND "
			End If
		ElseIf Len(Trim(Me.cboEnding.Text)) > 0 Then
			strWhere = " ( CLAcct = '" & Replace(Trim(Me.cboEnding.Text), "'", "''") & "' ) "
			strAndor = " AND "
		End If
		' This filter matches the shown description against the MemberCode column, whereas the
		' grid query uses the selected ID. strAndor is empty when no account filter came before
		' it.
		If (Len(Trim(Me.cboMemberCode.Text)) > 0 And _
		Trim(Me.cboMemberCode.Text) <> Me.m_sMsg_0x000047ac_All) Then
			strWhere = strWhere & strAndor & " ( MemberCode = '" & Replace(Trim(Me.cboMemberCode.Text), "'", "''") & "' ) "

		End If
		' " WHERE " is added only when some filter was built, so with no filters dtAccLis gets an
		' empty string.
		If Len(Trim(strWhere)) > 0 Then
			strWhere = " WHERE " & strWhere
		End If
		dtAcctList = CityLedger.dtAccLis(strWhere)
		' DoEvents lets the wait cursor appear before the print dialog and the report work begin.
		Cursor.Current = Cursors.WaitCursor
		Application.DoEvents()
		Dim strApplication As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")
		' Falls back to a fixed heading when the translated phrase comes back empty.
		If Len(strApplication) > 0 Then
			PrintAcctList.ApplicationArea = strApplication
		Else
			PrintAcctList.ApplicationArea = "SALES & MARKETING"
		End If
		PrintAcctList.AcctTable = dtAcctList
		PrintAcctList.ShowPrintDialog = True
		PrintAcctList.PrintAccounts()
		Cursor.Current = Cursors.Arrow
		Application.DoEvents()
	End Sub

End Class
