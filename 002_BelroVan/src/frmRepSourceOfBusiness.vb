' Builds an on-screen source-of-business report of reservations arriving within a date range, at
' one of three depths chosen in DepthComboBox: channel only, channel plus primary source, or down
' to secondary source. The two arrival text boxes are set by typing or through the shared Cal1
' calendar. checkDate parses them, and both fillCombos and RefreshReports call it before doing
' anything else. fillCombos reloads the channel and primary filter combos from the Reservation
' table for that range. RefreshReports queries grouped counts through GetSobDT, renames the first
' three columns, sets the report parameters and the section suppression for the depth, and hands
' the data to the Breakdown subreport. Option Compare Text makes every string = and <> in this
' class case-insensitive, including the tests against the ALL entry.
Option Compare Text

Imports BelroVan.Business
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmRepSourceOfBusiness

    Public m_sMsg_SourceOfBusiness As String = "Source Of Business"
    ''' <summary>
    ''' Used both as the first entry added to each filter combo and as the value compared with
    ''' SelectedValue to mean no filter, so the two uses stay in step because this one field serves
    ''' both.
    ''' </summary>
    Public m_sMsg_ALL As String = "ALL"

    Public m_sMsg_DateError As String = "Date Error"
    Public m_sMsg_DateFormat As String = "Cannot convert to date format"

    ''' <summary>
    ''' One report instance, created with the form and reused by every refresh. Its subreport
    ''' section flags stay set between refreshes, which is why every depth branch in RefreshReports
    ''' assigns all six flags.
    ''' </summary>
    Friend WithEvents SOBrpt As ReportDocument = ReportFactory.Get("RepSourceOfBusiness", False, False)

    'Intialize Form ---------------------------------------------------------------------
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Globals.Translate.TranslateForm(Me)

    End Sub

    ''' <summary>
    ''' The two mouse handlers swap the refresh button between its _C image on hover and the _G
    ''' image, which Load also sets.
    ''' </summary>
    Private Sub RefreshButton_MouseEnter(sender As Object, e As EventArgs) Handles RefreshButton.MouseEnter
        RefreshButton.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub RefreshButton_MouseLeave(sender As Object, e As EventArgs) Handles RefreshButton.MouseLeave
        RefreshButton.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbClose_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles the shared calendar under the start box. The Top value of 39 is what
    ''' Cal1_DateChanged reads to know which box to fill, so moving the calendar means changing both
    ''' places.
    ''' </summary>
    Private Sub pbArrivalStart_Click(sender As System.Object, e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            ' When shown, the calendar opens on the typed start date, or one month before the
            ' accounting timestamp when the box is blank. Unparseable text makes CDate throw into
            ' the empty Catch, leaving the calendar visible on whatever date it already held.
            If Cal1.Visible Then
                If (Trim(txtResArrival1.Text) <> "") Then
                    Cal1.SetDate(CDate(txtResArrival1.Text))
                Else
                    Cal1.SetDate(DateAdd(DateInterval.Month, -1, (Utility.AccountingTimeStamp)))
                End If
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same toggle for the end box, placed at Top 78, which marks the end-date case for
    ''' Cal1_DateChanged. A blank box seeds the calendar with the accounting timestamp itself.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(sender As System.Object, e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 78
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible Then
                If (Trim(txtResArrival2.Text) <> "") Then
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
    ''' Wired to DateSelected, so a date lands here only when the user explicitly picks one in the
    ''' calendar.
    ''' </summary>
    Private Sub Cal1_DateChanged(sender As System.Object, e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            ' The calendar's vertical position tells which button opened it. Any other Top value
            ' fills nothing and only hides the calendar.
            Select Case Cal1.Top
                Case 39
                    txtResArrival1.Text = e.Start.ToShortDateString
                    ' Picking a start date moves the end to 13 days later, e.g. a start of 1 March
                    ' gives an end of 14 March, then reloads the combos for the new range.
                    txtResArrival2.Text = e.Start.AddDays(13).ToShortDateString
                    fillCombos()
                Case 78
                    ' An end date earlier than the current start is ignored. If the start box
                    ' cannot be parsed, CDate throws and the pick is dropped by the Catch.
                    If e.Start >= CDate(txtResArrival1.Text) Then
                        txtResArrival2.Text = e.Start
                        fillCombos()
                    End If
            End Select


        Catch ex As Exception
            'nop
        Finally
            ' Runs on every path, including exceptions, so the calendar always closes after a
            ' selection.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    Private Sub RefreshButton_Click(sender As Object, e As EventArgs) Handles RefreshButton.Click
        RefreshReports()
    End Sub

    ''' <summary>
    ''' Rebuilds the viewer contents from the current dates, depth and filter combos.
    ''' </summary>
    Private Sub RefreshReports()
        Cursor.Current = Cursors.WaitCursor

        ' Cleared first, so a rejected date check leaves an empty viewer rather than the previous
        ' range's report.
        m_CrystalViewer.ReportSource = Nothing


        Dim StartDate As DateTime
        Dim EndDate As DateTime

        Dim arraydates() As DateTime
        arraydates = checkDate()
        ' checkDate returns either Nothing or a two-element array, so index 1 exists whenever this
        ' test passes.
        If arraydates IsNot Nothing AndAlso arraydates.Length >= 1 Then
            StartDate = arraydates(0)
            EndDate = arraydates(1)

            ''''BUILD THE DATA TABLE FOR THE REPORT'''
            Dim dtDynamic As New DataTable
            Dim dtReport As New DataTable

            ' GetSobDT returns four columns in a fixed order whatever the depth. The report fields
            ' are matched by the names given below, so only the column positions matter here, not
            ' the SQL column names.
            dtDynamic = GetSobDT(StartDate, EndDate, DepthComboBox.SelectedIndex)
            ' The renamed copy is what the subreport receives, which lets dtDynamic be disposed at
            ' the end without affecting the bound data.
            dtReport = dtDynamic.Copy
            dtReport.Columns(0).ColumnName = "Channel"
            dtReport.Columns(1).ColumnName = "Primary"
            dtReport.Columns(2).ColumnName = "Secondary"

            Dim pfields As New ParameterFields

            Dim pfClerk As New ParameterField
            Dim pfDate1 As New ParameterField
            Dim pfDate2 As New ParameterField
            Dim pfHotelName As New ParameterField
            Dim pfLocation As New ParameterField

            Dim dpvHotelName As New ParameterDiscreteValue
            Dim dpvDate1 As New ParameterDiscreteValue
            Dim dpvDate2 As New ParameterDiscreteValue
            Dim dpvClerk As New ParameterDiscreteValue
            Dim dpvLocation As New ParameterDiscreteValue

            'Then set the parameter field name
            pfHotelName.ParameterFieldName = "HotelName"
            ' These names must match the report's parameter fields exactly. The viewer, not
            ' SOBrpt, receives them through ParameterFieldInfo.
            pfDate1.ParameterFieldName = "Date1"
            pfDate2.ParameterFieldName = "Date2"
            pfClerk.ParameterFieldName = "Clerk"
            pfLocation.ParameterFieldName = "ReportLocation"

            ' The hotel name parameter carries Globals.VM_Date._Now appended directly to the hotel
            ' name, with no separator.
            dpvHotelName.Value = (Utility.GetHotelName() + Globals.VM_Date._Now)
            ' Dates are passed as the raw box text, so the report shows them as typed rather than
            ' as parsed.
            dpvDate1.Value = txtResArrival1.Text
            dpvDate2.Value = txtResArrival2.Text
            dpvClerk.Value = Globals.VM_EmpLogIn.EmpLogIn
            dpvLocation.Value = "SALES AND MARKETING"

            'Then add the currentValues into the ParameterField       
            pfHotelName.CurrentValues.Add(dpvHotelName)
            pfDate1.CurrentValues.Add(dpvDate1)
            pfDate2.CurrentValues.Add(dpvDate2)
            pfClerk.CurrentValues.Add(dpvClerk)
            pfLocation.CurrentValues.Add(dpvLocation)
            'Then finally add the ParameterField to the ParameterFields collection     
            pfields.Add(pfHotelName)
            pfields.Add(pfDate1)
            pfields.Add(pfDate2)
            pfields.Add(pfClerk)
            pfields.Add(pfLocation)


            'Then apply the ParameterFields collection to the report         
            m_CrystalViewer.ParameterFieldInfo = pfields
            ' Chooses which Breakdown sections show for the depth. Index 1 shows primary headers,
            ' channel footers and the PrimSum object. Index 2 also shows secondary and primary
            ' footers and hides PrimSum. Any other index, including 0, shows only channel-level
            ' content with ChanSum. Each branch sets all six flags, so the result never depends on
            ' the previous refresh.
            Select Case DepthComboBox.SelectedIndex
                Case 1
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("SecondaryFooter").SectionFormat.EnableSuppress = True
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("PrimaryHeader").SectionFormat.EnableSuppress = False
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("PrimaryHeader").ReportObjects("ChanSum").ObjectFormat.EnableSuppress = True
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("ChannelHeader").ReportObjects("PrimSum").ObjectFormat.EnableSuppress = False
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("PrimaryFooter").SectionFormat.EnableSuppress = True
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("ChannelFooter").SectionFormat.EnableSuppress = False
                Case 2
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("SecondaryFooter").SectionFormat.EnableSuppress = False
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("PrimaryHeader").SectionFormat.EnableSuppress = False
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("PrimaryHeader").ReportObjects("ChanSum").ObjectFormat.EnableSuppress = True
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("ChannelHeader").ReportObjects("PrimSum").ObjectFormat.EnableSuppress = True
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("PrimaryFooter").SectionFormat.EnableSuppress = False
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("ChannelFooter").SectionFormat.EnableSuppress = False
                Case Else
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("SecondaryFooter").SectionFormat.EnableSuppress = True
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("PrimaryHeader").SectionFormat.EnableSuppress = True
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("PrimaryHeader").ReportObjects("ChanSum").ObjectFormat.EnableSuppress = False
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("ChannelHeader").ReportObjects("PrimSum").ObjectFormat.EnableSuppress = True
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("PrimaryFooter").SectionFormat.EnableSuppress = True
                    SOBrpt.Subreports("Breakdown").ReportDefinition.Sections("ChannelFooter").SectionFormat.EnableSuppress = True
            End Select
            ' Data goes to the Breakdown subreport only; the main report receives just the
            ' parameters.
            SOBrpt.Subreports("Breakdown").SetDataSource(dtReport)
            m_CrystalViewer.ReportSource = SOBrpt
            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True
            m_CrystalViewer.ShowFirstPage()

            Cursor.Current = Cursors.Default

            ' Only the source table is disposed; dtReport stays alive as the subreport's data.
            dtDynamic.Dispose()
        End If
    End Sub

    Private Sub PrintButton_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    'Event Methods----------------------------------------------------------------------
    Private Sub frmRepSourceOfBusiness_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'SET THE BUTTON STATE
        RefreshButton.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        'Disable the questionable combos (by channel and by primary source)
        DepthComboBox.SelectedIndex = 0
        ' Depth 0 needs no filters, so both combos start disabled until
        ' DepthComboBox_SelectionChangeCommitted enables them.
        cboChannel.Enabled = False
        cboPrimary.Enabled = False

        ' The default range runs from the audit date to 14 days after it, the same defaults
        ' checkDate restores after a parse error.
        txtResArrival1.Text = Utility.GetAuditDate.ToShortDateString
        txtResArrival2.Text = Utility.GetAuditDate.AddDays(14).ToShortDateString

        GroupBox1.Text = m_sMsg_SourceOfBusiness


        ' FILL THE COMBOS
        fillCombos()

    End Sub
    ''' <summary>
    ''' Reloads the channel and/or primary combos for the parsed range. Callers pass False for
    ''' channels when only the primary list should follow a channel choice. Channels load first so
    ''' that cboChannel has a bound selection before loadPrimaries reads it.
    ''' </summary>
    Private Sub fillCombos(Optional ByVal FillChannels As Boolean = True, Optional ByVal FillPrimary As Boolean = True)
        Dim arraydates() As DateTime
        Dim Date1 As DateTime
        Dim Date2 As DateTime

        arraydates = checkDate()

        If arraydates IsNot Nothing AndAlso arraydates.Length >= 1 Then
            Date1 = arraydates(0)
            Date2 = arraydates(1)

            If FillChannels Then
                loadChannels(Date1, Date2)
            End If

            If FillPrimary Then
                ' The primary list is narrowed to the currently selected channel, or spans all
                ' channels when ALL is selected.
                loadPrimaries(Date1, Date2, cboChannel.SelectedValue.ToString)
            End If
        End If
    End Sub
    Private Sub txtResArrival1_Leave(sender As Object, e As EventArgs) Handles txtResArrival1.Leave
        fillCombos()
    End Sub
    Private Sub txtResArrival2_Leave(sender As Object, e As EventArgs) Handles txtResArrival2.Leave
        fillCombos()
    End Sub
    ''' <summary>
    ''' Parses both boxes into a two-element array. It returns Nothing without a message when either
    ''' box is empty, because the function then ends without a Return. On a parse failure it shows
    ''' the error, resets the boxes to the audit date and the audit date plus 14, and also returns
    ''' Nothing, so callers skip their work for that attempt.
    ''' </summary>
    Private Function checkDate() As DateTime()

        Dim result(1) As DateTime

        If Not (Me.txtResArrival1.Text.Length < 1 Or Me.txtResArrival2.Text.Length < 1) Then
            Dim date1 As String = txtResArrival1.Text
            Dim date2 As String = txtResArrival2.Text
            Try
                result(0) = CDate(date1)
                result(1) = CDate(date2)
            Catch ex As Exception
                MsgBox(m_sMsg_DateError & ":  " & m_sMsg_DateFormat & ". " & ex.Message)
                Me.txtResArrival1.Text = Utility.GetAuditDate.ToShortDateString
                Me.txtResArrival2.Text = Utility.GetAuditDate.AddDays(14).ToShortDateString
                Exit Function
            End Try
            Return result
        End If
    End Function
    ''' <summary>
    ''' Fills cboChannel with the distinct non-null channels of reservations arriving within the
    ''' inclusive range, behind a leading ALL entry.
    ''' </summary>
    Private Sub loadChannels(Date1 As DateTime, Date2 As DateTime)
        Globals.VM_Date.ToSql(Date1)
        Dim datefilter As String = "ArrivalDate > = '" & Globals.VM_Date.ToSql(Date1) & "' AND ArrivalDate < = '" & Globals.VM_Date.ToSql(Date2) & "' AND BW_SOBChannel IS NOT NULL"

        Dim Channels As ArrayList = Utility.BuildComboArray("Reservation", "BW_SOBChannel", "", "", "", datefilter, "BW_SOBChannel", True)
        ' ALL is inserted at index 0, so it sits first and the list is never empty, which makes
        ' the Count check below always pass.
        Channels.Insert(0, New ComboArray(m_sMsg_ALL))

        'Fill the channel combo
        If Channels.Count > 0 Then
            cboChannel.DataSource = Channels
            cboChannel.DisplayMember = "Description"
            ' Display and value both use the Description text, so SelectedValue is the channel
            ' name itself, which the filters and the ALL test compare against.
            cboChannel.ValueMember = "Description"
        End If
        ' Removing before adding keeps exactly one ComboKeyDown subscription however often the
        ' list is reloaded. RemoveHandler on a handler not yet attached does nothing.
        RemoveHandler cboChannel.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboChannel.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub
    ''' <summary>
    ''' Follows the same pattern as loadChannels for primary sources, restricted to one channel
    ''' unless Channel equals ALL. Under Option Compare Text, that test also matches differently
    ''' cased text.
    ''' </summary>
    Private Sub loadPrimaries(Date1 As DateTime, Date2 As DateTime, Channel As String)
        Dim ChannelFilter As String
        If Channel = m_sMsg_ALL Then
            ChannelFilter = "BW_SOBChannel IS NOT NULL"
        Else
            ' Apostrophes are doubled for the filter literal, e.g. a channel named Agent's Desk
            ' becomes 'Agent''s Desk'.
            ChannelFilter = "BW_SOBChannel = '" & Replace(Channel, "'", "''") & "'"
        End If

        Dim datefilter As String = "ArrivalDate > = '" & Globals.VM_Date.ToSql(Date1) & "' AND ArrivalDate < = '" & Globals.VM_Date.ToSql(Date2) & "' AND " & ChannelFilter
        Dim Primaries As ArrayList = Utility.BuildComboArray("Reservation", "BW_SOBPrimary", "", "", "", datefilter, "BW_SOBPrimary", True)
        Primaries.Insert(0, New ComboArray(m_sMsg_ALL))

        'Fill the primary combo
        If Primaries.Count > 0 Then
            cboPrimary.DataSource = Primaries
            cboPrimary.DisplayMember = "Description"
            cboPrimary.ValueMember = "Description"
        End If
        RemoveHandler cboPrimary.KeyDown, AddressOf Utility.ComboKeyDown
        AddHandler cboPrimary.KeyDown, AddressOf Utility.ComboKeyDown
    End Sub

    ''' <summary>
    ''' Turns grouped rows into labelled rows in the three-column report shape, counting rows of dt
    ''' per group rather than summing any count column. dt must have channel, primary and secondary
    ''' as its first three columns under their BW_SOB names, since the filters use those names while
    ''' the output clone renames them. Depth values other than 0, 1 and 2 match no case and return
    ''' Nothing.
    ''' </summary>
    Private Function getReportDT(ByVal dt As DataTable, ByVal Depth As Integer) As DataTable
        'split the data from the database into data tables for the report heirarchy.  The subreport expects the tables.
        Dim ChannelTable As New DataTable
        Dim SecondarySourceTable As New DataTable
        Dim PrimarySourceTable As New DataTable

        ChannelTable.TableName = "Channels"
        ChannelTable.Columns.Add("Channel")
        ChannelTable.Columns.Add("Qty")
        ChannelTable.Columns("Channel").DataType = Type.GetType("System.String")
        ChannelTable.Columns("Qty").DataType = Type.GetType("System.Int32")
        ChannelTable.AcceptChanges()

        PrimarySourceTable.TableName = "PrimarySources"
        PrimarySourceTable.Columns.Add("Primary")
        PrimarySourceTable.Columns.Add("Qty")
        PrimarySourceTable.Columns("Primary").DataType = Type.GetType("System.String")
        PrimarySourceTable.Columns("Qty").DataType = Type.GetType("System.Int32")
        PrimarySourceTable.AcceptChanges()

        SecondarySourceTable.TableName = "SecondarySources"
        SecondarySourceTable.Columns.Add("Secondary")
        SecondarySourceTable.Columns.Add("Qty")
        SecondarySourceTable.Columns("Secondary").DataType = Type.GetType("System.String")
        SecondarySourceTable.Columns("Qty").DataType = Type.GetType("System.Int32")
        SecondarySourceTable.AcceptChanges()

        'instantiate the dv as a view of the passed in data table to eliminate duplicates in the channel(s)
        Dim DV As New DataView(dt)
        'create a clone of the table to hold the Reportdatatable to be retunred to the calling code
        Dim dtFinal As New DataTable
        ' Clone copies the columns but no rows, giving an empty table of the same shape to fill.
        dtFinal = dt.Clone
        'rename the fields in the clone to what the report is expecting
        dtFinal.Columns(0).ColumnName = "Channel"
        dtFinal.Columns(1).ColumnName = "Primary"
        dtFinal.Columns(2).ColumnName = "Secondary"
        dtFinal.AcceptChanges()

        Select Case Depth

            'JUST GETTING THE TOP LEVEL--CHANNEL *************************************************************************************
            Case 0
                Dim GrandTotal As Integer = 0
                'get the channels by count from the passed in dt
                Dim dtChannels As DataTable = DV.ToTable(True, "BW_SOBChannel")
                ' Example: if dt holds three rows for channel A and two for B, the output rows are
                ' "A (3)", "B (2)" and then "Total (5)".
                For Each row As DataRow In dtChannels.Rows
                    Dim rowCount As Integer = 0 'for this channel
                    'iterate the source datatable (from passed param) (the orig table not the new (clone))
                    For Each drCount As DataRow In dt.Select("BW_SOBChannel = '" & row(0).ToString & "'")
                        rowCount += 1
                    Next
                    Dim nuChannel As DataRow = ChannelTable.NewRow
                    nuChannel("Channel") = row(0).ToString
                    nuChannel("Qty") = rowCount
                    GrandTotal += rowCount
                    ChannelTable.Rows.Add(nuChannel)
                Next

                'clean up the data
                For Each drChan As DataRow In ChannelTable.Rows
                    Dim ndr As DataRow = dtFinal.NewRow
                    ndr("Channel") = drChan("Channel").ToString & " (" & drChan("Qty").ToString & ")"
                    ndr("Primary") = System.DBNull.Value
                    ndr("Secondary") = System.DBNull.Value
                    dtFinal.Rows.Add(ndr)
                Next

                'create total row
                If GrandTotal > 0 Then
                    ' The total row is added only when at least one row was counted, so an empty
                    ' dt yields an empty table.
                    Dim ndr As DataRow = dtFinal.NewRow
                    ndr("Channel") = "Total (" & GrandTotal.ToString & ")"
                    ndr("Primary") = System.DBNull.Value
                    ndr("Secondary") = System.DBNull.Value
                    dtFinal.Rows.Add(ndr)
                End If
                Return dtFinal
                'JUST GETTING THE TOP LEVEL--CHANNEL

                'GETTING CHANNEL AND PRIMARY SOURCE *************************************************************************************
            Case 1
                Dim GrandTotal As Integer = 0
                Dim dtSel As DataTable = dt.Clone

                'FILTER FIRST
                Dim strChanFilter As String
                ' Rows are first narrowed to the selected channel, or kept whole when ALL is
                ' selected; the counts below come from this subset.
                If cboChannel.SelectedValue = m_sMsg_ALL Then
                    strChanFilter = "BW_SOBChannel IS NOT NULL"
                Else
                    strChanFilter = "BW_SOBChannel = '" & cboChannel.SelectedValue.ToString & "'"
                End If
                For Each drw As DataRow In dt.Select(strChanFilter)
                    dtSel.ImportRow(drw)
                Next

                'build the primary source table
                Dim dtPrimary As DataTable = DV.ToTable(True, "BW_SOBPrimary")
                ' Candidate primaries come from the unfiltered view, so primaries outside the
                ' chosen channel are visited here but get a count of 0 and are skipped.
                For Each drOuter As DataRow In dtPrimary.Rows
                    Dim rowCount As Integer = 0
                    For Each drInner As DataRow In dtSel.Select("BW_SOBPrimary = '" & drOuter(0).ToString & "'")
                        rowCount += 1
                    Next
                    Dim nuPrimary As DataRow = PrimarySourceTable.NewRow
                    nuPrimary("Primary") = drOuter(0).ToString
                    If rowCount > 0 Then
                        nuPrimary("Qty") = rowCount
                        GrandTotal += rowCount
                        PrimarySourceTable.Rows.Add(nuPrimary)
                    End If

                Next

                'clean up the data
                For Each drPrim As DataRow In PrimarySourceTable.Rows
                    Dim ndr As DataRow = dtFinal.NewRow
                    ' The loop leaves the Channel cell holding the channel of the last matching
                    ' row in dtSel. When a primary appears under several channels, only that last
                    ' one is shown.
                    For Each IDR As DataRow In dtSel.Select("BW_SOBChannel IS NOT NULL AND BW_SOBPrimary = '" & drPrim(0).ToString & "'")
                        ndr("Channel") = IDR(0).ToString
                    Next
                    ndr("Primary") = drPrim("Primary").ToString & " (" & drPrim("Qty").ToString & ")"
                    ndr("Secondary") = System.DBNull.Value
                    dtFinal.Rows.Add(ndr)
                Next

                'create total row
                If GrandTotal > 0 Then
                    Dim ndr As DataRow = dtFinal.NewRow
                    ndr("Channel") = System.DBNull.Value
                    ndr("Primary") = "Total (" & GrandTotal.ToString & ")"
                    ndr("Secondary") = System.DBNull.Value
                    dtFinal.Rows.Add(ndr)
                End If
                Return dtFinal
                'GETTING CHANNEL AND PRIMARY SOURCE


                'GETTING CHANNEL, PRIMARY SOURCE AND SECONDARY SOURCE *************************************************************************************
            Case 2
                Dim GrandTotal As Integer = 0
                Dim dtSel As DataTable = dt.Clone
                Dim strChanFilter As String

                'FILTER FIRST
                If cboPrimary.SelectedValue = m_sMsg_ALL Then 'NO secondary select
                    ' Same narrowing as depth 1, now by primary as well. Each combo contributes a
                    ' condition only when it is not on ALL.
                    If cboChannel.SelectedValue = m_sMsg_ALL Then
                        strChanFilter = "BW_SOBChannel IS NOT NULL AND BW_SOBPrimary IS NOT NULL"
                    Else
                        strChanFilter = "BW_SOBChannel = '" & cboChannel.SelectedValue.ToString & "' AND BW_SOBPrimary IS NOT NULL"
                    End If
                Else
                    If cboChannel.SelectedValue = m_sMsg_ALL Then
                        strChanFilter = "BW_SOBChannel IS NOT NULL AND BW_SOBPrimary = '" & cboPrimary.SelectedValue.ToString & "'"
                    Else
                        strChanFilter = "BW_SOBChannel = '" & cboChannel.SelectedValue.ToString & "' AND BW_SOBPrimary = '" & cboPrimary.SelectedValue.ToString & "'"
                    End If
                End If
                For Each drw As DataRow In dt.Select(strChanFilter)
                    dtSel.ImportRow(drw)
                Next

                'build the secondary source table (iterate the original dt to get the counts)
                Dim dtSecondary As DataTable = DV.ToTable(True, "BW_SOBSecondary")

                ' Secondary rows are built only when the first distinct secondary value is
                ' non-empty; otherwise the table gets just the total row.
                If dtSecondary IsNot Nothing AndAlso dtSecondary.Rows.Count > 0 AndAlso Len(dtSecondary.Rows(0)(0).ToString) > 0 Then
                    For Each drOuter As DataRow In dtSecondary.Rows
                        Dim rowCount As Integer = 0
                        For Each drInner As DataRow In dtSel.Select("BW_SOBSecondary = '" & drOuter(0).ToString & "'")
                            rowCount += 1
                        Next
                        Dim nuSecondary As DataRow = SecondarySourceTable.NewRow
                        nuSecondary("Secondary") = drOuter(0).ToString
                        If rowCount > 0 Then
                            nuSecondary("Qty") = rowCount
                            GrandTotal += rowCount
                            SecondarySourceTable.Rows.Add(nuSecondary)
                        End If
                    Next

                    'clean up the data
                    For Each drSec As DataRow In SecondarySourceTable.Rows
                        Dim ndr As DataRow = dtFinal.NewRow
                        ' As with depth 1, Channel and Primary end up taken from the last dtSel
                        ' row carrying that secondary.
                        For Each IDR As DataRow In dtSel.Select("BW_SOBChannel IS NOT NULL AND BW_SOBSecondary = '" & drSec(0).ToString & "'")
                            ndr("Channel") = IDR(0).ToString
                            ndr("Primary") = IDR(1).ToString
                        Next
                        ndr("Secondary") = drSec("Secondary").ToString & " (" & drSec("Qty").ToString & ")"
                        dtFinal.Rows.Add(ndr)
                    Next
                End If


                'create total row
                If GrandTotal >= 0 Then
                    ' GrandTotal starts at 0 and only grows, so this row is always added, reading
                    ' "Total (0)" when nothing matched.
                    Dim ndr As DataRow = dtFinal.NewRow
                    ndr("Channel") = System.DBNull.Value
                    ndr("Primary") = System.DBNull.Value
                    ndr("Secondary") = "Total (" & GrandTotal.ToString & ")"
                    dtFinal.Rows.Add(ndr)
                End If
                Return dtFinal
                'GETTING CHANNEL, PRIMARY SOURCE AND SECONDARY SOURCE
        End Select

    End Function
    ''' <summary>
    ''' Enables the filter combos the chosen depth can use and resets selections to ALL. Depth 1
    ''' resets both and opens only the channel filter. Depth 2 keeps the chosen channel, resets the
    ''' primary and opens both.
    ''' </summary>
    Private Sub DepthComboBox_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles DepthComboBox.SelectionChangeCommitted
        Select Case DepthComboBox.SelectedIndex
            Case 0 'CHANNEL ONLY
                cboChannel.SelectedIndex = 0
                cboChannel.Enabled = False
                cboPrimary.Enabled = False
            Case 1
                cboChannel.SelectedIndex = 0
                cboChannel.Enabled = True
                cboPrimary.SelectedIndex = 0
                cboPrimary.Enabled = False
                cboChannel.Focus()
            Case 2
                cboChannel.Enabled = True
                cboPrimary.SelectedIndex = 0
                cboPrimary.Enabled = True
                cboPrimary.Focus()
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' A new channel reloads only the primary list for that channel; the channel list itself is
    ''' left as it is.
    ''' </summary>
    Private Sub cboChannel_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboChannel.SelectionChangeCommitted
        fillCombos(False, True)
    End Sub
    ''' <summary>
    ''' Runs the grouped count query for the depth against Reservation over the inclusive arrival
    ''' range and returns its table. Each branch selects channel, primary, secondary and ResCount in
    ''' that order, filling unused levels with empty strings, because RefreshReports renames the
    ''' first three columns by position. ResCount counts distinct ResID values per group.
    ''' </summary>
    Private Function GetSobDT(ByVal StartDate As DateTime, ByVal EndDate As DateTime, ByVal Depth As Integer) As DataTable
        Dim sql As String
        Dim dt As New DataTable

        Dim strChanFilter As String = ""

        Select Case Depth
            Case 1
                If cboChannel.SelectedValue <> m_sMsg_ALL Then
                    ' Only a channel other than ALL adds a condition; the value is trimmed and its
                    ' apostrophes are doubled.
                    strChanFilter = "AND BW_SOBChannel = '" & Replace(Trim(cboChannel.SelectedValue.ToString), "'", "''") & "'"
                End If

                'get channel and primary counts
                sql = "SELECT BW_SOBChannel, BW_SOBPrimary, '' AS BW_SOBSecondary, Count(Distinct ResID) AS ResCount " &
                        "FROM Reservation " &
                        "WHERE ArrivalDate >= '" & Globals.VM_Date.ToSql(StartDate) & "' AND ArrivalDate <= '" & Globals.VM_Date.ToSql(EndDate) & "' AND BW_SOBChannel IS NOT NULL " & strChanFilter &
                        " Group By BW_SOBChannel, BW_SOBPrimary"
                dt = Globals.SQLServer.ExecSQLReturnDT(sql, "SOB")

                ' Null or blank primaries are relabelled ----- so they appear as a named group in
                ' the report.
                For Each dr As DataRow In dt.Rows
                    If IsDBNull(dr(1)) OrElse String.IsNullOrWhiteSpace(dr(1)) Then
                        dr("BW_SOBPrimary") = "-----"
                    End If
                Next

            Case 2
                If cboChannel.SelectedValue <> m_sMsg_ALL Then
                    strChanFilter = "AND BW_SOBChannel = '" & Replace(Trim(cboChannel.SelectedValue.ToString), "'", "''") & "'"
                End If

                If cboPrimary.SelectedValue <> m_sMsg_ALL Then
                    ' Appended after any channel condition, so depth 2 can filter by channel, by
                    ' primary, by both or by neither.
                    strChanFilter = strChanFilter & "AND BW_SOBPrimary = '" & Replace(Trim(cboPrimary.SelectedValue.ToString), "'", "''") & "'"
                End If

                sql = "SELECT BW_SOBChannel, BW_SOBPrimary, BW_SOBSecondary, Count(Distinct ResID) AS ResCount " &
                        "FROM Reservation " &
                        "WHERE ArrivalDate >= '" & Globals.VM_Date.ToSql(StartDate) & "' AND ArrivalDate <= '" & Globals.VM_Date.ToSql(EndDate) & "' AND BW_SOBChannel IS NOT NULL " & strChanFilter &
                        " Group By BW_SOBChannel, BW_SOBPrimary, BW_SOBSecondary"
                dt = Globals.SQLServer.ExecSQLReturnDT(sql, "SOB")

                For Each dr As DataRow In dt.Rows
                    If IsDBNull(dr(2)) OrElse String.IsNullOrWhiteSpace(dr(2)) Then
                        dr("BW_SOBSecondary") = "-----"
                    End If
                Next

            ' Covers depth 0 and any other index. Only channels are grouped, and the combo
            ' selections are ignored.
            Case Else
                'LEAVE OUT THE ORDER BY
                sql = "SELECT BW_SOBChannel, '' AS BW_SOBPrimary, '' AS BW_SOBSecondary, Count(Distinct ResID) AS ResCount " &
                        "FROM Reservation " &
                        "WHERE ArrivalDate >= '" & Globals.VM_Date.ToSql(StartDate) & "' AND ArrivalDate <= '" & Globals.VM_Date.ToSql(EndDate) & "' AND BW_SOBChannel IS NOT NULL " &
                        "Group By BW_SOBChannel"
                dt = Globals.SQLServer.ExecSQLReturnDT(sql, "SOB")

        End Select

        Return dt
    End Function
End Class
