' Shows the reservation wait list in a grid, filtered by status, surname and a date range, and
' lets the user change entry statuses or open an available entry in a dialog. Load fills the
' status lookup and combo, sets a one-month default range and runs the first search. Each later
' search rebuilds the dataset and rebinds the grid. Status edits in column 3 are checked against
' the status held in hidden column 14, and are saved to the server only when the form or grid
' loses focus. Double-clicking an available entry opens a dialog and, on OK, raises LoadMDIChild
' with that entry's ID.
Option Compare Text

Imports BelroVan.Business

Public Class frmFroResResWai
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region
    ' mdi LOADING...
    ' define Custom EventHandler delegate
    Public Delegate Sub LoadMDIChildEventHandler(ByVal sender As System.Object, ByVal e As MDIChildEventArgs)
    ' define the Event caused by this delegate
    Public Event LoadMDIChild As LoadMDIChildEventHandler
    ' RAISE THE EVENT
    Protected Overridable Sub ChildFormRaiseEvent(ByVal e As MDIChildEventArgs)
        ' Raised only from the double-click handler, after an available entry was confirmed in the
        ' dialog; the arguments carry FrmIndex 0 and the wait-list ID.
        RaiseEvent LoadMDIChild(Me, e)
    End Sub


#Region "Messages"

    Public m_sMsg_Avail_Pending As String = "Avail/Pending"
    ''' <summary>
    ''' Compared against the upper-cased search text, so typing this word in any case searches with
    ''' an empty surname.
    ''' </summary>
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_Arrival As String = "Arrival"
    Public m_sMsg_Num_Nts As String = "# Nts"
    Public m_sMsg_Req_Date As String = "Req Date"
    Public m_sMsg_Status As String = "Status"
    Public m_sMsg_Name As String = "Name"
    Public m_sMsg_Phone As String = "Phone"
    Public m_sMsg_Guests As String = "Guests"
    Public m_sMsg_Num_Rms As String = "# Rms"
    Public m_sMsg_Type As String = "Type"
    Public m_sMsg_Comment As String = "Comment"

    Public m_sMsg_From_Date_can_not_be_greater_than_To_Date As String = "From Date can not be greater than To Date."
    Public m_sMsg_To_Date_must_be_greater_than_the_From_Date As String = "To Date must be greater than the From Date."
    Public m_sMsg_Invalid_Status_Change As String = "Invalid Status Change"
    Public m_sMsg_Not_allowed_to_change_status As String = "Not allowed to change status"
    Public m_sMsg_Cannot_create_Reservation_where_Arrival_is_before_Todays_Date As String = "Cannot create Reservation where Arrival is before Today's Date!"

#End Region

    Private Sub btnRes_007_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub
    ''' <summary>
    ''' Replaced by every search; the Leave handler edits and saves this same dataset, so a search
    ''' between an edit and the save would drop the edit.
    ''' </summary>
    Private mdsFroWaiList As New DataSet
    ''' <summary>
    ''' Maps status ID to status text; used as the DataMap of grid column 3, so the grid stores IDs
    ''' but shows names.
    ''' </summary>
    Private mlstDicStatus As New Collections.Specialized.ListDictionary

    ''' <summary>
    ''' Stays False until the combo is bound, so the refresh picture cannot search before cboStatus
    ''' has a value.
    ''' </summary>
    Private mbIsLoaded As Boolean = False
    ''' <summary>
    ''' Set by any edit of the status column and checked on Leave to decide whether to save.
    ''' </summary>
    Private mbIsDirty As Boolean = False

    Private Sub frmFroResResWai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' LOAD THIS FIRST
        With New Globals.Translate
            ' populate translations
            .TranslateForm(Me)

            Dim i As Integer
            Dim res As DataTable

            pbRefresh.Image = .GetTranslatedImage("frmSAM_pics", "pbRefresh_G")

            res = Reservation.GetWaitListStatus

            For i = 0 To res.Rows.Count - 1
                ' ListDictionary.Add throws on a repeated key, so a duplicate ResWaitStatusID in
                ' the status table would stop the load here.
                mlstDicStatus.Add(res.Rows(i)("ResWaitStatusID"), res.Rows(i)("WaitStatus"))
            Next

            ' The combined entry goes first with value 0, so it is the default selection and 0 is
            ' the status filter GetWaitList receives until the user picks another.
            arrStatus.Insert(0, New ComboArray(m_sMsg_Avail_Pending, 0))

            ' then set main combos to this index
            With cboStatus
                .DataSource = arrStatus
                .DisplayMember = "Description"
                .ValueMember = "ID"
            End With
            ' Set before the dates are filled and before the first refresh, because
            ' pbRefresh_Click does nothing while this is False.
            mbIsLoaded = True

            ' assign inmediatey the current date
            txtSDDate.Text = Utility.AccountingTimeStamp.Date.ToShortDateString
            ' AddMonths keeps the day where it can and otherwise clamps it; a start of 31 January
            ' gives an end on the last day of February.
            txtEDDate.Text = CDate(txtSDDate.Text).Date.AddMonths(1).ToShortDateString

            ' Runs the first search through the refresh handler, which now passes its load check.
            pbRefresh_Click(sender, e)
        End With

    End Sub

    Public Sub GetSearchResult()

        Dim SDate As Date = Date.Today
        Dim EDate As Date = Date.Today
        Dim strLastName As String = ""

        ' Option Compare Text already makes this comparison case-insensitive; UCase gives the same
        ' result either way.
        If UCase(txtSearch.Text) = m_sMsg_ALL Then
            strLastName = ""
        Else
            strLastName = txtSearch.Text
        End If

        ' Only the start box is tested; with a start but an empty end, CDate on the end text fails
        ' and the catch below shows the message.
        If txtSDDate.Text = "" Then
            SDate = Nothing
            EDate = Nothing

            mdsFroWaiList = Reservation.GetWaitList(CInt(cboStatus.SelectedValue), strLastName)

        Else
            Try
                SDate = CDate(txtSDDate.Text)
                EDate = CDate(txtEDDate.Text)

                mdsFroWaiList = Reservation.GetWaitList(CInt(cboStatus.SelectedValue), strLastName, SDate, EDate)

            Catch ex As System.Exception
                SDate = Date.Today
                EDate = Date.Today
                MsgBox(ex.Message)
                ' Leaves the grid bound to the previous results instead of rebinding.
                Exit Sub
            End Try
        End If

        With grdWaitList
            ' Binding through DefaultView means grid edits change the rows of mdsFroWaiList
            ' directly, which is what the Leave handler later finds and saves.
            .DataSource = mdsFroWaiList.Tables("ResWaitList").DefaultView

            .Cols(0).Caption = m_sMsg_Arrival
            .Cols(0).Width = 86
            .Cols(0).AllowEditing = False
            .Cols(0).Format = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Cols(1).Caption = m_sMsg_Num_Nts
            .Cols(1).Width = 44
            .Cols(1).AllowEditing = False
            .Cols(2).Caption = m_sMsg_Req_Date
            .Cols(2).Width = 110
            .Cols(2).Format = Globals.VM_Date.VM_DateInfo.dtDateFormat & " HH:mm"
            .Cols(2).AllowEditing = False
            .Cols(3).Caption = m_sMsg_Status
            .Cols(3).Width = 68
            .Cols(4).Caption = m_sMsg_Name
            .Cols(4).Width = 120
            .Cols(4).AllowEditing = False
            .Cols(5).Caption = m_sMsg_Phone
            .Cols(5).Width = 110
            .Cols(6).Caption = m_sMsg_Guests
            .Cols(6).Width = 56
            .Cols(7).Caption = m_sMsg_Num_Rms
            .Cols(7).Width = 46
            .Cols(8).Caption = m_sMsg_Type
            .Cols(8).Width = 50
            .Cols(8).AllowEditing = False
            .Cols(9).Caption = m_sMsg_Comment
            .Cols(9).Width = 134

            ' Columns from 10 on are hidden but still read by the handlers: column 10 as the
            ' ResWaitListID and column 14 as the status kept beside the editable one.
            For i As Integer = 10 To .Cols.Count - 1
                .Cols(i).Visible = False
            Next

            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(3).DataMap = mlstDicStatus

        End With 'grdWaitList

    End Sub

    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Enter runs the search; marking it handled keeps the key from reaching the text box.
        If e.KeyChar = ChrW(13) Then
            GetSearchResult()
            e.Handled = True
        End If
    End Sub

    Private Sub btnCal1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal1.Click
        Try
            ' The calendar is shared by both date buttons; its Left value (140 here, 270 for the
            ' end date) is how Cal1_DateSelected tells which box to fill, so these numbers must
            ' match the cases there.
            Cal1.Top = 90
            Cal1.Left = 140
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible = True Then
                Cal1.BringToFront()
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, ex.GetType.ToString)
        End Try

    End Sub

    Private Sub btnCal2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCal2.Click
        Try
            Cal1.Top = 90
            Cal1.Left = 270
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible = True Then
                Cal1.BringToFront()
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Cal1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try

            ' A Left value other than 140 or 270 fills neither box and only hides the calendar.
            Select Case Cal1.Left
                Case 140
                    ' With an end date of 15/03, picking 15/03 or later as the start raises the
                    ' error; the throw skips the hide below, so the calendar stays open.
                    If txtEDDate.Text <> "" AndAlso CDate(txtEDDate.Text) <= e.Start Then
                        txtSDDate.Focus()
                        Throw New Exception(m_sMsg_From_Date_can_not_be_greater_than_To_Date)
                    End If
                    ' A dragged range fills both boxes at once, replacing the end date as well.
                    If e.Start <> e.End Then
                        txtSDDate.Text = e.Start.ToShortDateString
                        txtEDDate.Text = e.End.ToShortDateString
                    Else
                        If (txtEDDate.Text <> "" AndAlso e.Start < CDate(txtEDDate.Text)) OrElse txtEDDate.Text = "" Then
                            txtSDDate.Text = e.Start.ToShortDateString
                        End If
                    End If
                Case 270
                    ' from date can not be greater than the to date
                    If txtSDDate.Text <> "" AndAlso CDate(txtSDDate.Text) >= e.Start Then
                        txtEDDate.Focus()
                        Throw New Exception(m_sMsg_To_Date_must_be_greater_than_the_From_Date)
                    End If
                    If e.Start <> e.End Then
                        txtSDDate.Text = e.Start.ToShortDateString
                        txtEDDate.Text = e.End.ToShortDateString
                    Else
                        If (txtSDDate.Text <> "" AndAlso e.End > CDate(txtSDDate.Text)) OrElse txtSDDate.Text = "" Then
                            txtEDDate.Text = e.End.ToShortDateString
                        End If
                    End If
            End Select

            ' Reached only when no error was thrown.
            Cal1.Visible = False

        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub grdWaitList_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdWaitList.AfterEdit
        Try
            Select Case e.Col
                Case 3
                    ' Set even when the edit is reverted below, so Leave may still save and
                    ' re-query.
                    mbIsDirty = True
                    ' Column 14 holds the status before editing; the reverts below copy it back
                    ' into column 3.
                    Select Case CInt(grdWaitList.GetData(e.Row, 14))
                        Case Constants.ResWaitStatus.Filled, Constants.ResWaitStatus.Canceled
                            ' restore previous value and raise a warning'
                            grdWaitList(e.Row, e.Col) = grdWaitList.GetData(e.Row, 14)
                        Case Constants.ResWaitStatus.Pending, Constants.ResWaitStatus.Expired
                            ' For a Pending or Expired entry, a new status value of 1 or 2 is
                            ' rejected with a message and reverted.
                            If grdWaitList.GetData(e.Row, e.Col) = 1 Or grdWaitList.GetData(e.Row, e.Col) = 2 Then
                                MsgBox(m_sMsg_Invalid_Status_Change)
                                grdWaitList(e.Row, e.Col) = grdWaitList.GetData(e.Row, 14)
                            End If
                    End Select

            End Select
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub grdWaitList_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdWaitList.BeforeEdit
        Try

            ' Avoids reading column 14 before the full result set is bound.
            If grdWaitList.Cols.Count > 10 Then
                Select Case CInt(grdWaitList.GetData(e.Row, 14))
                    ' A Filled entry cannot be edited in any column.
                    Case Constants.ResWaitStatus.Filled
                        e.Cancel = True
                End Select
            End If

        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmFroResResWai_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave, grdWaitList.Leave
        If mbIsDirty Then
            Dim i As Integer
            ' One server timestamp is taken for the whole pass, so every row updated in this save
            ' gets the same FilledDate.
            Dim dtNow As DateTime = Utility.ServerTimeStamp
            ' Row 0 is the header row, so data rows start at 1.
            For i = 1 To grdWaitList.Rows.Count - 1
                ' Only a move from Pending to Expired or Canceled gets the filled fields stamped;
                ' other status edits are saved as plain changes.
                If (grdWaitList.GetData(i, 3) = Constants.ResWaitStatus.Expired Or grdWaitList.GetData(i, 3) = Constants.ResWaitStatus.Canceled) AndAlso grdWaitList.GetData(i, 14) = Constants.ResWaitStatus.Pending Then
                    Dim sFilter As String = "ResWaitListID = " & CInt(grdWaitList.GetData(i, 10))
                    ' ModifiedCurrent limits the view to rows already changed through the grid, so
                    ' the edited row is found and view(0) is that row.
                    Dim view As New DataView(mdsFroWaiList.Tables("ResWaitList"), sFilter, "", DataViewRowState.ModifiedCurrent)
                    view(0)("StatusID") = grdWaitList.GetData(i, 3)
                    view(0)("StatusFilled") = 1
                    view(0)("FilledDate") = dtNow
                    view(0)("FilledByID") = Globals.VM_EmpLogIn.EmployeeID
                End If
            Next i
            ' Saves the whole dataset, then the search reloads it so the grid and column 14
            ' reflect the saved statuses.
            Reservation.UpdateDataSet(mdsFroWaiList, Constants.TblName.ResWaitList)
            Call GetSearchResult()
        End If

    End Sub

    Private Sub grdWaitList_EnterCell(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWaitList.EnterCell
        Dim Col As Integer = grdWaitList.Col
        Dim Row As Integer = grdWaitList.Row
        Try
            Select Case Col
                Case 3
                    ' AllowEditing is a column-wide flag, so it is reset on each entry into column
                    ' 3 to match the status of that row.
                    Select Case CInt(grdWaitList.GetData(Row, 14))
                        Case Constants.ResWaitStatus.Filled, Constants.ResWaitStatus.Canceled
                            MsgBox(m_sMsg_Not_allowed_to_change_status, MsgBoxStyle.Information)
                            grdWaitList.Cols(3).AllowEditing = False
                        Case Else
                            grdWaitList.Cols(3).AllowEditing = True
                    End Select
            End Select
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub grdWaitList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWaitList.DoubleClick

        Dim col As Integer = grdWaitList.Col
        Dim row As Integer = grdWaitList.Row
        Dim objMDIArgs As New MDIChildEventArgs
        Dim MDI As Boolean = False
        Try
            ' Only an entry whose current status is Avail reacts to a double-click.
            Select Case CInt(grdWaitList.GetData(row, 3))
                Case Constants.ResWaitStatus.Avail
                    If CDate(grdWaitList.GetData(row, 0)) < Utility.AccountingTimeStamp.Date Then
                        MsgBox(m_sMsg_Cannot_create_Reservation_where_Arrival_is_before_Todays_Date)
                        ' Exit Select also skips the dialog and the grid refresh below.
                        Exit Select
                    End If
                    Dim frm As New frmFroResResWaiList
                    frm.Mode = FrontOffice.WaitListVer
                    frm.WaitListID = CInt(grdWaitList.GetData(row, 10))
                    Select Case frm.ShowDialog
                        Case Windows.Forms.DialogResult.OK
                            objMDIArgs.FrmIndex = 0
                            objMDIArgs.WaitListID = CInt(grdWaitList.GetData(row, 10))
                            MDI = True
                            ' Marked filled on the server before the refresh below, so the
                            ' reloaded grid already shows the new status.
                            Reservation.SetWaitListFilled(CInt(grdWaitList.GetData(row, 10)), Globals.VM_EmpLogIn.EmployeeID)

                    End Select
                    ' Runs whatever the dialog returned.
                    GetSearchResult()
            End Select

            ' The event is raised only after the refresh, and only for an OK result.
            If MDI Then
                ' reservation changes, indicate the new form is being loaded
                ChildFormRaiseEvent(objMDIArgs)
            End If

        Catch ex As Exception
            MsgBox(ex.Message & ", " & ex.Source)
        End Try

    End Sub

    Private Sub pbRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        ' Load calls this itself once the combo is bound.
        If mbIsLoaded Then
            GetSearchResult()
        End If
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Hovering swaps in the other refresh image; MouseLeave restores the one set in Load.
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    ''' <summary>
    ''' Built when the form is created, before Load inserts the combined entry at index 0; the text
    ''' comes from WaitStatus and the value from ResWaitStatusID.
    ''' </summary>
    Private arrStatus As ArrayList = Utility.BuildComboArray(Constants.TblName.ResWaitListStatus, "WaitStatus", "ResWaitStatusID")

End Class
