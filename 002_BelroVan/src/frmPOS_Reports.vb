' A form for running the point-of-sale reports. The user picks a report (sales, items or tips), a
' date range and a revenue center, and Refresh fetches a DataTable from the business layer and
' binds it to a Crystal ReportDocument shown in the viewer. Load fills both combos and sets both
' dates to the accounting date, so Refresh has valid input. One calendar control serves both date
' buttons. Its Top position (39 or 69) records which date box opened it, and Cal1_DateSelected
' reads that value back to decide which text box to update.
Option Explicit On
Option Strict On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business.Globals
Imports BelroVan.Business
Public Class frmPOS_Reports
    Inherits System.Windows.Forms.Form

#Region "Variables & Controls"

    ''' <summary>
    ''' Report currently bound to the viewer. Refresh sets it to Nothing and then replaces it on
    ''' every run.
    ''' </summary>
    Private m_rpt As ReportDocument
    ''' <summary>
    ''' Rows last fetched for the selected report and range. The viewer is shown only when this is
    ''' non-Nothing and has at least one row.
    ''' </summary>
    Private m_dt As DataTable
    ''' <summary>
    ''' The three titles serve both as combo entries and as the report's Title parameter, so
    ''' changing one text changes both.
    ''' </summary>
    Private m_sMsg_Title_Tip_Report As String = "POS Tip Report"
    Private m_sMsg_Title_Sales_Report As String = "POS Sales Report"
    Private m_sMsg_Title_Items_Report As String = "POS Items Report"
    Private m_sMsg_Location As String = "Point Of Sale"
    ''' <summary>
    ''' Text of the extra first revenue-center entry, whose ID 0 is passed to the report queries.
    ''' </summary>
    Private m_sMsg_ALL As String = "ALL"
    Private m_sMsg_No_Records As String = "No Records match selected criteria."
    Private m_sMsg_Select_Report As String = "Please select desired report."
    ''' <summary>
    ''' Revenue-center entries bound to cboRevenueCenter. Each entry exposes ID and Description,
    ''' which Load uses as ValueMember and DisplayMember.
    ''' </summary>
    Private marrRevenueCenters As ArrayList

#End Region

#Region "Form Events"

    Private Sub frmPOS_Reports_Load( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles MyBase.Load
        ' The order of these Adds fixes the indices that pbRefresh_Click switches on: Sales is 0,
        ' Items is 1, Tip is 2. Reordering them without changing the Select Case would run the
        ' wrong report.
        cboReportName.Items.Clear()
        cboReportName.Items.Add(m_sMsg_Title_Sales_Report)
        cboReportName.Items.Add(m_sMsg_Title_Items_Report)
        cboReportName.Items.Add(m_sMsg_Title_Tip_Report)

        'Revenue Center
        marrRevenueCenters = Utility.BuildComboArray("POS_RevenueCenter", "RevenueCenterDescription", "RevenueCenterID", "", "", "", "", True)
        ' Inserting at position 0 puts ALL first, so SelectedIndex 0 below selects it. Refresh
        ' then passes CInt(SelectedValue) = 0 as the revenue center ID.
        marrRevenueCenters.Insert(0, New ComboArray(m_sMsg_ALL, 0))
        Me.cboRevenueCenter.DataSource = marrRevenueCenters
        ' With ValueMember set to ID, SelectedValue returns the entry's ID rather than the entry
        ' itself, which is what the CInt in Refresh expects.
        Me.cboRevenueCenter.ValueMember = "ID"
        Me.cboRevenueCenter.DisplayMember = "Description"
        Me.cboRevenueCenter.SelectedIndex = 0

        ' Both boxes get the same accounting date, so the default range is a single day.
        ' AddDays(0) leaves the date unchanged.
        Me.txtDateBeg.Text = Utility.AccountingTimeStamp.AddDays(0).ToShortDateString
        Me.txtDateEnd.Text = Utility.AccountingTimeStamp.AddDays(0).ToShortDateString
        ' Sales becomes the default selection, but no report is produced until Refresh is clicked.
        Me.cboReportName.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Rebuilds the viewer from the current report choice, date texts and revenue center. It either
    ''' shows the report or hides the viewer and shows a warning.
    ''' </summary>
    Private Sub pbRefresh_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles pbRefresh.Click

        'Reset
        Dim iIndex As Integer = Me.cboReportName.SelectedIndex
        ' Returns silently, with no warning, if either date text does not parse. The CDate calls
        ' in every branch below depend on this check.
        If Not IsDate(txtDateBeg.Text) OrElse Not IsDate(txtDateEnd.Text) Then Exit Sub
        ' The three report branches differ only in report name, data call and title. A change to
        ' the parameters must be repeated in each branch.
        Select Case iIndex
            Case 2      'Report Type (Tips)
                ' Detaches the previous report from the viewer before a new one is loaded. If the
                ' new query returns no rows, the viewer is then hidden.
                m_rpt = Nothing : m_CrystalViewer.ReportSource = Nothing
                m_rpt = ReportFactory.Get("POS_TipsReport", False, False)
                ' Passes the parsed range and the revenue center ID (0 for ALL) to the data call.
                ' A Nothing or empty result takes the Else branch.
                m_dt = Business.Reports.GetPOS_TipsReport(CDate(txtDateBeg.Text), CDate(txtDateEnd.Text), CInt(cboRevenueCenter.SelectedValue))
                'Validate Data
                If Not m_dt Is Nothing AndAlso m_dt.Rows.Count > 0 Then
                    'Generate Report
                    Dim m_params As New ParameterFields
                    ' These six fields go to the viewer through ParameterFieldInfo. Each
                    ' ParameterFieldName must match a parameter defined in the report.
                    Dim HotelName As New ParameterField
                    Dim StartDate As New ParameterField
                    Dim EndDate As New ParameterField
                    Dim Clerk As New ParameterField
                    Dim ReportLocation As New ParameterField
                    Dim Title As New ParameterField

                    Dim HotelName_val As New ParameterDiscreteValue
                    Dim StartDate_val As New ParameterDiscreteValue
                    Dim EndDate_val As New ParameterDiscreteValue
                    Dim Clerk_val As New ParameterDiscreteValue
                    Dim ReportLocation_val As New ParameterDiscreteValue
                    Dim Title_val As New ParameterDiscreteValue

                    HotelName.ParameterFieldName = "HotelName"
                    StartDate.ParameterFieldName = "StartDate"
                    EndDate.ParameterFieldName = "EndDate"
                    Clerk.ParameterFieldName = "Clerk"
                    ReportLocation.ParameterFieldName = "ReportLocation"
                    Title.ParameterFieldName = "Title"

                    ' Appends the current date value from Globals.VM_Date._Now directly to the
                    ' hotel name string.
                    HotelName_val.Value = Utility.GetHotelName() & Globals.VM_Date._Now
                    ' The dates are passed as the text in the boxes, not as the parsed Date
                    ' values.
                    StartDate_val.Value = txtDateBeg.Text
                    EndDate_val.Value = txtDateEnd.Text
                    Clerk_val.Value = Globals.VM_EmpLogIn.EmpLogIn
                    ReportLocation_val.Value = m_sMsg_Location
                    Title_val.Value = m_sMsg_Title_Tip_Report

                    HotelName.CurrentValues.Add(HotelName_val)
                    StartDate.CurrentValues.Add(StartDate_val)
                    EndDate.CurrentValues.Add(EndDate_val)
                    Clerk.CurrentValues.Add(Clerk_val)
                    ReportLocation.CurrentValues.Add(ReportLocation_val)
                    Title.CurrentValues.Add(Title_val)

                    m_params.Add(HotelName)
                    m_params.Add(StartDate)
                    m_params.Add(EndDate)
                    m_params.Add(Clerk)
                    m_params.Add(ReportLocation)
                    m_params.Add(Title)

                    ' The data table is bound first. DateFormat and CurrSymb are then set on the
                    ' document itself, not through the viewer's parameter collection.
                    m_rpt.SetDataSource(m_dt)
                    m_rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
                    m_rpt.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))
                    ' The parameter collection is assigned before ReportSource, so the values are
                    ' already in place when the viewer receives the report.
                    Me.m_CrystalViewer.ParameterFieldInfo = m_params
                    Me.m_CrystalViewer.ReportSource = m_rpt
                    Me.m_CrystalViewer.Zoom(1)
                    Me.m_CrystalViewer.ShowFirstPage()
                    ' Lets pending window messages run before the viewer is made visible and
                    ' enabled.
                    Application.DoEvents()
                    Me.m_CrystalViewer.Visible = True
                    Me.m_CrystalViewer.Enabled = True

                Else
                    ' Nothing or zero rows: the viewer is hidden and the no-records message is
                    ' shown instead.
                    Me.m_CrystalViewer.Visible = False
                    Me.lblWarning.Text = m_sMsg_No_Records
                    Me.lblWarning.Visible = True
                End If

            ' Same steps as the tips branch, using the sales report, sales data and sales title.
            Case 0      'Report Type (Sales)
                m_rpt = Nothing : m_CrystalViewer.ReportSource = Nothing
                m_rpt = ReportFactory.Get("POS_SalesReport", False, False)
                m_dt = Business.Reports.GetPOS_SalesReport(CDate(txtDateBeg.Text), CDate(txtDateEnd.Text), CInt(cboRevenueCenter.SelectedValue))
                'Validate Data
                If Not m_dt Is Nothing AndAlso m_dt.Rows.Count > 0 Then
                    'Generate Report
                    Dim m_params As New ParameterFields
                    Dim HotelName As New ParameterField
                    Dim StartDate As New ParameterField
                    Dim EndDate As New ParameterField
                    Dim Clerk As New ParameterField
                    Dim ReportLocation As New ParameterField
                    Dim Title As New ParameterField

                    Dim HotelName_val As New ParameterDiscreteValue
                    Dim StartDate_val As New ParameterDiscreteValue
                    Dim EndDate_val As New ParameterDiscreteValue
                    Dim Clerk_val As New ParameterDiscreteValue
                    Dim ReportLocation_val As New ParameterDiscreteValue
                    Dim Title_val As New ParameterDiscreteValue

                    HotelName.ParameterFieldName = "HotelName"
                    StartDate.ParameterFieldName = "StartDate"
                    EndDate.ParameterFieldName = "EndDate"
                    Clerk.ParameterFieldName = "Clerk"
                    ReportLocation.ParameterFieldName = "ReportLocation"
                    Title.ParameterFieldName = "Title"

                    HotelName_val.Value = Utility.GetHotelName() & Globals.VM_Date._Now
                    StartDate_val.Value = txtDateBeg.Text
                    EndDate_val.Value = txtDateEnd.Text
                    Clerk_val.Value = Globals.VM_EmpLogIn.EmpLogIn
                    ReportLocation_val.Value = m_sMsg_Location
                    Title_val.Value = m_sMsg_Title_Sales_Report

                    HotelName.CurrentValues.Add(HotelName_val)
                    StartDate.CurrentValues.Add(StartDate_val)
                    EndDate.CurrentValues.Add(EndDate_val)
                    Clerk.CurrentValues.Add(Clerk_val)
                    ReportLocation.CurrentValues.Add(ReportLocation_val)
                    Title.CurrentValues.Add(Title_val)

                    m_params.Add(HotelName)
                    m_params.Add(StartDate)
                    m_params.Add(EndDate)
                    m_params.Add(Clerk)
                    m_params.Add(ReportLocation)
                    m_params.Add(Title)

                    m_rpt.SetDataSource(m_dt)
                    m_rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
                    m_rpt.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))
                    Me.m_CrystalViewer.ParameterFieldInfo = m_params
                    Me.m_CrystalViewer.ReportSource = m_rpt
                    Me.m_CrystalViewer.Zoom(1)
                    Me.m_CrystalViewer.ShowFirstPage()
                    Application.DoEvents()
                    Me.m_CrystalViewer.Visible = True
                    Me.m_CrystalViewer.Enabled = True

                Else
                    Me.m_CrystalViewer.Visible = False
                    Me.lblWarning.Text = m_sMsg_No_Records
                    Me.lblWarning.Visible = True
                End If

            ' Same steps again, using the items report, items data and items title.
            Case 1      'Report Type (Items)
                m_rpt = Nothing : m_CrystalViewer.ReportSource = Nothing
                m_rpt = ReportFactory.Get("POS_ItemsReport", False, False)
                m_dt = Business.Reports.GetPOS_ItemsReport(CDate(txtDateBeg.Text), CDate(txtDateEnd.Text), CInt(cboRevenueCenter.SelectedValue))
                'Validate Data
                If Not m_dt Is Nothing AndAlso m_dt.Rows.Count > 0 Then
                    'Generate Report
                    Dim m_params As New ParameterFields
                    Dim HotelName As New ParameterField
                    Dim StartDate As New ParameterField
                    Dim EndDate As New ParameterField
                    Dim Clerk As New ParameterField
                    Dim ReportLocation As New ParameterField
                    Dim Title As New ParameterField

                    Dim HotelName_val As New ParameterDiscreteValue
                    Dim StartDate_val As New ParameterDiscreteValue
                    Dim EndDate_val As New ParameterDiscreteValue
                    Dim Clerk_val As New ParameterDiscreteValue
                    Dim ReportLocation_val As New ParameterDiscreteValue
                    Dim Title_val As New ParameterDiscreteValue

                    HotelName.ParameterFieldName = "HotelName"
                    StartDate.ParameterFieldName = "StartDate"
                    EndDate.ParameterFieldName = "EndDate"
                    Clerk.ParameterFieldName = "Clerk"
                    ReportLocation.ParameterFieldName = "ReportLocation"
                    Title.ParameterFieldName = "Title"

                    HotelName_val.Value = Utility.GetHotelName() & Globals.VM_Date._Now
                    StartDate_val.Value = txtDateBeg.Text
                    EndDate_val.Value = txtDateEnd.Text
                    Clerk_val.Value = Globals.VM_EmpLogIn.EmpLogIn
                    ReportLocation_val.Value = m_sMsg_Location
                    Title_val.Value = m_sMsg_Title_Items_Report

                    HotelName.CurrentValues.Add(HotelName_val)
                    StartDate.CurrentValues.Add(StartDate_val)
                    EndDate.CurrentValues.Add(EndDate_val)
                    Clerk.CurrentValues.Add(Clerk_val)
                    ReportLocation.CurrentValues.Add(ReportLocation_val)
                    Title.CurrentValues.Add(Title_val)

                    m_params.Add(HotelName)
                    m_params.Add(StartDate)
                    m_params.Add(EndDate)
                    m_params.Add(Clerk)
                    m_params.Add(ReportLocation)
                    m_params.Add(Title)

                    m_rpt.SetDataSource(m_dt)
                    m_rpt.SetParameterValue("DateFormat", Globals.VM_Date.VM_DateInfo.dtShortFormat)
                    m_rpt.SetParameterValue("CurrSymb", Globals.VM_Format.CurrSymb(True))
                    Me.m_CrystalViewer.ParameterFieldInfo = m_params
                    Me.m_CrystalViewer.ReportSource = m_rpt
                    Me.m_CrystalViewer.Zoom(1)
                    Me.m_CrystalViewer.ShowFirstPage()
                    Application.DoEvents()
                    Me.m_CrystalViewer.Visible = True
                    Me.m_CrystalViewer.Enabled = True

                Else
                    Me.m_CrystalViewer.Visible = False
                    Me.lblWarning.Text = m_sMsg_No_Records
                    Me.lblWarning.Visible = True
                End If

            ' Reached for any index other than 0–2, for example -1 when no report is selected. It
            ' shows the select-report prompt.
            Case Else
                Me.m_CrystalViewer.Visible = False
                Me.lblWarning.Text = m_sMsg_Select_Report
                Me.lblWarning.Visible = True
        End Select
    End Sub

    Private Sub pbExit_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles pbExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Changing the report choice triggers nothing here; the report changes only on Refresh.
    ''' </summary>
    Private Sub cboReportName_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReportName.SelectionChangeCommitted
    End Sub

    ''' <summary>
    ''' Moves the shared calendar to Top 39, which marks it as editing the start date, and toggles
    ''' it. A second click hides it again.
    ''' </summary>
    Private Sub pbArrivalStart_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles pbArrivalStart.Click
        ' Errors are swallowed. If txtDateBeg does not parse, CDate throws after the toggle, so
        ' the calendar stays visible without being set to that date.
        Try
            Me.Cal1.Top = 39 : Me.Cal1.Left = 64
            Me.Cal1.Visible = Not Me.Cal1.Visible
            Me.Cal1.Enabled = Not Me.Cal1.Enabled
            If Me.Cal1.Visible Then
                Me.Cal1.SetDate(CDate(Me.txtDateBeg.Text))
                Me.Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle, but at Top 69, which Cal1_DateSelected treats as editing the end date.
    ''' </summary>
    Private Sub pbArrivalEnd_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles pbArrivalEnd.Click
        Try
            ' Clicking this button while the calendar is open from the start button moves it and
            ' toggles it, which hides it.
            Me.Cal1.Top = 69 : Me.Cal1.Left = 64
            Me.Cal1.Visible = Not Me.Cal1.Visible
            Me.Cal1.Enabled = Not Me.Cal1.Enabled
            If Me.Cal1.Visible Then
                Me.Cal1.SetDate(CDate(Me.txtDateEnd.Text))
                Me.Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the calendar's position to decide which text box the picked date or range updates. The
    ''' calendar is always hidden afterward.
    ''' </summary>
    Private Sub Cal1_DateSelected( _
            ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.DateRangeEventArgs) _
            Handles Cal1.DateSelected
        Try
            ' The Top value set by the button that opened the calendar acts as the mode: 39 means
            ' start date, 69 means end date.
            Select Case CInt(Me.Cal1.Top)
                Case 39
                    Me.txtDateBeg.Text = e.Start.ToShortDateString
                    ' A dragged range also sets the end date. Picking the 3rd to the 5th sets
                    ' start to the 3rd and end to the 5th. A single day sets only the start, even
                    ' if the end is then earlier.
                    If e.Start < e.End Then Me.txtDateEnd.Text = e.End.ToShortDateString
                Case 69
                    ' The end date is accepted only if it is on or after the current start. With
                    ' start on the 10th, picking the 8th leaves the end unchanged. If txtDateBeg
                    ' does not parse, CDate throws and the Catch ignores it.
                    If e.End >= CDate(Me.txtDateBeg.Text) Then _
                            Me.txtDateEnd.Text = e.End.ToShortDateString
                    ' A dragged range opened from the end button also moves the start to the
                    ' range's first day.
                    If e.Start < e.End Then Me.txtDateBeg.Text = e.Start.ToShortDateString
            End Select
        Catch ex As Exception
        Finally
            ' Runs on success or error, so the calendar always closes after a pick.
            Me.Cal1.Visible = False : Me.Cal1.Enabled = False
        End Try
    End Sub

    Private Sub pbRefresh_MouseEnter( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles pbRefresh.MouseEnter
        ' Hover swaps the button image for the translated "_C" image. MouseLeave restores the "_G"
        ' image.
        Me.pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles pbRefresh.MouseLeave
        Me.pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbExit_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExit.MouseEnter
        ' The exit button uses the plain "pbExit" image on hover and "pbExit_G" when the mouse
        ' leaves.
        Me.pbExit.Image = Translate.GetTranslatedImage("frmPics", "pbExit")
    End Sub

    Private Sub pbExit_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbExit.MouseLeave
        Me.pbExit.Image = Translate.GetTranslatedImage("frmPics", "pbExit_G")
    End Sub

#End Region

End Class
