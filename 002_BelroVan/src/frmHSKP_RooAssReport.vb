' Shows the housekeeper assignment report for a chosen day and maid in a Crystal Reports viewer.
' On load the day is set to the accounting date, the maid list is filled and the report is drawn
' at once. RefreshReport reads the date text, fetches rows from HSKP.HSKPMaidInstToPrint, binds
' them to the "HSKPMaidInst" report with five parameters and retitles the viewer's tab. Changing
' the date through the calendar or the text box only rebuilds the maid list, so the report is
' redrawn on load and when Refresh is clicked.
Option Compare Text

Imports BelroVan.Business

Public Class frmHSKP_RooAssReport
    ''' <summary>
    ''' Rows for the report, replaced on every refresh.
    ''' </summary>
    Dim mdtRoomAssignRep As New DataTable
    ''' <summary>
    ''' Maid choices bound to cboMaid, with an "ALL" entry first.
    ''' </summary>
    Dim marrMaid As ArrayList
    Private mintMaidID As Int32

    ''' <summary>
    ''' Report document fetched from ReportFactory on each refresh and handed to the viewer.
    ''' </summary>
    Dim m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument

    Private Sub frmHSKP_RooAssReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        'set date
        txtDayOf.Text = Utility.AccountingTimeStamp.ToShortDateString
        'fillup combo box
        fillupCbo()
        RefreshReport()
    End Sub

    Private Sub RefreshReport()
        'Check for valid dates
        Dim dtDateOf As Date
        ' Validates the focused control before the date text is read.
        Me.Validate()
        ' Text that is empty or not a date falls back to the accounting date rather than failing.
        If IsDate(Trim(txtDayOf.Text)) Then
            dtDateOf = txtDayOf.Text
        Else
            dtDateOf = Utility.AccountingTimeStamp
        End If

        mdtRoomAssignRep = Nothing
        m_rpt = Nothing
        m_CrystalViewer.ReportSource = Nothing

        ' SelectedValue is the chosen maid's EmployeeID, or 0 when the "ALL" entry is selected.
        mdtRoomAssignRep = HSKP.HSKPMaidInstToPrint(dtDateOf, cboMaid.SelectedValue)
        ' The viewer stays hidden with a wait cursor until label L1, where both are restored.
        m_CrystalViewer.Visible = False
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.m_rpt = ReportFactory.Get("HSKPMaidInst", False, False)

        ' Parameter fields
        Dim m_prms As New CrystalDecisions.Shared.ParameterFields
        Dim m_hotelName As New CrystalDecisions.Shared.ParameterField ' HOTEL NAME
        Dim m_startDate As New CrystalDecisions.Shared.ParameterField ' START DATE
        Dim m_clerk As New CrystalDecisions.Shared.ParameterField ' USER LOGIN
        Dim m_reportLocation As New CrystalDecisions.Shared.ParameterField ' REPORT LOCATION
        Dim m_dateFormat As New CrystalDecisions.Shared.ParameterField ' DATE FORMAT
        Dim m_hotelNameVal As New CrystalDecisions.Shared.ParameterDiscreteValue ' DATA
        Dim m_startDateVal As New CrystalDecisions.Shared.ParameterDiscreteValue ' DATA
        Dim m_clerkVal As New CrystalDecisions.Shared.ParameterDiscreteValue ' DATA
        Dim m_reportLocationVal As New CrystalDecisions.Shared.ParameterDiscreteValue ' DATA
        Dim m_dateFormatVal As New CrystalDecisions.Shared.ParameterDiscreteValue ' DATA
        Dim strTemp As String

        ' parameters name
        m_hotelName.ParameterFieldName = "HotelName"
        m_dateFormat.ParameterFieldName = "DateFormat"
        m_startDate.ParameterFieldName = "StartDate"
        m_clerk.ParameterFieldName = "Clerk"
        m_reportLocation.ParameterFieldName = "ReportLocation"

        ' parameters value
        m_hotelNameVal.Value = Utility.GetHotelName() & " " & Globals.VM_Date._Now
        m_startDateVal.Value = dtDateOf.ToShortDateString
        m_clerkVal.Value = Globals.VM_EmpLogIn.EmpLogIn
        strTemp = Globals.Translate.TranslatePhrase(Nothing, "sRep_HSKP")
        ' An empty translation falls back to the literal "HSKP".
        If Len(strTemp) > 0 Then
            m_reportLocationVal.Value = strTemp
        Else
            m_reportLocationVal.Value = "HSKP"
        End If
        m_dateFormatVal.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat

        ' Each field gets a single discrete value, then all five go into one collection.
        m_hotelName.CurrentValues.Add(m_hotelNameVal)
        m_startDate.CurrentValues.Add(m_startDateVal)
        m_clerk.CurrentValues.Add(m_clerkVal)
        m_reportLocation.CurrentValues.Add(m_reportLocationVal)
        m_dateFormat.CurrentValues.Add(m_dateFormatVal)

        m_prms.Add(m_hotelName)
        m_prms.Add(m_startDate)
        m_prms.Add(m_clerk)
        m_prms.Add(m_reportLocation)
        m_prms.Add(m_dateFormat)

        m_rpt.SetDataSource(mdtRoomAssignRep)
        ' Parameters are given to the viewer, not to the report document.
        m_CrystalViewer.ParameterFieldInfo = m_prms
        ' Tab title for the report page, defaulting to the English text when no translation
        ' exists.
        strTemp = Globals.Translate.TranslatePhrase(Nothing, "sRep_Housekeeper Assignment")
        If Len(strTemp) = 0 Then
            strTemp = "Housekeeper Assignment"
        End If
        m_CrystalViewer.ReportSource = m_rpt
        m_CrystalViewer.Zoom(1)
        m_CrystalViewer.ShowFirstPage()


        ' Child controls before the first PageView are hidden. Inside that PageView, the first
        ' child TabControl that has pages gets its first tab renamed, and the code jumps to L1. If
        ' none has pages, Exit While leaves the outer loop, so controls after the PageView keep
        ' their visibility.
        Dim m_Ctrl1Loop As Int32 = 0, m_Ctrl2Loop As Int32 = 0
        While m_Ctrl1Loop < m_CrystalViewer.Controls.Count
            If TypeOf (m_CrystalViewer.Controls.Item(m_Ctrl1Loop)) Is CrystalDecisions.Windows.Forms.PageView Then
                While m_Ctrl2Loop < (CType(m_CrystalViewer.Controls.Item(m_Ctrl1Loop), CrystalDecisions.Windows.Forms.PageView)).Controls.Count
                    If (CType((CType(m_CrystalViewer.Controls.Item(m_Ctrl1Loop), CrystalDecisions.Windows.Forms.PageView)).Controls.Item(m_Ctrl2Loop), TabControl).TabPages.Count) > 0 Then
                        CType((CType(m_CrystalViewer.Controls.Item(m_Ctrl1Loop), CrystalDecisions.Windows.Forms.PageView)).Controls.Item(m_Ctrl2Loop), TabControl).TabPages(0).Text = strTemp
                        GoTo L1
                    End If
                    m_Ctrl2Loop = m_Ctrl2Loop + 1
                End While
                Exit While
            Else
                m_CrystalViewer.Controls.Item(m_Ctrl1Loop).Visible = False
            End If
            m_Ctrl1Loop = m_Ctrl1Loop + 1
        End While
L1:     m_CrystalViewer.Visible = True
        System.Windows.Forms.Cursor.Current = Cursors.Arrow


    End Sub

    ''' <summary>
    ''' Filters the maid list by the date text. A day on or after the accounting date lists only
    ''' active maids (StatusActive=1). An earlier, invalid or empty date lists every maid. For
    ''' example, with the accounting date on the 10th, entering the 9th shows inactive maids too.
    ''' </summary>
    Private Sub fillupCbo()
        'Build Combo Array.
        If txtDayOf.Text <> "" Then
            If IsDate(txtDayOf.Text) Then
                If CType(txtDayOf.Text, Date).Date >= Utility.AccountingTimeStamp.Date Then
                    marrMaid = Utility.BuildComboArray("vw_VM_HSKPMaid", "Name", "EmployeeID", "", "", "StatusActive=1", "", True)
                Else
                    marrMaid = Utility.BuildComboArray("vw_VM_HSKPMaid", "Name", "EmployeeID", "", "", "", "", True)
                End If
            Else
                marrMaid = Utility.BuildComboArray("vw_VM_HSKPMaid", "Name", "EmployeeID", "", "", "", "", True)
            End If
        Else
            marrMaid = Utility.BuildComboArray("vw_VM_HSKPMaid", "Name", "EmployeeID", "", "", "", "", True)
        End If
        ' Entry "ALL" with ID 0 is inserted at the top after the list is built.
        marrMaid.Insert(0, New ComboArray("ALL", 0))

        With Me.cboMaid
            .DataSource = marrMaid
            ' The combo shows each entry's Description and returns its ID as SelectedValue.
            .DisplayMember = "Description"
            .ValueMember = "ID"
        End With

    End Sub

#Region " MOUSE "
    ''' <summary>
    ''' Hover swaps each button between its "_B" and "_G" translated images.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        Me.pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        Me.pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        Me.pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

#End Region

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        RefreshReport()
    End Sub

#Region " PICTURE BOX "
    ''' <summary>
    ''' Toggles the calendar at a fixed position. When it opens, it is set to the text's date, or to
    ''' the accounting date if the text is not a date.
    ''' </summary>
    Private Sub pbDayOf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbDayOf.Click
        Try
            Cal1.Top = 80
            Cal1.Left = 352

            'toggle the Calendar Control
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            'set The Calendar date to the text's date
            If Cal1.Visible = True Then
                If IsDate(txtDayOf.Text) Then
                    Cal1.SetDate(txtDayOf.Text)
                Else
                    'default to today's date if the text is not a date
                    Cal1.SetDate(Utility.AccountingTimeStamp)
                    ' Only the fallback path brings the calendar to the front.
                    Cal1.BringToFront()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The picked date goes into the text box and the calendar closes. The maid list is rebuilt
    ''' because the active-only filter depends on the date. The report waits for Refresh.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        txtDayOf.Text = e.Start
        'hide the calendar control
        Cal1.Visible = False
        Cal1.Enabled = False

        fillupCbo()
    End Sub
#End Region

    ''' <summary>
    ''' Typed dates rebuild the maid list the same way when focus leaves the box.
    ''' </summary>
    Private Sub txtDayOf_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDayOf.Leave
        fillupCbo()
    End Sub

End Class
