' Lets the user pick a start date, fetches rows from RevMan.RevMgmt_Optimize for that date through
' the day before the accounting date, numbers them and shows them in a styled grid. On load both
' date boxes are filled from the accounting timestamp and the end date is locked. The start date
' can be typed, or chosen from a calendar that the arrival-start picture toggles. One table style,
' held in a field, is remapped to the returned table on every refresh.
Option Strict Off
Option Explicit On

Imports BelroVan.Business

Public Class frmRevMngOptimize
    ''' <summary>
    ''' Holds the latest result from the optimize call and is replaced on each refresh.
    ''' </summary>
    Dim dt As DataTable
    ''' <summary>
    ''' A single style reused across refreshes; the grid's styles are cleared before it is added
    ''' again, so the grid holds only this one.
    ''' </summary>
    Dim ts As New DataGridTableStyle
    Private datAudit As DateTime
    ''' <summary>
    ''' Header texts given to grid columns 1 to 4 on refresh; column 0 gets an empty header.
    ''' </summary>
    Public m_sMsg_Hdr_Forecast As String = "Forecast Trend Adjustment"
    Public m_sMsg_Hdr_NumOfWeeks As String = "# of Weeks"
    Public m_sMsg_Hdr_Equalizer As String = "Equalizer Y/N"
    Public m_sMsg_Hdr_Variance As String = "Variance"

    Private Sub pbOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.Click
        Me.Close()
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbExit_G")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        pbOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbExit")
    End Sub

    Private Sub frmRevMngOptimize_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' Example: if the accounting date is 31 March, the from date becomes 28 February (31 days
        ' back) and the thru date becomes 30 March.
        datAudit = Utility.AccountingTimeStamp().Date
        Me.txtFromDate.Text = Format(datAudit.AddDays(-31), Globals.VM_Date.VM_DateInfo.dtShortFormat)
        Me.txtThruDate.Text = Format(datAudit.AddDays(-1), Globals.VM_Date.VM_DateInfo.dtShortFormat)
        ' Only the start date can change, by typing or through the calendar.
        Me.txtThruDate.Enabled = False
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' DoEvents lets the wait cursor appear before the blocking call runs.
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        Application.DoEvents()

        ' If either box holds no valid date, the cursor is restored and the grid keeps its old
        ' contents.
        If Not IsDate(txtFromDate.Text) OrElse Not IsDate(txtThruDate.Text) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        dt = RevMan.RevMgmt_Optimize(CDate(txtFromDate.Text), CDate(txtThruDate.Text))
        If Not dt Is Nothing Then
            Dim i As Integer
            ' Writes each row's 1-based position into LineNum, so the returned table must have a
            ' column of that name.
            For i = 0 To dt.Rows.Count - 1
                dt.Rows(i).BeginEdit()
                dt.Rows.Item(i)("LineNum") = i + 1
                dt.Rows(i).EndEdit()
            Next
            dgOpt.DataSource = dt
            ' The style's mapping name must match the table name for the grid to use it; the fixed
            ' column indexes below assume the table has at least five columns.
            ts.MappingName = dt.TableName
            dgOpt.TableStyles.Clear()
            dgOpt.TableStyles.Add(ts)
            dgOpt.TableStyles(dt.TableName).RowHeadersVisible = False
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(0).Width = 25
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(0).HeaderText = ""
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(0).Alignment = HorizontalAlignment.Center
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(1).Width = 170
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(1).HeaderText = m_sMsg_Hdr_Forecast
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(1).Alignment = HorizontalAlignment.Center
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(2).Width = 90
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(2).HeaderText = m_sMsg_Hdr_NumOfWeeks
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(2).Alignment = HorizontalAlignment.Center
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(3).Width = 110
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(3).HeaderText = m_sMsg_Hdr_Equalizer
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(3).Alignment = HorizontalAlignment.Center
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(4).Width = 80
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(4).HeaderText = m_sMsg_Hdr_Variance
            dgOpt.TableStyles(dt.TableName).GridColumnStyles(4).Alignment = HorizontalAlignment.Center
        End If
        Me.Cursor = Cursors.Default
        Me.Refresh()
        Application.DoEvents()
    End Sub

    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            ' Shows and enables the calendar, or hides and disables it, together; any error is
            ' swallowed.
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                Cal1.SetDate(Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fires on DateSelected only, and e.Start is the picked day.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Me.txtFromDate.Text = Format(e.Start, Globals.VM_Date.VM_DateInfo.dtShortFormat)
        Catch ex As Exception
        Finally
            ' Runs in Finally so the calendar closes even if formatting fails.
            Cal1.Visible = False : Cal1.Enabled = False
        End Try
    End Sub

End Class
