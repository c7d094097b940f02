' Builds a supervisor "Marketing Arrivals" Crystal report for an arrival date range, optionally
' narrowed by market segment, referral code and reason for stay. On load both date boxes take the
' accounting date, and three combo boxes are bound to lists whose first entry is "ALL" with ID -1.
' One month calendar serves both date boxes, and its Top position records which box it fills.
' Refresh clears the viewer's source and calls RefreshReports, which fetches rows from the
' business layer, binds them to the report document in m_rpt, hands header parameters to the
' viewer and hides the viewer's other child controls. The report document is closed when a later
' fetch replaces non-empty data, and disposed once the form has closed.
Option Compare Text

Imports BelroVan.Business
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmSupRepMarArr

#Region "Defines"

    '*************************************************************************
    'Constance String Value defined from here
    '
    Public m_sMsg_3_UC_ALL As String = "ALL" '3

    ''' <summary>
    ''' Sent as the ReportLocation report parameter.
    ''' </summary>
    Public m_sMsg_10_UC_SUPERVISOR As String = "SUPERVISOR" '3

    ''' <summary>
    ''' Used both as the Title parameter and as the caption of the viewer's first tab.
    ''' </summary>
    Public m_sMsg_18_Marketing_Arrivals As String = "Marketing Arrivals" '18

    ''' <summary>
    ''' Replaced by the business-layer result on each rebuild. Its row count tells RefreshReports
    ''' whether a previous report document is still open and must be closed.
    ''' </summary>
    Private m_dtArrivals As New DataTable("Reservations")
    Private m_dtSummary As New DataTable("Summary")

    ''' <summary>
    ''' Combo data sources. Each list gets an "ALL" entry with ID -1 inserted at index 0.
    ''' </summary>
    Private arrMarket As ArrayList
    Private arrReferral As ArrayList
    Private arrReason As ArrayList

    ''' <summary>
    ''' Set only when a fetch returns rows, and set back to Nothing before each new fetch. A
    ''' non-Nothing value therefore goes with a non-empty m_dtArrivals.
    ''' </summary>
    Private m_rpt As ReportDocument

#End Region

#Region "Methods"

    ''' <summary>
    ''' Rebuilds only when the viewer has no report source. A nonzero iNewSource forces a rebuild,
    ''' and pbRefresh_Click gets the same effect by clearing the source first. If either date box
    ''' does not hold a valid date, it returns and leaves the current view as it is.
    ''' </summary>
    Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)

        Dim xCriteria As String

        ' Validates the focused control so a pending edit is committed before the date and combo
        ' text is read.
        Me.Validate()

        If Not iNewSource = 0 Then m_CrystalViewer.ReportSource = Nothing

        If m_CrystalViewer.ReportSource Is Nothing Then

            If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then
                Exit Sub
            End If

            m_CrystalViewer.Visible = False

            Cursor.Current = Cursors.WaitCursor

            ' Example: market "Leisure" with the other two boxes on ALL gives the status clause
            ' followed by " AND  ( MarketSegment = 'Leisure' ) ".
            xCriteria = " ( Status <> 'OUT' AND Status <> 'CXL' ) "
            Dim sSeparator As String = " AND "


            ' Option Compare Text makes this comparison case-insensitive, so "all" typed into the
            ' box also counts as ALL.
            If Not cboMarket.Text.ToUpper = m_sMsg_3_UC_ALL Then
                xCriteria = xCriteria & sSeparator & " ( MarketSegment = '" & cboMarket.Text & "' ) "
                sSeparator = " AND "
            End If

            If Not cboReferral.Text.ToUpper = m_sMsg_3_UC_ALL Then
                xCriteria = xCriteria & sSeparator & " ( ReferralCode = '" & cboReferral.Text & "' ) "
                sSeparator = " AND "
            End If

            If Not cboReason.Text.ToUpper = m_sMsg_3_UC_ALL Then
                xCriteria = xCriteria & sSeparator & " ( ReasonCode = '" & cboReason.Text & "' ) "
                sSeparator = " AND "
            End If

            ' On the first run, or after an empty result, the table has no rows and m_rpt is
            ' Nothing, so the close is skipped.
            If m_dtArrivals.Rows.Count > 0 Then
                m_dtArrivals.Clear()
                m_rpt.Close()
            End If
            m_rpt = Nothing
            m_CrystalViewer.ReportSource = Nothing

            ' The filters go to the business layer as the combo IDs, not the displayed text. An
            ' ALL selection passes -1.
            m_dtArrivals = BelroVan.Business.Reports.GetResByOperatorSAM(txtResArrival1.Text, txtResArrival2.Text, cboMarket.SelectedValue, cboReferral.SelectedValue, cboReason.SelectedValue)

            ' With no rows the viewer is hidden and disabled and a warning label is shown in front
            ' of it. m_rpt stays Nothing.
            If m_dtArrivals.Rows.Count <= 0 Then

                lblWarning.BringToFront()
                lblWarning.Visible = True

                m_CrystalViewer.Enabled = False
                m_CrystalViewer.Visible = False

                Exit Sub

            Else

                lblWarning.Visible = False
                lblWarning.SendToBack()

                ' The document is bound to the fetched table below, before the viewer receives it.
                m_rpt = BelroVan.Business.ReportFactory.Get("SupResMarArr", False, False)

                '-------------------------------------------------------------------------------------------	
                'Instantiate Parameter Fields Reservation Report Header	
                '-------------------------------------------------------------------------------------------	
                Dim crParamDefs As New ParameterFields
                ' Each Crystal parameter needs a named field plus a discrete value added to its
                ' CurrentValues. The names must match the parameter names defined in the report.
                Dim HotelName As New ParameterField
                Dim StartDate As New ParameterField
                Dim EndDate As New ParameterField
                Dim Clerk As New ParameterField
                Dim ReportLocation As New ParameterField
                Dim DateFormat As New ParameterField
                Dim Title As New ParameterField
                Dim CurrSymb As New ParameterField

                Dim HotelNameValue As New ParameterDiscreteValue
                Dim StartDateValue As New ParameterDiscreteValue
                Dim EndDateValue As New ParameterDiscreteValue
                Dim ClerkValue As New ParameterDiscreteValue
                Dim ReportLocationValue As New ParameterDiscreteValue
                Dim DateFormatValue As New ParameterDiscreteValue
                Dim TitleValue As New ParameterDiscreteValue
                Dim CurrSymbValue As New ParameterDiscreteValue

                '-----------------------------------------------------------------------------	
                'Assign Parameter Fields	
                '-----------------------------------------------------------------------------	
                HotelName.ParameterFieldName = "HotelName"
                StartDate.ParameterFieldName = "StartDate"
                EndDate.ParameterFieldName = "EndDate"
                Clerk.ParameterFieldName = "Clerk"
                ReportLocation.ParameterFieldName = "ReportLocation"
                DateFormat.ParameterFieldName = "DateFormat"
                Title.ParameterFieldName = "Title"
                CurrSymb.ParameterFieldName = "CurrSymb"

                '=============================================================================
                ' Assign Parameter Values
                '=============================================================================
                HotelNameValue.Value = Utility.GetHotelName() & " " & VM_Date._Now()
                ' The dates go to the report as the text typed in the boxes, which are already
                ' known to parse as dates.
                StartDateValue.Value = txtResArrival1.Text
                EndDateValue.Value = txtResArrival2.Text
                ClerkValue.Value = VM_EmpLogIn.EmpLogIn
                ReportLocationValue.Value = m_sMsg_10_UC_SUPERVISOR
                DateFormatValue.Value = VM_Date.VM_DateInfo.dtShortFormat
                TitleValue.Value = m_sMsg_18_Marketing_Arrivals
                CurrSymbValue.Value = VM_Format.CurrSymb(True)

                'Modify Parameter Field	
                HotelName.CurrentValues.Add(HotelNameValue)
                StartDate.CurrentValues.Add(StartDateValue)
                EndDate.CurrentValues.Add(EndDateValue)
                Clerk.CurrentValues.Add(ClerkValue)
                ReportLocation.CurrentValues.Add(ReportLocationValue)
                DateFormat.CurrentValues.Add(DateFormatValue)
                Title.CurrentValues.Add(TitleValue)
                CurrSymb.CurrentValues.Add(CurrSymbValue)

                ' The collection is assigned to the viewer, not to the document, so the viewer
                ' applies these values when it renders.
                crParamDefs.Add(HotelName)
                crParamDefs.Add(StartDate)
                crParamDefs.Add(EndDate)
                crParamDefs.Add(Clerk)
                crParamDefs.Add(ReportLocation)
                crParamDefs.Add(DateFormat)
                crParamDefs.Add(Title)
                crParamDefs.Add(CurrSymb)

                ' The data source is set before the viewer gets the document, so the first page
                ' renders with the fetched rows.
                m_rpt.SetDataSource(m_dtArrivals)

                m_CrystalViewer.ParameterFieldInfo = crParamDefs
                m_CrystalViewer.ReportSource = m_rpt
                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.Enabled = True
                m_CrystalViewer.ShowFirstPage()

                '****************************************************************************
                'Do not allow the subreport's page shift
                '****************************************************************************
                Dim index As Integer = 0
                ' Walks the viewer's child controls in order. Every child before the first
                ' PageView is hidden, and children after it are left alone. Example: with children
                ' [A, B, PageView, C], A and B are hidden, the PageView is processed, the loop
                ' stops, and C keeps its visibility.
                While (index < m_CrystalViewer.Controls.Count)

                    If TypeOf (m_CrystalViewer.Controls(index)) Is CrystalDecisions.Windows.Forms.PageView Then
                        Dim subIndex As Integer = 0
                        While subIndex < m_CrystalViewer.Controls(index).Controls.Count
                            ' Each child of the page view is treated as a TabControl. The first
                            ' one that has a tab gets that tab renamed to the report title, then
                            ' the search stops.
                            If CType(m_CrystalViewer.Controls(index).Controls(subIndex), TabControl).TabPages.Count > 0 Then
                                CType(m_CrystalViewer.Controls(index).Controls(subIndex), TabControl).TabPages(0).Text = (m_sMsg_18_Marketing_Arrivals)
                                Exit While
                            End If
                            subIndex = subIndex + 1
                        End While
                        Exit While
                    Else
                        m_CrystalViewer.Controls(index).Visible = False
                    End If
                    index = index + 1
                End While

            End If

        End If

        ' Reached after a successful build, or when the viewer already had a source and nothing
        ' was rebuilt.
        Cursor.Current = Cursors.Arrow

    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Translation runs first so the images and text set afterwards are not overwritten. Setting
    ''' the first date raises its TextChanged handler, which enables the end-date box.
    ''' </summary>
    Private Sub frmSupRepMarArr_Load(sender As Object, e As EventArgs) Handles Me.Load

        '********************************************************************************************************************************
        'Translate the form
        '********************************************************************************************************************************
        Translate.TranslateForm(Me)

        ' Grey refresh image, which the refresh hover handlers swap with the "_C" variant.
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        ' Both bounds start on the accounting date, giving a one-day range by default.
        txtResArrival1.Text = BelroVan.Business.Utility.AccountingTimeStamp.ToShortDateString
        txtResArrival2.Text = txtResArrival1.Text

        SetupComboBoxes()

        pbArrivalStart.Size = New Size(25, 22)
        pbArrivalEnd.Size = New Size(25, 22)
        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()

    End Sub

    '----------------------------------------------------------------------------------------------------------------------------
    'Method - Picture Box Print Mouse-Enter Event
    '------------------------------------------------------------------------------------------------------------------------
    Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        ' Hover image. pbPrint_MouseLeave restores the "_G" image.
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    '----------------------------------------------------------------------------------------------------------------------------
    'Method - Picture Box Print Mouse-Leave Event
    '------------------------------------------------------------------------------------------------------------------------
    Private Sub pbPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    ''' <summary>
    ''' Each list is built from a table name, a display column and an ID column. Called only from
    ''' Load, so the KeyDown handlers are attached once.
    ''' </summary>
    Private Sub SetupComboBoxes()

        arrMarket = BelroVan.Business.Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "", "", True)
        arrMarket.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, -1))

        arrReason = BelroVan.Business.Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "", "", True)
        arrReason.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, -1))

        arrReferral = BelroVan.Business.Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "", "", True)
        arrReferral.Insert(0, New ComboArray(m_sMsg_3_UC_ALL, -1))

        cboMarket.DataSource = arrMarket
        cboMarket.DisplayMember = "Description"
        ' "Description" and "ID" must match the ComboArray property names, or the boxes show and
        ' return the wrong members.
        cboMarket.ValueMember = "ID"

        cboReason.DataSource = arrReason
        cboReason.DisplayMember = "Description"
        cboReason.ValueMember = "ID"

        cboReferral.DataSource = arrReferral
        cboReferral.DisplayMember = "Description"
        cboReferral.ValueMember = "ID"

        AddHandler cboMarket.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
        AddHandler cboReason.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
        AddHandler cboReferral.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown

        ' Starting every box on ALL means the first report is limited only by the dates.
        cboMarket.SelectedIndex = 0
        cboReason.SelectedIndex = 0
        cboReferral.SelectedIndex = 0

    End Sub

    Private Sub pbClose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each click toggles the shared calendar. Top = 39 marks it as serving the start date, and
    ''' Cal1_DateChanged reads that position back. The calendar opens on the accounting date rather
    ''' than on the date already in the box. Errors are swallowed.
    ''' </summary>
    Private Sub pbArrivalStart_Click(sender As Object, e As EventArgs) Handles pbArrivalStart.Click

        Try

            Cal1.Top = 39
            Cal1.Left = 64

            Cal1.Visible = (Not Cal1.Visible)
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible = True Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same toggle as the start picker, but Top = 78 routes the chosen date to the end box.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(sender As Object, e As EventArgs) Handles pbArrivalEnd.Click

        Try

            Cal1.Top = 78
            Cal1.Left = 64

            Cal1.Visible = (Not Cal1.Visible)
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible = True Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Handles DateSelected, not DateChanged, so it runs only when the user actually picks a date.
    ''' Finally hides and disables the calendar even if writing the date fails.
    ''' </summary>
    Private Sub Cal1_DateChanged(sender As Object, e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected

        Try

            Select Case Cal1.Top

                Case 39

                    txtResArrival1.Text = e.Start
                    ' Picking a start date enables both the end-date box and its picker button.
                    txtResArrival2.Enabled = True
                    pbArrivalEnd.Enabled = True

                    ' Keeps the range ordered. Example: start set to the 10th while the end is the
                    ' 5th moves the end to the 10th.
                    SetFromToDate(e.Start.ToShortDateString, True)

                Case 78

                    txtResArrival2.Text = e.Start
                    SetFromToDate(e.Start.ToShortDateString, False)

            End Select

        Catch ex As Exception

        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' bFrom is True after the start changes: an end earlier than the start is raised to the picked
    ''' date. Otherwise a start later than the end is lowered to it. If either box does not parse,
    ''' CDate throws, the error is swallowed and both boxes stay as they are.
    ''' </summary>
    Private Sub SetFromToDate(sDateSelected As String, bFrom As Boolean)

        Try

            Select Case bFrom
                Case True
                    If CDate(txtResArrival1.Text) > CDate(txtResArrival2.Text) Then
                        txtResArrival2.Text = sDateSelected
                    End If
                Case Else
                    If CDate(txtResArrival2.Text) < CDate(txtResArrival1.Text) Then
                        txtResArrival1.Text = sDateSelected
                    End If
            End Select

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cbIncludeCI_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub pbRefresh_MouseEnter(sender As Object, e As EventArgs) Handles pbRefresh.MouseEnter
        ' Hover image. pbRefresh_MouseLeave restores the grey "_G" image.
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(sender As Object, e As EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Clearing the source first is what makes RefreshReports rebuild rather than keep the current
    ''' report.
    ''' </summary>
    Private Sub pbRefresh_Click(sender As Object, e As EventArgs) Handles pbRefresh.Click

        m_CrystalViewer.ReportSource = Nothing

        Call RefreshReports()

    End Sub

    ''' <summary>
    ''' Any edit to the start box re-enables the end box, even when the edit was typed rather than
    ''' picked.
    ''' </summary>
    Private Sub txtResArrival1_TextChanged(sender As Object, e As EventArgs) Handles txtResArrival1.TextChanged

        If txtResArrival2.Enabled = False Then
            txtResArrival2.Enabled = True
        End If

    End Sub

    Private Sub txtResArrival2_TextChanged(sender As Object, e As EventArgs) Handles txtResArrival2.TextChanged

    End Sub


    Private Sub txtTotalSelected_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click

    End Sub

    Private Sub pbExport_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Returns the cursor to the arrow whenever the form is activated.
    ''' </summary>
    Protected Overrides Sub OnActivated(e As EventArgs)

        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Detaches the document from the viewer as soon as closing starts. m_rpt itself is released in
    ''' the FormClosed handler.
    ''' </summary>
    Private Sub frmSupAdvMarArr_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        m_CrystalViewer.ReportSource = Nothing

    End Sub

    Private Sub frmSupAdvMarArr_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The report is released only once the close has gone through; a cancelled close keeps it.
        If m_rpt IsNot Nothing Then
            ' The document is closed before it is disposed, and the field is cleared afterwards so
            ' no later code reaches the disposed instance.
            m_rpt.Close()
            m_rpt.Dispose()
            m_rpt = Nothing
        End If
    End Sub

#End Region

End Class
