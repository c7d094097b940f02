' Builds and shows a Crystal Reports list of package arrivals. The user picks an arrival date
' range, a group filter mode, a group and a package. Load fills the combos from database lookups,
' and the date text boxes and calendar popup rebuild the group list whenever both dates parse.
' RefreshReports turns the selections into a SQL filter, fetches rows through
' Reports.GetArrivalInfobyDate, and binds the report, its subreports and its parameters to
' m_CrystalViewer. The form waits off-screen after Load and moves to the origin once a report or
' the empty-result warning is shown. The closing handlers release m_rpt.
Option Compare Text
Option Strict Off
Option Explicit On

Imports BelroVan.Business
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmFroRepPac
    ''' <summary>
    ''' These strings are both display text and match keys. Under Option Compare Text, the Select
    ''' Case branches in RefreshReports and cboIncGroups_SelectedIndexChanged fire only if a combo's
    ''' text equals one of them, ignoring case. Being public, they can be reassigned from outside
    ''' the form.
    ''' </summary>
    Public m_sMsg_7_Include As String = "Include"
	Public m_sMsg_3_UC_ALL As String = "ALL"
	Public m_sMsg_7_Exclude As String = "Exclude"
	Public m_sMsg_11_Groups_Only As String = "Groups Only"
	Public m_sMsg_10_UC_FRONT_DESK As String = "FRONT DESK"
	Public m_sMsg_21_Package_Arrivals_List As String = "Package Arrivals List"
	Public m_sMsg_0x675d7126_Packages As String = "Packages"
    ''' <summary>
    ''' Holds the rows of the last fetch and is replaced on each one. RefreshReports reads
    ''' Rows.Count &gt; 0 as the sign that a previous report is loaded and must be closed first.
    ''' </summary>
    Private m_dtArrivals As New DataTable("Departures")
	Private m_dtGrpArrivals As New DataTable
	''' <summary>
	''' Starts as an empty list so that Clear in the date handlers works before any lookup has run.
	''' Every rebuild puts the ALL entry, with value 0, at index 0.
	''' </summary>
	Private arrGroupName As New ArrayList
	Private arrPackageName As ArrayList
	''' <summary>
	''' The report currently shown. RefreshReports assigns it, and the closing handlers close and
	''' dispose it.
	''' </summary>
	Private m_rpt As ReportDocument

    ''' <summary>
    ''' A nonzero iNewSource forces a rebuild; otherwise work is done only when the viewer has no
    ''' report source. sAdd stays empty until the first clause is appended, so the filter never
    ''' starts with AND. Example: with Include CI unchecked, mode Include, group Smith's and package
    ''' ALL, the filter is " Status &lt;&gt; 'IN'  AND  (GroupName = 'Smith''s' OR GroupID IS NULL)
    ''' AND  Package IS NOT NULL  AND  Status &lt;&gt; 'OUT' ".
    ''' </summary>
    Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
		Dim sAdd As String = ""
        Dim sSQL As String = String.Empty


		If iNewSource <> 0 Then m_CrystalViewer.ReportSource = Nothing

		If m_CrystalViewer.ReportSource Is Nothing Then
			m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor

            ' Leaving Include CI unchecked drops rows whose status is IN.
            If cbIncludeCI.Checked = False Then sSQL &= " Status <> 'IN' " : sAdd = " AND "

            ' Include with a named group keeps that group plus reservations with no group, and
            ' Include with ALL adds no clause. Exclude keeps only reservations with no group.
            ' Groups Only keeps one group, or any grouped reservation when ALL is chosen. Any
            ' other text adds nothing.
            Select Case cboIncGroups.Text
                Case m_sMsg_7_Include
                    If cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        ' Single quotes are doubled so the group name stays inside the SQL string
                        ' literal.
                        sSQL &= sAdd & " (GroupName = '" & Replace(cboGroups.Text, "'", "''") & "' OR GroupID IS NULL) " : sAdd = " AND "
                    End If
                Case m_sMsg_7_Exclude
                    sSQL &= sAdd & " GroupID IS NULL " : sAdd = " AND "
                Case m_sMsg_11_Groups_Only
                    If cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sSQL &= sAdd & " GroupName = '" & Replace(Trim(cboGroups.Text), "'", "''") & "' " : sAdd = " AND "
                    Else
                        sSQL &= sAdd & " GroupID IS NOT NULL " : sAdd = " AND "
                    End If
            End Select

            ' These package and OUT clauses are always appended, so the filter is never empty and
            ' always ends with the OUT exclusion.
            sSQL &= sAdd & " Package IS NOT NULL " : sAdd = " AND "
            If cboPackage.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                sSQL &= sAdd & " Package = '" & Replace(Trim(cboPackage.Text), "'", "''") & "' " : sAdd = " AND "
            End If
            sSQL &= sAdd & " Status <> 'OUT' "

            ' A previous fetch returned rows, so its tables are cleared and its report is closed
            ' and detached from the viewer before a new one is built.
            If m_dtArrivals.Rows.Count > 0 Then
                'Stops error during multiple refreshes for Groups Only mode
                m_dtArrivals.Clear()
                m_dtGrpArrivals.Clear()

                m_rpt.Close()
                m_rpt = Nothing
                m_CrystalViewer.ReportSource = Nothing
                m_CrystalViewer.ParameterFieldInfo = Nothing
            End If

            m_dtArrivals = Reports.GetArrivalInfobyDate(txtResArrival1.Text, txtResArrival2.Text, sSQL, False)

            ' No rows: the viewer is hidden and disabled, and the warning label is shown.
            ' Returning here leaves ReportSource as Nothing, so the next call rebuilds again.
            If m_dtArrivals.Rows.Count <= 0 Then
                m_CrystalViewer.Visible = True

                ' Load parks the form at a large offset; it is brought to the origin once there is
                ' something to show.
                If Me.Location.X > 0 Then
                    Me.Location = New System.Drawing.Point(0, 0)
                End If

                GroupBox1.Visible = True
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False

                Exit Sub

            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
            End If

			m_rpt = ReportFactory.Get("FroRepArrivals", False, False)


			' Fields x1–x8 have no ReportName, so they target the main report. The "a" fields name
			' the group subreport file, so Crystal applies them there. Of the "a" fields, only x7a
			' is added to the collection handed to the viewer.
			Dim x As New ParameterFields
			Dim x1 As New ParameterField
			Dim x2 As New ParameterField
			Dim x3 As New ParameterField
			Dim x4 As New ParameterField
			Dim x5 As New ParameterField
			Dim x6 As New ParameterField
			Dim x7 As New ParameterField
			Dim x8 As New ParameterField

			Dim x1a As New ParameterField
			Dim x2a As New ParameterField
			Dim x3a As New ParameterField
			Dim x4a As New ParameterField
			Dim x5a As New ParameterField
			Dim x7a As New ParameterField
			Dim x8a As New ParameterField

			Dim v1 As New ParameterDiscreteValue
			Dim v2 As New ParameterDiscreteValue
			Dim v3 As New ParameterDiscreteValue
			Dim v4 As New ParameterDiscreteValue
			Dim v5 As New ParameterDiscreteValue
			Dim v6 As New ParameterDiscreteValue
			Dim v7 As New ParameterDiscreteValue
			Dim v8 As New ParameterDiscreteValue

			Dim v1a As New ParameterDiscreteValue
			Dim v2a As New ParameterDiscreteValue
			Dim v3a As New ParameterDiscreteValue
			Dim v4a As New ParameterDiscreteValue
			Dim v5a As New ParameterDiscreteValue
			Dim v7a As New ParameterDiscreteValue


			x1.ParameterFieldName = "HotelName"
			x2.ParameterFieldName = "StartDate"
			x3.ParameterFieldName = "EndDate"
			x4.ParameterFieldName = "Clerk"
			x5.ParameterFieldName = "ReportLocation"
			x6.ParameterFieldName = "Title"
			x7.ParameterFieldName = "DateFormat"
			x8.ParameterFieldName = "CurrSymb"

			x1a.ParameterFieldName = "HotelName"
			x2a.ParameterFieldName = "StartDate"
			x3a.ParameterFieldName = "EndDate"
			x4a.ParameterFieldName = "Clerk"
			x5a.ParameterFieldName = "ReportLocation"
			x7a.ParameterFieldName = "DateFormat"
			x8a.ParameterFieldName = "CurrSymb"

			x1a.ReportName = "FroRepGroupArrivals.rpt"
			x2a.ReportName = "FroRepGroupArrivals.rpt"
			x3a.ReportName = "FroRepGroupArrivals.rpt"
			x4a.ReportName = "FroRepGroupArrivals.rpt"
			x5a.ReportName = "FroRepGroupArrivals.rpt"
			x7a.ReportName = "FroRepGroupArrivals.rpt"
			x8a.ReportName = "FroRepGroupArrivals.rpt"

			v1.Value = Utility.GetHotelName & " " & Globals.VM_Date._Now
			v2.Value = txtResArrival1.Text
			v3.Value = txtResArrival2.Text
			v4.Value = Globals.VM_EmpLogIn.EmpLogIn
			v5.Value = m_sMsg_10_UC_FRONT_DESK  '"FRONT DESK"
			v6.Value = m_sMsg_21_Package_Arrivals_List   '"Package Arrivals List"
			v7.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
			v8.Value = Globals.VM_Format.CurrSymb(True)

			v1a.Value = Utility.GetHotelName & Globals.VM_Date._Now

			v2a.Value = txtResArrival1.Text
			v3a.Value = txtResArrival2.Text
			v4a.Value = Globals.VM_EmpLogIn.EmpLogIn
			v5a.Value = m_sMsg_10_UC_FRONT_DESK '"FRONT DESK"
			v7a.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat


			x1.CurrentValues.Add(v1)
			x2.CurrentValues.Add(v2)
			x3.CurrentValues.Add(v3)
			x4.CurrentValues.Add(v4)
			x5.CurrentValues.Add(v5)
			x6.CurrentValues.Add(v6)
			x7.CurrentValues.Add(v7)
			x8.CurrentValues.Add(v8)

			x1a.CurrentValues.Add(v1a)
			x2a.CurrentValues.Add(v2a)
			x3a.CurrentValues.Add(v3a)
			x4a.CurrentValues.Add(v4a)
			x5a.CurrentValues.Add(v5a)
			x7a.CurrentValues.Add(v7a)

			x.Add(x1)
			x.Add(x2)
			x.Add(x3)
			x.Add(x4)
			x.Add(x5)
			x.Add(x6)
			x.Add(x7)
			x.Add(x8)
			x.Add(x7a)

			'------ START GROUPS REPORT STUFF ---------

			m_rpt.SetDataSource(m_dtArrivals)
			' The parameters go on the viewer rather than on the document, so their values apply
			' when the viewer renders m_rpt.
			m_CrystalViewer.ParameterFieldInfo = x

			' Groups is not a child report but a Sub Report Quad 1.
			' We do not need to filter GroupChars anymore.  Correct RPT file is called.

            m_dtGrpArrivals = Reports.GroupArrivals(Globals.VM_Date.gdatDefaultDate, Globals.VM_Date.gdatDefaultDate, "")
			m_dtGrpArrivals.Rows.Clear()

			m_rpt.OpenSubreport("FroRepGroupArrivals.rpt").SetDataSource(m_dtGrpArrivals)
            ' This subreport reads straight from the database, so its first connection is pointed
            ' at the configured server and catalog with the application login.
            m_rpt.OpenSubreport("FroRepCrsComments").DataSourceConnections.Item(0).SetConnection(Globals.SQLServer.DBDataSource, Globals.SQLServer.DBCatalog, "BelroVan", Globals.SQLServer.GetVMPassword)

			' The source is assigned only after the data sources and connection are set.
			m_CrystalViewer.ReportSource = m_rpt
			m_CrystalViewer.Zoom(1)

			m_CrystalViewer.ShowFirstPage()
			m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True

			If Me.Location.X > 0 Then
				Me.Location = New System.Drawing.Point(0, 0)
			End If

			GroupBox1.Visible = True

            ' Walks the viewer's child controls in order and hides each non-PageView control found
            ' before the first PageView. Inside the PageView, it renames the first tab of the
            ' first child that has pages, then stops. Each PageView child is cast to TabControl,
            ' and a child of another type throws here. Controls after the PageView are left
            ' untouched.
            For i As Integer = 0 To m_CrystalViewer.Controls.Count - 1

                If TypeOf (m_CrystalViewer.Controls(i)) Is CrystalDecisions.Windows.Forms.PageView Then
                    For j As Integer = 0 To m_CrystalViewer.Controls(i).Controls.Count - 1
                        If CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages.Count > 0 Then
                            CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages(0).Text = m_sMsg_0x675d7126_Packages ' "Packages"
                            Exit For
                        End If
                    Next
                    Exit For
                Else
                    m_CrystalViewer.Controls(i).Visible = False
                    Continue For
                End If
            Next
        End If

        ' Reached after a rebuild and when the viewer already had a source, but not after the
        ' empty-result exit.
        Cursor.Current = Cursors.Arrow
        cboPackage.BringToFront()

    End Sub

	''' <summary>
	''' Sets up the form: translated text, off-screen position, today's accounting date in both
	''' boxes, and the group and package lists.
	''' </summary>
	Private Sub frmFroRepPac_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim GrpChar As String

		Globals.Translate.TranslateForm(Me)
		pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G") 'Don't make this B on the 1st round.

		' Keeps the form out of view until RefreshReports moves it to the origin.
		Me.Location = New System.Drawing.Point(1601, 1201)

		Me.GroupBox1.Visible = False


		' Setting these texts also raises the TextChanged handlers, which may rebuild the group
		' list on their own.
		txtResArrival1.Text = Utility.AccountingTimeStamp.ToShortDateString
		txtResArrival2.Text = Utility.AccountingTimeStamp.ToShortDateString


		' The group list here comes from a table-valued function over the date range. It is then
		' replaced below by the view-based list, which is what cboGroups holds once Load ends.
		If IsDate(Trim(txtResArrival1.Text)) = True AndAlso IsDate(Trim(txtResArrival2.Text)) = True Then
            GrpChar = "udf_VM_GroupsArriving('" & Globals.VM_Date.ToSql(txtResArrival1.Text) & "','" & Globals.VM_Date.ToSql(txtResArrival2.Text) & "')"
			arrGroupName = Utility.BuildComboArray(GrpChar, "GroupName", "GroupID", "", "", "", "GroupName", True)
			arrGroupName.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, 0))

			cboGroups.DataSource = arrGroupName
			cboGroups.DisplayMember = "Description"
			' ValueMember equals DisplayMember, so the selected value is the shown name, and
			' RefreshReports reads .Text in any case.
			cboGroups.ValueMember = "Description"
		End If

        GrpChar = "ArrivalDate >= '" & Globals.VM_Date.ToSql(txtResArrival1.Text) & "' AND ArrivalDate <= '" & Globals.VM_Date.ToSql(txtResArrival2.Text) & "' "
		arrGroupName = Utility.BuildComboArray("vw_VM_GroupAllocNames", "GroupName", "", "", "", GrpChar, "GroupName", True)
		arrGroupName.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, 0))

		' Package codes come from the Package table, with ALL prepended, so index 0 means no
		' package filter.
		arrPackageName = Utility.BuildComboArray("Package", "PackageCode", "", "", "", "", "PackageCode", True)
		arrPackageName.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, 0))


		cboGroups.DataSource = arrGroupName
		cboGroups.DisplayMember = "Description"
		cboGroups.ValueMember = "Description"

		cboPackage.DataSource = arrPackageName
		cboPackage.DisplayMember = "Description"
		cboPackage.ValueMember = "Description"

		AddHandler cboGroups.KeyDown, AddressOf Utility.ComboKeyDown
		AddHandler cboIncGroups.KeyDown, AddressOf Utility.ComboKeyDown
		AddHandler cboPackage.KeyDown, AddressOf Utility.ComboKeyDown

		' Selecting index 0 raises cboIncGroups_SelectedIndexChanged, which sets whether cboGroups
		' is shown.
		cboIncGroups.SelectedIndex = 0
		cboGroups.SelectedIndex = 0
		cboPackage.SelectedIndex = 0

		pbArrivalStart.Size = New System.Drawing.Size(25, 22)
		pbArrivalEnd.Size = New System.Drawing.Size(25, 22)

		pbArrivalStart.Refresh()
		pbArrivalEnd.Refresh()

        cbIncludeCI.Checked = True

 
	End Sub

    ''' <summary>
    ''' Releases the report engine's hold on the document. Exceptions raised while closing are
    ''' swallowed so that closing the form is never blocked.
    ''' </summary>
    Private Sub frmFroRepPac_FormClosing() Handles MyBase.FormClosing
        Try
            If Not m_rpt Is Nothing Then
                m_rpt.Close()
                m_rpt.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
		pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
	End Sub

	Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
		pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
	End Sub

	''' <summary>
	''' There is no Handles clause, so this runs only if it is attached with AddHandler.
	''' </summary>
	Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.Close()
	End Sub

	''' <summary>
	''' Exclude ignores the chosen group (it always filters GroupID IS NULL), so the group combo is
	''' hidden and disabled for that mode.
	''' </summary>
	Private Sub cboIncGroups_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIncGroups.SelectedIndexChanged
		Select Case cboIncGroups.Text
			Case m_sMsg_7_Include
				cboGroups.Visible = True
				cboGroups.Enabled = True
			Case m_sMsg_7_Exclude
				cboGroups.Visible = False
				cboGroups.Enabled = False
			Case m_sMsg_11_Groups_Only
				cboGroups.Visible = True
				cboGroups.Enabled = True
		End Select
	End Sub

	''' <summary>
	''' Cal1's Top value of 39 or 78 records which date box the popup serves, and Cal1_DateChanged
	''' reads it back. Each click toggles the popup. When it opens, it is reset to the accounting
	''' date rather than to the box's current date.
	''' </summary>
	Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click

		Try
			Cal1.Top = 39
			Cal1.Left = 88

			Cal1.Visible = Not Cal1.Visible
			Cal1.Enabled = Not Cal1.Enabled

			If Cal1.Visible = True Then
				Cal1.SetDate(Utility.AccountingTimeStamp)
				Cal1.BringToFront()
			End If

		Catch ex As Exception
		End Try


	End Sub

	Private Sub pbArrivalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click

		Try
			Cal1.Top = 78
			Cal1.Left = 88

			Cal1.Visible = Not Cal1.Visible
			Cal1.Enabled = Not Cal1.Enabled

			If Cal1.Visible = True Then
				Cal1.SetDate(Utility.AccountingTimeStamp)
				Cal1.BringToFront()
			End If

		Catch ex As Exception
		End Try


	End Sub

	''' <summary>
	''' Handles DateSelected. A start date enables the end-date controls, and SetFromToDate keeps
	''' the range ordered. The Finally block hides the popup even when parsing fails. The group list
	''' is then rebuilt, although the TextChanged handlers may already have done so.
	''' </summary>
	Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

		Dim GrpChar As String

		Try
			Select Case Cal1.Top
				Case 39
					txtResArrival1.Text = e.Start.ToShortDateString
					txtResArrival2.Enabled = True
					pbArrivalEnd.Enabled = True
					SetFromToDate(e.Start.ToShortDateString, True)
				Case 78
					txtResArrival2.Text = e.Start.ToShortDateString
					SetFromToDate(e.Start.ToShortDateString, False)
			End Select
		Catch ex As Exception
		Finally
			Cal1.Visible = False
			Cal1.Enabled = False
		End Try

        If IsDate(Trim(txtResArrival1.Text)) = True AndAlso IsDate(Trim(txtResArrival2.Text)) = True Then
            GrpChar = "udf_VM_GroupsArriving('" & Globals.VM_Date.ToSql(txtResArrival1.Text) & "','" & Globals.VM_Date.ToSql(txtResArrival2.Text) & "')"
            arrGroupName.Clear()
            arrGroupName = Utility.BuildComboArray(GrpChar, "GroupName", "GroupID", "", "", "", "GroupName", True)
            arrGroupName.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, 0))

            cboGroups.DataSource = arrGroupName
            cboGroups.DisplayMember = "Description"
            cboGroups.ValueMember = "Description"
        End If

    End Sub

	''' <summary>
	''' Keeps the start date no later than the end date by moving the opposite end to the picked
	''' date. Example: if the end is day 3 and day 8 is picked as the start, the end also becomes
	''' day 8. Case bTo is True, so the first branch runs when bFrom is True. A date that does not
	''' parse is ignored.
	''' </summary>
	Private Sub SetFromToDate(ByVal sDateSelected As String, ByVal bFrom As Boolean)

		Dim bTo As Boolean = True

        Try
            Select Case bFrom = True
                Case bTo
                    If CDate(txtResArrival1.Text) > CDate(txtResArrival2.Text) Then txtResArrival2.Text = sDateSelected
                Case Else
                    If CDate(txtResArrival2.Text) < CDate(txtResArrival1.Text) Then txtResArrival1.Text = sDateSelected
            End Select
        Catch ex As Exception
        End Try

	End Sub

	Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
		pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
	End Sub

	Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
	End Sub

	''' <summary>
	''' Clearing the source first makes RefreshReports rebuild even though iNewSource defaults to 0.
	''' </summary>
	Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
		m_CrystalViewer.ReportSource = Nothing
		Call RefreshReports()
	End Sub

	''' <summary>
	''' Runs on every keystroke. The lookup is queried only while both boxes hold parseable dates,
	''' so partial typing leaves the old list in place.
	''' </summary>
	Private Sub txtResArrival1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResArrival1.TextChanged

		Dim GrpChar As String

		If IsDate(Trim(txtResArrival1.Text)) = True AndAlso IsDate(Trim(txtResArrival2.Text)) = True Then
            GrpChar = "udf_VM_GroupsArriving('" & Globals.VM_Date.ToSql(txtResArrival1.Text) & "','" & Globals.VM_Date.ToSql(txtResArrival2.Text) & "')"
			arrGroupName.Clear()
			arrGroupName = Utility.BuildComboArray(GrpChar, "GroupName", "GroupID", "", "", "", "GroupName", True)
			arrGroupName.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, 0))
			cboGroups.DataSource = arrGroupName
			cboGroups.DisplayMember = "Description"
			cboGroups.ValueMember = "Description"
		End If

	End Sub

	''' <summary>
	''' Mirrors txtResArrival1_TextChanged, so editing either end of the range refreshes the group
	''' choices.
	''' </summary>
	Private Sub txtResArrival2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResArrival2.TextChanged

		Dim GrpChar As String

		If IsDate(Trim(txtResArrival1.Text)) = True AndAlso IsDate(Trim(txtResArrival2.Text)) = True Then
            GrpChar = "udf_VM_GroupsArriving('" & Globals.VM_Date.ToSql(txtResArrival1.Text) & "','" & Globals.VM_Date.ToSql(txtResArrival2.Text) & "')"
			arrGroupName.Clear()
			arrGroupName = Utility.BuildComboArray(GrpChar, "GroupName", "GroupID", "", "", "", "GroupName", True)
			arrGroupName.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, 0))
			cboGroups.DataSource = arrGroupName
			cboGroups.DisplayMember = "Description"
			cboGroups.ValueMember = "Description"
		End If

	End Sub

    ''' <summary>
    ''' Resets the wait cursor that RefreshReports may leave set, for example after an empty result.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Moves the form to the top edge but keeps x at 1601. Only RefreshReports brings it fully to
    ''' the origin.
    ''' </summary>
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
		Me.Location = New System.Drawing.Point(1601, 0)
		Me.GroupBox1.Visible = True
	End Sub

	''' <summary>
	''' A second FormClosing handler that detaches the report from the viewer.
	''' </summary>
	Private Sub frmFroRepPac_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
		m_CrystalViewer.ReportSource = Nothing
    End Sub

End Class
