' Builds a supervisor room-history posting report for a date range, an optional posting type and
' an optional room prefix, and shows it in a Crystal Reports viewer. Load fills both filter
' combos, each led by an ALL entry with ID -1, and seeds both dates. A single calendar control
' serves both date fields, and its Top position records which field it is editing. RefreshReports
' rebuilds only when the viewer has no report source, so the refresh button clears the source
' first. The fetched table, the report document and the viewer carry state across refreshes, and
' closing the form releases the report; Option Compare Text makes the file's string comparisons
' case-insensitive.
Option Compare Text

#Region " Imports Statements "

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Collections
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb

#End Region

Public Class frmSupRoomHistPD
    Inherits System.Windows.Forms.Form

    'form level vars
    Public m_sMsg_0x4ee161c6_Room_History As String = "Room History"
    ''' <summary>
    ''' Text of the first entry in both combos; RefreshReports compares the room combo text against
    ''' it to decide whether to skip the room filter.
    ''' </summary>
    Public m_sMsg_3_UC_ALL As String = "ALL"
    ''' <summary>
    ''' Passed to the report as the ReportLocation parameter.
    ''' </summary>
    Public m_sMsg_10_UC_SUPERVISOR As String = "SUPERVISOR"

    'Data access
    Dim m_dtPrimary As New DataTable
    Dim marrRooms As ArrayList
    Dim arrPT As ArrayList
    ''' <summary>
    ''' Report document shown in the viewer; the form closes and disposes it when closing.
    ''' </summary>
    Dim m_rpt As ReportDocument

    Private Sub frmSupRoomHistPD_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    End Sub

    Private Sub frmSupRoomHistPD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            BelroVan.Business.Globals.Translate.TranslateForm(Me)
            'sets up graphics for screen
            pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")

            ''populate combos
            PopulateRoomsCombo()

            ' Posting types; the first entry BuildComboArray returns is removed and replaced by
            ' ALL with ID -1, which RefreshReports treats as no type filter.
            arrPT = BelroVan.Business.Utility.BuildComboArray("AutoPostType", "Description", "AutoPostTypeID", "", "", "", "AutoPostTypeID", True)
            'remove 1st 
            arrPT.RemoveAt(0)

            'rebuild the array
            arrPT.Insert(0, New BelroVan.Business.ComboArray(m_sMsg_3_UC_ALL, -1))

            'setup the dates
            txtResArrival1.Text = BelroVan.Business.Utility.AccountingTimeStamp().AddDays(-1).ToShortDateString
            ' Both dates default to the day before the accounting timestamp, so the first report
            ' covers that single day.
            txtResArrival2.Text = txtResArrival1.Text

            'setup the posting type combo
            cboTypes.DataSource = arrPT
            cboTypes.DisplayMember = "Description"
            cboTypes.ValueMember = "ID"

            ' Any exception in Load ends setup with a message, and every later step here is skipped.
            AddHandler cboTypes.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
            ' Index 0 is the ALL entry in both combos, so no filter is selected at start.
            cboTypes.SelectedIndex = 0
            cboRoom.SelectedIndex = 0
            pbArrivalStart.Size = New Size(25, 22)
            pbArrivalEnd.Size = New Size(25, 22)
            pbArrivalStart.Refresh()
            pbArrivalEnd.Refresh()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub PopulateRoomsCombo()
        Debug.WriteLine("PopulateRoomsCombo")
        marrRooms = BelroVan.Business.Utility.BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "", "", True)

        ' The prepended ALL entry with ID -1 keeps index 0 meaning no room filter, matching the
        ' posting type combo.
        marrRooms.Insert(0, New BelroVan.Business.ComboArray(m_sMsg_3_UC_ALL, -1))

        cboRoom.DataSource = marrRooms
        cboRoom.DisplayMember = "Description"
        cboRoom.ValueMember = "ID"
        AddHandler cboRoom.KeyDown, AddressOf BelroVan.Business.Utility.ComboKeyDown
    End Sub

    Private Sub pbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseEnter
        pbPrint.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub pbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.MouseLeave
        pbPrint.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

#Region " BUTTTON Events "

    Private Sub pbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

#End Region

    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        Try
            ' Top = 39 marks the calendar as editing the start date, and Cal1_DateChanged reads it
            ' back; each click toggles the calendar, and when shown it resets to the accounting
            ' date.
            Cal1.Top = 39
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pbArrivalEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalEnd.Click
        Try
            ' Top = 78 marks the calendar as editing the end date for Cal1_DateChanged.
            Cal1.Top = 78
            Cal1.Left = 64
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                Cal1.SetDate(BelroVan.Business.Utility.AccountingTimeStamp())
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            ' The position set by the arrival picture clicks decides which text box receives the
            ' picked date, and any other Top is ignored; the Finally hides the calendar whatever
            ' happens.
            Select Case Cal1.Top
                Case 39
                    txtResArrival1.Text = e.Start
                    txtResArrival2.Enabled = True
                    pbArrivalEnd.Enabled = True
                    ' Picking a start date also unlocks the end date field and its picker.
                    SetFromToDate(e.Start.ToShortDateString, True)

                Case 78
                    txtResArrival2.Text = e.Start
                    SetFromToDate(e.Start.ToShortDateString, False)
            End Select
        Catch ex As Exception
        Finally
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the range ordered: a new start later than the end moves the end to it, and a new end
    ''' earlier than the start moves the start to it. For example, a start set to the 10th while the
    ''' end is the 8th leaves both on the 10th. Text that does not convert to a date throws inside
    ''' the Try and leaves both fields unchanged.
    ''' </summary>
    Private Sub SetFromToDate(ByVal sDateSelected As String, ByVal bFrom As Boolean)
        Dim bAdjustAndForce As Boolean = True
        Try
            Select Case bFrom
                Case True
                    If bAdjustAndForce Then
                        If CType(txtResArrival1.Text, Date) > CType(txtResArrival2.Text, Date) Then
                            txtResArrival2.Text = sDateSelected
                        End If
                    End If
                Case False
                    If CType(txtResArrival2.Text, Date) < CType(txtResArrival1.Text, Date) Then
                        txtResArrival1.Text = sDateSelected
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = BelroVan.Business.Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' Clearing the source is what lets RefreshReports rebuild; with a source still set it
        ' would only reset the cursor.
        m_CrystalViewer.ReportSource = Nothing
        RefreshReports()
    End Sub

    Private Sub txtResArrival1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResArrival1.TextChanged
        ' Any edit to the start date makes the end date editable.
        If txtResArrival2.Enabled = False Then
            txtResArrival2.Enabled = True
        End If
    End Sub

    Private Sub txtResArrival2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResArrival2.TextChanged
    End Sub

    Private Sub txtTotalSelected_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTotalSelected.TextChanged

    End Sub

    Private Sub pbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPrint.Click

    End Sub

    Private Sub txtTotalRecords_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTotalRecords.TextChanged

    End Sub

    Private Sub Cal1_DateChanged_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateChanged

    End Sub

    Private Sub SqlConnection1_InfoMessage(ByVal sender As System.Object, ByVal e As System.Data.SqlClient.SqlInfoMessageEventArgs)

    End Sub

#Region "Reporting"

    Private Sub pbExport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Rebuilds only when the viewer has no source, and a nonzero iNewSource forces that. Both date
    ''' fields must parse as dates, otherwise it returns with the viewer unchanged. It builds a
    ''' filter formula from the two combos, fetches rows through
    ''' Business.Reports.RoomHistoryPosting, binds them and seven parameters to the
    ''' SupRmHistoryPosting report, and shows it.
    ''' </summary>
    Public Sub RefreshReports(Optional ByVal iNewSource As Integer = 0)

        Dim sFormula As String = ""
        Dim sOuterAnd As String = ""

        sFormula = String.Empty

        ' Runs validation of the focused control before the date and combo texts are read.
        Me.Validate()
        If Not iNewSource = 0 Then
            Me.m_CrystalViewer.ReportSource = Nothing
        End If
        If Me.m_CrystalViewer.ReportSource Is Nothing Then
            If Not IsDate(txtResArrival1.Text) OrElse Not IsDate(txtResArrival2.Text) Then Exit Sub
            Me.m_CrystalViewer.Visible = False
            Cursor.Current = Cursors.WaitCursor

            ' -1 is the ALL entry. Otherwise the type's Description is looked up by ID and matched
            ' exactly with single quotes doubled: Room Charge gives ( Type = 'Room Charge' ), and
            ' sOuterAnd becomes AND so a room clause can follow.
            If cboTypes.SelectedValue <> -1 Then
                Dim dt As New DataTable
                dt = BelroVan.Business.Globals.SQLServer.ExecSQLReturnDT("SELECT Description FROM AutoPostType WHERE AutoPostTypeID = " & CInt(cboTypes.SelectedValue).ToString, "NewTable")
                sFormula = " ( Type = '" & Replace(Trim(dt.Rows(0).Item(0).ToString), "'", "''") & "' ) "
                sOuterAnd = " AND "
            End If

            'FILTER:    ROOM
            If Not Trim(cboRoom.Text).ToUpper() = m_sMsg_3_UC_ALL Then
                ' Prefix match: room text 1 gives ( RoomNumber LIKE '1%' ), matching every room
                ' number that starts with 1. With no type filter, sOuterAnd is empty and the
                ' clause stands alone.
                sFormula += sOuterAnd & " ( RoomNumber LIKE '" & Replace(Trim(cboRoom.Text), "'", "''") & "%') "
            End If

            ' Old rows and the previous report are dropped before the new query, and the viewer is
            ' detached, so it never holds a closed report.
            If m_dtPrimary.Rows.Count > 0 Then
                m_dtPrimary.Clear()
                If Not (m_rpt Is Nothing) Then Me.m_rpt.Close()
            End If
            m_rpt = Nothing
            m_CrystalViewer.ReportSource = Nothing

            m_dtPrimary = Business.Reports.RoomHistoryPosting(txtResArrival1.Text, txtResArrival2.Text, sFormula)
            ' With no rows, the warning label is shown and the viewer hidden instead of rendering
            ' an empty report.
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

            m_rpt = BelroVan.Business.ReportFactory.Get("SupRmHistoryPosting", False, False)

            ' Seven parameter fields, each holding one discrete value, go to the viewer by name:
            ' hotel name with the current time, the two date texts, the logged-in employee, the
            ' SUPERVISOR location, the short date format and the currency symbol.
            Dim PrvHistParams As New CrystalDecisions.Shared.ParameterFields
            Dim FirstParamV As New CrystalDecisions.Shared.ParameterField
            Dim SecondParamV As New CrystalDecisions.Shared.ParameterField
            Dim ThirdParamV As New CrystalDecisions.Shared.ParameterField
            Dim FourthParamV As New CrystalDecisions.Shared.ParameterField
            Dim FifthParamV As New CrystalDecisions.Shared.ParameterField
            Dim SixthParamV As New CrystalDecisions.Shared.ParameterField
            Dim SeventhParamV As New CrystalDecisions.Shared.ParameterField
            Dim ParamValueV As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim sParamValueV As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim tParamValue As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim uParamValue As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim vParamValue As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim wParamValue As New CrystalDecisions.Shared.ParameterDiscreteValue
            Dim xParamValue As New CrystalDecisions.Shared.ParameterDiscreteValue

            'RoomHistory Params 
            FirstParamV.ParameterFieldName = "HotelName"
            SecondParamV.ParameterFieldName = "StartDate"
            ThirdParamV.ParameterFieldName = "EndDate"
            FourthParamV.ParameterFieldName = "Clerk"
            FifthParamV.ParameterFieldName = "ReportLocation"
            SixthParamV.ParameterFieldName = "DateFormat"
            SeventhParamV.ParameterFieldName = "CurrSymb"
            ParamValueV.Value = BelroVan.Business.Utility.GetHotelName() & " " & BelroVan.Business.Globals.VM_Date._Now()

            sParamValueV.Value = txtResArrival1.Text()
            tParamValue.Value = txtResArrival2.Text()
            uParamValue.Value = BelroVan.Business.Globals.VM_EmpLogIn.EmpLogIn
            vParamValue.Value = m_sMsg_10_UC_SUPERVISOR
            wParamValue.Value = BelroVan.Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            xParamValue.Value = BelroVan.Business.Globals.VM_Format.CurrSymb(True)
            FirstParamV.CurrentValues.Add(ParamValueV)
            SecondParamV.CurrentValues.Add(sParamValueV)
            ThirdParamV.CurrentValues.Add(tParamValue)
            FourthParamV.CurrentValues.Add(uParamValue)
            FifthParamV.CurrentValues.Add(vParamValue)
            SixthParamV.CurrentValues.Add(wParamValue)
            SeventhParamV.CurrentValues.Add(xParamValue)

            PrvHistParams.Add(FirstParamV)
            PrvHistParams.Add(SecondParamV)
            PrvHistParams.Add(ThirdParamV)
            PrvHistParams.Add(FourthParamV)
            PrvHistParams.Add(FifthParamV)
            PrvHistParams.Add(SixthParamV)
            PrvHistParams.Add(SeventhParamV)

            Dim sIgnoreColumns() As String = {"Type", "Exempt"}
            ' The table is translated for the report, with Type and Exempt passed as columns to
            ' leave untranslated.
            m_rpt.SetDataSource(Business.Globals.Translate.TranslateDataTable(m_dtPrimary, sIgnoreColumns))
            m_CrystalViewer.ParameterFieldInfo = PrvHistParams

            Me.m_CrystalViewer.ReportSource = m_rpt
            Me.m_CrystalViewer.Zoom(1)
            Me.m_CrystalViewer.Visible = True
            Me.m_CrystalViewer.Enabled = True
            m_CrystalViewer.ShowFirstPage()

            '    'UPDATE TAB TEXT - must find the tab control
            Dim i As Integer = 0
            ' Hides each viewer child ahead of the first PageView. Inside that PageView it renames
            ' the first tab of the first child that has tab pages to the Room History text and
            ' stops. The outer Exit Do means only one PageView is visited, so j never needs
            ' resetting.
            Dim j As Integer = 0
            Do While i < Me.m_CrystalViewer.Controls.Count
                If TypeOf Me.m_CrystalViewer.Controls(i) Is CrystalDecisions.Windows.Forms.PageView Then
                    Do While j < Me.m_CrystalViewer.Controls(i).Controls.Count
                        Dim ctl As Control = Me.m_CrystalViewer.Controls(i).Controls(j)
                        If CType(ctl, TabControl).TabPages.Count > 0 Then
                            CType(ctl, TabControl).TabPages(0).Text = m_sMsg_0x4ee161c6_Room_History

                            Exit Do
                        End If
                        j += 1
                    Loop
                    Exit Do
                Else
                    Me.m_CrystalViewer.Controls(i).Visible = False
                End If
                i += 1
            Loop

        End If

        ' Reached after a rebuild or when a source already existed.
        Cursor.Current = Cursors.Arrow

    End Sub

#End Region

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        ' Resets the cursor to the arrow each time the form is activated.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    Private Sub frmSupRoomHistPD_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        ' Detaches the report from the viewer before closing and disposing it.
        m_CrystalViewer.ReportSource = Nothing
        If m_rpt IsNot Nothing Then m_rpt.Close() : m_rpt.Dispose()
    End Sub
End Class
