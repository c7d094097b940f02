' Shows a security log report for a chosen log type and date range inside a Crystal Reports viewer
' on this form. RefreshReports checks both date boxes, loads rows through GetSecLogRep_DT, builds
' the report parameters, and binds the report to the viewer. It does this only when the viewer has
' no report source, so the Enter event reuses the report already shown and the refresh button
' clears the source to force a new query. The From and To buttons share one calendar, and
' _lastSelectedCalendarButton tells its DateSelected handler which text box to fill. Closing the
' form releases the report and clears the cached table.
Option Compare Text

Imports System.ComponentModel
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility

Public Class frmSecLogRep
    Inherits System.Windows.Forms.Form

    Public m_sMsg_Date_Invalid As String = "Date is not valid."
    Public m_sMsg_Security_Log_Rept As String = "Security Log Report"
    Public m_sMsg_All As String = "All"
    Public m_sMsg_Backups As String = "Backups"

    ''' <summary>
    ''' Holds the rows of the last query so the report data source and the cleanup on closing refer
    ''' to the same table.
    ''' </summary>
    Private m_dt As New DataTable
    Private m_rpt As ReportDocument

    ''' <summary>
    ''' Walks the viewer's child controls in order and hides each one that comes before the first
    ''' PageView. Inside that PageView it sets the text of the first tab of the first TabControl
    ''' that has any tab pages, then stops. Controls after the PageView keep their visibility.
    ''' </summary>
    Private Sub ChangeViewerTitle(ByVal sNewTitle As String)
        Dim i As Integer = 0
        Dim iIndex As Integer = 0

        While i < m_CrystalViewer.Controls.Count
            If TypeOf m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then
                While iIndex < m_CrystalViewer.Controls(i).Controls.Count
                    Dim TabC As TabControl = m_CrystalViewer.Controls(i).Controls(iIndex)
                    If TabC.TabPages.Count > 0 Then
                        TabC.TabPages(0).Text = sNewTitle
                        Exit While
                    End If
                    iIndex = iIndex + 1
                End While
                Exit While
            Else
                m_CrystalViewer.Controls(i).Visible = False
            End If

            i = i + 1
        End While
    End Sub

    ''' <summary>
    ''' A nonzero iNewSource forces a rebuild, the same as clearing ReportSource first. With the
    ''' default of 0, an already loaded report is left as it is, so only the date check and the
    ''' cursor change run.
    ''' </summary>
    Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        If IsDate(txtFrom.Text) = False Or IsDate(txtTo.Text) = False Then
            MsgBox(m_sMsg_Date_Invalid)
            Return
        End If

        Cursor.Current = Cursors.WaitCursor

        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If
        ' The viewer stays hidden from here on. If the query returns no rows, the method exits
        ' below with the viewer hidden and the warning label showing.
        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False

            Dim aParamFields As New ParameterFields
            Dim aHotelName As New ParameterField
            Dim aStartDate As New ParameterField
            Dim aEndDate As New ParameterField
            Dim aClerk As New ParameterField
            Dim aReportLocation As New ParameterField
            Dim aDateFormat As New ParameterField
            Dim aCurrSymb As New ParameterField
            Dim aTitle As New ParameterField
            Dim aLogType As New ParameterField
            Dim aBackup As New ParameterField

            aHotelName.ParameterFieldName = "HotelName"
            aStartDate.ParameterFieldName = "StartDate"
            aEndDate.ParameterFieldName = "EndDate"
            aClerk.ParameterFieldName = "Clerk"
            aReportLocation.ParameterFieldName = "ReportLocation"
            aDateFormat.ParameterFieldName = "DateFormat"
            aCurrSymb.ParameterFieldName = "CurrSymb"
            aTitle.ParameterFieldName = "Title"
            aLogType.ParameterFieldName = "LogType"
            aBackup.ParameterFieldName = "Backup"

            Dim aHotelNameValue As New ParameterDiscreteValue
            Dim aStartDateValue As New ParameterDiscreteValue
            Dim aEndDateValue As New ParameterDiscreteValue
            Dim aClerkValue As New ParameterDiscreteValue
            Dim aReportLocationValue As New ParameterDiscreteValue
            Dim aDateFormatValue As New ParameterDiscreteValue
            Dim aCurrSymbValue As New ParameterDiscreteValue
            Dim aTitleValue As New ParameterDiscreteValue
            Dim aLogTypeValue As New ParameterDiscreteValue
            Dim aBackupValue As New ParameterDiscreteValue

            aHotelNameValue.Value = GetHotelName() + " " + VM_Date._Now()
            aStartDateValue.Value = VM_Date.ToSql(txtFrom.Text)
            aEndDateValue.Value = VM_Date.ToSql(txtTo.Text)
            aClerkValue.Value = VM_EmpLogIn.EmpLogIn()

            ' Uses the translated phrase when the translation gives a non-empty string and falls
            ' back to the literal text otherwise.
            Dim sTemp2 As String = Translate.TranslatePhrase(Nothing, "sRep_MANAGEMENT")
            If Len(sTemp2) > 0 Then
                aReportLocationValue.Value = sTemp2
            Else
                aReportLocationValue.Value = "MANAGEMENT"
            End If

            aDateFormatValue.Value = VM_Date.VM_DateInfo.dtShortFormat
            aCurrSymbValue.Value = VM_Format.CurrSymb(True)
            aTitleValue.Value = m_sMsg_Security_Log_Rept
            ' When the combo text is empty, the report shows the "All" caption instead of a blank
            ' log type.
            aLogTypeValue.Value = IIf(Len(cboSecLogType.Text) = 0, m_sMsg_All, cboSecLogType.Text)
            ' The Backup flag is True only when the combo text matches the Backups caption,
            ' ignoring case and surrounding spaces. For example, " backups " gives True and
            ' "Logins" gives False.
            aBackupValue.Value = cboSecLogType.Text.Trim.ToUpper = m_sMsg_Backups.Trim.ToUpper

            aHotelName.CurrentValues.Add(aHotelNameValue)
            aStartDate.CurrentValues.Add(aStartDateValue)
            aEndDate.CurrentValues.Add(aEndDateValue)
            aClerk.CurrentValues.Add(aClerkValue)
            aReportLocation.CurrentValues.Add(aReportLocationValue)
            aDateFormat.CurrentValues.Add(aDateFormatValue)
            aCurrSymb.CurrentValues.Add(aCurrSymbValue)
            aTitle.CurrentValues.Add(aTitleValue)
            aLogType.CurrentValues.Add(aLogTypeValue)
            aBackup.CurrentValues.Add(aBackupValue)

            aParamFields.Add(aHotelName)
            aParamFields.Add(aStartDate)
            aParamFields.Add(aEndDate)
            aParamFields.Add(aClerk)
            aParamFields.Add(aReportLocation)
            aParamFields.Add(aDateFormat)
            aParamFields.Add(aTitle)
            aParamFields.Add(aLogType)
            aParamFields.Add(aBackup)

            ' The query runs only after the parameters are built. An empty result stops the method
            ' before any report is loaded, so the viewer never shows an empty report.
            m_dt = GetSecLogRep_DT()
            If m_dt.Rows.Count > 0 Then
                lblWarning.Visible = False
                lblWarning.SendToBack()
            Else
                lblWarning.BringToFront()
                lblWarning.Visible = True
                Exit Sub
            End If

            ' The table is set as the report's data source before the report is given to the
            ' viewer, so the viewer renders with this query's rows.
            m_rpt = ReportFactory.Get("SecurityLogReport", False, False)

            m_CrystalViewer.ParameterFieldInfo = aParamFields
            m_rpt.SetDataSource(m_dt)
            m_CrystalViewer.ReportSource = m_rpt
            ChangeViewerTitle(GroupBox1.Text)

            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.Visible = True
            m_CrystalViewer.ShowFirstPage()
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the security log stored procedure for the selected log type and date range. Callers
    ''' must have checked both date boxes first, because CDate fails on text that is not a date.
    ''' Credit card values longer than four characters are decrypted and replaced by their last four
    ''' characters. Null values and values of four characters or fewer are left unchanged.
    ''' </summary>
    Private Function GetSecLogRep_DT() As DataTable
        ' An upper bound of 2 gives the array three slots, one for each parameter below.
        Dim myParams(2) As SqlClient.SqlParameter
        Dim sSp As String = "stp_VM_SecurityLogReport"
        ' The combo's position is sent as the log type ID, so the order of the combo items decides
        ' which ID each entry sends. For example, the first item sends 0.
        myParams(0) = New SqlClient.SqlParameter("@LogTypeID", cboSecLogType.SelectedIndex)
        myParams(1) = New SqlClient.SqlParameter("@DateFrom", CDate(txtFrom.Text))
        myParams(2) = New SqlClient.SqlParameter("@DateTo", CDate(txtTo.Text))


        Dim dt As DataTable = SQLServer.ExecSPReturnDT(sSp, myParams, "Table")

        For Each row As DataRow In dt.Rows
            If row("CCNum") IsNot DBNull.Value Then
                If Len(row("CCNum")) > 4 Then
                    row("CCNum") = Strings.Right(Crypto2011.DecryptData(row("CCNum")), 4)
                End If
            End If
        Next
        Return dt
    End Function

    Private Sub frmSecLogRep_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
        pbOK.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbBigClose_G")

        ' These defaults are set at load, so the first RefreshReports call from the Enter event
        ' finds valid dates in both boxes.
        cboSecLogType.SelectedIndex = 0
        txtFrom.Text = AccountingTimeStamp().ToShortDateString
        txtTo.Text = AccountingTimeStamp().ToShortDateString

    End Sub

    Private Sub frmSecLogRep_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Enter
        RefreshReports()
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbBigClose_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Translate.GetTranslatedImage("frmManagement_pics", "pbBigClose_G")
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub

    ''' <summary>
    ''' Hides the form instead of closing it, so the loaded report stays in the viewer and the next
    ''' Enter event reuses it without querying again.
    ''' </summary>
    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Detaches the report from the viewer before closing and disposing it, so the viewer no longer
    ''' points at a disposed document.
    ''' </summary>
    Private Sub frmSecLogRep_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
        m_rpt = Nothing
        m_dt.Clear()
    End Sub

    ''' <summary>
    ''' Records which date button last opened Cal2, so Cal2_DateChanged knows which text box should
    ''' receive the picked date.
    ''' </summary>
    Private _lastSelectedCalendarButton

    ''' <summary>
    ''' Positions Cal2 next to the clicked button and toggles whether it is shown. If Cal2 is
    ''' already open from the To button, this click hides it instead of switching it to the From
    ''' box. When the calendar opens, it starts at the date in the From box, or at the accounting
    ''' timestamp if that box holds no valid date. Any exception is swallowed.
    ''' </summary>
    Private Sub pbGLFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGLFrom.Click
        _lastSelectedCalendarButton = sender

        Try
            Using calulator = New CalendarPositionCalculator(sender, Cal2)
                Cal2.Left = calulator.GetLeft()
                Cal2.Top = calulator.GetTop()
            End Using

            Cal2.Visible = Not Cal2.Visible
            Cal2.Enabled = Not Cal2.Enabled

            If Cal2.Visible Then
                If IsDate(Trim(txtFrom.Text)) Then
                    Cal2.SetDate(Trim(txtFrom.Text))
                Else
                    Cal2.SetDate(AccountingTimeStamp())
                End If

                Cal2.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as pbGLFrom_Click but for the To box, so the two buttons share one
    ''' calendar and its visible state.
    ''' </summary>
    Private Sub pbGLTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGLTo.Click
        _lastSelectedCalendarButton = sender

        Try
            Using calulator = New CalendarPositionCalculator(sender, Cal2)
                Cal2.Left = calulator.GetLeft()
                Cal2.Top = calulator.GetTop()
            End Using

            Cal2.Visible = Not Cal2.Visible
            Cal2.Enabled = Not Cal2.Enabled
            If Cal2.Visible Then
                If IsDate(Trim(txtTo.Text)) Then
                    Cal2.SetDate(Trim(txtTo.Text))
                Else
                    Cal2.SetDate(AccountingTimeStamp())
                End If

                Cal2.BringToFront()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            ' Chooses the target text box by the calendar's Left position. A position that matches
            ' neither case fills no box, but the calendar still closes.
            Select Case Cal1.Left
                Case 384
                    txtFrom.Text = e.Start.ToShortDateString()
                Case 544
                    txtTo.Text = e.Start.ToShortDateString()
            End Select
        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    Private Sub Cal2_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal2.DateSelected
        Try
            ' If no date button has been clicked yet, the field is Nothing and calling Equals on
            ' it throws. The Catch swallows that, so only the Finally block runs and the calendar
            ' closes.
            Select Case _lastSelectedCalendarButton.Equals(pbGLFrom)
                Case True
                    txtFrom.Text = e.Start.ToShortDateString()
                Case False
                    If _lastSelectedCalendarButton.Equals(pbGLTo) Then
                        txtTo.Text = e.Start.ToShortDateString()
                    End If
            End Select
        Catch ex As Exception
        Finally
            Cal2.Visible = False
            Cal2.Enabled = False
        End Try
    End Sub

End Class
