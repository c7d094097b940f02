' Lets the user pick an arrival date range and shows the demographic analysis for it in a Crystal
' Reports viewer. ForecastOrHistory is read only in Load, so it must be set before the form is
' shown: it decides both the default date range and the header text. The two date buttons share
' one calendar control, and the calendar's Top position (39 or 78) tells the DateSelected handler
' which text box to update. Refresh and Closing clear the viewer's ReportSource, and
' RefreshReports builds a report only while that source is Nothing. Option Compare Text makes
' string comparisons here case-insensitive.
Option Compare Text

Imports System.Data
Imports BelroVan.Business
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' This form serves two reports sharing this same class: Forecast (two weeks from the accounting date)
''' and History (two weeks before the audit date)
''' </summary>
Public Class frmSAMRepHisDemographic
    'Demographic Detail Report
    Public m_sMsg_Demographic_Analysis_Report_Forecast As String = "Demographic Analysis Report Forecast"
    ''' <summary>
    ''' These captions are public, so a caller can replace them before Load; Load copies the
    ''' forecast or history one into the group box caption and the report tab header.
    ''' </summary>
    Public m_sMsg_Demographic_Analysis_Report_History As String = "Demographic Analysis Report History"
    Public m_sMsg_Demographic_Summary_Analysis_Report As String = "Demographic Summary Analysis Report"
    ''' <summary>
    ''' RefreshReports uses the summary or detail caption as the report's Title parameter, following
    ''' ChkSumDemographic.
    ''' </summary>
    Public m_sMsg_Demographic_Detail_Analysis_Report As String = "Demographic Detail Analysis Report"

    Dim m_dsStats As New DataSet("Reservations")
    Dim m_dtSummary As New DataTable("Summary")
    Dim arrOper As ArrayList
    Private m_rpt As ReportDocument
    Private m_iCalledFromSAM As Boolean
    ''' <summary>
    ''' True (the default) means forecast and False means history; only Load reads it, so changing
    ''' it afterwards alters neither the dates nor the header.
    ''' </summary>
    Private m_bForecastOrHistory As Boolean = True
    Private m_sHeaderReport As String
    ''' <summary>
    ''' Each refresh with view index 0 replaces this table with the query result, and the report is
    ''' then bound to it.
    ''' </summary>
    Private m_dtDemographic As New DataTable("Demographic")
    Public Property SalesAndMarketingReport() As Boolean
        Get
            Return m_iCalledFromSAM
        End Get
        Set(ByVal Value As Boolean)
            m_iCalledFromSAM = Value
        End Set
    End Property
    ''' <summary>
    ''' True gives a 14-day window starting at the accounting date; False gives the 14 days ending
    ''' the day before the audit date.
    ''' </summary>
    Public Property ForecastOrHistory() As Boolean
        Get
            Return m_bForecastOrHistory
        End Get
        Set(ByVal Value As Boolean)
            m_bForecastOrHistory = Value
        End Set
    End Property
    
    Private Sub frmSAMRepHisDemographic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
        If ForecastOrHistory Then
            txtResArrival1.Text = Utility.AccountingTimeStamp.ToShortDateString
            ' Adding 13 days makes an inclusive 14-day span: for start day D, the end is D+13.
            txtResArrival2.Text = CDate(txtResArrival1.Text).AddDays(13).ToShortDateString
            m_sHeaderReport = m_sMsg_Demographic_Analysis_Report_Forecast
        Else
            ' For audit date A the range is A-14 through A-1, again 14 days inclusive, and it
            ' excludes the audit day itself.
            txtResArrival1.Text = Utility.GetAuditDate.AddDays(-14).ToShortDateString
            txtResArrival2.Text = Utility.GetAuditDate.AddDays(-1).ToShortDateString
            m_sHeaderReport = m_sMsg_Demographic_Analysis_Report_History
        End If

        GroupBox1.Text = m_sHeaderReport
        pbArrivalStart.Size = New Size(25, 22)
        pbArrivalEnd.Size = New Size(25, 22)
        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()
        ' Index 0 is the only view that RefreshReports queries for.
        cboReportView.SelectedIndex = 0

        ' The tax option is offered, and checked by default, only when the TaxInclusive system
        ' parameter is on; when the box is hidden its Checked value is left as it was and is still
        ' sent as the tax flag.
        If Business.Management.GetSystemParam.Tables(0).Rows(0).Item("TaxInclusive") = True Then
            ChkIncludeTax.Visible = True
            ChkIncludeTax.Checked = True
        Else
            ChkIncludeTax.Visible = False
        End If
    End Sub
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pis", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pis", "pbPrint_G")
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Placing the calendar at Top 39 marks it as the start-date picker; a second click hides it
    ''' again. An empty start box opens the calendar one month before the accounting date, and any
    ''' exception, such as unparseable text, is swallowed.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                If Trim(txtResArrival1.Text) <> "" Then
                    Cal1.SetDate(CDate(txtResArrival1.Text))
                Else
                    Cal1.SetDate(DateAdd(DateInterval.Month, -1, Utility.AccountingTimeStamp))
                End If
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Top 78 marks the calendar as the end-date picker; an empty end box opens it at the
    ''' accounting date.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 78
            Cal1.Left = 64

            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                If Trim(txtResArrival2.Text) <> "" Then
                    Cal1.SetDate(CDate(txtResArrival2.Text))
                Else
                    Cal1.SetDate(Utility.AccountingTimeStamp)
                End If
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The calendar's Top shows which button opened it. A picked start date is kept only if it is
    ''' not after the current end, and an end date only if it is not before the start; otherwise the
    ''' pick is silently ignored.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 39
                    If e.Start <= CDate(txtResArrival2.Text) Then
                        txtResArrival1.Text = e.Start
                    End If
                Case 78
                    If e.Start >= CDate(txtResArrival1.Text) Then
                        txtResArrival2.Text = e.Start
                    End If
            End Select
        Catch ex As Exception

        Finally
            ' Runs even after a failed CDate, so the calendar always closes after a selection.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' Both boxes must parse as dates, or nothing happens. Clearing ReportSource is what lets
        ' RefreshReports rebuild, because it skips its work while a source is set.
        If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then Exit Sub
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        ' Restores the arrow cursor each time the form is activated, including after a refresh
        ' that exited while showing the wait cursor.
        System.Windows.Forms.Cursor.Current() = Cursors.Arrow
    End Sub
    Private Sub frmSAMRepHisDemographic_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' Detaches the report from the viewer before the form closes.
        m_CrystalViewer.ReportSource = Nothing
    End Sub
    Private Sub RefreshReports()
        Dim sSQL As String = ""
        ' Validate commits any pending edit in the focused control before the text boxes are read.
        Me.Validate()

        Dim sDemographicTitle As String = IIf(ChkSumDemographic.Checked, m_sMsg_Demographic_Summary_Analysis_Report, m_sMsg_Demographic_Detail_Analysis_Report)

        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor
            Dim iIncludeTax As Integer = IIf(ChkIncludeTax.Checked, 1, 0)

            ' Any index other than 0 runs no query and reuses the previous m_dtDemographic.
            Dim ii As Integer = cboReportView.SelectedIndex
            Select Case ii
                Case 0
                    ' The stored procedure gets the start and end dates in SQL format, a literal
                    ' 0, and 1 or 0 for the tax option.
                    sSQL = "Exec usp_VM_Demographic '" + Globals.VM_Date.ToSql(CDate(txtResArrival1.Text)) + "','" + Globals.VM_Date.ToSql(CDate(txtResArrival2.Text)) + "',0," & IIf(ChkIncludeTax.Checked, 1, 0)
                    m_dtDemographic = Globals.SQLServer.ExecSQLReturnDT(sSQL, "NewTable")
            End Select

            ' An empty result shows the warning, hides the viewer and exits before the cursor is
            ' reset to the arrow.
            If m_dtDemographic.Rows.Count > 0 Then
                lblWarning.Visible = False
                lblWarning.SendToBack()
                m_rpt = Nothing

                m_CrystalViewer.ReportSource = Nothing
                m_rpt = ReportFactory.Get("DemographicReport", False, False)
                ' These fields reach the report through the viewer's ParameterFieldInfo, while the
                ' remaining parameters are set directly on the report with SetParameterValue.
                Dim infos As New ParameterFields
                Dim info As New ParameterField
                Dim info1 As New ParameterField
                Dim info2 As New ParameterField
                Dim info3 As New ParameterField
                Dim info6 As New ParameterField
                Dim info7 As New ParameterField
                Dim info8 As New ParameterField
                Dim paramValue As New ParameterDiscreteValue
                Dim paramValue1 As New ParameterDiscreteValue
                Dim paramValue2 As New ParameterDiscreteValue
                Dim paramValue3 As New ParameterDiscreteValue
                Dim paramValue6 As New ParameterDiscreteValue
                Dim paramValue7 As New ParameterDiscreteValue
                Dim paramValue8 As New ParameterDiscreteValue
                info.ParameterFieldName = "HotelName"
                info1.ParameterFieldName = "StartDate"
                info2.ParameterFieldName = "EndDate"
                info3.ParameterFieldName = "Clerk"

                info6.ParameterFieldName = "ReportLocation"
                info7.ParameterFieldName = "Title"
                info8.ParameterFieldName = "SumOption"

                ' Hotel name and the current timestamp are joined into one parameter value.
                paramValue.Value = Utility.GetHotelName() & Globals.VM_Date._Now()
                paramValue1.Value = txtResArrival1.Text
                paramValue2.Value = txtResArrival2.Text
                paramValue3.Value = Globals.VM_EmpLogIn.EmpLogIn
                Dim sRepTitle As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")
                ' Falls back to the English title when the translation comes back empty.
                If Len(sRepTitle) > 0 Then
                    paramValue6.Value = sRepTitle
                Else
                    paramValue6.Value = "SALES AND MARKETING"
                End If

                paramValue7.Value = sDemographicTitle
                ' 1 selects the summary layout and 0 the detail layout, matching the Title chosen
                ' earlier.
                paramValue8.Value = IIf(ChkSumDemographic.Checked, 1, 0)

                info.CurrentValues.Add(paramValue)
                info1.CurrentValues.Add(paramValue1)
                info2.CurrentValues.Add(paramValue2)
                info3.CurrentValues.Add(paramValue3)
                info6.CurrentValues.Add(paramValue6)
                info7.CurrentValues.Add(paramValue7)
                info8.CurrentValues.Add(paramValue8)
                infos.Add(info)
                infos.Add(info1)
                infos.Add(info2)
                infos.Add(info3)

                infos.Add(info6)
                infos.Add(info7)
                infos.Add(info8)


                ' The data source is bound before the direct parameter values are set, and the
                ' report is attached to the viewer last.
                m_rpt.SetDataSource(m_dtDemographic)
                m_rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
                m_rpt.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))
                m_rpt.SetParameterValue("@StartDay", CDate(txtResArrival1.Text))
                m_rpt.SetParameterValue("@EndDay", CDate(txtResArrival2.Text))
                m_rpt.SetParameterValue("@iTaxInclusive", IIf(ChkIncludeTax.Checked, 1, 0))
                m_CrystalViewer.ParameterFieldInfo = infos
                m_CrystalViewer.ReportSource = m_rpt
                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.Enabled = True
                m_CrystalViewer.ShowFirstPage()
                Dim i, j As Int32
                ' Hides each viewer child control that comes before the first PageView. Within
                ' that PageView, the first tab control that has pages gets its first tab renamed
                ' to the header text. Controls after the PageView are left alone.
                For i = 0 To m_CrystalViewer.Controls.Count - 1
                    If TypeOf m_CrystalViewer.Controls.Item(i) Is CrystalDecisions.Windows.Forms.PageView Then
                        For j = 0 To m_CrystalViewer.Controls.Item(i).Controls.Count - 1
                            If DirectCast(m_CrystalViewer.Controls(i).Controls.Item(j), TabControl).TabPages.Count > 0 Then
                                DirectCast(m_CrystalViewer.Controls(i).Controls.Item(j), TabControl).TabPages.Item(0).Text = m_sHeaderReport.ToString
                                Exit For
                            End If
                        Next
                        Exit For
                    Else
                        m_CrystalViewer.Controls.Item(i).Visible = False
                    End If
                Next
            Else
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub
            End If
        End If
        ' Reached after a successful build, or straight away when the viewer already had a source.
        Cursor.Current = Cursors.Arrow

    End Sub
End Class
