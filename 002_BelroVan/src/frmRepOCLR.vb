' Loads in-house rows for one chosen date from Reports.InHouseOCLR, binds them to a Crystal report
' from ReportFactory and shows it in m_CrystalViewer with header parameters. The Load handler
' fills in the default date and sort choice, the calendar button and Cal1 let the user pick
' another date, and pbRefresh clears the viewer's source so that RefreshReports runs a new query.
' m_dtPrimary and m_rpt are shared by RefreshReports and the closing handler, which releases the
' report. Option Compare Text makes the sort-text comparison in RefreshReports case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Imports BelroVan.Business.Utility

Public Class frmRepOCLR

    ''' <summary>
    ''' RefreshReports compares the sort combo's text with m_sMsg_10_Guest_Name, so the combo item
    ''' must keep the same text or the report sorts by room.
    ''' </summary>
    Public m_sMsg_10_Guest_Name As String = "Guest Name"
    Public m_sMsg_12_Invalid_Date As String = "Invalid Date"
    Public m_sMsg_10_UC_FRONT_DESK As String = "FRONT DESK"
    Public m_sMsg_17_Over_Credit_Limit As String = "Over Credit Limit"

    ''' <summary>
    ''' Starts as an empty table, so the row count check in RefreshReports works on the first call,
    ''' before any query has run.
    ''' </summary>
    Private m_dtPrimary As DataTable = New DataTable
    ''' <summary>
    ''' Stays Nothing until a query returns rows, and is closed before it is replaced or when the
    ''' form closes.
    ''' </summary>
    Private m_rpt As ReportDocument

    ''' <summary>
    ''' A non-zero iNewSource forces a rebuild, and 0 rebuilds only when the viewer has no source.
    ''' For example, RefreshReports(0) while a report is shown only resets the cursor.
    ''' </summary>
    Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)

        ' Commits any pending edit in the focused control before the date box is read.
        Me.Validate()

        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        Dim sSql As String = String.Empty

        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor

            ' The old table is cleared and the old report closed only when the previous query
            ' returned rows, and m_rpt is then dropped either way.
            If m_dtPrimary.Rows.Count > 0 Then
                m_dtPrimary.Clear()
                If Not m_rpt Is Nothing Then
                    m_rpt.Close()
                End If
            End If

            m_rpt = Nothing

            If IsDate(Trim(txtResArrival1.Text)) Then
                ' Any other sort text, including an empty one, queries with "ROOM".
                If Trim(cboSortBy.Text) = m_sMsg_10_Guest_Name Then
                    m_dtPrimary = Reports.InHouseOCLR(CDate(Trim(txtResArrival1.Text)), "Name", cbIncludeCBO.Checked)
                Else
                    m_dtPrimary = Reports.InHouseOCLR(CDate(Trim(txtResArrival1.Text)), "ROOM", cbIncludeCBO.Checked)
                End If
            Else
                ' An unparseable date exits here before the cursor is reset, with the viewer still
                ' hidden.
                MsgBox(m_sMsg_12_Invalid_Date)
                txtResArrival1.Focus()
                Exit Sub
            End If

            ' With no rows, the warning label covers the hidden, disabled viewer, and m_rpt stays
            ' Nothing.
            If m_dtPrimary.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
            End If

            m_rpt = ReportFactory.Get("FroRepOCLR", False, False)

            m_CrystalViewer.ReportSource = Nothing

            ' Each named parameter gets exactly one discrete value. StartDate and EndDate both
            ' receive the same date text, because only one date is chosen.
            Dim params As New ParameterFields
            Dim paramHotName As New ParameterField
            Dim paramSDate As New ParameterField
            Dim paramEDate As New ParameterField
            Dim paramClerk As New ParameterField
            Dim paramLocation As New ParameterField
            Dim paramDateFormat As New ParameterField
            Dim paramCurrSymb As New ParameterField

            Dim paramDiscHotName As New ParameterDiscreteValue
            Dim paramDiscSDate As New ParameterDiscreteValue
            Dim paramDiscEDate As New ParameterDiscreteValue
            Dim paramDiscClerk As New ParameterDiscreteValue
            Dim paramDiscLocation As New ParameterDiscreteValue
            Dim paramDiscDateFormat As New ParameterDiscreteValue
            Dim paramDiscCurrSymb As New ParameterDiscreteValue

            paramHotName.ParameterFieldName = "HotelName"
            paramSDate.ParameterFieldName = "StartDate"
            paramEDate.ParameterFieldName = "EndDate"
            paramClerk.ParameterFieldName = "Clerk"
            paramLocation.ParameterFieldName = "ReportLocation"
            paramDateFormat.ParameterFieldName = "DateFormat"
            paramCurrSymb.ParameterFieldName = "CurrSymb"

            ' The hotel name is followed by the current value of Globals.VM_Date._Now, so the
            ' report title carries a time stamp.
            paramDiscHotName.Value = Utility.GetHotelName() & " " & Globals.VM_Date._Now()
            paramDiscSDate.Value = txtResArrival1.Text
            paramDiscEDate.Value = txtResArrival1.Text
            paramDiscClerk.Value = Globals.VM_EmpLogIn.EmpLogIn
            paramDiscLocation.Value = m_sMsg_10_UC_FRONT_DESK
            paramDiscDateFormat.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
            paramDiscCurrSymb.Value = Globals.VM_Format.CurrSymb(True)

            paramHotName.CurrentValues.Add(paramDiscHotName)
            paramSDate.CurrentValues.Add(paramDiscSDate)
            paramEDate.CurrentValues.Add(paramDiscEDate)
            paramClerk.CurrentValues.Add(paramDiscClerk)
            paramLocation.CurrentValues.Add(paramDiscLocation)
            paramDateFormat.CurrentValues.Add(paramDiscDateFormat)
            paramCurrSymb.CurrentValues.Add(paramDiscCurrSymb)

            params.Add(paramHotName)
            params.Add(paramSDate)
            params.Add(paramEDate)
            params.Add(paramClerk)
            params.Add(paramLocation)
            params.Add(paramDateFormat)
            params.Add(paramCurrSymb)

            ' The data source and parameters are set before ReportSource is assigned, and the
            ' first page is then shown.
            m_rpt.SetDataSource(m_dtPrimary)
            m_CrystalViewer.ParameterFieldInfo = params
            m_CrystalViewer.ReportSource = m_rpt
            m_CrystalViewer.ShowFirstPage()

            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True

            m_CrystalViewer.Zoom(1)

            ' Every viewer child before the first PageView is hidden. Each child of that PageView
            ' is cast to TabControl, the first one with pages gets its first tab renamed to
            ' m_sMsg_17_Over_Credit_Limit, and both loops then stop.
            Dim iRowCnt As Integer = 0
            Dim jColCnt As Integer = 0
            For iRowCnt = 0 To m_CrystalViewer.Controls.Count - 1
                If TypeOf m_CrystalViewer.Controls.Item(iRowCnt) Is CrystalDecisions.Windows.Forms.PageView Then
                    For jColCnt = 0 To m_CrystalViewer.Controls.Item(iRowCnt).Controls.Count - 1
                        Dim myTemp As TabControl = CType(m_CrystalViewer.Controls.Item(iRowCnt).Controls.Item(jColCnt), TabControl)
                        If myTemp.TabPages.Count > 0 Then
                            myTemp.TabPages.Item(0).Text = m_sMsg_17_Over_Credit_Limit
                            Exit For
                        End If
                    Next
                    Exit For
                Else
                    m_CrystalViewer.Controls.Item(iRowCnt).Visible = False
                End If
            Next
        End If

        ' This line is reached after a rebuild, after an empty result exits early, or when no
        ' rebuild was needed.
        Cursor.Current = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Translates the form and sets the default date to the accounting date. It also selects the
    ''' first sort item and checks the include box, so a refresh works without user input.
    ''' </summary>
    Private Sub frmRepOCLR_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        BelroVan.Business.Globals.Translate.TranslateForm(Me)

        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        Dim dtCurDate As Date = AccountingTimeStamp()
        dtCurDate = dtCurDate.AddYears(1)

        txtResArrival1.Text = AccountingTimeStamp.ToShortDateString

        ' Attaches ComboKeyDown to the sort combo's key presses.
        AddHandler cboSortBy.KeyDown, AddressOf ComboKeyDown

        cbIncludeCBO.Checked = True

        cboSortBy.SelectedIndex = 0

        ' Gives the calendar button a fixed 25 by 22 size, then redraws it.
        pbArrivalStart.Size = New Size(25, 22)
        pbArrivalStart.Refresh()
    End Sub


    Private Sub frmRepOCLR_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter

    End Sub

    ''' <summary>
    ''' Hovering swaps the print button image to its "B" version, and leaving restores the "G"
    ''' version.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles Cal1 at a fixed position below the date box. Visible and Enabled are flipped
    ''' separately, so they stay matched only while they start equal.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbArrivalStart.Click

        Try
            Cal1.Top = 39
            Cal1.Left = 72
            Cal1.Visible = Not Cal1.Visible

            Cal1.Enabled = Not Cal1.Enabled

            ' On opening, the calendar is reset to the accounting date rather than to the date in
            ' the text box, and any exception is swallowed.
            If Cal1.Visible = True Then
                Cal1.SetDate(AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The picked start date goes into the date box, and Finally always hides and disables the
    ''' calendar, even if the assignment throws.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles Cal1.DateSelected

        Try

            txtResArrival1.Text = e.Start.ToShortDateString()

        Catch ex As Exception

        Finally

            Cal1.Visible = False
            Cal1.Enabled = False

        End Try
    End Sub

    ''' <summary>
    ''' Swaps the refresh image to its "C" version on hover and back to "G" on leave.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Clearing the source first makes RefreshReports(0) run a new query, just as a non-zero
    ''' argument would.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.Click
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports(0)
    End Sub

    ''' <summary>
    ''' Resets the cursor on activation. MyBase.OnActivated is not called, so the Activated event is
    ''' not raised.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        Cursor.Current = Cursors.Arrow
    End Sub


    ''' <summary>
    ''' Detaches the report from the viewer and releases it before the form closes.
    ''' </summary>
    Private Sub frmRepOCLR_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.FormClosing
        ' The viewer is detached before the report is closed, and m_rpt is set to Nothing so a
        ' second close skips the block.
        m_CrystalViewer.ReportSource = Nothing
        If Not m_rpt Is Nothing Then
            m_rpt.Close()
            m_rpt.Dispose()
            m_rpt = Nothing
        End If
    End Sub

End Class
