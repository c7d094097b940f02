' This form builds a front-desk departures report in a Crystal Reports viewer, with a subreport
' for group departures. On load, both date boxes get the accounting date and the group list is
' filled from udf_VM_GroupsDeparting. Any later change to either date, by calendar or by typing,
' rebuilds that list. The refresh button clears the viewer's source and calls RefreshReports. That
' method turns the checkbox and the two combos into a filter string, fetches the main and group
' tables, sets parameters for both reports and binds the viewer. The shared calendar Cal1 records
' which date box it is editing through its Top position, 39 or 78.
Option Compare Text
Option Explicit On 
Option Strict On

Imports System.Data.SqlTypes
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports VM_Date = BelroVan.Business.Globals.VM_Date
Imports VM_EmpLogIn = BelroVan.Business.Globals.VM_EmpLogIn
Imports VM_Constants = BelroVan.Business.Globals.VM_Constants
Imports VM_Company = BelroVan.Business.Globals.VM_Company
Imports VM_Format = BelroVan.Business.Globals.VM_Format
Imports BelroVan.Business
Imports BelroVan.Business.Translate

Public Class frmFroRepDep
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' RefreshReports and cboIncGroups_SelectedIndexChanged compare cboIncGroups.Text against these
    ''' three texts, so the combo's items must match them. Under Option Compare Text the match
    ''' ignores case. A text that matches none of them adds no group clause and changes no
    ''' visibility.
    ''' </summary>
    Public m_sMsg_7_Include As String = "Include"
    Public m_sMsg_7_Exclude As String = "Exclude"
    Public m_sMsg_11_Groups_Only As String = "Groups Only"
    ''' <summary>
    ''' Inserted as the first entry of the group list; when it is selected, RefreshReports adds no
    ''' group-name condition.
    ''' </summary>
    Public m_sMsg_3_UC_ALL As String = "ALL"
    Public m_sMsg_10_UC_FRONT_DESK As String = "FRONT DESK"
    ''' <summary>
    ''' Becomes the caption of the first tab in the viewer's page view once a report is shown.
    ''' </summary>
    Public m_sMsg_0x66532001_Departures As String = "Departures"

    ''' <summary>
    ''' Main report rows. A non-empty table tells RefreshReports that a previous report is still
    ''' open and must be closed first.
    ''' </summary>
    Private m_dtDeparts As DataTable = New DataTable
    ''' <summary>
    ''' Rows for the FroRepGroupDep.rpt subreport, refetched on every refresh that finds main rows.
    ''' </summary>
    Private m_dtGrpDeparts As DataTable = New DataTable("m_dsGroupDep")
    ''' <summary>
    ''' Backs cboGroups; replaced by a new list whenever both date boxes hold valid dates.
    ''' </summary>
    Private arrGroupName As New ArrayList
    ''' <summary>
    ''' Report currently bound to the viewer; closed by the next refresh that replaces data, and
    ''' closed and disposed when the form closes.
    ''' </summary>
    Private m_rpt As ReportDocument
#Region "Refresh"
    ''' <summary>
    ''' Rebuilds the report only when the viewer has no source; a nonzero iNewSource clears the
    ''' source first so the rebuild always happens. pbRefresh_Click clears the source itself, so
    ''' every click rebuilds.
    ''' </summary>
    Public Sub RefreshReports(Optional iNewSource As Integer = 0)

        Dim sSelection As String = String.Empty
        Dim sConnect As String

        ' Runs validation on the focused control so pending edits are handled before the date
        ' boxes and combos are read.
        Me.Validate()

        'fix for auditing
        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        'make the crystal report engine ready for new report
        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor

            'if we are not to include all check-ins
            If cbIncludeCO.Checked = False Then
                ' sSelection is a filter expression handed to the business layer. When the box is
                ' checked, sConnect stays Nothing, and VB concatenates Nothing as an empty string,
                ' so the first clause gets no leading AND.
                sSelection = sSelection & " Status <> 'OUT' "
                sConnect = " AND "
            End If

            'decide how to deal with groups - user response.
            Select Case cboIncGroups.Text
                Case m_sMsg_7_Include
                    If cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sSelection = sSelection & sConnect & " ( GroupName = '" & Replace(Trim(cboGroups.Text), "'", "''") & "' OR GroupID IS NULL ) "
                        sConnect = " AND "
                    End If
                Case m_sMsg_7_Exclude
                    sSelection = sSelection & sConnect & " (GroupID IS NULL) "
                    sConnect = " AND "
                Case m_sMsg_11_Groups_Only
                    If cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sSelection = sSelection & sConnect & " ( GroupName = '" & Replace(Trim(cboGroups.Text), "'", "''") & "') "
                        sConnect = " AND "
                    Else
                        sSelection = sSelection & sConnect & " ( GroupID IS NOT NULL) "
                        sConnect = " AND "
                    End If
            End Select

            'clear any existing dataset
            If m_dtDeparts.Rows.Count > 0 Then
                m_dtDeparts.Clear()
                m_dtGrpDeparts.Clear()
                m_rpt.Close()
                m_rpt = Nothing
                m_CrystalViewer.ReportSource = Nothing
            End If

            'want to get all the desired reportable items - not just the unprinted ones.
            m_dtDeparts = BelroVan.Business.Reports.GetDeparturesInfobyDate(CDate(txtResDepart1.Text), CDate(txtResDepart2.Text), sSelection)

            'get granted groups for display and report
            If m_dtDeparts.Rows.Count <= 0 Then
                'Why did I do this?
                If Me.Location.X > 0 Then Me.Location = New Point(0, 0)
                Me.GroupBox1.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                lblWarning.BringToFront()
                lblWarning.Visible = True
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()

                ' Eight parameters are built for the main report and six for the subreport. The
                ' subreport ones reuse the same names and differ only by ReportName, which directs
                ' them to FroRepGroupDep.rpt.
                m_rpt = ReportFactory.Get("FroRepDepartures", False, False)
                Dim crParameterFields As New ParameterFields
                Dim crHotbal As New ParameterField
                Dim crStartDate As New ParameterField
                Dim crEndDate As New ParameterField
                Dim crClerk As New ParameterField
                Dim crLocation As New ParameterField
                Dim crIncludeGroups As New ParameterField
                Dim crFormat As New ParameterField
                Dim crCurr As New ParameterField
                Dim crHotName As New ParameterField
                Dim crStartSub As New ParameterField
                Dim crEndSub As New ParameterField
                Dim crClerkSub As New ParameterField
                Dim crLocationSub As New ParameterField
                Dim crFormatSub As New ParameterField

                Dim crHotbalValue As New ParameterDiscreteValue
                Dim crStartDateValue As New ParameterDiscreteValue
                Dim crEndDateValue As New ParameterDiscreteValue
                Dim crClerkValue As New ParameterDiscreteValue
                Dim crLocationValue As New ParameterDiscreteValue
                Dim crIncludeGroupsValue As New ParameterDiscreteValue
                Dim crCurrValue As New ParameterDiscreteValue
                Dim crFormatValue As New ParameterDiscreteValue
                Dim crHotNameSubValue As New ParameterDiscreteValue
                Dim crStartDateSubValue As New ParameterDiscreteValue
                Dim crEndDateSubValue As New ParameterDiscreteValue
                Dim crClerkSubValue As New ParameterDiscreteValue
                Dim crLocationSubValue As New ParameterDiscreteValue
                Dim crFormatSubValue As New ParameterDiscreteValue

                ' The group table uses the chosen range unless groups are excluded; in that case
                ' VM_Date.gdatDefaultDate is passed for both bounds, with the same filter string.
                If cboIncGroups.Text <> m_sMsg_7_Exclude Then
                    m_dtGrpDeparts = BelroVan.Business.Reports.GroupDepartures(CDate(txtResDepart1.Text), CDate(txtResDepart2.Text), sSelection)
                Else
                    m_dtGrpDeparts = BelroVan.Business.Reports.GroupDepartures(VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, sSelection)
                End If

                crHotbal.ParameterFieldName = "HotelName"
                crStartDate.ParameterFieldName = "StartDate"
                crEndDate.ParameterFieldName = "EndDate"
                crClerk.ParameterFieldName = "Clerk"
                crLocation.ParameterFieldName = "ReportLocation"
                crIncludeGroups.ParameterFieldName = "IncludeGroups"
                crFormat.ParameterFieldName = "DateFormat"
                crCurr.ParameterFieldName = "CurrSymb"

                '***Subreport Fields
                crHotName.ParameterFieldName = "HotelName"
                crStartSub.ParameterFieldName = "StartDate"
                crEndSub.ParameterFieldName = "EndDate"
                crClerkSub.ParameterFieldName = "Clerk"
                crLocationSub.ParameterFieldName = "ReportLocation"
                crFormatSub.ParameterFieldName = "DateFormat"

                '***Subreport names
                crHotName.ReportName = "FroRepGroupDep.rpt"
                crStartSub.ReportName = "FroRepGroupDep.rpt"
                crEndSub.ReportName = "FroRepGroupDep.rpt"
                crClerkSub.ReportName = "FroRepGroupDep.rpt"
                crLocationSub.ReportName = "FroRepGroupDep.rpt"
                crFormatSub.ReportName = "FroRepGroupDep.rpt"

                ' The main heading adds a space between hotel name and current time; the subreport
                ' heading at 178 joins them directly.
                crHotbalValue.Value = Utility.GetHotelName() & " " & VM_Date._Now
                crStartDateValue.Value = txtResDepart1.Text
                crEndDateValue.Value = txtResDepart2.Text
                crClerkValue.Value = VM_EmpLogIn.EmpLogIn
                crLocationValue.Value = m_sMsg_10_UC_FRONT_DESK
                crFormatValue.Value = VM_Date.VM_DateInfo.dtShortFormat
                crCurrValue.Value = VM_Format.CurrSymb(True)

                ' IncludeGroups is True only when the group fetch returned a table with at least
                ' one row.
                If Not m_dtGrpDeparts Is Nothing AndAlso m_dtGrpDeparts.Rows.Count > 0 Then
                    'i lost more money on this one.... this should be based on the existence of the subreports..
                    crIncludeGroupsValue.Value = True
                Else
                    crIncludeGroupsValue.Value = False
                End If

                crHotNameSubValue.Value = Utility.GetHotelName() & VM_Date._Now()
                crStartDateSubValue.Value = txtResDepart1.Text
                crEndDateSubValue.Value = txtResDepart2.Text
                crClerkSubValue.Value = VM_EmpLogIn.EmpLogIn
                crLocationSubValue.Value = m_sMsg_10_UC_FRONT_DESK
                crFormatSubValue.Value = VM_Date.VM_DateInfo.dtShortFormat

                crHotbal.CurrentValues.Add(crHotbalValue)
                crStartDate.CurrentValues.Add(crStartDateValue)
                crEndDate.CurrentValues.Add(crEndDateValue)
                crClerk.CurrentValues.Add(crClerkValue)
                crLocation.CurrentValues.Add(crLocationValue)
                crIncludeGroups.CurrentValues.Add(crIncludeGroupsValue)
                crFormat.CurrentValues.Add(crFormatValue)
                crCurr.CurrentValues.Add(crCurrValue)

                crHotName.CurrentValues.Add(crHotNameSubValue)
                crStartSub.CurrentValues.Add(crStartDateSubValue)
                crEndSub.CurrentValues.Add(crEndDateSubValue)
                crClerkSub.CurrentValues.Add(crClerkSubValue)
                crLocationSub.CurrentValues.Add(crLocationSubValue)
                crFormatSub.CurrentValues.Add(crFormatSubValue)

                crParameterFields.Add(crHotbal)
                crParameterFields.Add(crStartDate)
                crParameterFields.Add(crEndDate)
                crParameterFields.Add(crClerk)
                crParameterFields.Add(crLocation)
                crParameterFields.Add(crLocation)
                crParameterFields.Add(crIncludeGroups)
                crParameterFields.Add(crFormat)
                crParameterFields.Add(crCurr)
                crParameterFields.Add(crHotName)
                crParameterFields.Add(crStartSub)
                crParameterFields.Add(crEndSub)
                crParameterFields.Add(crClerkSub)
                crParameterFields.Add(crLocationSub)
                crParameterFields.Add(crFormatSub)

                ' Data is bound straight from the DataTables. The subreport is opened by its
                ' embedded name, which must match the ReportName given to the subreport
                ' parameters.
                m_rpt.SetDataSource(m_dtDeparts)
            
                m_rpt.OpenSubreport("FroRepGroupDep.rpt").SetDataSource(m_dtGrpDeparts)

                ' Parameters go to the viewer through ParameterFieldInfo and are assigned before
                ' ReportSource is set.
                m_CrystalViewer.ParameterFieldInfo = crParameterFields
                m_CrystalViewer.ReportSource = m_rpt
                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.Enabled = True
                m_CrystalViewer.ShowFirstPage()

                If Me.Location.X > 0 Then Me.Location = New Point(0, 0)
                Me.GroupBox1.Visible = True

            ' Walks the viewer's child controls in order, hiding each one until the first
            ' PageView. Inside that PageView, each child is cast to TabControl (the cast throws if
            ' a child is another type), and the first tab of the first one with tabs is renamed.
            ' The outer Exit For stops at the first PageView, so controls after it stay visible.
            For ix As Integer = 0 To m_CrystalViewer.Controls.Count - 1
                If TypeOf m_CrystalViewer.Controls(ix) Is CrystalDecisions.Windows.Forms.PageView Then
                    For iPage As Integer = 0 To m_CrystalViewer.Controls(ix).Controls.Count - 1
                        With CType(m_CrystalViewer.Controls(ix).Controls(iPage), TabControl)
                            If .TabPages.Count > 0 Then
                                .TabPages(0).Text = m_sMsg_0x66532001_Departures
                                Exit For
                            End If
                        End With
                    Next
                    Exit For
                Else
                    m_CrystalViewer.Controls(ix).Visible = False
                End If
            Next
            End If

        End If
        ' Restores the cursor after a report is shown or when no rebuild was needed; the no-rows
        ' branch returns before this line.
        Cursor.Current = Cursors.Arrow
    End Sub
#End Region

#Region "Form Load"
    ''' <summary>
    ''' Translates the form and parks it off screen with the group box hidden. Assigning the date
    ''' boxes raises their TextChanged handlers, which rebuild the group list whenever both boxes
    ''' already parse as dates.
    ''' </summary>
    Private Sub frmFroRepDep_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sSQL As String

        Globals.Translate.TranslateForm(Me)
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        GroupBox1.Visible = False
        Me.Location = New Point(1601, 1201)

        txtResDepart1.Text = Utility.AccountingTimeStamp().ToShortDateString()
        txtResDepart2.Text = Utility.AccountingTimeStamp().ToShortDateString()

        ' The end bound gets 23:59:59 so departures at any time on the last selected day fall
        ' inside the range.
        sSQL = "udf_VM_GroupsDeparting(" & "'" & VM_Date.ToSql(CDate(txtResDepart1.Text)) & "'" & _
                                ",'" & VM_Date.ToSql(CDate(txtResDepart2.Text)) & " 23:59:59'" & _
                                ")"

        arrGroupName = BelroVan.Business.Utility.BuildComboArray(sSQL, "GroupName", "GroupID", , , , "GroupName", True)
        ' ALL goes at index 0 so selecting index 0 below means "no group filter" in
        ' RefreshReports.
        arrGroupName.Insert(0, New ComboArray(m_sMsg_3_UC_ALL))      'M339 VB.Net - change ALL to constant

        ' Raises cboIncGroups_SelectedIndexChanged, which sets whether the group combo is shown.
        cboIncGroups.SelectedIndex = 0
        cboGroups.DataSource = arrGroupName
        cboGroups.DisplayMember = "Description"
        ' Value and display both use Description, so cboGroups.Text is the group name that
        ' RefreshReports puts into the filter.
        cboGroups.ValueMember = "Description"                        'M339 VB.net - vb.net problems (.Description does not work)
        ' Both combos share the business layer's key handler.
        AddHandler cboGroups.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
        AddHandler cboIncGroups.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
        cboGroups.SelectedIndex = 0

        pbDepartStart.Size = New Size(25, 22)
        pbDepartEnd.Size = New Size(25, 22)

        pbDepartStart.Refresh()
        pbDepartEnd.Refresh()

        ' The default report leaves out stays whose status is OUT.
        cbIncludeCO.Checked = False


    End Sub

    ''' <summary>
    ''' Hover swaps the print button image to its highlighted variant; MouseLeave restores the plain
    ''' one.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The group picker is hidden for Exclude because RefreshReports ignores cboGroups in that
    ''' case. The other two modes read it.
    ''' </summary>
    Private Sub cboIncGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIncGroups.SelectedIndexChanged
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
    ''' Cal1 is shared by both date boxes. Top 39 marks the start box and Top 78 the end box, and
    ''' Cal1_DateChanged switches on these exact values, so they must stay in sync. Each click
    ''' toggles the calendar and, when shown, resets it to the accounting date.
    ''' </summary>
    Private Sub pbDepartStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDepartStart.Click

        Try
            Cal1.Top = 39
            Cal1.Left = 56
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same toggle as the start button, placed at Top 78 so a selected date goes to the end box.
    ''' </summary>
    Private Sub pbDepartEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDepartEnd.Click

        Try
            Cal1.Top = 78
            Cal1.Left = 56
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles DateSelected and writes the date into the box matching Cal1.Top. Picking a start
    ''' enables the end box and its button. SetFromToDate keeps the range ordered, the Finally block
    ''' always hides the calendar, and the group list is then rebuilt for the new range.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Dim sSQL As String

        Try

            Select Case Cal1.Top
                Case 39
                    txtResDepart1.Text = e.Start.ToShortDateString
                    txtResDepart2.Enabled = True
                    pbDepartEnd.Enabled = True
                    SetFromToDate(e.Start.ToShortDateString, True)

                Case 78
                    txtResDepart2.Text = e.Start.ToShortDateString
                    SetFromToDate(e.Start.ToShortDateString, False)
            End Select

        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try

        If Information.IsDate(Trim(txtResDepart1.Text)) = True AndAlso Information.IsDate(Trim(txtResDepart2.Text)) = True Then
            sSQL = "udf_VM_GroupsDeparting(" & "'" & VM_Date.ToSql(CDate(txtResDepart1.Text)) & "'" & _
                                    ",'" & VM_Date.ToSql(CDate(txtResDepart2.Text)) & " 23:59:59'" & _
                                    ")"
            arrGroupName.Clear()
            arrGroupName = BelroVan.Business.Utility.BuildComboArray(sSQL, "GroupName", "GroupID", "", "", "", "GroupName", True)
            arrGroupName.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, 0))      'M339 VB.Net - change ALL to constant
            cboGroups.DataSource = arrGroupName
            cboGroups.DisplayMember = "Description"
            cboGroups.ValueMember = "Description"                        'M339 VB.net - vb.net problems (.Description does not work)
        End If
    End Sub

    ''' <summary>
    ''' Keeps start on or before end by moving the other bound onto the selected date. Example: end
    ''' is day 10 and start is picked as day 12, so end becomes day 12. bSetEnd is True, so its case
    ''' runs when bFrom is True. If either box fails to parse, CDate throws and the catch leaves
    ''' both boxes unchanged.
    ''' </summary>
    Private Sub SetFromToDate(ByVal sDateSelected As String, ByVal bFrom As Boolean)
        Const bSetEnd As Boolean = True
        Try
            Select Case bFrom
                Case bSetEnd
                    If CDate(txtResDepart1.Text) > CDate(txtResDepart2.Text) Then
                        txtResDepart2.Text = sDateSelected
                    End If
                Case Else
                    If CDate(txtResDepart2.Text) < CDate(txtResDepart1.Text) Then
                        txtResDepart1.Text = sDateSelected
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Clearing the source first makes RefreshReports build a new report instead of keeping the
    ''' current one.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub


    ''' <summary>
    ''' Runs on every text change, including typing. The list is rebuilt only while both boxes parse
    ''' as dates, and ALL is inserted with id 0 at the top.
    ''' </summary>
    Private Sub txtResDepart1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResDepart1.TextChanged
        Dim sSQL As String


        If Information.IsDate(Trim(txtResDepart1.Text)) = True AndAlso Information.IsDate(Trim(txtResDepart2.Text)) = True Then
            sSQL = "udf_VM_GroupsDeparting(" & "'" & VM_Date.ToSql(CDate(txtResDepart1.Text)) & "'" & _
                                    ",'" & VM_Date.ToSql(CDate(txtResDepart2.Text)) & " 23:59:59'" & _
                                    ")"
            arrGroupName.Clear()
            arrGroupName = BelroVan.Business.Utility.BuildComboArray(sSQL, "GroupName", "GroupID", "", "", "", "GroupName", True)
            arrGroupName.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, 0))      'M339 VB.Net - change ALL to constant
            cboGroups.DataSource = arrGroupName
            cboGroups.DisplayMember = "Description"
            cboGroups.ValueMember = "Description"                        'M339 VB.net - vb.net problems (.Description does not work)
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the start-box handler, so editing either bound refreshes the group list.
    ''' </summary>
    Private Sub txtResDepart2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResDepart2.TextChanged
        Dim sSQL As String

        If Information.IsDate(Trim(txtResDepart1.Text)) = True AndAlso Information.IsDate(Trim(txtResDepart2.Text)) = True Then
            sSQL = "udf_VM_GroupsDeparting(" & "'" & VM_Date.ToSql(CDate(txtResDepart1.Text)) & "'" & _
                                    ",'" & VM_Date.ToSql(CDate(txtResDepart2.Text)) & " 23:59:59'" & _
                                    ")"
            arrGroupName.Clear()
            arrGroupName = BelroVan.Business.Utility.BuildComboArray(sSQL, "GroupName", "GroupID", "", "", "", "GroupName", True)
            arrGroupName.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, 0))      'M339 VB.Net - change ALL to constant
            cboGroups.DataSource = arrGroupName
            cboGroups.DisplayMember = "Description"
            cboGroups.ValueMember = "Description"                        'M339 VB.net - vb.net problems (.Description does not work)
        End If

    End Sub

    ''' <summary>
    ''' Resets the cursor whenever the form is activated.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        Cursor.Current = Cursors.Arrow
    End Sub


    ''' <summary>
    ''' Moves the form to X 1601, still off to the side, and shows the group box. Because X is above
    ''' zero, the next RefreshReports that reaches its location check moves the form to the origin.
    ''' </summary>
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        Me.Location = New Point(1601, 0)
        Me.GroupBox1.Visible = True
    End Sub
    ''' <summary>
    ''' Detaches the report from the viewer before closing and disposing it.
    ''' </summary>
    Private Sub frmFroRepDep_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
    End Sub

#End Region

End Class
