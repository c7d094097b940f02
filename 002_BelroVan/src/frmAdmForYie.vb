' Lets the user choose an arrival date range, a day-of-week filter and, when the system is tax
' inclusive, a tax flag, then loads yield management forecast rows and shows them in a Crystal
' report viewer. Load fills default dates and shows or hides the tax checkbox. One calendar serves
' both date fields; its Top position records which field it is editing. The refresh button checks
' both dates, clears the viewer and calls RefreshReports, which fetches the data, builds the
' report parameters and binds the report. Closing the form releases the report. Option Compare
' Text makes the string comparisons below case-insensitive.
Option Compare Text

Imports BelroVan.Business.ReportCommon
Imports BelroVan.Business.ReportFactory
Imports BelroVan.Business.Management
Imports System.ComponentModel
Imports BelroVan.Business.Globals

Public Class frmAdmForYie
    Inherits System.Windows.Forms.Form

#Region "Member Levels"

    ''' <summary>
    ''' Holds the rows returned by the last forecast query and is replaced on each load.
    ''' RefreshReports checks its row count to decide whether the previous report must be closed.
    ''' </summary>
    Dim m_dtStats As New DataTable("Reservations")
    Dim m_dtSummary As New DataTable("Summary")
    Dim arrOper As ArrayList
    ''' <summary>
    ''' The report currently bound to the viewer. It stays Nothing until a load returns rows, and is
    ''' closed and disposed when the form closes.
    ''' </summary>
    Dim m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
    ''' <summary>
    ''' When true, the ReportLocation parameter gets the sales and marketing label instead of the
    ''' management label.
    ''' </summary>
    Private m_iCalledFromSAM As Boolean

    ''' <summary>
    ''' Caption written onto the first tab of the viewer's page view after each load.
    ''' </summary>
    Public m_sMsg_Yield_Mgt_Forecast As String = "Yield Mgt Forecast"
    ''' <summary>
    ''' Day-of-week entry that means no filter. Because of Option Compare Text, "all" also matches
    ''' it.
    ''' </summary>
    Public m_sMsg_ALL As String = "ALL"
#End Region '   Member Levels

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Local Procedures"
    ''' <summary>
    ''' Implement the SalesAndMarketingReport property
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SalesAndMarketingReport() As Boolean
        Get
            Return Me.m_iCalledFromSAM
        End Get
        Set(ByVal Value As Boolean)
            Me.m_iCalledFromSAM = Value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the report only when the viewer has no report source. A nonzero iNewSource clears
    ''' the source first, so the rebuild is forced. pbRefresh_Click clears the source itself and
    ''' passes 0. If a source is already bound, only the cursor is reset.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)

        Dim rs As String
        Dim sDOW As String
        Dim ds As String

        ' Commits any pending edit in the focused control before the text boxes are read.
        Me.Validate()

        If iNewSource <> 0 Then
            Me.m_CrystalViewer.ReportSource = Nothing
        End If

        If Me.m_CrystalViewer.ReportSource Is Nothing Then
            Me.m_CrystalViewer.Visible = False       'Turn off display during data loading
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The previous report is closed only when the last load returned rows. On the first
            ' call m_dtStats is empty and m_rpt is still Nothing, so Close is never reached.
            If Me.m_dtStats.Rows.Count > 0 Then
                Me.m_dtStats.Clear()
                Me.m_rpt.Close()
            End If
            ' Builds a filter fragment for the query. Choosing Tuesday gives " ( Day = 'Tuesday' )
            ' ". Single quotes are doubled so they stay inside the literal. ALL or blank gives an
            ' empty filter.
            If Trim(Me.cboDayOfWeek.Text) <> Me.m_sMsg_ALL And Trim(Me.cboDayOfWeek.Text) <> "" Then
                sDOW = " ( Day = '" & Replace(Trim(Me.cboDayOfWeek.Text), "'", "''") & "' ) "
            Else
                sDOW = ""
            End If

            ' pbRefresh_Click lets only date text reach CDate. The tax flag is sent as 1 or 0.
            ' When the checkbox is hidden it stays unchecked, so 0 is sent.
            Me.m_dtStats = BelroVan.Business.Reports.YieldMgtForecast(CDate(Me.txtResArrival1.Text), CDate(Me.txtResArrival2.Text), sDOW, IIf(Me.ChkIncludeTax.Checked = True, 1, 0))

            ' On an empty result the method returns here with the viewer hidden, after resetting the
            ' cursor.
            If Me.m_dtStats.Rows.Count <= 0 Then
                ' The warning label replaces the viewer when the range has no data.
                lblWarning.BringToFront()
                lblWarning.Visible = True
                Me.m_CrystalViewer.Visible = False   'Turn off display
                Me.m_CrystalViewer.Enabled = False
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
            End If

            Me.m_rpt = Nothing
            Me.m_CrystalViewer.ReportSource = Nothing
            ' Fetches a fresh instance of the yield management report after the old reference and
            ' the viewer's source have been dropped.
            Me.m_rpt = BelroVan.Business.ReportFactory.Get("SupRepYldMgt", False, False)

            ' Add Report Parameters
            Dim params As New CrystalDecisions.Shared.ParameterFields
            ' Report Parameters

            Dim paramField1 As New CrystalDecisions.Shared.ParameterField
            ' There is no second field. The seven fields are named, given one discrete value each,
            ' and added to the collection in matching order below.
            Dim paramField3 As New CrystalDecisions.Shared.ParameterField
            Dim paramField4 As New CrystalDecisions.Shared.ParameterField
            Dim paramField5 As New CrystalDecisions.Shared.ParameterField
            Dim paramField6 As New CrystalDecisions.Shared.ParameterField
            Dim paramField7 As New CrystalDecisions.Shared.ParameterField
            Dim paramField8 As New CrystalDecisions.Shared.ParameterField

            Dim itemVal1 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim itemVal3 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim itemVal4 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim itemVal5 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim itemVal6 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim itemVal7 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim itemVal8 As New CrystalDecisions.Shared.ParameterDiscreteValue

            ' Set Paramater Names
            paramField1.ParameterFieldName = "HotelName"
            paramField3.ParameterFieldName = "StartDate"
            paramField4.ParameterFieldName = "EndDate"
            paramField5.ParameterFieldName = "Clerk"
            paramField6.ParameterFieldName = "ReportLocation"
            paramField7.ParameterFieldName = "DateFormat"
            paramField8.ParameterFieldName = "CurrSymb"

            ' Set Paramater Values
            itemVal1.Value = BelroVan.Business.Utility.GetHotelName() & BelroVan.Business.Globals.VM_Date._Now()
            ' The dates are passed as the text the user sees, not as parsed dates.
            itemVal3.Value = Me.txtResArrival1.Text
            itemVal4.Value = Me.txtResArrival2.Text
            itemVal5.Value = BelroVan.Business.Globals.VM_EmpLogIn.EmpLogIn
            ' Uses the translated phrase when it is non-empty, and falls back to the English label
            ' when translation returns an empty string.
            If Me.m_iCalledFromSAM Then
                ds = BelroVan.Business.Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")
                If Len(ds) > 0 Then
                    itemVal6.Value = ds
                Else
                    itemVal6.Value = "SALES AND MARKETING"
                End If
            Else
                rs = BelroVan.Business.Globals.Translate.TranslatePhrase(Nothing, "sRep_MANAGEMENT")
                If Len(rs) > 0 Then
                    itemVal6.Value = rs
                Else
                    itemVal6.Value = "MANAGEMENT"
                End If
            End If
            ' The report receives the short date format and currency symbol from globals, so it
            ' formats its values the same way as the rest of the application.
            itemVal7.Value = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            itemVal8.Value = BelroVan.Business.Globals.VM_Format.CurrSymb(True)

            paramField1.CurrentValues.Add(itemVal1)
            paramField3.CurrentValues.Add(itemVal3)
            paramField4.CurrentValues.Add(itemVal4)
            paramField5.CurrentValues.Add(itemVal5)
            paramField6.CurrentValues.Add(itemVal6)
            paramField7.CurrentValues.Add(itemVal7)
            paramField8.CurrentValues.Add(itemVal8)

            params.Add(paramField1)
            params.Add(paramField3)
            params.Add(paramField4)
            params.Add(paramField5)
            params.Add(paramField6)
            params.Add(paramField7)
            params.Add(paramField8)

            ' Data and parameters are attached before the report is assigned as the viewer's
            ' source, so the viewer renders with both in place.
            Me.m_rpt.SetDataSource(Me.m_dtStats)
            Me.m_CrystalViewer.ParameterFieldInfo = params
            Me.m_CrystalViewer.ReportSource = Me.m_rpt
            Me.m_CrystalViewer.Zoom(1)
            Me.m_CrystalViewer.Visible = True
            Me.m_CrystalViewer.Enabled = True
            Me.m_CrystalViewer.ShowFirstPage()
            'change the text for the first display tab
            Dim iMainPagesCtr As Integer = 0
            Dim iChildPagesCtr As Integer = 0
            ' Walks the viewer's child controls in order and hides each one that comes before the
            ' first PageView. Inside that PageView, it renames the first tab of the first child
            ' tab control that has pages, then stops. Controls after the PageView are left as they
            ' are.
            Do While iMainPagesCtr < Me.m_CrystalViewer.Controls.Count
                If TypeOf Me.m_CrystalViewer.Controls.Item(iMainPagesCtr) Is CrystalDecisions.Windows.Forms.PageView Then

                    Do While iChildPagesCtr < Me.m_CrystalViewer.Controls(iMainPagesCtr).Controls.Count
                        If CType(Me.m_CrystalViewer.Controls(iMainPagesCtr).Controls(iChildPagesCtr), System.Windows.Forms.TabControl).TabPages.Count > 0 Then
                            CType(Me.m_CrystalViewer.Controls(iMainPagesCtr).Controls(iChildPagesCtr), System.Windows.Forms.TabControl).TabPages(0).Text = Me.m_sMsg_Yield_Mgt_Forecast
                            Exit Do
                        End If
                        iChildPagesCtr = iChildPagesCtr + 1
                    Loop
                    Exit Do                  ' We already found the first tab
                Else
                    Me.m_CrystalViewer.Controls.Item(iMainPagesCtr).Visible = False
                End If
                iMainPagesCtr = iMainPagesCtr + 1
            Loop
        End If

        ' Reached both after a rebuild and when a report was already bound.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Sets defaults after translation. The range starts on the accounting date and ends 13 days
    ''' later, so day 1 gives day 1 to day 14, a two-week window.
    ''' </summary>
    Private Sub frmAdmForYie_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BelroVan.Business.Globals.Translate.TranslateForm(Me)
        Me.pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
        Me.txtResArrival1.Text = BelroVan.Business.Utility.AccountingTimeStamp().ToShortDateString
        Me.txtResArrival2.Text = BelroVan.Business.Utility.AccountingTimeStamp().AddDays(13).ToShortDateString
        Me.txtResArrival1.ForeColor = Color.Black
        Me.txtResArrival1.BackColor = Color.White
        Me.txtResArrival2.ForeColor = Color.Black
        Me.txtResArrival2.BackColor = Color.White
        Me.pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        Me.pbArrivalEnd.Size = New System.Drawing.Size(25, 22)
        Me.pbArrivalStart.Refresh()
        Me.pbArrivalEnd.Refresh()
        Me.cboDayOfWeek.SelectedIndex = 0

        ' The tax checkbox is shown, and checked by default, only when the TaxInclusive flag in
        ' the first row of the first system-parameter table is true.
        Dim oGSys As DataSet = BelroVan.Business.Management.GetSystemParam()
        If (CBool(oGSys.Tables(0).Rows(0).Item("TaxInclusive"))) Then
            Me.ChkIncludeTax.Visible = True
            Me.ChkIncludeTax.Checked = True
        Else
            Me.ChkIncludeTax.Visible = False
        End If
    End Sub

    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens the shared calendar at Top 39, which Cal1_DateChanged reads as "start date". A second
    ''' click hides it again. On opening, the calendar shows the current start date, or the
    ''' accounting date when the field is blank.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try         'Because we don't want to crash if we have nothing there to check
            'Set the size of the calendar
            Me.Cal1.Top = 39
            Me.Cal1.Left = 64
            Me.Cal1.Visible = Not Me.Cal1.Visible
            Me.Cal1.Enabled = Not Me.Cal1.Enabled
            'Set the value for the text box to the clock and bring it to the front
            If Me.Cal1.Visible Then
                If Me.txtResArrival1.Text <> "" Then
                    Me.Cal1.SetDate(CDate(Me.txtResArrival1.Text))
                Else
                    Me.Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp())
                End If
                Me.Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same as the start button, but at Top 69, which marks the end date, and seeded from the end
    ''' field.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try         'Because we don't want to crash if we have nothing there to check
            'Set the size of the calendar
            Me.Cal1.Top = 69
            Me.Cal1.Left = 64
            Me.Cal1.Visible = Not Me.Cal1.Visible
            Me.Cal1.Enabled = Not Me.Cal1.Enabled
            'Set the value for the text box to the clock and bring it to the front
            If Me.Cal1.Visible Then
                If Me.txtResArrival2.Text <> "" Then
                    Me.Cal1.SetDate(CDate(Me.txtResArrival2.Text))
                Else
                    Me.Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp())
                End If
                Me.Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try         'Because we don't want to crash if we have nothing there to check       
            ' The calendar's Top value is how the handler knows which field opened it. The 39 and
            ' 69 here must match the positions set in the two click handlers.
            Select Case Me.Cal1.Top
                Case 39 'Start date changed
                    ' A new start date always moves the end date to 13 days after it.
                    Me.txtResArrival1.Text = e.Start.ToShortDateString
                    Me.txtResArrival2.Text = e.Start.AddDays(13).ToShortDateString
                Case 69 '  End  date changed
                    ' The end date is capped at 120 days after the start. With start on day 1,
                    ' picking day 150 gives a difference of 149, so the end becomes day 121.
                    ' Picking a date before the start leaves the end unchanged.
                    If DateDiff(DateInterval.Day, CDate(Me.txtResArrival1.Text), e.Start) > 120 Then
                        Dim targetDate As New Date
                        targetDate = DateAdd(DateInterval.Day, 120, CDate(Me.txtResArrival1.Text))
                        Me.txtResArrival2.Text = targetDate.ToShortDateString
                    Else
                        If e.Start >= CDate(Me.txtResArrival1.Text) Then Me.txtResArrival2.Text = e.Start.ToShortDateString
                    End If
            End Select
        Catch ex As Exception
        Finally
            ' The calendar closes after every selection, even when the start text cannot be parsed
            ' and the Catch is taken.
            Me.Cal1.Visible = False
            Me.Cal1.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' The _C image is shown while the pointer is over the button, and MouseLeave restores the _G
    ''' image set on load.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' If either field is not a valid date, nothing happens, so RefreshReports never calls
        ' CDate on bad text.
        If Not IsDate(Me.txtResArrival1.Text) OrElse Not IsDate(Me.txtResArrival2.Text) Then Exit Sub
        ' Clearing the source forces RefreshReports to query again, even though it is passed 0.
        Me.m_CrystalViewer.ReportSource = Nothing
        Me.RefreshReports(0)

    End Sub

    ''' <summary>
    ''' Resets the cursor whenever the form becomes active, so a wait cursor is not left behind.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        MyBase.OnActivated(e)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    Private Sub frmAdmForYie_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' Detaches the report from the viewer and releases it before the form closes.
        Me.m_CrystalViewer.ReportSource = Nothing
        ' Disposal is skipped when another handler cancelled the close, and when no load ever
        ' returned rows, in which case m_rpt is still Nothing.
        If Not e.Cancel AndAlso Me.m_rpt IsNot Nothing Then
            Me.m_rpt.Close()
            Me.m_rpt.Dispose()
        End If
    End Sub

#End Region 'End Local Procedures


End Class
