' Shows a census report in a Crystal Reports viewer for a calendar quarter the user picks. On load
' the form is translated and the quarter combo is filled: the four quarters of last year, plus
' each quarter of this year that has already ended. The tax checkbox is shown only when the system
' parameter turns tax-inclusive pricing on. Refresh clears the viewer's source and calls
' RefreshReports, which turns the chosen index into a date range, fetches rows, and then either
' shows a warning label or binds a new report with five parameters. The report document is kept in
' a field so it can be closed before the next load and disposed when the form closes.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Public Class frmAdmRepCensus
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts empty so the first RefreshReports skips the Clear and Close step while m_rpt is still
    ''' Nothing.
    ''' </summary>
    Private m_dtRpt As DataTable = New DataTable()
    Private m_rpt As ReportDocument
    ''' <summary>
    ''' Both years are set by SetupComboBox and concatenated into date text by RefreshReports, so
    ''' the combo must be set up before any refresh.
    ''' </summary>
    Private sLastYear As String
    Private sThisYear As String

#Region "Form Messages"
    Public m_sMsg_Select_date As String = "Select date"
    Public m_sMsg_Jan_Mar As String = "Jan - Mar"
    Public m_sMsg_Apr_Jun As String = "Apr - Jun"
    Public m_sMsg_Jul_Sep As String = "Jul - Sep"
    Public m_sMsg_Oct_Dec As String = "Oct - Dec"
    Public m_sMsg_Apr_01 As String = "Apr 01"
    Public m_sMsg_Jul_01 As String = "Jul 01"
    Public m_sMsg_Oct_01 As String = "Oct 01"
#End Region


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds the report only when the viewer has no source; a nonzero iNewSource clears the
    ''' source first, and pbRefresh_Click clears it itself before passing 0.
    ''' </summary>
    Private Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)

        Dim dStartDate As DateTime
        Dim dEndDate As DateTime

        ' Commits any pending edit in the focused control before the combo and checkbox are read.
        Me.Validate()

        If iNewSource <> 0 Then m_CrystalViewer.ReportSource = Nothing

        If m_CrystalViewer.ReportSource Is Nothing Then

            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor

            ' m_rpt is assigned only when a fetch returned rows, so this row check also ensures
            ' there is a previous report to close.
            If m_dtRpt.Rows.Count > 0 Then
                m_dtRpt.Clear()
                m_rpt.Close()
            End If

            ' Indexes follow the order SetupComboBox adds items: 0 to 3 are last year's quarters
            ' and 4 to 6 are this year's first three quarters. With an accounting date in August
            ' there are six items, and index 5 gives April 1 to June 30 of this year.
            Select Case cboTier.SelectedIndex
                Case -1
                    MsgBox(m_sMsg_Select_date)

                Case 0
                    dStartDate = VM_Date.ParseUS("01/01/" & sLastYear & " 00:00")
                    ' Each end bound is 23:59:59 on the quarter's last day, so that whole day is
                    ' included; the text is built month first for ParseUS.
                    dEndDate = VM_Date.ParseUS("03/31/" & sLastYear & " 23:59:59")

                Case 1
                    dStartDate = VM_Date.ParseUS("04/01/" & sLastYear & " 00:00")
                    dEndDate = VM_Date.ParseUS("06/30/" & sLastYear & " 23:59:59")

                Case 2
                    dStartDate = VM_Date.ParseUS("07/01/" & sLastYear & " 00:00")
                    dEndDate = VM_Date.ParseUS("09/30/" & sLastYear & " 23:59:59")

                Case 3
                    dStartDate = VM_Date.ParseUS("10/01/" & sLastYear & " 00:00")
                    dEndDate = VM_Date.ParseUS("12/31/" & sLastYear & " 23:59:59")

                Case 4
                    dStartDate = VM_Date.ParseUS("01/01/" & sThisYear & " 00:00")
                    dEndDate = VM_Date.ParseUS("03/31/" & sThisYear & " 23:59:59")

                Case 5
                    dStartDate = VM_Date.ParseUS("04/01/" & sThisYear & " 00:00")
                    dEndDate = VM_Date.ParseUS("06/30/" & sThisYear & " 23:59:59")

                Case 6
                    dStartDate = VM_Date.ParseUS("07/01/" & sThisYear & " 00:00")
                    dEndDate = VM_Date.ParseUS("09/30/" & sThisYear & " 23:59:59")

            End Select

            ' The last argument is 0 when the tax box is checked and 1 otherwise; the same value
            ' goes to the TaxInclusive report parameter below.
            m_dtRpt = Reports.GetCensus(dStartDate, dEndDate, IIf(ChkIncludeTax.Checked = True, 0, 1))

            ' With no rows, the warning label is brought in front and the viewer is hidden and
            ' disabled instead of binding an empty report.
            If m_dtRpt.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                m_CrystalViewer.Visible = False
                m_CrystalViewer.Enabled = False
            Else
                lblWarning.Visible = False
                lblWarning.SendToBack()

                'Setup Report
                m_rpt = Nothing
                m_CrystalViewer.ReportSource = Nothing
                m_rpt = ReportFactory.Get("Census", False, False)

                'Setup Parameters To be Passed to Report
                Dim crParameterFields As ParameterFields = New ParameterFields()
                Dim crParameterHotel As ParameterField = New ParameterField()
                Dim crParameterStaff As ParameterField = New ParameterField()
                Dim crParameterDateFormat As ParameterField = New ParameterField()
                Dim crParameterCurrSymb As ParameterField = New ParameterField()
                Dim crParameterTaxIncl As ParameterField = New ParameterField()

                Dim crParameterDiscreteValue1 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim crParameterDiscreteValue2 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim crParameterDiscreteValue3 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim crParameterDiscreteValue4 As ParameterDiscreteValue = New ParameterDiscreteValue()
                Dim crParameterDiscreteValue5 As ParameterDiscreteValue = New ParameterDiscreteValue()

                crParameterHotel.ParameterFieldName = "HotelName"
                crParameterStaff.ParameterFieldName = "Clerk"
                crParameterDateFormat.ParameterFieldName = "DateFormat"
                crParameterCurrSymb.ParameterFieldName = "CurrSymb"
                crParameterTaxIncl.ParameterFieldName = "TaxInclusive"

                ' The current date and time from VM_Date._Now are appended straight after the
                ' hotel name, with no separator.
                crParameterDiscreteValue1.Value = Utility.GetHotelName & VM_Date._Now
                crParameterDiscreteValue2.Value = VM_EmpLogIn.EmpLogIn
                crParameterDiscreteValue3.Value = VM_Date.VM_DateInfo.dtShortFormat
                crParameterDiscreteValue4.Value = VM_Format.CurrSymb(True)
                crParameterDiscreteValue5.Value = IIf(ChkIncludeTax.Checked = True, 0, 1)

                crParameterHotel.CurrentValues.Add(crParameterDiscreteValue1)
                crParameterStaff.CurrentValues.Add(crParameterDiscreteValue2)
                crParameterDateFormat.CurrentValues.Add(crParameterDiscreteValue3)
                crParameterCurrSymb.CurrentValues.Add(crParameterDiscreteValue4)
                crParameterTaxIncl.CurrentValues.Add(crParameterDiscreteValue5)

                crParameterFields.Add(crParameterHotel)
                crParameterFields.Add(crParameterStaff)
                crParameterFields.Add(crParameterDateFormat)
                crParameterFields.Add(crParameterCurrSymb)
                crParameterFields.Add(crParameterTaxIncl)

                'Pass Report required data and parameter fields to Reporting
                m_rpt.SetDataSource(m_dtRpt)
                ' Parameters are given to the viewer, while the data table is set on the report
                ' document.
                m_CrystalViewer.ParameterFieldInfo = crParameterFields
                m_CrystalViewer.ReportSource = m_rpt

                'Display Report
                m_CrystalViewer.Zoom(1)
                m_CrystalViewer.Visible = True
                m_CrystalViewer.Enabled = True
                m_CrystalViewer.ShowFirstPage()

                Dim i As Integer
                Dim j As Integer

                ' Walks the viewer's child controls in order. Every child before the first
                ' PageView is hidden. Inside that PageView, the first tab of the first child that
                ' has tab pages is renamed. The loop stops after that PageView, so later children
                ' are left untouched.
                While i < m_CrystalViewer.Controls.Count
                    If TypeOf (m_CrystalViewer.Controls.Item(i)) Is CrystalDecisions.Windows.Forms.PageView Then

                        While j < m_CrystalViewer.Controls.Item(i).Controls.Count
                            If CType(m_CrystalViewer.Controls.Item(i).Controls.Item(j), TabControl).TabPages.Count > 0 Then
                                Dim sKey As String = "Census"
                                Dim sText = Translate.TranslatePhrase(Nothing, "sRep_" & sKey)
                                ' If translating "sRep_Census" gives an empty string, the tab
                                ' falls back to the plain key "Census".
                                sText = IIf(Len(sText) > 0, sText, sKey)
                                CType(m_CrystalViewer.Controls.Item(i).Controls.Item(j), TabControl).TabPages(0).Text = sText
                                Exit While
                            End If
                            j += 1
                        End While

                        Exit While
                    Else
                        m_CrystalViewer.Controls.Item(i).Visible = False
                    End If
                    i += 1
                End While

            End If

        End If

        ' Reached on every path, including when nothing was rebuilt, so the wait cursor is always
        ' cleared.
        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' SetupComboBox must run here because it sets the year fields that RefreshReports later uses.
    ''' </summary>
    Private Sub frmAdmRepCensus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set form translation
        Translate.TranslateForm(Me)
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        SetupComboBox()

        ' When the TaxInclusive system parameter is true, the box is shown and checked; otherwise
        ' it is hidden with its checked state left as it is.
        If Business.Management.GetSystemParam.Tables(0).Rows(0)("TaxInclusive") = True Then
            ChkIncludeTax.Visible = True
            ChkIncludeTax.Checked = True
        Else
            ChkIncludeTax.Visible = False
        End If

    End Sub

    Private Sub SetupComboBox()
        Dim sJanMar As String = m_sMsg_Jan_Mar.ToUpper + ", "
        Dim sAprJun As String = m_sMsg_Apr_Jun.ToUpper + ", "
        Dim sJulSep As String = m_sMsg_Jul_Sep.ToUpper + ", "
        Dim sOctDec As String = m_sMsg_Oct_Dec.ToUpper + ", "
        ' Converts the accounting time stamp to short-date text and back to drop the time part;
        ' the years are then stored as strings.
        Dim dDate = CDate(Utility.AccountingTimeStamp.ToShortDateString)
        sThisYear = dDate.Year
        sLastYear = dDate.AddYears(-1).Year

        cboTier.Items.Add(sJanMar & sLastYear)
        cboTier.Items.Add(sAprJun & sLastYear)
        cboTier.Items.Add(sJulSep & sLastYear)
        cboTier.Items.Add(sOctDec & sLastYear)

        ' Before April nothing from this year is added. From April to June only Jan-Mar is added,
        ' from July to September two quarters are added, and from October on three are added. So
        ' the current quarter is never listed.
        If dDate >= New Date(CInt(sThisYear), 4, 1) Then
            If dDate < New Date(CInt(sThisYear), 7, 1) And dDate >= New Date(CInt(sThisYear), 4, 1) Then
                cboTier.Items.Add(sJanMar & sThisYear)

            ElseIf dDate < New Date(CInt(sThisYear), 10, 1) And dDate >= New Date(CInt(sThisYear), 7, 1) Then
                cboTier.Items.Add(sJanMar & sThisYear)
                cboTier.Items.Add(sAprJun & sThisYear)

            ElseIf dDate >= New Date(CInt(sThisYear), 10, 1) Then
                cboTier.Items.Add(sJanMar & sThisYear)
                cboTier.Items.Add(sAprJun & sThisYear)
                cboTier.Items.Add(sJulSep & sThisYear)
            End If
        End If

        ' Preselects last year's first quarter, which is always present.
        cboTier.SelectedIndex = 0
    End Sub

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Closing raises FormClosing, where the report document is released.
        Me.Close()
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.MouseEnter
        ' Hover shows the "_C" image, and leaving restores the "_G" image that was set on load.
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbRefresh.Click
        ' Clearing the source here is what makes RefreshReports rebuild even though it is called
        ' with 0.
        m_CrystalViewer.ReportSource = Nothing   'Force screen refresh
        RefreshReports(0)
    End Sub

    Protected Overloads Overrides Sub OnActivated(ByVal e As EventArgs)
        MyBase.OnActivated(e)
        ' Resets the cursor each time the form is activated, in case a wait cursor is still
        ' showing.
        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub frmAdmRepCensus_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' The viewer is detached first so it no longer refers to the document that is about to be
        ' closed and disposed.
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then
            m_rpt.Close()
            m_rpt.Dispose()
            m_rpt = Nothing
        End If
    End Sub

    Private Sub pbSetup_Click(sender As Object, e As EventArgs)
        ' Opens the revenue-type setup form modally, so this form waits until that dialog closes.
        Dim frm As New frmSetRevType
        frm.ShowDialog()
    End Sub
End Class
