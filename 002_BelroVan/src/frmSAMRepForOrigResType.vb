' Builds a reservation-origination report or graph for a date range and shows it in a Crystal
' Reports viewer. On load the two date boxes get either a fourteen-day window forward from the
' accounting date or the fourteen days before the audit date, and the header text is set to match.
' Each refresh runs RefreshReports. For the tabular view it first calls SelectInterfaces, which
' fills iCR0–iCR3 and DT_CRT with up to four central reservation type IDs; it then fetches the
' data, builds the parameter fields and binds either the report or the graph document. One
' calendar control serves both date boxes, and its Top position tells the DateSelected handler
' which box to update.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports BelroVan.Business

Public Class frmSAMRepForOrigResType
    ''' <summary>
    ''' Load assigns one of the two later strings to m_sHeaderReport, and GetCRTypeDescr returns
    ''' m_sMsg_Local for type ID 0; because they are public, a caller can set them before Load runs.
    ''' </summary>
    Public m_sMsg_Local As String = "Local"
    Public m_sMsg_Reservation_Origination_Forecast As String = "Reservation Origination Forecast"
    Public m_sMsg_Reservation_Origination_History As String = "Reservation Origination History"

    Private m_dsStats As New DataSet("Reservations")
    Private m_dtSummary As New DataTable("Summary")
    Private arrOper As ArrayList
    Private m_rpt As ReportDocument
    ''' <summary>
    ''' Declared As Object, so member access such as Section9 or SetDataSource is bound by name at
    ''' run time rather than checked at compile time.
    ''' </summary>
    Private m_rptgraph As Object
    ''' <summary>
    ''' Decides whether the ReportLocation parameter reads the sales-and-marketing phrase or the
    ''' management phrase.
    ''' </summary>
    Private m_iCalledFromSAM As Boolean
    ''' <summary>
    ''' True means forecast. It is read only in Load, so it must be set before the form is shown.
    ''' </summary>
    Private m_bForecastOrHistory As Boolean = True

    Private m_sHeaderReport As String
    ''' <summary>
    ''' Slots for the chosen central reservation type IDs. -1 means the slot is empty, and 0 stands
    ''' for reservations with no central type (Local).
    ''' </summary>
    Private iCR0 As Integer = -1
    Private iCR1 As Integer = -1
    Private iCR2 As Integer = -1
    Private iCR3 As Integer = -1
    ''' <summary>
    ''' Distinct reservation types in the current date range, filled by SelectInterfaces.
    ''' RefreshReports reads it only on the tabular path, after that path has filled it.
    ''' </summary>
    Private DT_CRT As DataTable


    Public Property SalesAndMarketingReport() As Boolean
        Get
            Return m_iCalledFromSAM
        End Get
        Set(ByVal Value As Boolean)
            m_iCalledFromSAM = Value
        End Set
    End Property

    Public Property ForecastOrHistory() As Boolean
        Get
            Return m_bForecastOrHistory
        End Get
        Set(ByVal Value As Boolean)
            m_bForecastOrHistory = Value
        End Set
    End Property


    ''' <summary>
    ''' A nonzero iNewSource forces a rebuild. Otherwise the report is rebuilt only when the viewer
    ''' has no source, so an existing report is left as it is; pbRefresh_Click clears the source
    ''' first, so a click always rebuilds.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)

        ' Commits pending edits in the focused control, such as a date box still being typed in,
        ' before the date texts are read below.
        Me.Validate()

        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Dim iIncTax As Integer
            ' IIf returns Object; the 1 or 0 is converted to Integer and passed as the
            ' tax-inclusive flag.
            iIncTax = IIf(ChkIncludeTax.Checked = True, 1, 0)

            ' Index 0 is the tabular report. Every other index uses the graph query, which takes
            ' no reservation-type IDs.
            Select Case (cboReportView.SelectedIndex)

                Case 0
                    SelectInterfaces()
                    m_dsStats = Reports.ReservationOrigination(txtResArrival1.Text, txtResArrival2.Text, iIncTax, iCR0, iCR1, iCR2, iCR3)
                Case Else
                    m_dsStats = Reports.ReservationOriginationGraph(txtResArrival1.Text, txtResArrival2.Text, iIncTax)
            End Select

            ' When the first table is empty, the warning label replaces the viewer and nothing is
            ' bound.
            If (m_dsStats.Tables(0).Rows.Count <= 0) Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
                m_rpt = Nothing
                m_rptgraph = Nothing

                m_CrystalViewer.ReportSource = Nothing
                ' Both documents are loaded on every refresh, whichever view is selected; only one
                ' is assigned to the viewer at the end.
                m_rpt = ReportFactory.Get("SAMRepForOrigResType", False, False)
                m_rptgraph = ReportFactory.Get("SAMRepResOrigGraph02", False, False)

                Dim ps As New ParameterFields
                Dim pf1 As New ParameterField
                Dim pf2 As New ParameterField
                Dim pf3 As New ParameterField
                Dim pf4 As New ParameterField
                Dim pf5 As New ParameterField
                Dim pf6 As New ParameterField
                Dim pf7 As New ParameterField
                Dim pf8 As New ParameterField
                Dim pf9xCR0 As New ParameterField
                Dim pf9xCR1 As New ParameterField
                Dim pf9xCR2 As New ParameterField
                Dim pf10 As New ParameterField
                Dim Dv1 As New ParameterDiscreteValue
                Dim Dv2 As New ParameterDiscreteValue
                Dim Dv3 As New ParameterDiscreteValue
                Dim Dv4 As New ParameterDiscreteValue
                Dim Dv5 As New ParameterDiscreteValue
                Dim Dv6 As New ParameterDiscreteValue
                Dim Dv7 As New ParameterDiscreteValue
                Dim Dv9xCR0 As New ParameterDiscreteValue
                Dim Dv9xCR1 As New ParameterDiscreteValue
                Dim Dv9xCR2 As New ParameterDiscreteValue
                Dim Dv9xCR3 As New ParameterDiscreteValue
                Dim Dv10 As New ParameterDiscreteValue
                ' Parameters are matched by name, so these strings must equal the parameter names
                ' defined in the report files.
                pf1.ParameterFieldName = "HotelName"
                pf2.ParameterFieldName = "StartDate"
                pf3.ParameterFieldName = "EndDate"
                pf4.ParameterFieldName = "Clerk"
                pf5.ParameterFieldName = "ReportLocation"
                pf6.ParameterFieldName = "DateFormat"
                pf7.ParameterFieldName = "CurrSymb"
                ' The header slots are offset against the value names: HeaderIF0 receives Dv9xCR0
                ' (slot iCR0), HeaderIF1 receives Dv9xCR1 (iCR1), and so on up to HeaderIF3, which
                ' receives Dv9xCR3 (iCR3).
                pf8.ParameterFieldName = "HeaderIF0"
                pf9xCR0.ParameterFieldName = "HeaderIF1"
                pf9xCR1.ParameterFieldName = "HeaderIF2"
                pf9xCR2.ParameterFieldName = "HeaderIF3"
                pf10.ParameterFieldName = "HeaderReport"
                ' Hotel name and current date are joined into one parameter value.
                Dv1.Value = Utility.GetHotelName() + Globals.VM_Date._Now()
                Dv2.Value = txtResArrival1.Text
                Dv3.Value = txtResArrival2.Text
                Dv4.Value = Globals.VM_EmpLogIn.EmpLogIn
                Dv6.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
                Dv7.Value = Globals.VM_Format.CurrSymb(True)
                ' Empty defaults, so the header parameters still have a value when the view is a
                ' graph or DT_CRT has no rows.
                Dv9xCR0.Value = ""
                Dv9xCR1.Value = ""
                Dv9xCR2.Value = ""
                Dv9xCR3.Value = ""
                Dv10.Value = m_sHeaderReport

                Select Case (cboReportView.SelectedIndex)
                    Case 0 ' Report
                        ' A slot still at -1 is looked up like any other nonzero ID;
                        ' GetCRTypeDescr returns an empty string when no row matches.
                        If DT_CRT.Rows.Count > 0 Then
                            Dv9xCR0.Value = GetCRTypeDescr(iCR0)
                            Dv9xCR1.Value = GetCRTypeDescr(iCR1)
                            Dv9xCR2.Value = GetCRTypeDescr(iCR2)
                            Dv9xCR3.Value = GetCRTypeDescr(iCR3)
                        End If

                End Select


                ' The translated phrase is used when it is not empty; otherwise the English text
                ' is the fallback.
                If m_iCalledFromSAM = True Then
                    Dim sPhrase = Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")
                    If Len(sPhrase) > 0 Then
                        Dv5.Value = sPhrase
                    Else
                        Dv5.Value = "SALES AND MARKETING"
                    End If
                Else
                    Dim sPhrase = Globals.Translate.TranslatePhrase(Nothing, "sRep_MANAGEMENT")
                    If Len(sPhrase) > 0 Then
                        Dv5.Value = sPhrase
                    Else
                        Dv5.Value = "MANAGEMENT"
                    End If
                End If

                pf1.CurrentValues.Add(Dv1)
                pf2.CurrentValues.Add(Dv2)
                pf3.CurrentValues.Add(Dv3)
                pf4.CurrentValues.Add(Dv4)
                pf5.CurrentValues.Add(Dv5)
                pf6.CurrentValues.Add(Dv6)
                pf7.CurrentValues.Add(Dv7)
                pf8.CurrentValues.Add(Dv9xCR0)
                pf9xCR0.CurrentValues.Add(Dv9xCR1)
                pf9xCR1.CurrentValues.Add(Dv9xCR2)
                pf9xCR2.CurrentValues.Add(Dv9xCR3)
                pf10.CurrentValues.Add(Dv10)
                ' The first seven parameters go to every view. The four type headers go only to
                ' the tabular report, and HeaderReport goes to all views.
                ps.Add(pf1)
                ps.Add(pf2)
                ps.Add(pf3)
                ps.Add(pf4)
                ps.Add(pf5)
                ps.Add(pf6)
                ps.Add(pf7)

                Select Case (cboReportView.SelectedIndex)
                    Case 0 ' Report
                        m_rpt.SetDataSource(m_dsStats.Tables(0))

                        ps.Add(pf8)
                        ps.Add(pf9xCR0)
                        ps.Add(pf9xCR1)
                        ps.Add(pf9xCR2)
                        ps.Add(pf10)

                    Case 1 ' Bar Graph 
                        ' The named DataTable argument is resolved at run time because m_rptgraph
                        ' is untyped.
                        m_rptgraph.SetDataSource(DataTable:=m_dsStats.Tables(0))
                        ps.Add(pf10)
                        ' Each of the three sections holds a bar chart and a pie chart. Bar view
                        ' shows Graph1–3 and suppresses Graph4–6, and pie view does the reverse,
                        ' so each section shows exactly one chart.
                        m_rptgraph.Section9.ReportObjects("Graph1").ObjectFormat.EnableSuppress = False
                        m_rptgraph.Section9.ReportObjects("Graph4").ObjectFormat.EnableSuppress = True
                        m_rptgraph.Section8.ReportObjects("Graph2").ObjectFormat.EnableSuppress = False
                        m_rptgraph.Section8.ReportObjects("Graph5").ObjectFormat.EnableSuppress = True
                        m_rptgraph.Section4.ReportObjects("Graph3").ObjectFormat.EnableSuppress = False
                        m_rptgraph.Section4.ReportObjects("Graph6").ObjectFormat.EnableSuppress = True
                    Case 2 ' Pie Graph
                        m_rptgraph.SetDataSource(DataTable:=m_dsStats.Tables(0))
                        ps.Add(pf10)
                        m_rptgraph.Section9.ReportObjects("Graph1").ObjectFormat.EnableSuppress = True
                        m_rptgraph.Section9.ReportObjects("Graph4").ObjectFormat.EnableSuppress = False
                        m_rptgraph.Section8.ReportObjects("Graph2").ObjectFormat.EnableSuppress = True
                        m_rptgraph.Section8.ReportObjects("Graph5").ObjectFormat.EnableSuppress = False
                        m_rptgraph.Section4.ReportObjects("Graph3").ObjectFormat.EnableSuppress = True
                        m_rptgraph.Section4.ReportObjects("Graph6").ObjectFormat.EnableSuppress = False
                End Select

                ' Parameters are attached to the viewer before the report source is assigned
                ' below.
                m_CrystalViewer.ParameterFieldInfo = ps

                Select Case cboReportView.SelectedIndex
                    Case 0
                        m_CrystalViewer.ReportSource = m_rpt
                    Case Else
                        m_CrystalViewer.ReportSource = m_rptgraph
                End Select

                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.Enabled = True

                m_CrystalViewer.ShowFirstPage()

                ' Walks the viewer's child controls in order. Each control before the PageView is
                ' hidden. Inside the PageView, the first tab page of the first TabControl child
                ' that has any tabs is renamed to the report header, and then the walk stops, so
                ' controls after the PageView keep their visibility.
                Dim i As Integer = 0
                Dim j As Integer = 0
                While (i < m_CrystalViewer.Controls.Count)
                    If TypeOf m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then
                        While (j < m_CrystalViewer.Controls(i).Controls.Count)
                            If CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages.Count > 0 Then
                                CType(m_CrystalViewer.Controls(i).Controls(j), TabControl).TabPages(0).Text = m_sHeaderReport.ToString
                                Exit While
                            End If
                            j += 1
                        End While
                        Exit While
                    Else
                        m_CrystalViewer.Controls(i).Visible = False
                    End If
                    i = i + 1
                End While
            End If
        End If

        ' Restores the cursor after a successful build. The empty-data branch exits before
        ' reaching this line.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

    End Sub

    Private Sub frmSAMRepForOrigResType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Translates the form's texts before the header and dates are set below.
        Globals.Translate.TranslateForm(Me)
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        If ForecastOrHistory Then
            txtResArrival1.Text = Utility.AccountingTimeStamp.ToShortDateString
            ' Thirteen days are added to the start, which gives a fourteen-day inclusive window: a
            ' start of 1 Mar gives an end of 14 Mar.
            txtResArrival2.Text = CDate(txtResArrival1.Text).AddDays(13).ToShortDateString
            m_sHeaderReport = m_sMsg_Reservation_Origination_Forecast
        Else
            ' History covers the fourteen days before the audit date: an audit date of 15 Mar
            ' gives 1 Mar to 14 Mar.
            txtResArrival1.Text = Utility.GetAuditDate.AddDays(-14).ToShortDateString
            txtResArrival2.Text = Utility.GetAuditDate.AddDays(-1).ToShortDateString
            m_sHeaderReport = m_sMsg_Reservation_Origination_History
        End If

        Me.GroupBox1.Text = m_sHeaderReport
        pbArrivalStart.Size = New Size(25, 22)
        pbArrivalEnd.Size = New Size(25, 22)
        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()
        cboReportView.SelectedIndex = 0

        ' Reads TaxInclusive from the first system-parameter row. When it is false the checkbox is
        ' hidden, but RefreshReports still reads its Checked state.
        If Business.Management.GetSystemParam().Tables(0).Rows(0)("TaxInclusive") = True Then
            ChkIncludeTax.Visible = True
            ChkIncludeTax.Checked = True
        Else
            ChkIncludeTax.Visible = False
        End If

    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Top 39 marks the calendar as serving the start box; Cal1_DateChanged branches on this value.
    ''' A second click on the picture box hides the calendar again. An empty start box opens the
    ''' calendar one month before the accounting date.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try

            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If (Cal1.Visible) Then
                If Trim(txtResArrival1.Text) <> "" Then
                    ' If the text cannot be parsed as a date, CDate throws, the exception is
                    ' caught with no action, and the calendar stays visible without a preset date.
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
    ''' Top 78 marks the end box. An empty end box opens the calendar on the accounting date itself.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try

            Cal1.Top = 78
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If (Cal1.Visible) Then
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
    ''' Handles DateSelected, whatever the method name says. Picking a start date also resets the
    ''' end date to start plus 13 days. Whatever happens, the Finally block hides and disables the
    ''' calendar.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try

            Select Case (Cal1.Top)
                Case 39
                    txtResArrival1.Text = e.Start.ToShortDateString
                    txtResArrival2.Text = e.Start.AddDays(13).ToShortDateString
                Case 78
                    ' An end date earlier than the start is ignored. If the start text cannot be
                    ' parsed, CDate throws, the exception is caught, and the end date is left
                    ' unchanged.
                    If e.Start >= (CDate(txtResArrival1.Text)) Then
                        txtResArrival2.Text = e.Start
                    End If
            End Select

        Catch ex As Exception
        Finally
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
        ' Clearing the source makes RefreshReports rebuild rather than keep the current report.
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub

    ''' <summary>
    ''' Resets the cursor each time the form becomes active.
    ''' </summary>
    Protected Overloads Overrides Sub OnActivated(ByVal e As System.EventArgs)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Detaches the report from the viewer as the form closes.
    ''' </summary>
    Private Sub frmSAMRepForOrigResType_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        m_CrystalViewer.ReportSource = Nothing
    End Sub

    ''' <summary>
    ''' Resets all four slots to -1 first, so slots that this run does not fill never keep IDs from
    ''' a previous date range.
    ''' </summary>
    Private Sub SelectInterfaces()
        Dim sSql As String = ""

        iCR0 = -1
        iCR1 = -1
        iCR2 = -1
        iCR3 = -1

        ' Nulls from the left join are mapped so that reservations with no central type group
        ' under ID 0, code LOC, description Local.
        sSql = "Select Distinct IsNull(crt.CentralResTypeID,0) As CentralResTypeID, "
        sSql += " IsNull(crt.CentralResType,'LOC') As CentralResType, "
        sSql += " IsNull(crt.[Description], 'Local') As [Description] "
        sSql += " From Reservation r "
        sSql += " Left Join CentralResType crt on crt.CentralResTypeID = r.CentralResTypeID "

        ' A reservation is included if it arrives in the range, if its last night (departure minus
        ' one day) falls in the range, or if the stay covers the whole range. For a range of 1–14
        ' Mar, a stay from 28 Feb to 3 Mar qualifies because its last night, 2 Mar, falls in the
        ' range.
        sSql = sSql + " Where (ArrivalDate Between '" + Globals.VM_Date.ToSql(txtResArrival1.Text) + "' And '" + Globals.VM_Date.ToSql(txtResArrival2.Text) + "') OR "
        sSql = sSql + " (DATEADD(day, -1, DepartureDate)  Between '" + Globals.VM_Date.ToSql(txtResArrival1.Text) + "' And '" + Globals.VM_Date.ToSql(txtResArrival2.Text) + "') OR "
        sSql = sSql + " (ArrivalDate <= '" + Globals.VM_Date.ToSql(txtResArrival1.Text) + "' And DepartureDate >= '" + Globals.VM_Date.ToSql(txtResArrival2.Text) + "') "
        ' Ordering by ID puts Local (ID 0) first when it is present, so it takes slot iCR0.
        sSql += " Order By IsNull(crt.CentralResTypeID,0)"

        DT_CRT = Globals.SQLServer.ExecSQLReturnDT(sSql, "NewTable")

        ' With more than four types, a dialog lets the user choose, and the first four entries of
        ' its ArrayCR are copied into the slots. With one to four types, the slots are filled in
        ' query order: for example, two rows set iCR0 and iCR1 and leave iCR2 and iCR3 at -1.
        If DT_CRT.Rows.Count > 4 Then

            Dim iFormSelectIF As New frmSelectInterfacesForReport
            iFormSelectIF.DT = DT_CRT
            iFormSelectIF.ShowDialog()

            iCR0 = iFormSelectIF.ArrayCR(0)
            iCR1 = iFormSelectIF.ArrayCR(1)
            iCR2 = iFormSelectIF.ArrayCR(2)
            iCR3 = iFormSelectIF.ArrayCR(3)

        ElseIf DT_CRT.Rows.Count > 0 Then
            For i As Integer = 0 To (DT_CRT.Rows.Count - 1)
                Select Case i
                    Case 0 : iCR0 = CType(DT_CRT.Rows(i)("CentralResTypeID"), Integer)
                    Case 1 : iCR1 = CType(DT_CRT.Rows(i)("CentralResTypeID"), Integer)
                    Case 2 : iCR2 = CType(DT_CRT.Rows(i)("CentralResTypeID"), Integer)
                    Case 3 : iCR3 = CType(DT_CRT.Rows(i)("CentralResTypeID"), Integer)
                End Select
            Next
        End If

    End Sub


    ''' <summary>
    ''' ID 0 returns the Local message without a query. Any other ID returns the Description of its
    ''' matching CentralResType row, converted to String, or an empty string when no row matches.
    ''' </summary>
    Private Function GetCRTypeDescr(ByVal i As Integer) As String
        Dim sSql As String = ""
        Dim dt As DataTable

        If i = 0 Then
            Return m_sMsg_Local
        Else
            sSql = " Select * From CentralResType Where CentralResTypeID = " & i

            dt = Globals.SQLServer.ExecSQLReturnDT(sSql, "NewTable")
            If dt.Rows.Count > 0 Then
                Return dt.Rows(0)("Description")
            Else
                Return ""
            End If

        End If

    End Function

End Class
