' Shows a one-day housekeeping room status report in a Crystal Reports viewer. RefreshReports
' reads the date from the day text box, or falls back to the accounting timestamp. It loads the
' status table from the business layer, swaps in a fresh report document, and binds four
' parameters and the table to the viewer. The form's Load and the refresh button both call it.
' Choosing a date in the calendar only fills the text box, so the report changes on the next
' refresh.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business.Globals

Public Class frmRooStaRep
    Dim mdtHSKPStatus As New DataTable
    Dim arrOper As ArrayList
    ''' <summary>
    ''' The form owns this document. It is closed and disposed before each replacement in
    ''' RefreshReports and again when the form closes.
    ''' </summary>
    Private m_rpt As ReportDocument

    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        Cursor.Current = Cursors.WaitCursor
        Dim dtmSearchDate As DateTime

        ' Empty or non-date text such as "abc" falls back to the accounting timestamp instead of
        ' failing. The text is trimmed only for this check, and the assignment relies on implicit
        ' string-to-date conversion.
        If IsDate(Trim(txtDayOf.Text)) Then
            dtmSearchDate = txtDayOf.Text
        Else
            dtmSearchDate = Business.Utility.AccountingTimeStamp()
        End If

        mdtHSKPStatus = Business.HSKP.HSKPRoomStatusReport(dtmSearchDate, 0)
        ' Detaching the viewer first means it is not left pointing at the document being closed
        ' and disposed below.
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then
            m_rpt.Close()
            m_rpt.Dispose()
        End If
        m_rpt = Business.ReportFactory.Get("HSKPRoomSta", False, False)

        Dim paramFields As New ParameterFields

        Dim paramHotelLabel As New ParameterField
        Dim paramStartDate As New ParameterField
        Dim paramUser As New ParameterField
        Dim paramsReportLocation As New ParameterField
        Dim paramHotelName As New ParameterDiscreteValue
        Dim paramStartingDate As New ParameterDiscreteValue
        Dim paramUserName As New ParameterDiscreteValue
        Dim paramLocation As New ParameterDiscreteValue

        paramHotelLabel.ParameterFieldName = "HotelName"
        paramStartDate.ParameterFieldName = "StartDate"
        paramUser.ParameterFieldName = "Clerk"
        paramsReportLocation.ParameterFieldName = "ReportLocation"

        ' The hotel name is shown together with the current date and time, separated by a space.
        paramHotelName.Value = Business.Utility.GetHotelName() & " " & VM_Date._Now
        paramStartingDate.Value = dtmSearchDate.ToShortDateString
        paramUserName.Value = VM_EmpLogIn.EmpLogIn

        ' Len returns 0 for both an empty string and Nothing, so a missing translation falls back
        ' to "HSKP".
        Dim sRepTitle As String = Translate.TranslatePhrase(Nothing, "sRep_HSKP")
        If Len(sRepTitle) > 0 Then
            paramLocation.Value = sRepTitle
        Else
            paramLocation.Value = "HSKP"
        End If

        paramHotelLabel.CurrentValues.Add(paramHotelName)
        paramStartDate.CurrentValues.Add(paramStartingDate)
        paramUser.CurrentValues.Add(paramUserName)
        paramsReportLocation.CurrentValues.Add(paramLocation)

        paramFields.Add(paramHotelLabel)
        paramFields.Add(paramStartDate)
        paramFields.Add(paramUser)
        paramFields.Add(paramsReportLocation)


        ' The parameters are set on the viewer before the report becomes its source, so they are
        ' already in place when the report renders.
        m_rpt.SetDataSource(mdtHSKPStatus)
        m_CrystalViewer.ParameterFieldInfo = paramFields
        m_CrystalViewer.ReportSource = m_rpt
        m_CrystalViewer.Zoom(1)
        m_CrystalViewer.Visible = True
        ' Lets pending UI messages, including the viewer's painting, run before the cursor goes
        ' back to an arrow.
        Application.DoEvents()
        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub frmRooStaRep_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)

        txtDayOf.Text = Business.Utility.AccountingTimeStamp.ToShortDateString
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")


        RefreshReports(0)

    End Sub
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub
    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub
    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.MouseEnter
        Me.pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.MouseLeave
        Me.pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' RefreshReports detaches the viewer itself as well, so the source is cleared twice on
        ' this path.
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports(0)
    End Sub

    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.Click
    End Sub

    Private Sub pbExport_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Setting m_rpt to Nothing after disposing means a later null check will not touch the
    ''' disposed document again.
    ''' </summary>
    Private Sub frmRooStaRep_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then
            m_rpt.Close()
            m_rpt.Dispose()
            m_rpt = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Each click toggles the calendar's visibility and enabled state at a fixed position. When it
    ''' opens, it starts on the typed date, or on the accounting date if the text is not a date.
    ''' </summary>
    Private Sub pbDayOf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDayOf.Click
        Try
            Cal1.Top = 48
            Cal1.Left = 264
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                If IsDate(txtDayOf.Text) Then
                    Cal1.SetDate(CDate(txtDayOf.Text))
                Else
                    Cal1.SetDate(Business.Utility.AccountingTimeStamp())
                    Cal1.BringToFront()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' Only the text box is updated here; the report is regenerated when refresh is clicked.
        txtDayOf.Text = CStr(e.Start)
        Cal1.Visible = False
        Cal1.Enabled = False
    End Sub

End Class
