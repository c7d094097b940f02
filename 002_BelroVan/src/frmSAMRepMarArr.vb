' Builds and shows a Crystal Reports arrivals report for a date range, which can be narrowed by
' market segment, referral code and reason for stay. On load the form fills the three combo boxes,
' each headed by an ALL entry with ID -1, and sets both dates to the accounting date. Nothing is
' fetched until RefreshReports runs, normally from the refresh button. RefreshReports reads the
' dates and combo IDs, fetches rows through Business.Reports.GetResByOperatorSAM, and binds them
' with eight parameter values to the SupResMarArr report shown in the viewer. m_dtArrivals and
' m_rpt hold the current data and report between refreshes, and one calendar control, Cal1, serves
' both date buttons.
Option Compare Text

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports BelroVan.Business.Globals
Imports BelroVan.Business

Public Class frmSAMRepMarArr
  ''' <summary>
  ''' Caption of the first entry in each combo box; RefreshReports compares the combo text against
  ''' it to tell whether a filter is chosen.
  ''' </summary>
  Public m_sMsg_ALL As String = "ALL"
  ''' <summary>
  ''' Written into the first tab of the viewer's page view after each load.
  ''' </summary>
  Public m_sMsg_0x286cfb51_Marketing_Arrivals As String = "Marketing Arrivals"

  ''' <summary>
  ''' Replaced by the table that GetResByOperatorSAM returns on each refresh; a row count above zero
  ''' means m_rpt also holds an open report.
  ''' </summary>
  Dim m_dtArrivals As New DataTable("Reservations")
  Dim m_dtSummary As New DataTable("Summary")


  Dim arrMarket As ArrayList
  Dim arrReferral As ArrayList
  Dim arrReason As ArrayList

  ''' <summary>
  ''' Report currently bound to the viewer; closed before a new load and disposed once the form has
  ''' closed.
  ''' </summary>
  Dim m_rpt As ReportDocument

  ''' <summary>
  ''' A nonzero iNewSource forces a rebuild. With the default of 0, nothing is reloaded while the
  ''' viewer still has a report source, so callers that want fresh data either pass a value or clear
  ''' ReportSource first, as pbRefresh_Click does.
  ''' </summary>
  Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
    Me.Validate()

    If iNewSource <> 0 Then
      m_CrystalViewer.ReportSource = Nothing
    End If

    If m_CrystalViewer.ReportSource Is Nothing Then

      Dim sWhere As String
      Dim sAnd As String

      ' When either date box does not parse as a date, the viewer and its current report are left
      ' as they are.
      If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then
        Exit Sub
      End If

      m_CrystalViewer.Visible = False

      System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

      sWhere = " ( Status <> 'OUT' AND Status <> 'CXL' ) "
      sAnd = " AND "

      ' Under Option Compare Text this comparison ignores case, so a combo showing "all" also
      ' counts as no filter.
      If cboMarket.Text <> m_sMsg_ALL Then
        sWhere = sWhere & sAnd & " ( MarketSegment = '" & cboMarket.Text & "' ) "
        sAnd = " AND "
      End If
      If cboReferral.Text <> m_sMsg_ALL Then
        sWhere = sWhere & sAnd & " ( ReferralCode = '" & cboReferral.Text & "' ) "
        sAnd = " AND "
      End If

      If cboReason.Text <> m_sMsg_ALL Then
        sWhere = sWhere & sAnd & " ( ReasonCode = '" & cboReason.Text & "' ) "
        sAnd = " AND "
      End If

      ' Rows remain only after a run that created m_rpt, so this guard is what keeps Close from
      ' being called on Nothing on the first run or after an empty result.
      If m_dtArrivals.Rows.Count > 0 Then
        m_dtArrivals.Clear()
        m_rpt.Close()
      End If
      m_rpt = Nothing
      m_CrystalViewer.ReportSource = Nothing

      ' Each combo's ValueMember is ID, so choosing the ALL entry passes -1 for that filter.
      m_dtArrivals = Business.Reports.GetResByOperatorSAM( _
        CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), _
        CInt(cboMarket.SelectedValue), CInt(cboReferral.SelectedValue), _
        CInt(cboReason.SelectedValue))

      ' An empty result shows the warning label in place of the viewer and leaves m_rpt as
      ' Nothing.
      If m_dtArrivals.Rows.Count <= 0 Then
        lblWarning.BringToFront()
        lblWarning.Visible = True
        m_CrystalViewer.Visible = False
        m_CrystalViewer.Enabled = False
        Exit Sub
      Else
        lblWarning.Visible = False
        lblWarning.SendToBack()
      End If

      m_rpt = ReportFactory.Get("SupResMarArr", False, False)

      Dim oParams As New ParameterFields
      Dim oHotelNameField As New ParameterField
      Dim oStartDateField As New ParameterField
      Dim oEndDateField As New ParameterField
      Dim oClerkField As New ParameterField
      Dim oReportLocField As New ParameterField
      Dim oTitleField As New ParameterField
      Dim oDateFormatField As New ParameterField
      Dim oCurrSymbField As New ParameterField

      Dim oHotelNameVal As New ParameterDiscreteValue
      Dim oStartDateVal As New ParameterDiscreteValue
      Dim oEndDateVal As New ParameterDiscreteValue
      Dim oClerkVal As New ParameterDiscreteValue
      Dim oReportLocVal As New ParameterDiscreteValue
      Dim oTitleVal As New ParameterDiscreteValue
      Dim oDateFormatVal As New ParameterDiscreteValue
      Dim oCurrSymbVal As New ParameterDiscreteValue
      Dim sTemp As String

      ' These names have to match the parameter fields defined in the report so the viewer can
      ' fill them without prompting.
      oHotelNameField.ParameterFieldName = "HotelName"
      oStartDateField.ParameterFieldName = "StartDate"
      oEndDateField.ParameterFieldName = "EndDate"
      oClerkField.ParameterFieldName = "Clerk"
      oReportLocField.ParameterFieldName = "ReportLocation"
      oTitleField.ParameterFieldName = "Title"
      oDateFormatField.ParameterFieldName = "DateFormat"
      oCurrSymbField.ParameterFieldName = "CurrSymb"

      ' The hotel name is followed directly by the text of VM_Date._Now(), with no separator
      ' between them.
      oHotelNameVal.Value = BelroVan.Business.Utility.GetHotelName() + BelroVan.Business.Globals.VM_Date._Now()
      ' The dates go to the report exactly as typed, not reformatted.
      oStartDateVal.Value = txtResArrival1.Text
      oEndDateVal.Value = txtResArrival2.Text
      oClerkVal.Value = BelroVan.Business.Globals.VM_EmpLogIn.EmpLogIn
        oCurrSymbVal.Value = Business.Globals.VM_Format.CurrSymb(True)

        ' When the translation comes back empty, the English literal below is used as the caption.
        sTemp = Business.Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")
        If Len(sTemp) > 0 Then
            oReportLocVal.Value = sTemp
        Else
            oReportLocVal.Value = "SALES AND MARKETING"
        End If

        sTemp = Business.Globals.Translate.TranslatePhrase(Nothing, "sRep_Marketing_Arrivals")
        If Len(sTemp) > 0 Then
            oTitleVal.Value = sTemp
        Else
            oTitleVal.Value = "Marketing Arrivals"
        End If
        ' Passes the short date format so the report can lay out its dates the way the rest of the
        ' program does.
        oDateFormatVal.Value = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat

      ' add param values to fields
      oHotelNameField.CurrentValues.Add(oHotelNameVal)
      oStartDateField.CurrentValues.Add(oStartDateVal)
      oEndDateField.CurrentValues.Add(oEndDateVal)
      oClerkField.CurrentValues.Add(oClerkVal)
      oReportLocField.CurrentValues.Add(oReportLocVal)
      oTitleField.CurrentValues.Add(oTitleVal)
      oDateFormatField.CurrentValues.Add(oDateFormatVal)
      oCurrSymbField.CurrentValues.Add(oCurrSymbVal)


      ' add values to params collection
      oParams.Add(oHotelNameField)
      oParams.Add(oStartDateField)
      oParams.Add(oEndDateField)
      oParams.Add(oClerkField)
      oParams.Add(oReportLocField)
      oParams.Add(oTitleField)
      oParams.Add(oDateFormatField)
      oParams.Add(oCurrSymbField)

      ' The data source is set on the report before it is given to the viewer, so the first page
      ' is drawn from the new rows.
      m_rpt.SetDataSource(m_dtArrivals)
      m_CrystalViewer.ParameterFieldInfo = oParams
      m_CrystalViewer.ReportSource = m_rpt
      m_CrystalViewer.Zoom(1)

      m_CrystalViewer.Visible = True
      m_CrystalViewer.Enabled = True
      m_CrystalViewer.ShowFirstPage()
      'Replace Statement for problem with crystal control.
      For ii As Integer = 0 To Me.m_CrystalViewer.Controls.Count - 1
        If TypeOf Me.m_CrystalViewer.Controls(ii) Is CrystalDecisions.Windows.Forms.PageView Then
          For jj As Integer = 0 To Me.m_CrystalViewer.Controls(ii).Controls.Count - 1
            ' Only the first child that has any tab pages is renamed; the inner loop ends there.
            If CType(Me.m_CrystalViewer.Controls(ii).Controls(jj), System.Windows.Forms.TabControl).TabPages.Count > 0 Then
              CType(Me.m_CrystalViewer.Controls(ii).Controls(jj), System.Windows.Forms.TabControl).TabPages(0).Text = m_sMsg_0x286cfb51_Marketing_Arrivals
              Exit For
            End If
          Next jj
          Exit For
        Else
          'hide all controls when page view is disabled
          Me.m_CrystalViewer.Controls(ii).Visible = False
        End If
      Next ii

    End If

    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Arrow

  End Sub


  ''' <summary>
  ''' The report is not loaded here, so the form opens with an empty viewer until the user
  ''' refreshes.
  ''' </summary>
  Private Sub frmSAMRepMarArr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Translate.TranslateForm(Me)
    pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    ' Both dates start on the accounting date, giving a one-day range, e.g. today to today.
    txtResArrival1.Text = Utility.AccountingTimeStamp().ToShortDateString()
    txtResArrival2.Text = txtResArrival1.Text
    SetupComboBoxes()

    pbArrivalStart.Size = New System.Drawing.Size(25, 22)
    pbArrivalEnd.Size = New System.Drawing.Size(25, 22)
    pbArrivalStart.Refresh()
    pbArrivalEnd.Refresh()

  End Sub

  Private Sub pbPrint_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
    pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
  End Sub

  Private Sub pbPrint_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
    pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
  End Sub


  ''' <summary>
  ''' Each list gets an ALL entry with ID -1 at index 0, and selecting index 0 at the end makes ALL
  ''' the starting filter for all three boxes.
  ''' </summary>
  Private Sub SetupComboBoxes()
    arrMarket = Business.Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "", "", True)
    arrMarket.Insert(0, New ComboArray(m_sMsg_ALL, -1))

    arrReason = Business.Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "", "", True)
    arrReason.Insert(0, New ComboArray(m_sMsg_ALL, -1))

    arrReferral = Business.Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "", "", True)
    arrReferral.Insert(0, New ComboArray(m_sMsg_ALL, -1))

    cboMarket.DataSource = arrMarket
    cboMarket.DisplayMember = "Description"
    cboMarket.ValueMember = "ID"

    cboReason.DataSource = arrReason
    cboReason.DisplayMember = "Description"
    cboReason.ValueMember = "ID"

    cboReferral.DataSource = arrReferral
    cboReferral.DisplayMember = "Description"
    cboReferral.ValueMember = "ID"

    ' The same shared key handler is attached to all three combo boxes.
    AddHandler cboMarket.KeyDown, AddressOf Business.Utility.ComboKeyDown
    AddHandler cboReason.KeyDown, AddressOf Business.Utility.ComboKeyDown
    AddHandler cboReferral.KeyDown, AddressOf Business.Utility.ComboKeyDown

    cboMarket.SelectedIndex = 0
    cboReason.SelectedIndex = 0
    cboReferral.SelectedIndex = 0
  End Sub

  Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Me.Close()
  End Sub

  Private _lastSelectedCalendarButton As Object
  ''' <summary>
  ''' Each click toggles Cal1 under this button and records the button so that Cal1_DateChanged
  ''' knows which text box to fill.
  ''' </summary>
  Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
    _lastSelectedCalendarButton = sender

    Try

      ' Places Cal1 next to the clicked button before it is shown.
      Using positionCalculator As New Business.CalendarPositionCalculator(sender, Cal1)
        Cal1.Top = positionCalculator.GetTop
        Cal1.Left = positionCalculator.GetLeft
      End Using
      Cal1.Visible = Not Cal1.Visible
      Cal1.Enabled = Not Cal1.Enabled
      If Cal1.Visible Then
        ' The calendar always opens on the accounting date, not on the date already in the text
        ' box.
        Cal1.SetDate(Utility.AccountingTimeStamp())
        Cal1.BringToFront()
      End If

    Catch ex As Exception
    End Try

  End Sub

  ''' <summary>
  ''' Same as pbArrivalStart_Click, but it records the end button so that the picked date goes to
  ''' txtResArrival2.
  ''' </summary>
  Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
    _lastSelectedCalendarButton = sender
    Try
      Using positionCalculator As New Business.CalendarPositionCalculator(sender, Cal1)
        Cal1.Top = positionCalculator.GetTop
        Cal1.Left = positionCalculator.GetLeft
      End Using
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
  ''' Select Case on a True value runs the first Case whose expression is True, so the branch is
  ''' chosen by whichever button opened the calendar.
  ''' </summary>
  Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
    Try
      Dim isFromDateCalendarClick As Boolean = True
      Select Case isFromDateCalendarClick
        Case _lastSelectedCalendarButton.Equals(pbArrivalStart)
          txtResArrival1.Text = e.Start.ToShortDateString
          ' Picking a start date also unlocks the end date box and its calendar button.
          txtResArrival2.Enabled = True
          pbArrivalEnd.Enabled = True
          SetFromToDate(e.Start.ToShortDateString, True)
        Case _lastSelectedCalendarButton.Equals(pbArrivalEnd)
          txtResArrival2.Text = e.Start.ToShortDateString
          SetFromToDate(e.Start.ToShortDateString, False)
      End Select
    Catch ex As Exception
    Finally
      ' Whatever happens above, the calendar is hidden after a pick, so the next button click
      ' opens it again.
      Cal1.Visible = False
      Cal1.Enabled = False
    End Try
  End Sub

  ''' <summary>
  ''' Keeps the range ordered by moving the other end onto the picked day. For example, if a from
  ''' date three days after the current to date is picked, the to date becomes that same day; a to
  ''' date picked before the from date moves the from date instead.
  ''' </summary>
  Private Sub SetFromToDate(ByVal sDateSelected As String, ByVal bFrom As Boolean)
    ' if from date is after to date then reset the to date
    ' if to date is before from date then reset the from date
    Dim bClicked As Boolean = True
    Try
      Select Case bFrom
        Case True
          If bClicked = True Then
            ' A text box that does not parse makes CDate throw; the exception is caught and
            ' neither box changes.
            If CDate(txtResArrival1.Text) > CDate(txtResArrival2.Text) Then
              txtResArrival2.Text = sDateSelected
            End If
          End If
        Case False
          If CDate(txtResArrival2.Text) < CDate(txtResArrival1.Text) Then
            txtResArrival1.Text = sDateSelected
          End If
      End Select
    Catch ex As Exception
    End Try
  End Sub

  Private Sub cbIncludeCI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
  End Sub

  Private Sub pbRefresh_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
    pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
  End Sub

  Private Sub pbRefresh_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
    pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
  End Sub

  ''' <summary>
  ''' Clearing the source first makes RefreshReports rebuild even though it is called with the
  ''' default argument.
  ''' </summary>
  Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
    m_CrystalViewer.ReportSource = Nothing
    RefreshReports()
  End Sub

  Private Sub txtResArrival1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResArrival1.TextChanged
    ' Any edit to the start date unlocks the end date box.
    If txtResArrival2.Enabled = False Then txtResArrival2.Enabled = True
  End Sub
  Private Sub txtResArrival2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResArrival2.TextChanged

  End Sub

  Private Sub txtTotalSelected_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

  End Sub

  Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click
  End Sub

  Private Sub pbExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

  End Sub

  Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
    ' Resets the cursor whenever the form is activated.
    System.Windows.Forms.Cursor.Current = Cursors.Arrow
  End Sub

  Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
  End Sub

  ''' <summary>
  ''' Detaches the report from the viewer before FormClosed disposes it, so the viewer does not hold
  ''' a disposed report.
  ''' </summary>
  Private Sub frmSupAdvMarArr_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
    m_CrystalViewer.ReportSource = Nothing
  End Sub

  Private Sub frmSupAdvMarArr_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    ' The report is released only once the close has gone through; a cancelled close keeps it.
    If m_rpt IsNot Nothing Then
      m_rpt.Close()
      m_rpt.Dispose()
      m_rpt = Nothing
    End If
  End Sub
End Class
