' Shows a daily recap report for a chosen date range, with an option to leave tax out. On load the
' form fills in default dates and decides whether the tax option is shown. One calendar control
' serves both date boxes, and its Top position records which box a picked date belongs to. A
' refresh click checks both dates, clears the viewer and calls RefreshReports, which queries the
' data, loads the report and passes ten parameters through the viewer. m_dtRpt and m_rpt carry the
' current data and report between refreshes, and the closing handler releases the report.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business
Imports CrystalDecisions.Windows.Forms
Imports System.Data
Imports System.ComponentModel

Public Class frmAdmRepDailyRecap


    ''' <summary>
    ''' Starts empty, so the first refresh skips the clear-and-close step; each query result
    ''' replaces it.
    ''' </summary>
    Private m_dtRpt As DataTable = New DataTable("Reservations")
    ''' <summary>
    ''' Nothing until the first refresh that finds rows; closed before reloading and disposed when
    ''' the form closes.
    ''' </summary>
    Private m_rpt As ReportDocument

    ''' <summary>
    ''' A nonzero iNewSource forces a rebuild by clearing ReportSource. With the default of zero,
    ''' nothing is rebuilt if the viewer still has a source.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        Validate() ' cause any validation events on the controls in the form to occur
        ' reports that we should reload, because of data entry changes
        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If
        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' A non-empty table means an earlier refresh got past the empty check and loaded
            ' m_rpt, so the old report is closed before its data is replaced.
            If m_dtRpt.Rows.Count > 0 Then
                m_dtRpt.Clear()
                m_rpt.Close()
            End If
            ' The tax flag is inverted: a checked box passes 0 and an unchecked box passes 1.
            ' CDate throws on unparsable text, which pbRefresh_Click guards against with IsDate.
            m_dtRpt = Reports.GetOperDepSum(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), CInt(IIf(ChkIncludeTax.Checked, 0, 1)))
            ' On an empty result the viewer stays hidden and ReportSource stays Nothing, so the
            ' next call queries again.
            If m_dtRpt.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
            End If
            m_rpt = Nothing
            m_CrystalViewer.ReportSource = Nothing
            m_rpt = ReportFactory.Get("ManRepDailyRecap", False, False)
            Dim dt As DataTable
            Dim paramFields As New ParameterFields
            ' hotel name
            Dim paramHotel As New ParameterField
            ' report start date
            Dim paramStart As New ParameterField
            ' report end date
            Dim paramEnd As New ParameterField()
            ' clerk ID
            Dim paramClerkParameterField As New ParameterField()
            ' report location
            Dim paramReportLocationParameterField As New ParameterField()
            ' system style date format
            Dim paramDateFormat As New ParameterField()
            ' system currency symbol
            Dim paramCurrSymb As New ParameterField()
            ' average daily rate today
            Dim paramParameterField As New ParameterField()
            ' occupancy %
            Dim paramParameterField2 As New ParameterField()
            ' revenue total
            Dim paramParameterField3 As New ParameterField()
            Dim discHotel As New ParameterDiscreteValue
            Dim discStart As New ParameterDiscreteValue
            Dim discEnd As New ParameterDiscreteValue()
            Dim paramClerkParameterDiscreteValue As New ParameterDiscreteValue()
            Dim paramReportLocationParameterDiscreteValue As New ParameterDiscreteValue()
            Dim discDateFormat As New ParameterDiscreteValue()
            Dim discCurrSymb As New ParameterDiscreteValue()
            Dim discParameterDiscreteValue2 As New ParameterDiscreteValue()
            Dim discParameterDiscreteValue As New ParameterDiscreteValue()
            Dim discParameterDiscreteValue3 As New ParameterDiscreteValue()

            paramHotel.ParameterFieldName = "HotelName"
            paramStart.ParameterFieldName = "StartDate"
            paramEnd.ParameterFieldName = "EndDate"
            paramClerkParameterField.ParameterFieldName() = "Clerk"
            paramReportLocationParameterField.ParameterFieldName() = "ReportLocation"
            paramDateFormat.ParameterFieldName() = "DateFormat"
            paramCurrSymb.ParameterFieldName() = "CurrSymb"
            paramParameterField.ParameterFieldName() = "Adr"
            paramParameterField2.ParameterFieldName() = "Occ"
            paramParameterField3.ParameterFieldName() = "Rev"

            ' The hotel name and the current date are joined directly, with no separator.
            discHotel.Value = Utility.GetHotelName() & Globals.VM_Date._Now()
            discStart.Value = txtResArrival1.Text
            discEnd.Value = txtResArrival2.Text
            paramClerkParameterDiscreteValue.Value() = Globals.VM_EmpLogIn.EmpLogIn
            Dim sReportName As String = "MANAGEMENT"
            Dim sReportText As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_" & sReportName)
            ' sReportName is a non-empty literal, so the translated phrase is always the one used.
            sReportText = CStr(IIf(sReportName.Length > 0, sReportText, sReportName))
            paramReportLocationParameterDiscreteValue.Value = sReportText
            discDateFormat.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
            discCurrSymb.Value = Globals.VM_Format.CurrSymb(True)

            ' The same inverted tax flag is passed here. Only row 0 is read, using columns 0, 1
            ' and 3, and column 2 is ignored.
            dt = Utility.GetStatisticRecapC(CDate(Trim(txtResArrival1.Text)), CDate(Trim(txtResArrival2.Text)), 1, 7, CInt(IIf(ChkIncludeTax.Checked, 0, 1)))
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                ' The names cross over: column 0 goes into the value later attached to "Occ", and
                ' column 1 into the one attached to "Adr". For example, a row of (72.5, 95, x,
                ' 12000) gives Occ=72.5, Adr=95 and Rev=12000.
                discParameterDiscreteValue.Value = CDec(dt.Rows(0).Item(0))
                discParameterDiscreteValue2.Value = CDec(dt.Rows(0).Item(1))
                discParameterDiscreteValue3.Value = CDec(dt.Rows(0).Item(3))
            Else
                ' With no statistics row, all three get zero so the report still receives every
                ' parameter.
                discParameterDiscreteValue2.Value = 0
                discParameterDiscreteValue.Value = 0
                discParameterDiscreteValue3.Value = 0
            End If
            paramHotel.CurrentValues.Add(discHotel)
            paramStart.CurrentValues.Add(discStart)
            paramEnd.CurrentValues.Add(discEnd)
            paramClerkParameterField.CurrentValues.Add(paramClerkParameterDiscreteValue)
            paramReportLocationParameterField.CurrentValues.Add(paramReportLocationParameterDiscreteValue)
            paramDateFormat.CurrentValues.Add(discDateFormat)
            paramCurrSymb.CurrentValues.Add(discCurrSymb)
            paramParameterField.CurrentValues.Add(discParameterDiscreteValue2)
            paramParameterField2.CurrentValues.Add(discParameterDiscreteValue)
            paramParameterField3.CurrentValues.Add(discParameterDiscreteValue3)
            paramFields.Add(paramHotel)
            paramFields.Add(paramStart)
            paramFields.Add(paramEnd)
            paramFields.Add(paramClerkParameterField)
            paramFields.Add(paramReportLocationParameterField)
            paramFields.Add(paramDateFormat)
            paramFields.Add(paramCurrSymb)
            paramFields.Add(paramParameterField)
            paramFields.Add(paramParameterField2)
            paramFields.Add(paramParameterField3)
            ' Parameters go to the viewer through ParameterFieldInfo rather than to the report
            ' object. The data source is bound before the report is handed to the viewer.
            m_rpt.SetDataSource(m_dtRpt)
            m_CrystalViewer.ParameterFieldInfo = paramFields
            m_CrystalViewer.ReportSource = m_rpt
            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True
            m_CrystalViewer.ShowFirstPage()

            ' Hides each viewer child that comes before the first PageView. Inside that PageView
            ' it casts each child to TabControl and renames the first tab it finds with pages to
            ' the translated "Daily Recap". The outer Exit While stops after the first PageView,
            ' so children after it keep their visibility.
            Dim iFirstControl As Integer = 0
            Dim iSecondControl As Integer = 0
            While iFirstControl < m_CrystalViewer.Controls.Count
                If TypeOf (m_CrystalViewer.Controls(iFirstControl)) Is PageView Then
                    While iSecondControl < m_CrystalViewer.Controls(iFirstControl).Controls.Count
                        If DirectCast(m_CrystalViewer.Controls(iFirstControl).Controls(iSecondControl), TabControl).TabPages.Count > 0 Then
                            sReportName = "Daily Recap"
                            sReportText = Globals.Translate.TranslatePhrase(Nothing, "sRep_" & sReportName)
                            sReportText = CStr(IIf(sReportName.Length > 0, sReportText, sReportName))
                            DirectCast(m_CrystalViewer.Controls(iFirstControl).Controls(iSecondControl), TabControl).TabPages(0).Text = sReportText
                            Exit While
                        End If
                        iSecondControl += 1
                    End While
                    Exit While
                Else
                    m_CrystalViewer.Controls(iFirstControl).Visible = False
                End If
                iFirstControl += 1
            End While
        End If
        ' Runs whether or not a rebuild happened, so the wait cursor set above is always cleared.
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Sets the default range from the start of the current system period to the accounting
    ''' timestamp, in short date format.
    ''' </summary>
    Private Sub frmAdmRepDailyRecap_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
        txtResArrival1.Text = Utility.PeriodStartDate(Utility.GetSysCurrentPeriod()).ToShortDateString
        txtResArrival2.Text = Utility.AccountingTimeStamp().ToShortDateString
        pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        pbArrivalEnd.Size = New System.Drawing.Size(25, 22)
        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()
        ' Reads the TaxInclusive setting from the first row of the first system-parameter table,
        ' so that table must hold a row. When the box is hidden it keeps its existing Checked
        ' value, which still sets the tax flag.
        If Business.Management.GetSystemParam().Tables(0).Rows(0)("TaxInclusive") Then
            ChkIncludeTax.Visible = True
            ChkIncludeTax.Checked = True
        Else
            ChkIncludeTax.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Closes the form, which triggers the closing handler that releases the report.
    ''' </summary>
    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' Top=39 marks the calendar as editing the start date, and Cal1_DateChanged matches on that
    ''' exact value. Each click toggles the calendar, which always opens on the accounting timestamp
    ''' rather than on the text box value. Exceptions are swallowed.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click

        Try
            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same toggle as the start button, but Top=78 marks the end date box as the target.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click

        Try
            Cal1.Top = 78
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Handles DateSelected. A pick is accepted only if it keeps start &lt;= end: with an end of
    ''' the 10th, choosing the 12th as start leaves the start unchanged. The Finally block hides the
    ''' calendar even when CDate fails on bad text.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 39
                    If e.Start <= CDate(txtResArrival2.Text) Then txtResArrival1.Text = e.Start
                Case 78
                    If e.Start >= CDate(txtResArrival1.Text) Then txtResArrival2.Text = e.Start
            End Select

        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Hover swaps the image to its "_C" variant; MouseLeave restores the "_G" variant also set on
    ''' load.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Does nothing unless both boxes parse as dates. Clearing ReportSource makes RefreshReports
    ''' rebuild even with its default argument.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then Exit Sub
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub

    ''' <summary>
    ''' Clears any wait cursor left over when the form regains focus.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        MyBase.OnActivated(e)
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Detaching first means the viewer no longer refers to the report that is then closed and
    ''' disposed. Setting m_rpt to Nothing makes a repeated close skip this step.
    ''' </summary>
    Private Sub frmAdmRepDailyRecap_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.FormClosing
        ' Detaches the report from the viewer and releases it when the form closes.
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then
            m_rpt.Close()
            m_rpt.Dispose()
            m_rpt = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Opens frmSetRevType modally; the report is not refreshed afterwards.
    ''' </summary>
    Private Sub pbSetup_Click(sender As Object, e As EventArgs)
        Dim dlgSet As New frmSetRevType
        dlgSet.ShowDialog()
    End Sub

End Class
