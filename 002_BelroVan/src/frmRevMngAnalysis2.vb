' Builds a high-occupancy revenue management report for a chosen arrival date range and occupancy
' percentage, and shows it in a Crystal Reports viewer. Load fills the inputs with defaults based
' on the audit date. The two calendar buttons share one calendar control, Cal1, and its Top
' position tells the DateSelected handler which date box to fill. The refresh button clears the
' viewer's source and calls RefreshReports, which queries RevMan.GetRptAnalysis2, loads the
' report, binds the rows and sets its parameters. m_rpt and m_dtAnalysis carry over between
' refreshes and are released when the form closes.
Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business

Public Class frmRevMngAnalysis2
    ''' <summary>
    ''' Used as the message box caption, as the ReportTitle parameter and as the text of the
    ''' viewer's first tab page.
    ''' </summary>
    Public m_sMsg_Title As String = "High Occupancy Report"
    Public m_sMsg_Invalid_Entry As String = "Please enter valid dates and a numeric percentage."
    ''' <summary>
    ''' Holds the last query result. A non-empty table tells RefreshReports that an earlier report
    ''' must be closed before querying again.
    ''' </summary>
    Dim m_dtAnalysis As New DataTable
    ''' <summary>
    ''' The report currently bound to the viewer. It is replaced on each rebuild and closed when the
    ''' form closes.
    ''' </summary>
    Dim m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim m_rptNA As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim m_AuditDate As Date

    Private Sub frmRevMngAnalysis2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'translates the form based on language selection. uses as Interpreter class. translations stored in language file. however, if new phrase, adds to language table.
        Globals.Translate.TranslateForm(CType(Me, Form))

        ' The accounting date is used instead of the machine clock, so defaults follow the audit
        ' day.
        m_AuditDate = Utility.AccountingTimeStamp.Date

        txtResArrival1.Text = CStr(Format$(m_AuditDate, VM_Date.VM_DateInfo.dtShortFormat))
        ' Defaults to a two-week window, e.g. an audit date of 10 March gives an end date of 24
        ' March.
        txtResArrival2.Text = CStr(Format$(m_AuditDate.AddDays(14), VM_Date.VM_DateInfo.dtShortFormat))
        txtOccPer.Text = "50.00"
    End Sub

    ''' <summary>
    ''' Rebuilds only when the viewer has no report source; a non-zero iNewSource forces that state
    ''' first. pbRefresh_Click clears the source itself and passes 0.
    ''' </summary>
    Private Sub RefreshReports(ByVal Optional iNewSource As Integer = 0)


        'If iNewSource is not 0 -Need to clear out the Report Source and set it to nothing
        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        ' If a report is still bound, nothing is rebuilt and only the cursor is reset at the end.
        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False
            'start wait Cursor
            Cursor.Current = Cursors.WaitCursor

            ' Rows are present only after an earlier run passed the empty check, and that run
            ' assigned m_rpt.
            If m_dtAnalysis.Rows.Count > 0 Then
                'refresh the report source so that the report values are not left over from the previous selection.
                m_dtAnalysis.Clear()
                m_rpt.Close()
            End If

            Dim dtResArrival1 As Date
            Dim dtResArrival2 As Date
            Dim decOccPer As Decimal
            Try
                dtResArrival1 = CDate(txtResArrival1.Text)
                dtResArrival2 = CDate(txtResArrival2.Text)
                ' The "0" prefix lets an empty box parse as 0, e.g. "" becomes "0" and "75.5"
                ' becomes "075.5". "-5" becomes "0-5", which fails and shows the warning.
                decOccPer = CDec("0" & txtOccPer.Text)
            Catch ex As Exception
                ' The cursor is reset here because Exit Sub skips the reset at the end of the
                ' method.
                Cursor.Current = Cursors.Default
                MessageBox.Show(m_sMsg_Invalid_Entry, m_sMsg_Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try

            m_dtAnalysis = RevMan.GetRptAnalysis2(dtResArrival1, dtResArrival2, decOccPer)


            ' With no rows, the warning label takes the viewer's place and the method returns
            ' before any report is loaded.
            If m_dtAnalysis.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub
            End If
            lblWarning.Visible = False
            lblWarning.SendToBack()

            ' Both references are cleared before the fresh report is fetched, so the viewer never
            ' points at the report closed above.
            m_rpt = Nothing : m_CrystalViewer.ReportSource = Nothing

            m_rpt = ReportFactory.Get("RevMngOccRateTierAnalysis", False, False)

            'create parameters
            Dim paramFields As New CrystalDecisions.Shared.ParameterFields

            'create individual parameter fields
            Dim paramHotel As New CrystalDecisions.Shared.ParameterField
            Dim paramStartDate As New CrystalDecisions.Shared.ParameterField
            Dim paramEndDate As New CrystalDecisions.Shared.ParameterField
            Dim paramClerk As New CrystalDecisions.Shared.ParameterField
            Dim paramTitle As New CrystalDecisions.Shared.ParameterField
            Dim paramDateFormat As New CrystalDecisions.Shared.ParameterField
            Dim paramCurrSymb As New CrystalDecisions.Shared.ParameterField
            Dim paramRptTitle As New CrystalDecisions.Shared.ParameterField
            Dim paramOccPer As New CrystalDecisions.Shared.ParameterField


            ' created discrete values for the parameters
            Dim pdvHotel As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pdvStartDate As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pdvEndDate As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pdvClerk As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pdvTitle As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pdvDateFormat As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pdvCurrSymb As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pdvRptTitle As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim pdvOccPer As New CrystalDecisions.Shared.ParameterDiscreteValue

            paramHotel.ParameterFieldName = "HotelName"
            paramStartDate.ParameterFieldName = "StartDate"
            paramEndDate.ParameterFieldName = "EndDate"
            paramClerk.ParameterFieldName = "Clerk"
            paramTitle.ParameterFieldName = "ReportLocation"
            paramDateFormat.ParameterFieldName = "DateFormat"
            paramCurrSymb.ParameterFieldName = "CurrSymb"
            paramRptTitle.ParameterFieldName = "ReportTitle"
            paramOccPer.ParameterFieldName = "OccPercentageAbove"

            'set the discrete values


            pdvHotel.Value = Utility.GetHotelName() & VM_Date._Now()
            ' The dates go to the report as typed text, not as the parsed Date values used for the
            ' query.
            pdvStartDate.Value = txtResArrival1.Text
            pdvEndDate.Value = txtResArrival2.Text
            pdvClerk.Value = VM_EmpLogIn.EmpLogIn


            ' If the phrase has no translation and an empty string comes back, the English heading
            ' is used.
            Dim sAnalysisTitle As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_REVENUE_MANAGEMENT")
            If Len(sAnalysisTitle) > 0 Then
                pdvTitle.Value = sAnalysisTitle ' use translated label text if possible
            Else
                pdvTitle.Value = "REVENUE MANAGEMENT" ' otherwise use English text.
            End If

            pdvDateFormat.Value = VM_Date.VM_DateInfo.dtShortFormat
            pdvCurrSymb.Value = VM_Format.CurrSymb(True)
            pdvRptTitle.Value = m_sMsg_Title
            ' The report shows the percentage as typed, e.g. "50.00", while the query received the
            ' parsed decimal.
            pdvOccPer.Value = txtOccPer.Text

            paramHotel.CurrentValues.Add(pdvHotel)
            paramStartDate.CurrentValues.Add(pdvStartDate)
            paramEndDate.CurrentValues.Add(pdvEndDate)
            paramClerk.CurrentValues.Add(pdvClerk)
            paramTitle.CurrentValues.Add(pdvTitle)
            paramDateFormat.CurrentValues.Add(pdvDateFormat)
            paramCurrSymb.CurrentValues.Add(pdvCurrSymb)
            paramRptTitle.CurrentValues.Add(pdvRptTitle)
            paramOccPer.CurrentValues.Add(pdvOccPer)

            'add the parameters to the container
            paramFields.Add(paramHotel)
            paramFields.Add(paramStartDate)
            paramFields.Add(paramEndDate)
            paramFields.Add(paramClerk)
            paramFields.Add(paramTitle)
            paramFields.Add(paramDateFormat)
            paramFields.Add(paramCurrSymb)
            paramFields.Add(paramRptTitle)
            paramFields.Add(paramOccPer)

            ' The data table is bound before the report is handed to the viewer, so the first page
            ' renders with the current rows.
            m_rpt.SetDataSource(m_dtAnalysis)

            'Assing the report source to the viewer
            m_CrystalViewer.ParameterFieldInfo = paramFields
            m_CrystalViewer.ReportSource = m_rpt

            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True
            m_CrystalViewer.ShowFirstPage()

            ' Hides every viewer child control that comes before the first PageView. Inside that
            ' PageView, it retitles the first tab page of the first child whose cast to TabControl
            ' has a page. A counter advances only when its control does not match.
            Dim iControlCounter As Integer = 0
            Dim iNestedCounter As Integer = 0

            While iControlCounter < m_CrystalViewer.Controls.Count
                If TypeOf m_CrystalViewer.Controls(iControlCounter) Is CrystalDecisions.Windows.Forms.PageView Then
                    While iNestedCounter < m_CrystalViewer.Controls(iControlCounter).Controls.Count
                        If (CType(m_CrystalViewer.Controls(iControlCounter).Controls(iNestedCounter), TabControl).TabPages.Count >= 1) Then
                            CType(m_CrystalViewer.Controls(iControlCounter).Controls(iNestedCounter), TabControl).TabPages(0).Text = m_sMsg_Title
                            Exit While
                        End If
                        iNestedCounter += 1
                    End While
                    Exit While
                Else
                    m_CrystalViewer.Controls(iControlCounter).Visible = False
                    iControlCounter += 1
                End If
            End While

        End If

        'end wait cursor
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Toggles the shared calendar at Top 39. Cal1_DateChanged reads that position to know the
    ''' start date is being picked.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click

        'open and set calendar control date to audit date
        Try

            ' This value must stay equal to the first Case in Cal1_DateChanged.
            Cal1.Top = 39
            Cal1.Left = 64

            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                'set calendar date to audit to protect against date confusion during night shift.
                Cal1.SetDate(Utility.AccountingTimeStamp.Date)
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Toggles the shared calendar at Top 78, which Cal1_DateChanged treats as picking the end
    ''' date.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        'open and set calendar control date to audit date
        Try

            ' This value must stay equal to the second Case in Cal1_DateChanged.
            Cal1.Top = 78
            Cal1.Left = 64

            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                'set calendar date to audit to protect against date confusion during night shift.
                Cal1.SetDate(Utility.AccountingTimeStamp.Date)
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Handles DateSelected despite the name, and routes the date by the calendar's Top position.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 39
                    txtResArrival1.Text = Format$(CDate(e.Start).Date, VM_Date.VM_DateInfo.dtShortFormat)
                    ' Keeps the range ordered: if the end is 15 May and 20 May is picked as the
                    ' start, the end moves to 3 June.
                    If CDate(e.Start) > CDate(txtResArrival2.Text) Then
                        txtResArrival2.Text = Format$(CDate(e.Start).Date.AddDays(14), VM_Date.VM_DateInfo.dtShortFormat)
                    End If
                Case 78
                    ' An end date earlier than the start is ignored and the box keeps its old
                    ' value.
                    If CDate(e.Start) >= CDate(txtResArrival1.Text) Then
                        txtResArrival2.Text = Format$(CDate(e.Start).Date, VM_Date.VM_DateInfo.dtShortFormat)
                    End If
            End Select
        Catch ex As Exception
        Finally
            ' The calendar closes whether the date was applied, ignored or failed to parse.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' Clearing the source is what makes RefreshReports rebuild, since it only rebuilds when
        ' the viewer has no source.
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports(0)
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Swaps to the hover image while the pointer is over the button; MouseLeave restores the
        ' normal one.
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub frmRevMngAnalysis2_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' Detaches the report from the viewer and releases it as the form closes.
        m_CrystalViewer.ReportSource = Nothing
        ' Runs after the viewer is detached so it never holds a closed document. m_rpt is Nothing
        ' if no report was ever built.
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
    End Sub

End Class
