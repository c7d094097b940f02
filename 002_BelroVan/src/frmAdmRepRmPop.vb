' Shows how popular each room type is over an arrival date range, in an embedded Crystal Reports
' viewer, as either a table or one of two graph layouts. On load the range runs from the start of
' the current system period to the accounting date. A shared pop-up calendar can change either end
' of the range. The refresh button checks that both ends are dates and calls RefreshReports, which
' fetches the statistics table and builds both report documents on it with the same seven
' parameters. It then gives the chosen document to the viewer. The documents stay in fields until
' the next rebuild or until the form closes, when they are closed and disposed.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Management
Imports BelroVan.Business.Utility
Imports BelroVan.Business.Reports

Public Class frmAdmRepRmPop
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Caption written onto the viewer's first tab after each rebuild. It is public, so a caller
    ''' can replace it before the report is refreshed.
    ''' </summary>
    Public m_sMsg_Room_Type_Popularity As String = "Room Type Popularity"
    ''' <summary>
    ''' Current statistics table. RefreshReports replaces it on each fetch and checks its row count
    ''' to decide whether the previous documents must be closed first.
    ''' </summary>
    Private m_dtStats As DataTable = New DataTable("Reservations")
    Private m_dtSummary As New DataTable("Summary")
    Private arrOper As ArrayList
    ''' <summary>
    ''' m_rpt holds the tabular document. m_grph holds the graph document and is typed Object, so
    ''' late binding reaches its SectionN members.
    ''' </summary>
    Private m_rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private m_grph As Object
    ''' <summary>
    ''' Set through SalesAndMarketingReport. It chooses which heading RefreshReports passes as the
    ''' ReportLocation parameter.
    ''' </summary>
    Private m_iCalledFromSAM As Boolean
    'Sub's

    Public Property SalesAndMarketingReport() As Boolean
        Get
            Return m_iCalledFromSAM
        End Get
        Set(ByVal Value As Boolean)
            m_iCalledFromSAM = Value
        End Set
    End Property

    ''' <summary>
    ''' A nonzero iNewSource forces a rebuild. Otherwise a rebuild happens only when the viewer has
    ''' no source, which pbRefresh_Click arranges by clearing it first. If a source is already set,
    ''' the method only resets the cursor.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)
        Dim dheader As String

        Me.Validate() 'To initiate the focus leave event of any textbox or any other control.

        If iNewSource Then m_CrystalViewer.ReportSource = Nothing
        If m_CrystalViewer.ReportSource Is Nothing Then

            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor
            ' The old documents are closed only when the previous table had rows, because that is
            ' the case in which this method built them.
            If m_dtStats.Rows.Count > 0 Then
                m_dtStats.Clear()
                m_rpt.Close()
                m_grph.Close()
            End If

            ' pbRefresh_Click lets only date text reach CDate. The tax check box chooses
            ' whether figures are tax inclusive or exclusive.
            m_dtStats = GetRoomTypePopularityByDate(CDate(txtResArrival1.Text), CDate(txtResArrival2.Text), dheader, IIf(ChkIncludeTax.Checked, CommisionCalculation.Inclusive, CommisionCalculation.Exclusive))

            ' When nothing is found, a warning label is shown over the hidden, disabled viewer.
            ' The method returns before any new documents are created, so the viewer stays empty
            ' until a later refresh finds data.
            If m_dtStats.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
                Cursor.Current = Cursors.Arrow
                Exit Sub
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()
            End If

            m_rpt = Nothing
            m_grph = Nothing
            m_CrystalViewer.ReportSource = Nothing

            ' Both documents are built on every refresh even though only one is shown. Changing
            ' cboReportView therefore has no effect until the next refresh.
            m_rpt = Business.ReportFactory.Get("ManRepRmPop", False, False)
            m_grph = Business.ReportFactory.Get("ManRepRmPopGraph", False, False)

            ' The view index picks the graph set. Index 1 shows Graph1, Graph2 and Graph3 and
            ' suppresses Graph6, Graph5 and Graph4. Index 2 does the reverse. Index 0 leaves the
            ' graph document as loaded, since it is not displayed.
            Select Case cboReportView.SelectedIndex
                Case 0
                    'Report
                Case 1
                    m_grph.Section9.ReportObjects("Graph6").ObjectFormat.EnableSuppress = True
                    m_grph.Section9.ReportObjects("Graph1").ObjectFormat.EnableSuppress = False
                    m_grph.Section8.ReportObjects("Graph5").ObjectFormat.EnableSuppress = True
                    m_grph.Section8.ReportObjects("Graph2").ObjectFormat.EnableSuppress = False
                    m_grph.Section4.ReportObjects("Graph4").ObjectFormat.EnableSuppress = True
                    m_grph.Section4.ReportObjects("Graph3").ObjectFormat.EnableSuppress = False

                Case 2
                    m_grph.Section9.ReportObjects("Graph6").ObjectFormat.EnableSuppress = False
                    m_grph.Section9.ReportObjects("Graph1").ObjectFormat.EnableSuppress = True
                    m_grph.Section8.ReportObjects("Graph5").ObjectFormat.EnableSuppress = False
                    m_grph.Section8.ReportObjects("Graph2").ObjectFormat.EnableSuppress = True
                    m_grph.Section4.ReportObjects("Graph4").ObjectFormat.EnableSuppress = False
                    m_grph.Section4.ReportObjects("Graph3").ObjectFormat.EnableSuppress = True

            End Select

            ' Seven named parameters are built, each with a single discrete value. The report
            ' matches them by ParameterFieldName.
            Dim paramFields As New ParameterFields
            Dim paramField As New ParameterField
            Dim paramField1 As New ParameterField
            Dim paramField2 As New ParameterField
            Dim paramField3 As New ParameterField
            Dim paramField4 As New ParameterField
            Dim paramField5 As New ParameterField
            Dim paramField6 As New ParameterField
            Dim parameterDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim parameterDiscreteValue1 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim parameterDiscreteValue2 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim parameterDiscreteValue3 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim parameterDiscreteValue4 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim parameterDiscreteValue5 As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim parameterDiscreteValue6 As New CrystalDecisions.Shared.ParameterDiscreteValue

            paramField.ParameterFieldName = "HotelName"
            paramField1.ParameterFieldName = "StartDate"
            paramField2.ParameterFieldName = "EndDate"
            paramField3.ParameterFieldName = "Clerk"
            paramField4.ParameterFieldName = "ReportLocation"
            paramField5.ParameterFieldName = "DateFormat"
            paramField6.ParameterFieldName = "CurrSymb"

            ' The HotelName parameter carries the hotel name with VM_Date._Now appended directly
            ' to it.
            parameterDiscreteValue.Value = Business.Utility.GetHotelName() & VM_Date._Now
            parameterDiscreteValue1.Value = txtResArrival1.Text
            parameterDiscreteValue2.Value = txtResArrival2.Text
            parameterDiscreteValue3.Value = VM_EmpLogIn.EmpLogIn
            parameterDiscreteValue5.Value = VM_Date.VM_DateInfo.dtShortFormat
            parameterDiscreteValue6.Value = VM_Format.CurrSymb(True)

            ' ReportLocation uses the translated sales-and-marketing or management phrase. When
            ' the translation comes back empty, it falls back to the English text.
            If m_iCalledFromSAM = True Then
                dheader = Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")
                If Len(dheader) > 0 Then
                    parameterDiscreteValue4.Value = dheader
                Else
                    parameterDiscreteValue4.Value = "SALES AND MARKETING"
                End If
            Else
                dheader = Translate.TranslatePhrase(Nothing, "sRep_MANAGEMENT")
                If Len(dheader) > 0 Then
                    parameterDiscreteValue4.Value = dheader
                Else
                    parameterDiscreteValue4.Value = "MANAGEMENT"
                End If
            End If

            paramField.CurrentValues.Add(parameterDiscreteValue)
            paramField1.CurrentValues.Add(parameterDiscreteValue1)
            paramField2.CurrentValues.Add(parameterDiscreteValue2)
            paramField3.CurrentValues.Add(parameterDiscreteValue3)

            paramField4.CurrentValues.Add(parameterDiscreteValue4)
            paramField5.CurrentValues.Add(parameterDiscreteValue5)
            paramField6.CurrentValues.Add(parameterDiscreteValue6)

            paramFields.Add(paramField)
            paramFields.Add(paramField1)
            paramFields.Add(paramField2)
            paramFields.Add(paramField3)
            paramFields.Add(paramField4)
            paramFields.Add(paramField5)
            paramFields.Add(paramField6)

            ' Both documents are bound to the same table, so either can be shown without fetching
            ' again.
            m_rpt.SetDataSource(m_dtStats)
            m_grph.SetDataSource(m_dtStats)

            ' The parameters are handed to the viewer rather than to the documents, so they apply
            ' to whichever document becomes ReportSource below.
            m_CrystalViewer.ParameterFieldInfo = paramFields

            Select Case cboReportView.SelectedIndex
                Case 0
                    m_CrystalViewer.ReportSource = m_rpt

                Case Else
                    m_CrystalViewer.ReportSource = m_grph

            End Select

            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True
            m_CrystalViewer.ShowFirstPage()

            'This code gets the translated text for the tab strips.
            Dim iPage As Integer = 0
            Dim iTab As Integer = 0
            While iPage < m_CrystalViewer.Controls.Count
                If TypeOf m_CrystalViewer.Controls.Item(iPage) Is CrystalDecisions.Windows.Forms.PageView Then
                    While iTab < m_CrystalViewer.Controls.Item(iPage).Controls.Count()
                        If CType(m_CrystalViewer.Controls.Item(iPage).Controls.Item(iTab), TabControl).TabPages.Count > 0 Then
                            CType(m_CrystalViewer.Controls.Item(iPage).Controls.Item(iTab), TabControl).TabPages.Item(0).Text = m_sMsg_Room_Type_Popularity
                            Exit While
                        End If
                        iTab += 1
                    End While
                    Exit While
                Else
                    m_CrystalViewer.Controls.Item(iPage).Visible = False
                End If
                iPage += 1
            End While
        End If
        Cursor.Current = Cursors.Arrow
    End Sub

    'Events

    Private Sub frmAdmRepRmPop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
        ' Both boxes get short date strings, which pass the IsDate check in pbRefresh_Click.
        txtResArrival1.Text = PeriodStartDate(GetSysCurrentPeriod).ToShortDateString
        txtResArrival2.Text = AccountingTimeStamp.ToShortDateString

        pbArrivalStart.Size = New System.Drawing.Size(25, 22)
        pbArrivalEnd.Size = New System.Drawing.Size(25, 22)
        pbArrivalStart.Refresh()
        pbArrivalEnd.Refresh()

        ' The tabular view is the default, which makes RefreshReports show m_rpt.
        cboReportView.SelectedIndex = 0

        ' The TaxInclusive system parameter decides whether the tax check box is offered. When it
        ' is hidden, RefreshReports still reads its Checked state to choose between inclusive and
        ' exclusive figures.
        If (GetSystemParam.Tables(0).Rows(0)("TaxInclusive")) Then
            ChkIncludeTax.Visible = True
            ChkIncludeTax.Checked = True
        Else
            ChkIncludeTax.Visible = False
        End If
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Cal1 serves both date boxes. Its Top position, 39 here or 78 for the end box, records which
    ''' box it is for, and Cal1_DateChanged reads that. Each click toggles the calendar, so clicking
    ''' the other button while it is open moves it and hides it. The calendar opens on the
    ''' accounting date, not on the box's current date.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 39
            Cal1.Left = 64

            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible Then
                Cal1.SetDate(AccountingTimeStamp)
                Cal1.BringToFront()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 78
            Cal1.Left = 64

            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled

            If Cal1.Visible Then
                Cal1.SetDate(AccountingTimeStamp)
                Cal1.BringToFront()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A new start is accepted only if it is not after the end date, and a new end only if it is
    ''' not before the start. For example, with the end at March 10, picking March 12 as the start
    ''' leaves the start box unchanged. Conversion errors are swallowed, and the Finally block hides
    ''' the calendar in every case.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top

                Case 39
                    If e.Start <= CDate(txtResArrival2.Text) Then
                        txtResArrival1.Text = e.Start
                    End If
                Case 78
                    If e.Start >= CDate(txtResArrival1.Text) Then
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
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' The IsDate guard keeps CDate in RefreshReports from failing, and invalid text is ignored
    ''' without a message. Clearing the source makes RefreshReports rebuild.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then Exit Sub
        m_CrystalViewer.ReportSource = Nothing

        RefreshReports()
    End Sub

    ''' <summary>
    ''' Resets the cursor each time the form is activated, as RefreshReports also does when it
    ''' finishes.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        MyBase.OnActivated(e)
        Cursor.Current = Cursors.Arrow 'Don't remove this line.
    End Sub

    ''' <summary>
    ''' The viewer is detached before the documents it shows are closed and disposed. Each document
    ''' is checked for Nothing because both are created only after a refresh that returned rows.
    ''' </summary>
    Private Sub frmAdmRepRmPop_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        m_CrystalViewer.ReportSource = Nothing
        If Not m_rpt Is Nothing Then
            m_rpt.Close()
            m_rpt.Dispose()
        End If
        If Not m_grph Is Nothing Then
            m_grph.Close()
            m_grph.Dispose()
        End If
    End Sub
End Class
