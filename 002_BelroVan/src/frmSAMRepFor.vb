' Lets the user pick an arrival date range and, optionally, one group, then fetches group forecast
' rows from Reports and shows them in a Crystal Reports viewer with eleven report parameters. Load
' either fills a default two-week range or, under frmFrontOffice, loads the group list and runs
' the report at once. One calendar, Cal1, serves both date boxes, and its Top position (39 or 69)
' tells the handler which box to fill. Each date change reloads the group combo, and
' RefreshReports rebuilds only when the viewer's ReportSource is Nothing, so callers clear it
' first. Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BelroVan.Business
Imports System.ComponentModel

Public Class frmSAMRepFor
    ''' <summary>
    ''' Message texts used for the report title, the viewer tab caption, the combo's ALL entry and
    ''' the date validation boxes.
    ''' </summary>
    Public m_sMsg_Group_Forecast As String = "Group Forecast"
    Public m_sMsg_Invalid_Date_format As String = "Invalid Date format."
    Public m_sMsg_Invalid_Date_Range As String = "Invalid Date Range."
    Public m_sMsg_ALL As String = "ALL"
    ''' <summary>
    ''' Rows from the last fetch, replaced on each rebuild; a non-empty table means m_rpt was bound
    ''' in an earlier run and must be closed first.
    ''' </summary>
    Dim m_dtStats As New DataTable("Reservations")
    Dim m_dtSummary As New DataTable("Summary")
    Dim arrOper As ArrayList
    Dim m_rpt As ReportDocument
    ''' <summary>
    ''' Group preselected through GroID; Load uses it to run a filtered report and LoadGroupcombo
    ''' uses it to select that group.
    ''' </summary>
    Private iGroId as Integer 

    Public Property GroID() As Integer
        Set
            iGroId = Value
        End Set

        Get
            Return iGroId
        End Get
    End Property


    ''' <summary>
    ''' A non-zero iNewSource clears the viewer so a rebuild happens. A non-empty sGroID becomes the
    ''' filter " GroupID=&lt;id&gt;", while an empty one passes the unassigned sGroup (Nothing) as
    ''' the filter.
    ''' </summary>
    Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0, Optional ByVal sGroID As String = "")
        Dim sGroup As String
        Dim bSummary As Boolean = False

        If iNewSource <> 0 Then
            m_CrystalViewer.ReportSource = Nothing
        End If

        ' Validate runs the focused text box's Validated handler, which reloads the group combo
        ' before the dates are read below.
        Me.Validate()
        If IsDate(Me.txtResArrival1.Text) = False Or IsDate(Me.txtResArrival2.Text) = False Then
            MsgBox(m_sMsg_Invalid_Date_format)
            Exit Sub
        End If

        ' Spans over 13 days switch to the summary query. For example, the 1st to the 14th is 13
        ' days and gives the detail report, while the 1st to the 15th is 14 days and gives the
        ' summary.
        If DateAndTime.DateDiff(DateInterval.Day, CDate(Me.txtResArrival1.Text), CDate(Me.txtResArrival2.Text)) > 13 Then
            bSummary = True
        End If

        ' Equal start and end dates are rejected as well as reversed ones.
        If CDate(Me.txtResArrival1.Text) >= CDate(Me.txtResArrival2.Text) Then
            MsgBox(m_sMsg_Invalid_Date_Range)
            Exit Sub
        End If

        ' If a report is already shown and the caller did not clear ReportSource, nothing is
        ' rebuilt and only the cursor is reset.
        If m_CrystalViewer.ReportSource Is Nothing Then
            m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor

            If m_dtStats.Rows.Count > 0 Then
                m_dtStats.Clear()
                m_rpt.Close()
            End If

            ' The group id is trimmed because callers build it with Str, which puts a leading
            ' space before positive numbers.
            If sGroID.Length > 0 Then
                If bSummary Then
                    ' IIf turns the tax checkbox into the 1/0 flag the query takes.
                    m_dtStats = Reports.GetGroupForeCastMoreThan2Wk(CDate(Me.txtResArrival1.Text), CDate(Me.txtResArrival2.Text), " GroupID=" + sGroID.Trim, IIf(ChkIncludeTax.Checked, 1, 0))
                Else
                    m_dtStats = Reports.GetGroupForeCast(CDate(Me.txtResArrival1.Text), CDate(Me.txtResArrival2.Text), " GroupID=" + sGroID.Trim, IIf(ChkIncludeTax.Checked, 1, 0))

                End If
            Else
                If bSummary Then
                    m_dtStats = Reports.GetGroupForeCastMoreThan2Wk(CDate(Me.txtResArrival1.Text), CDate(Me.txtResArrival2.Text), sGroup, IIf(ChkIncludeTax.Checked, 1, 0))
                Else
                    m_dtStats = Reports.GetGroupForeCast(CDate(Me.txtResArrival1.Text), CDate(Me.txtResArrival2.Text), sGroup, IIf(ChkIncludeTax.Checked, 1, 0))

                End If
            End If

            ' With no rows, the warning label replaces the viewer and no report is built.
            If m_dtStats.Rows.Count <= 0 Then
                lblWarning.BringToFront()
                lblWarning.Visible = True
                    m_CrystalViewer.Visible = False
                    m_CrystalViewer.Enabled = False
                Exit Sub
            Else
                    lblWarning.Visible = False
                    lblWarning.SendToBack()
            End If

            m_rpt = Nothing
            m_CrystalViewer.ReportSource = Nothing

            m_rpt = ReportFactory.Get("SAMRepGrpForecast", False, False)

            ' Each parameter is one field holding one discrete value, and the field names must
            ' match the parameter names in SAMRepGrpForecast.
            Dim paramFields As New ParameterFields
            Dim paramField1 As New ParameterField
            Dim paramField2 As New ParameterField
            Dim paramField3 As New ParameterField
            Dim paramField4 As New ParameterField
            Dim paramField5 As New ParameterField
            Dim paramField6 As New ParameterField
            Dim paramField7 As New ParameterField
            Dim paramField8 As New ParameterField
            Dim paramField9 As New ParameterField
            Dim paramField10 As New ParameterField
            Dim paramField11 As New ParameterField

            Dim paramDiscreteVal1 As New ParameterDiscreteValue
            Dim paramDiscreteVal2 As New ParameterDiscreteValue
            Dim paramDiscreteVal3 As New ParameterDiscreteValue
            Dim paramDiscreteVal4 As New ParameterDiscreteValue
            Dim paramDiscreteVal5 As New ParameterDiscreteValue
            Dim paramDiscreteVal6 As New ParameterDiscreteValue
            Dim paramDiscreteVal7 As New ParameterDiscreteValue
            Dim paramDiscreteVal8 As New ParameterDiscreteValue
            Dim paramDiscreteVal9 As New ParameterDiscreteValue
            Dim paramDiscreteVal10 As New ParameterDiscreteValue
            Dim paramDiscreteVal11 As New ParameterDiscreteValue

            paramField1.ParameterFieldName = "HotelName"
            paramField2.ParameterFieldName = "StartDate"
            paramField3.ParameterFieldName = "EndDate"
            paramField4.ParameterFieldName = "Clerk"
            paramField5.ParameterFieldName = "ReportLocation"
            paramField6.ParameterFieldName = "Title"
            paramField7.ParameterFieldName = "DayOfWeek"
            paramField8.ParameterFieldName = "DateFormat"
            paramField9.ParameterFieldName = "CurrSymb"
            paramField10.ParameterFieldName = "AuditDate"
            paramField11.ParameterFieldName = "MoreThan2Wk"

            ' HotelName carries the hotel name followed directly by VM_Date._Now, with no
            ' separator.
            paramDiscreteVal1.Value = Utility.GetHotelName() + Globals.VM_Date._Now
            paramDiscreteVal2.Value = CDate(Me.txtResArrival1.Text)
            paramDiscreteVal3.Value = CDate(Me.txtResArrival2.Text)
            paramDiscreteVal4.Value = Globals.VM_EmpLogIn.EmpLogIn
            paramDiscreteVal6.Value = m_sMsg_Group_Forecast

            ' Uses the translated section name when the translation is non-empty, and the English
            ' text otherwise.
            Dim sTemp As String = Globals.Translate.TranslatePhrase(Nothing, "sRep_SALES_AND_MARKETING")
            If Len(sTemp) > 0 Then
                paramDiscreteVal5.Value = sTemp
            Else
                paramDiscreteVal5.Value = "SALES AND MARKETING"
            End If

            ' The .NET DayOfWeek enum gives Sunday = 0 through Saturday = 6.
            paramDiscreteVal7.Value = CInt(CDate(Me.txtResArrival1.Text).DayOfWeek)
            paramDiscreteVal8.Value = Globals.VM_Date.VM_DateInfo.dtShortFormat
            paramDiscreteVal9.Value = Globals.VM_Format.CurrSymb(True)
            paramDiscreteVal10.Value = Utility.AccountingTimeStamp.Date

            ' MoreThan2Wk tells the report which of the two queries produced the rows.
            If bSummary Then
                paramDiscreteVal11.Value = "1"
            Else
                paramDiscreteVal11.Value = "0"
            End If


            paramField1.CurrentValues.Add(paramDiscreteVal1)
            paramField2.CurrentValues.Add(paramDiscreteVal2)
            paramField3.CurrentValues.Add(paramDiscreteVal3)
            paramField4.CurrentValues.Add(paramDiscreteVal4)
            paramField5.CurrentValues.Add(paramDiscreteVal5)
            paramField6.CurrentValues.Add(paramDiscreteVal6)
            paramField7.CurrentValues.Add(paramDiscreteVal7)
            paramField8.CurrentValues.Add(paramDiscreteVal8)
            paramField9.CurrentValues.Add(paramDiscreteVal9)
            paramField10.CurrentValues.Add(paramDiscreteVal10)
            paramField11.CurrentValues.Add(paramDiscreteVal11)

            paramFields.Add(paramField1)
            paramFields.Add(paramField2)
            paramFields.Add(paramField3)
            paramFields.Add(paramField4)
            paramFields.Add(paramField5)
            paramFields.Add(paramField6)
            paramFields.Add(paramField7)
            paramFields.Add(paramField8)
            paramFields.Add(paramField9)
            paramFields.Add(paramField10)
            paramFields.Add(paramField11)

            ' The data goes on the report document, while the parameters go on the viewer.
            m_rpt.SetDataSource(m_dtStats)
            m_CrystalViewer.ParameterFieldInfo = paramFields
            m_CrystalViewer.ReportSource = m_rpt
            m_CrystalViewer.Zoom(1)
            m_CrystalViewer.Visible = True
            m_CrystalViewer.Enabled = True

            m_CrystalViewer.ShowFirstPage()

            ' Hides every viewer child ahead of the first PageView, then casts that PageView's
            ' children to TabControl. The first child that has tab pages gets its first tab
            ' renamed to the forecast title, and the loop jumps to myExit. Exit While stops the
            ' scan after that PageView even when no tab was renamed.
            Dim iPgView As Integer = 0
            Dim iTabPage As Integer = 0
            While iPgView < m_CrystalViewer.Controls.Count
                'Try to find the 'PageViews Control'  which is a TabControl in CR version 9.2 and
                'a Panel in CR version 8.5.3

                If TypeOf m_CrystalViewer.Controls(iPgView) Is CrystalDecisions.Windows.Forms.PageView Then
                    While iTabPage < m_CrystalViewer.Controls(iPgView).Controls.Count
                        If CType(m_CrystalViewer.Controls(iPgView).Controls(iTabPage), TabControl).TabPages.Count > 0 Then


                            CType(m_CrystalViewer.Controls(iPgView).Controls(iTabPage), TabControl).TabPages(0).Text = m_sMsg_Group_Forecast

                            GoTo myExit
                        End If

                        iTabPage += 1
                    End While
                    Exit While
                Else
                    m_CrystalViewer.Controls(iPgView).Visible = False
                End If

                iPgView += 1
            End While

myExit:
        End If

        Cursor.Current = Cursors.Arrow
    End Sub


    Private Sub frmSAMRepFor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        Me.Left = 1000
        Me.Top = 1000

        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

        ' When the TaxInclusive system parameter is set, the tax option is shown and starts
        ' checked; otherwise it is hidden.
        If Business.Management.GetSystemParam().Tables(0).Rows(0).Item("TaxInclusive") Then
            ChkIncludeTax.Visible = True
            ChkIncludeTax.Checked = True
        Else
            ChkIncludeTax.Visible = False
        End If

        ' Outside frmFrontOffice the range defaults to the accounting date plus 13 days, which
        ' stays on the detail report. The group controls are hidden there and nothing runs until
        ' Refresh is clicked.
        If Me.MdiParent.Name <> "frmFrontOffice" Then
            Me.txtResArrival1.Text = Utility.AccountingTimeStamp.ToShortDateString
            Me.txtResArrival2.Text = Utility.AccountingTimeStamp.AddDays(13).ToShortDateString
            Me.Label1.Visible = False
            Me.cboGroups.Visible = False
            Me.pbArrivalStart.Refresh()
        Else
            ' LoadGroupcombo does nothing if the date boxes do not hold valid dates yet.
            LoadGroupcombo()
            m_CrystalViewer.ReportSource = Nothing
            If iGroId > 0 Then
                ' Str(42) gives " 42"; RefreshReports trims it before building the filter.
                RefreshReports(0, Str(iGroId))
            Else
                RefreshReports(0)
            End If
        End If
        Me.GroupBox1.Text = m_sMsg_Group_Forecast


    End Sub

    ''' <summary>
    ''' Swaps the print button image while the mouse is over it.
    ''' </summary>
    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Top = 39 puts the calendar in start-date mode for Cal1_DateChanged. Clicking again hides it.
    ''' An unparsable start date is swallowed after the toggle, leaving the calendar shown on its
    ''' current date.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(CDate(Me.txtResArrival1.Text))
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Top = 69 puts the calendar in end-date mode.
    ''' </summary>
    Private Sub pbArrivalEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            Cal1.Top = 69
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                Cal1.SetDate(CDate(Me.txtResArrival2.Text))
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on DateSelected. Picking a start date also resets the end date to start plus 13 days.
    ''' An end date earlier than a valid start date is ignored without a message, while an equal one
    ''' is accepted here but refused later by RefreshReports.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 39
                    Me.txtResArrival1.Text = e.Start.ToShortDateString
                    Me.txtResArrival2.Text = e.Start.AddDays(13).ToShortDateString
                    LoadGroupcombo()
                Case 69
                    If Not IsDate(Me.txtResArrival1.Text) OrElse e.Start >= CDate(Me.txtResArrival1.Text) Then
                        Me.txtResArrival2.Text = e.Start.ToShortDateString
                        LoadGroupcombo()
                    End If

            End Select
        Catch ex As Exception
        Finally
            ' Finally hides the calendar after every selection, even if the update failed.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub


    ''' <summary>
    ''' Swaps the refresh button image while the mouse is over it.
    ''' </summary>
    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    

    ''' <summary>
    ''' Clears the source so RefreshReports rebuilds. The ALL entry has ID 0, so choosing it, or
    ''' having the combo hidden, gives the unfiltered report.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        m_CrystalViewer.ReportSource = Nothing
        If cboGroups.Visible = True AndAlso cboGroups.SelectedValue > 0 Then
            RefreshReports(0, Str(cboGroups.SelectedValue))
        Else
            RefreshReports(0)
        End If
    End Sub


    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        'force the screen to re-draw - cursor dissapears when form changes

        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub frmSAMRepFor_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.FormClosing
        ' Detaches the report from the viewer before the form closes.
        m_CrystalViewer.ReportSource = Nothing
    End Sub


    ''' <summary>
    ''' Combo items for cboGroups; index 0 is always the ALL entry with ID 0.
    ''' </summary>
    Private marrGroups As ArrayList

    ''' <summary>
    ''' Fills the group combo from udf_VM_GroupForecast for the current date range, with both dates
    ''' converted by VM_Date.ToSql. Leaves the combo unchanged when either date box is invalid.
    ''' </summary>
    Private Sub LoadGroupcombo()
        If Not IsDate(Me.txtResArrival1.Text) OrElse Not IsDate(Me.txtResArrival2.Text) Then
            Exit Sub
        End If
        marrGroups = Utility.BuildComboArray("dbo.udf_VM_GroupForecast('" & Globals.VM_Date.ToSql(CDate(Me.txtResArrival1.Text)) & "', '" & Globals.VM_Date.ToSql(CDate(Me.txtResArrival2.Text)) & "')", "GroupName", "GroupID", "", "", "", "GroupID", True)
        With cboGroups
            marrGroups.Insert(0, New ComboArray(" - " & m_sMsg_ALL & " - ", 0))      'Add an entry for ALL
            .DataSource = marrGroups
            .ValueMember = "ID"
            .DisplayMember = "Description"
            If iGroId > 0 Then
                .SelectedValue = iGroId
            Else
                ' Index -1 shows no selection, and Refresh then treats it like ALL.
                .SelectedIndex = -1
            End If
            ' Removing the handler before adding it keeps repeated reloads from attaching
            ' ComboKeyDown more than once.
            RemoveHandler cboGroups.KeyDown, AddressOf Utility.ComboKeyDown
            AddHandler cboGroups.KeyDown, AddressOf Utility.ComboKeyDown
        End With

    End Sub

    ''' <summary>
    ''' Typed-in dates reload the group list once the box passes validation.
    ''' </summary>
    Private Sub txtResArrival1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResArrival1.Validated
        LoadGroupcombo()
    End Sub

    Private Sub txtResArrival2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResArrival2.Validated
        LoadGroupcombo()
    End Sub
End Class
