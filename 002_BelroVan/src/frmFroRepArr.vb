' Builds and shows a front-desk arrivals report for a date range in a Crystal Reports viewer. The
' user sets the range in two text boxes, either by typing or through a calendar shared by both.
' Each date change reloads the group combo with the groups arriving in that range. RefreshReports
' turns the check boxes and group combos into a filter string, fetches arrival rows, group-arrival
' rows and comment rows, and binds them to the main report and its subreports. It rebuilds only
' while the viewer's ReportSource is Nothing, which the refresh button, a nonzero iNewSource and
' failed attempts leave or make true. Option Compare Text makes every string comparison in the
' file case-insensitive, including the Select Case matches on combo text.
Option Compare Text

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Collections
Imports System.ComponentModel
Imports BelroVan.Business.Globals

Public Class frmFroRepArr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RefreshReports and cboIncGroups_SelectedIndexChanged pick their branch by comparing combo
    ''' text with these values, so they must equal the texts the combos display, apart from case.
    ''' </summary>
    Public m_sMsg_3_UC_ALL As String = "ALL"
    Public m_sMsg_7_Include As String = "Include"
    Public m_sMsg_7_Exclude As String = "Exclude"
    Public m_sMsg_11_Groups_Only As String = "Groups Only"
    Public m_sMsg_10_UC_FRONT_DESK As String = "FRONT DESK"
    Public m_sMsg_13_Arrivals_List As String = "Arrivals List"
    Public m_sMsg_8_Arrivals As String = "Arrivals"

    ''' <summary>
    ''' The main report's data. Its row count also decides whether the previous run's tables are
    ''' cleared.
    ''' </summary>
    Private m_dtArrivals As New DataTable
    Private m_dtGrpArrivals As New DataTable
    ''' <summary>
    ''' Data for the FroRepCrsComments subreport, replaced on each rebuild.
    ''' </summary>
    Private m_dtCrsComments As DataTable
    ''' <summary>
    ''' Data source of cboGroups. After each reload its first entry is the "ALL" item with id 0.
    ''' </summary>
    Private arrGroupName As New ArrayList
    ''' <summary>
    ''' The report currently in the viewer. It is closed before a rebuild and closed and disposed
    ''' when the form closes.
    ''' </summary>
    Private m_rpt As ReportDocument

    ''' <summary>
    ''' Rebuilds the report only when the viewer has no source. A nonzero iNewSource clears the
    ''' source first and so forces a rebuild. Otherwise an already shown report is kept and only the
    ''' cursor is reset.
    ''' </summary>
    Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)

        Dim sCriteria As String = ""
        Dim sOpSyntax As String = ""
        Dim idxC As Integer
        Dim idxRT As Integer


        GroupBox1.Visible = False

        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If


        '### Check to see if The report needs to be Rebuilt. ###
        If m_CrystalViewer.ReportSource Is Nothing Then
            Cursor.Current = Cursors.WaitCursor


            ' sOpSyntax is empty until the first clause is added, so only later clauses get " AND
            ' ". Example: with check-ins excluded, Include and group Smith, the result is " Status
            ' <> 'IN'  AND  (GroupName = 'Smith' OR GroupID IS NULL)  AND ( Status <> 'OUT' )".
            If Not cbIncludeCI.Checked Then
                sCriteria &= " Status <> 'IN' "
                sOpSyntax = " AND "
            End If

            Select Case cboIncGroups.Text
                Case m_sMsg_7_Include
                    ' A blank group or ALL adds no clause. A named group keeps that group's rows
                    ' plus all non-group rows. Embedded single quotes are doubled to fit inside
                    ' the quoted literal.
                    If Trim(cboGroups.Text) <> "" AndAlso Trim(cboGroups.Text).ToUpper <> m_sMsg_3_UC_ALL Then
                        sCriteria &= String.Concat(sOpSyntax, " (GroupName = '", Trim(cboGroups.Text).Replace("'", "''"), "' ", "OR GroupID IS NULL) ")
                        sOpSyntax = " AND "
                    End If
                Case m_sMsg_7_Exclude
                    sCriteria &= String.Concat(sOpSyntax, " ( GroupID IS NULL ) ")
                    sOpSyntax = " AND "
                Case m_sMsg_11_Groups_Only
                    ' For Groups Only, ALL means any row that has a group, while a named group
                    ' restricts the rows to that group.
                    If cboGroups.Text.ToUpper <> m_sMsg_3_UC_ALL Then
                        sCriteria &= String.Concat(sOpSyntax, " ( GroupName = '", Trim(cboGroups.Text).Replace("'", "''"), "' )")
                        sOpSyntax = " AND "
                    Else
                        sCriteria &= String.Concat(sOpSyntax, " ( GroupID IS NOT NULL )")
                        sOpSyntax = " AND "
                    End If
            End Select

            ' Appended in every case, so the criteria string is never empty.
            sCriteria &= String.Concat(sOpSyntax, "( Status <> 'OUT' )")

            ' Checked after the filter is built but before any data is fetched. On bad dates the
            ' GroupBox is shown and ReportSource stays Nothing, so the next call retries the
            ' rebuild.
            If Not (IsDate(txtResArrival1.Text) AndAlso IsDate(txtResArrival2.Text)) Then
                Me.GroupBox1.Visible = True
                Cursor.Current = Cursors.Arrow
                Return
            End If

            'clear the previous data
            If (m_dtArrivals.Rows.Count > 0) Then
                m_dtArrivals.Clear()
                m_dtGrpArrivals.Clear()
                m_CrystalViewer.ReportSource = Nothing
                m_CrystalViewer.ParameterFieldInfo = Nothing

            End If
            If m_rpt IsNot Nothing Then
                m_rpt.Close()
                m_rpt = Nothing
            End If

            ' cbConfOnly selects the query variant. Both take the same range, criteria and
            ' pre-registration flag.
            If (cbConfOnly.Checked = True) Then
                m_dtArrivals = Business.Reports.GetArrivalInfobyDate_CConfNum(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), sCriteria, cbPreRegOnly.Checked)
            Else
                m_dtArrivals = Business.Reports.GetArrivalInfobyDate(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), sCriteria, cbPreRegOnly.Checked)
            End If

            ' For Exclude the group query gets VM_Date.gdatDefaultDate as both bounds instead of
            ' the chosen range.
            If (cboIncGroups.Text <> m_sMsg_7_Exclude) Then
                m_dtGrpArrivals = Business.Reports.GroupArrivals(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), sCriteria)
            Else
                m_dtGrpArrivals = Business.Reports.GroupArrivals(VM_Date.gdatDefaultDate, VM_Date.gdatDefaultDate, sCriteria)
            End If


            'Show a warning if no data rows are returned.
            If (m_dtArrivals.Rows.Count <= 0 AndAlso m_dtGrpArrivals.Rows.Count <= 0) Then
                Dim gPt As Point = Nothing
                gPt = Me.Location
                If gPt.X > 0 Then
                    Me.Location = New Point(0, 0)
                End If
                Me.GroupBox1.Visible = True
                lblWarning.BringToFront()
                lblWarning.Visible = True
                Return
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
            End If

            ' Rates are blanked in the data table itself, and AcceptChanges marks the edited rows
            ' unchanged.
            If (chkExcludeRates.Checked) Then
                For Each dr As DataRow In m_dtArrivals.Rows
                    dr("Rate") = DBNull.Value
                Next
                m_dtArrivals.AcceptChanges()
            End If
            ' With both exclusions checked, comments are requested with -1 instead of a list.
            ' Otherwise each arrival row's ResID goes into the list, and each ResID must convert
            ' to Integer.
            If (cbExcludeCrsComments.Checked AndAlso cbExcludePreRegNotes.Checked) Then
                m_dtCrsComments = frmFroResCrsComments.getCrsCommentsDataTable(-1)
            Else
                Dim resIDs = New List(Of Integer)
                For i As Integer = 0 To m_dtArrivals.Rows.Count - 1
                    resIDs.Add(CInt(m_dtArrivals.Rows(i)("ResID")))
                Next
                m_dtCrsComments = frmFroResCrsComments.getCrsCommentsDataTable(resIDs, cbExcludePreRegNotes.Checked, cbExcludeCrsComments.Checked)
            End If

            m_rpt = Business.ReportFactory.Get("FroRepArrivals", False, False)


            ' Parameter names must match those defined in the report. A ParameterField with
            ' ReportName set targets the FroRepGroupArrivals.rpt subreport rather than the main
            ' report.
            Dim parameterFields As New ParameterFields

            Dim Param1, Param2, Param3, Param4, Param5, Param6, Param7, Param8, Param9, Param10, Param11, Param12, Param13, Param14 As New ParameterField
            Dim discVal1, discVal2, discVal3, discVal4, discVal5, discVal6, discVal7, discVal8, discVal9, discVal10, discVal11, discVal12, discVal13, discVal14, discVal15 As New ParameterDiscreteValue


            Param1.ParameterFieldName = "HotelName"
            Param2.ParameterFieldName = "StartDate"
            Param3.ParameterFieldName = "EndDate"
            Param4.ParameterFieldName = "Clerk"
            Param5.ParameterFieldName = "ReportLocation"
            Param6.ParameterFieldName = "Title"
            Param7.ParameterFieldName = "DateFormat"
            Param8.ParameterFieldName = "CurrSymb"

            ' Group report parameters
            Param9.ParameterFieldName = "HotelName"
            Param10.ParameterFieldName = "StartDate"
            Param11.ParameterFieldName = "EndDate"
            Param12.ParameterFieldName = "Clerk"
            Param13.ParameterFieldName = "ReportLocation"
            Param14.ParameterFieldName = "DateFormat"
            Param9.ReportName = "FroRepGroupArrivals.rpt"
            Param10.ReportName = "FroRepGroupArrivals.rpt"
            Param11.ReportName = "FroRepGroupArrivals.rpt"
            Param12.ReportName = "FroRepGroupArrivals.rpt"
            Param13.ReportName = "FroRepGroupArrivals.rpt"
            Param14.ReportName = "FroRepGroupArrivals.rpt"

            ' The hotel-name parameter carries the hotel name followed by the current time.
            discVal1.Value = Business.Utility.GetHotelName & " " & VM_Date._Now()
            discVal2.Value = txtResArrival1.Text
            discVal3.Value = txtResArrival2.Text
            discVal4.Value = VM_EmpLogIn.EmpLogIn
            discVal5.Value = m_sMsg_10_UC_FRONT_DESK
            discVal6.Value = m_sMsg_13_Arrivals_List
            discVal7.Value = VM_Date.VM_DateInfo.dtShortFormat
            discVal8.Value = VM_Format.CurrSymb(True)
            discVal9.Value = Business.Utility.GetHotelName & VM_Date._Now()
            discVal10.Value = txtResArrival1.Text
            discVal11.Value = txtResArrival2.Text
            discVal12.Value = VM_EmpLogIn.EmpLogIn
            discVal13.Value = m_sMsg_10_UC_FRONT_DESK
            discVal14.Value = VM_Date.VM_DateInfo.dtShortFormat
            discVal15.Value = VM_Format.CurrSymb(True)

            Param1.CurrentValues.Add(discVal1)
            Param2.CurrentValues.Add(discVal2)
            Param3.CurrentValues.Add(discVal3)
            Param4.CurrentValues.Add(discVal4)
            Param5.CurrentValues.Add(discVal5)
            Param6.CurrentValues.Add(discVal6)
            Param7.CurrentValues.Add(discVal7)
            Param8.CurrentValues.Add(discVal8)
            Param9.CurrentValues.Add(discVal9)
            Param10.CurrentValues.Add(discVal10)
            Param11.CurrentValues.Add(discVal11)
            Param12.CurrentValues.Add(discVal12)
            Param13.CurrentValues.Add(discVal13)
            Param14.CurrentValues.Add(discVal14)

            parameterFields.Add(Param1)
            parameterFields.Add(Param2)
            parameterFields.Add(Param3)
            parameterFields.Add(Param4)
            parameterFields.Add(Param5)
            parameterFields.Add(Param6)
            parameterFields.Add(Param7)
            parameterFields.Add(Param8)
            parameterFields.Add(Param14)

            ' The comments subreport is bound both at subreport level and on its first table.
            m_rpt.OpenSubreport("FroRepCrsComments").SetDataSource(m_dtCrsComments)
            m_rpt.OpenSubreport("FroRepCrsComments").Database.Tables(0).SetDataSource(m_dtCrsComments)

            m_rpt.SetDataSource(m_dtArrivals)

            m_rpt.OpenSubreport("FroRepGroupArrivals.rpt").SetDataSource(m_dtGrpArrivals)

            ' Parameters are given to the viewer, not to m_rpt, and are assigned before the report
            ' source.
            m_CrystalViewer.ParameterFieldInfo = parameterFields

            m_CrystalViewer.ReportSource = m_rpt

            ' Translation runs on the report after it is attached to the viewer.
            Business.Globals.Translate.TranslateReport(m_rpt, False)

            m_CrystalViewer.Zoom(1)

            m_CrystalViewer.ShowFirstPage()

            ' make the viewer visible
            m_CrystalViewer.Visible = True

            Dim Pt As Point = Nothing
            Pt = Me.Location
            If Pt.X > 0 Then
                Me.Location = New Point(0, 0)
            End If
            Me.GroupBox1.Visible = True

            ' Walks the viewer's child controls in order and hides each one that comes before the
            ' PageView. Within the PageView, every child checked is cast to TabControl. The first
            ' one with tabs gets its first tab renamed, and then both loops stop, so controls
            ' after the PageView keep their visibility.
            For idxC = 0 To m_CrystalViewer.Controls.Count - 1
                If TypeOf (m_CrystalViewer.Controls.Item(idxC)) Is CrystalDecisions.Windows.Forms.PageView Then
                    For idxRT = 0 To m_CrystalViewer.Controls.Item(idxC).Controls.Count - 1
                        If CType(m_CrystalViewer.Controls.Item(idxC).Controls.Item(idxRT), TabControl).TabPages.Count > 0 Then
                            CType(m_CrystalViewer.Controls.Item(idxC).Controls.Item(idxRT), TabControl).TabPages(0).Text = m_sMsg_8_Arrivals
                            Exit For
                        End If
                    Next
                    Exit For
                End If
                m_CrystalViewer.Controls.Item(idxC).Visible = False
            Next
        End If 'm_CrystalViewer.ReportSource = Nothing

        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Setting the date texts fires their TextChanged handlers, which fill cboGroups through
    ''' RefreshGroupCombo. That is why cboGroups.SelectedIndex = 0 comes after them: index 0 is then
    ''' the ALL item.
    ''' </summary>
    Private Sub frmFroRepArr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Translate.TranslateForm(Me)

        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        txtResArrival1.Text = Business.Utility.AccountingTimeStamp().ToShortDateString
        txtResArrival2.Text = txtResArrival1.Text

        cboIncGroups.SelectedIndex = 0
        AddHandler cboGroups.KeyDown, AddressOf Business.Utility.ComboKeyDown
        AddHandler cboIncGroups.KeyDown, AddressOf Business.Utility.ComboKeyDown
        cboGroups.SelectedIndex = 0

        pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        pbArrivalEnd.Size = New System.Drawing.Size(25, 22)

        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()

        cbIncludeCI.Checked = True

        ' With the license flag set, the confirmation, pre-registration and pre-registration-notes
        ' options are shown. Without it only cbConfOnly is hidden and disabled, and the other two
        ' keep their designer state.
        If LicenseKey.CRZalriTro2 Then
            cbConfOnly.Visible = True
            cbConfOnly.Enabled = True
            cbPreRegOnly.Visible = True
            cbExcludePreRegNotes.Visible = True
        Else
            cbConfOnly.Visible = False
            cbConfOnly.Enabled = False
        End If
    End Sub
    Private Sub pbPrint_MouseEnter(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    ''' <summary>
    ''' The group list is hidden for Exclude because RefreshReports never reads it in that case.
    ''' </summary>
    Private Sub cboIncGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIncGroups.SelectedIndexChanged
        Dim sGroupIncValue As String
        sGroupIncValue = cboIncGroups.Text
        Select Case sGroupIncValue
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
    ''' Cal1 is shared by both date buttons. Its Top value, 39 for start and 78 for end, records
    ''' which text box it serves, and Cal1_DateChanged reads that value back. A second click toggles
    ''' it hidden again. Errors are swallowed.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 39
            Cal1.Left = 96
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                If IsDate(Trim(txtResArrival1.Text)) Then
                    Cal1.SetDate(CDate(Trim(txtResArrival1.Text)))
                Else
                    Cal1.SetDate(Business.Utility.AccountingTimeStamp())
                End If
                Cal1.BringToFront()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the calendar on the end date if it is valid, else on the start date, else on the
    ''' accounting date.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 78
            Cal1.Left = 96
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                If IsDate(Trim(txtResArrival2.Text)) Then
                    Cal1.SetDate(CDate(Trim(txtResArrival2.Text)))
                ElseIf IsDate(Trim(txtResArrival1.Text)) Then
                    Cal1.SetDate(CDate(Trim(txtResArrival1.Text)))
                Else
                    Cal1.SetDate(Business.Utility.AccountingTimeStamp())
                End If
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles DateSelected. The calendar's Top value decides which text box receives the date, and
    ''' picking a start date enables the end controls. The calendar is hidden whether or not the
    ''' update throws.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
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
        RefreshGroupCombo()
    End Sub

    ''' <summary>
    ''' Keeps start no later than end by moving the opposite bound to the picked date. Example: with
    ''' end 5th, picking start 10th gives start 10th and end 10th. Picking end 3rd against start 4th
    ''' gives start 3rd. Conversion errors leave both texts as they are.
    ''' </summary>
    Private Sub SetFromToDate(ByVal sDateSelected As String, ByVal bFrom As Boolean)
        Dim True1 As Boolean = True
        Try
            Select Case bFrom
                Case True1
                    If CDate(txtResArrival1.Text) > CDate(txtResArrival2.Text) Then txtResArrival2.Text = sDateSelected
                Case Else
                    If CDate(txtResArrival2.Text) < CDate(txtResArrival1.Text) Then txtResArrival1.Text = sDateSelected
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Clearing the source before the call makes RefreshReports rebuild even when a report is
    ''' shown.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub

    Private Sub txtResArrival1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResArrival1.TextChanged
        RefreshGroupCombo()
    End Sub

    Private Sub txtResArrival2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResArrival2.TextChanged
        RefreshGroupCombo()
    End Sub

    ''' <summary>
    ''' Runs only when both texts are dates. It reloads the groups arriving in the range, sorted by
    ''' name, and puts ALL with id 0 at the top. Display and value are both Description, so the
    ''' selected value is the group name that RefreshReports filters on.
    ''' </summary>
    Private Sub RefreshGroupCombo()
        If txtResArrival1.Text <> "" AndAlso IsDate(txtResArrival1.Text) AndAlso txtResArrival2.Text <> "" AndAlso IsDate(txtResArrival2.Text) Then
            Dim sSQL As String = "udf_VM_GroupsArriving('" & VM_Date.ToSql(CDate(txtResArrival1.Text)) & "','" & VM_Date.ToSql(CDate(txtResArrival2.Text)) & "')"
            arrGroupName.Clear()
            arrGroupName = Business.Utility.BuildComboArray(sSQL, "GroupName", "GroupID", "", "", "", "GroupName", True)
            arrGroupName.Insert(0, New Business.ComboArray(m_sMsg_3_UC_ALL, 0))
            cboGroups.DataSource = arrGroupName
            cboGroups.DisplayMember = "Description"
            cboGroups.ValueMember = "Description"
        End If
    End Sub

    ''' <summary>
    ''' Resets the cursor whenever the form is activated.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        Cursor.Current = Cursors.Arrow
    End Sub
    Protected Overrides Sub OnEnter(ByVal e As EventArgs)

    End Sub
    ''' <summary>
    ''' Detaches the report from the viewer before closing and disposing it.
    ''' </summary>
    Private Sub frmFroRepArr_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
    End Sub

    ''' <summary>
    ''' Checking applies a preset: cboIncGroups index 1, group ALL, checked-in guests left out, CRS
    ''' comments excluded and pre-registration notes included. Unchecking restores the defaults that
    ''' Load sets. Changing cboIncGroups.SelectedIndex also fires its handler, which shows or hides
    ''' cboGroups.
    ''' </summary>
    Private Sub cbPreRegOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPreRegOnly.CheckedChanged
        If cbPreRegOnly.Checked Then
            cboIncGroups.SelectedIndex = 1
            cboGroups.SelectedIndex = 0
            cbIncludeCI.Checked = False
            cbExcludeCrsComments.Checked = True
            cbExcludePreRegNotes.Checked = False
        Else
            cboIncGroups.SelectedIndex = 0
            cboGroups.SelectedIndex = 0
            cbIncludeCI.Checked = True
            cbExcludeCrsComments.Checked = False
            cbExcludePreRegNotes.Checked = True
        End If
    End Sub

End Class
