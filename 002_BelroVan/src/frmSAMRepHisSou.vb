' Shows one slice of the forecast report data in an editable grid and writes edits back when the
' form closes. On load, Business.SAM.GetReportForecast fills mdsReportsForecast. A DataView keeps
' only the rows where grid = 9, and setupgrdForecast styles, sizes and captions the bound columns;
' RefreshPage repeats that rebinding when Mode is 1. Each row the grid commits gets mID written
' into its hidden column 1, and OnClosed sends only the added and modified rows to
' Business.SAM.UpdateDataSet. One calendar control serves both date boxes, and its Left position
' records which box it was opened for.
Imports BelroVan.Business

Public Class frmSAMRepHisSou

    ''' <summary>
    ''' Captions and message texts are read from these public fields when they are used, so a change
    ''' made before setupgrdForecast or RefreshPage runs shows in the grid headings.
    ''' </summary>
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_GROUP_HISTORY As String = "GROUP HISTORY"
    Public m_sMsg_GROUP_NAME As String = "GROUP NAME"

    Public m_sMsg_Caught_exception As String = "Caught exception: "
    Public m_sMsg_TOTAL As String = "TOTAL"
    Public m_sMsg_REVENUE As String = "REVENUE"
    Public m_sMsg_ADR As String = "ADR"
    Public m_sMsg_MON As String = "MON"
    Public m_sMsg_TUE As String = "TUE"
    Public m_sMsg_WED As String = "WED"
    Public m_sMsg_THU As String = "THU"
    Public m_sMsg_FRI As String = "FRI"
    Public m_sMsg_SAT As String = "SAT"
    Public m_sMsg_SUN As String = "SUN"

    Private mdsReportsForecast As New DataSet
    Private mReportsForecastView As New DataView
    ''' <summary>
    ''' Shared, so every instance of the form sees the same Mode; RefreshPage acts only when it is 1
    ''' and changes nothing for any other value.
    ''' </summary>
    Private Shared miMode As Integer
    Property Mode() As Integer
        Get
            Return miMode
        End Get
        Set(ByVal Value As Integer)
            miMode = Value
        End Set
    End Property
    Private bLoaded As Boolean = False
    ''' <summary>
    ''' Value written into hidden column 1 of each row the grid commits; Load and RefreshPage both
    ''' set it to 9, the same number used in the view filter.
    ''' </summary>
    Private mID As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmSAMRepFor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        mdsReportsForecast = Business.SAM.GetReportForecast
        ' Rows whose grid value isn't 9 stay in the dataset but are hidden from the grid;
        ' CurrentRows leaves out deleted rows, and the empty sort keeps table order.
        mReportsForecastView = New DataView(mdsReportsForecast.Tables(0), "grid = 9", "", DataViewRowState.CurrentRows)
        grdForecast.DataSource = mReportsForecastView
        setupgrdForecast()

        cbo1.Items.Add(m_sMsg_ALL)
        cbo1.Text = m_sMsg_ALL

        bLoaded = True
        mID = 9
    End Sub
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Commits a row still being edited in the grid first; without this the last edit would not
        ' yet count as a change and would not be sent.
        grdForecast.UpdateData()
        Try
            ' Modified rows and rows added through the grid (AllowAddNew is True) are sent.
            If mdsReportsForecast.HasChanges(DataRowState.Modified Or DataRowState.Added) Then
                ' GetChanges returns a dataset holding only the added and modified rows, so
                ' unchanged and deleted rows are not passed on.
                Dim insertedDataSet As DataSet = mdsReportsForecast.GetChanges(DataRowState.Modified Or DataRowState.Added)
                Business.SAM.UpdateDataSet(insertedDataSet, "SAMReportForecast")
            End If
        Catch ex As Exception
            ' A failed save is reported but does not stop the close, since the base OnClosed still
            ' runs after the Try block.
            MsgBox(m_sMsg_Caught_exception & ex.Message)
        End Try

        MyBase.OnClosed(e)
    End Sub

    Private Sub setupgrdForecast()

        With grdForecast
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .BackColor = Utility.GridBkgrColor

            ' Assumes the bound table has at least 20 columns in this order: 0 and 1 hidden, 2 the
            ' wide name column, 3 to 16 the day columns, 17 to 19 the total, revenue and ADR
            ' columns.
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Visible = False
            .Splits(0).DisplayColumns(2).Width = 114
            .Splits(0).DisplayColumns(3).Width = 37
            .Splits(0).DisplayColumns(4).Width = 37
            .Splits(0).DisplayColumns(5).Width = 37
            .Splits(0).DisplayColumns(6).Width = 37
            .Splits(0).DisplayColumns(7).Width = 37
            .Splits(0).DisplayColumns(8).Width = 37
            .Splits(0).DisplayColumns(9).Width = 37
            .Splits(0).DisplayColumns(10).Width = 37
            .Splits(0).DisplayColumns(11).Width = 37
            .Splits(0).DisplayColumns(12).Width = 37
            .Splits(0).DisplayColumns(13).Width = 37
            .Splits(0).DisplayColumns(14).Width = 37
            .Splits(0).DisplayColumns(15).Width = 37
            .Splits(0).DisplayColumns(16).Width = 37
            .Splits(0).DisplayColumns(17).Width = 64
            .Splits(0).DisplayColumns(18).Width = 80
            .Splits(0).DisplayColumns(19).Width = 64

            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(10).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(11).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(12).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(13).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(14).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(15).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(16).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(17).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(18).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(19).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(2).Caption = m_sMsg_GROUP_NAME
            ' The 14 day columns cover two weeks from Tuesday to Monday: column 3 is TUE, 9 the
            ' first MON, 10 starts again at TUE and 16 ends on MON.
            .Columns(3).Caption = m_sMsg_TUE
            .Columns(4).Caption = m_sMsg_WED
            .Columns(5).Caption = m_sMsg_THU
            .Columns(6).Caption = m_sMsg_FRI
            .Columns(7).Caption = m_sMsg_SAT
            .Columns(8).Caption = m_sMsg_SUN
            .Columns(9).Caption = m_sMsg_MON
            .Columns(10).Caption = m_sMsg_TUE
            .Columns(11).Caption = m_sMsg_WED
            .Columns(12).Caption = m_sMsg_THU
            .Columns(13).Caption = m_sMsg_FRI
            .Columns(14).Caption = m_sMsg_SAT
            .Columns(15).Caption = m_sMsg_SUN
            .Columns(16).Caption = m_sMsg_MON
            .Columns(17).Caption = m_sMsg_TOTAL
            .Columns(18).Caption = m_sMsg_REVENUE
            .Columns(19).Caption = m_sMsg_ADR

            .Splits(0).ColumnCaptionHeight = 30

        End With

    End Sub

    Private Sub grdForecast_BeforeUpdate(ByVal sender As Object, _
                        ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) _
                        Handles grdForecast.BeforeUpdate

        ' Runs before each grid row is written to the DataView, including rows added through the
        ' grid, so a new row gets mID in column 1, which setupgrdForecast hides from the user; the
        ' integer is converted to text implicitly.
        grdForecast.Columns(1).Text = mID

    End Sub
    Private Sub RefreshPage()
        ' Only mode 1 is handled; it commits pending grid edits, then rebuilds the view over the
        ' already loaded dataset instead of fetching it again, so unsaved edits survive a refresh.
        Select Case miMode
            Case 1
                gbMain.Text = m_sMsg_GROUP_HISTORY
                lbl2.Visible = True
                lbl2.Text = m_sMsg_GROUP_NAME
                txt1.Visible = True
                grdForecast.UpdateData()
                mReportsForecastView = New DataView(mdsReportsForecast.Tables(0), "grid = 9", "", DataViewRowState.CurrentRows)
                grdForecast.DataSource = mReportsForecastView
                ' The column layout is applied again after rebinding, as in Load.
                setupgrdForecast()
                grdForecast.Columns(2).Caption = m_sMsg_GROUP_NAME
                mID = 9
        End Select
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        RefreshPage()
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Hover swaps the button image, the _B picture on enter and the _G picture on leave, both
        ' looked up through the translator in frmSAM_pics.
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbCalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalStart.Click
        Try
            ' Left 280 marks the calendar as opened for the start date, and Cal1_DateChanged reads
            ' this position to decide which box to fill. The click toggles visibility, so if the
            ' calendar is already open from the end button, this click moves it to 280 and hides
            ' it instead of showing it.
            Cal1.Top = 90
            Cal1.Left = 280
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then Cal1.BringToFront()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub pbCalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCalEnd.Click
        Try
            Cal1.Top = 90
            ' Left 420 marks the calendar as opened for the end date; the same toggle applies as
            ' for the start button.
            Cal1.Left = 420
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then Cal1.BringToFront()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateChanged
        Try
            ' Branches on the calendar's position, not on which button was pressed; any Left other
            ' than 280 or 420 makes the change do nothing and leaves the calendar open.
            Select Case Cal1.Left
                Case 280
                    ' Dragging a range fills both boxes whichever button opened the calendar. A
                    ' single day, where e.Start equals e.End, fills only the start box here:
                    ' picking one date after the start button sets txtStartDate and leaves
                    ' txtEndDate as it was.
                    If e.Start <> e.End Then
                        'Desde
                        txtStartDate.Text = e.Start
                        'hasta
                        txtEndDate.Text = e.End

                    Else

                        txtStartDate.Text = e.Start

                    End If

                    Cal1.Visible = False
                Case 420
                    'Hasta
                    If e.Start <> e.End Then
                        'Desde
                        txtStartDate.Text = e.Start
                        'hasta
                        txtEndDate.Text = e.End
                    Else


                        ' A single day picked after the end button fills only the end box.
                        txtEndDate.Text = e.End

                    End If

                    Cal1.Visible = False
            End Select
        Catch ex As Exception

        End Try

    End Sub

End Class
