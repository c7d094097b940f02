' Lists owner payables for a chosen room, owner category and date range in a grid, lets the user
' tick rows to pay, and passes the grid's data to a check-printing form. Load and Refresh both
' check the filter through BuildFilter, fetch payable rows into mdtOwnDisplay, keep a copy, load
' an OwnerHistoryDetail table into mdtOwnUpdate and rebind the grid through LoadGridData. The
' OwnPayDetail functions read the ticked Pay column back out by fixed column index, so they depend
' on the column order the grid receives. One calendar control serves both date buttons, and the
' last clicked button decides which text box gets the picked date.
Option Compare Text
Imports BelroVan.Controls
Imports BelroVan.Business

Public Class frmAccOwn_OwnPay

    ''' <summary>
    ''' Default captions and messages, used for the grid headers, the combo "all" entry and the
    ''' date-range warning; they are public fields, so they can be reassigned before the form loads.
    ''' </summary>
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_CONF_Num As String = "CONF #"
    Public m_sMsg_Room_Num As String = "Room #"
    Public m_sMsg_Arrival As String = "Arrival"
    Public m_sMsg_Departure As String = "Departure"
    Public m_sMsg_Owner As String = "Owner"
    Public m_sMsg_Category As String = "Category"
    Public m_sMsg_Room_Rev As String = "Room Rev"
    Public m_sMsg_Amount As String = "Amount"
    Public m_sMsg_Work_Order As String = "Work Order"
    Public m_sMsg_Ck_Amt As String = "Ck Amt"
    Public m_sMsg_Pay As String = "Pay"
    Public m_sMsg_Please_enter_a_valid_date_range As String = "Please enter a valid date range!"

    Private arrRoom As ArrayList
    Private arrCatCode As ArrayList
    ''' <summary>
    ''' Rows bound to the grid; it is replaced on every load or refresh, so older references to it
    ''' go stale.
    ''' </summary>
    Private mdtOwnDisplay As New System.Data.DataTable
    Private mdtOwnDisplayCopy As New System.Data.DataTable
    ''' <summary>
    ''' OwnerHistoryDetail rows whose PostingAmount UpdateData overwrites and writes back through
    ''' Globals.Tables.Update.
    ''' </summary>
    Private mdtOwnUpdate As New System.Data.DataTable
    Private mstrFilter As String
    Private bYesToSave As Boolean = True
    Private mintRoomID As Integer = 0
    Private mintCatCodeID As Integer = 0

    ''' <summary>
    ''' Raised with folio details when a row with a positive value in hidden column 11 is
    ''' double-clicked.
    ''' </summary>
    Public Delegate Sub LoadCashDetail(sender As Object, e As CasFolioEventArgs)

    Public Event LoadCashDtl As LoadCashDetail

    ''' <summary>
    ''' Starts at row 1 because row 0 is the grid header, and collects column 0 of every row whose
    ''' Pay box (column 10) is ticked. For example, with rows 1 and 3 ticked, the result holds those
    ''' two rows' column 0 values, in grid order.
    ''' </summary>
    Public Function OwnPayDetailIDs() As ArrayList
        Dim aryJunk As New ArrayList
        Dim intCtr As Integer
        aryJunk.Clear()
        For intCtr = 1 To grdOwner.Rows.Count - 1
            If CBool(grdOwner(intCtr, 10)) = True Then
                aryJunk.Add(CInt(grdOwner(intCtr, 0)))
            End If
        Next
        Return aryJunk
    End Function

    ''' <summary>
    ''' Same walk as OwnPayDetailIDs, but returns column 5 as text, so its entries line up index for
    ''' index with the other two lists.
    ''' </summary>
    Public Function OwnPayDetailCategories() As ArrayList
        Dim aryJunk As New ArrayList
        Dim intCtr As Integer
        aryJunk.Clear()
        For intCtr = 1 To grdOwner.Rows.Count - 1
            If CBool(grdOwner(intCtr, 10)) = True Then
                aryJunk.Add(CStr(grdOwner(intCtr, 5)))
            End If
        Next
        Return aryJunk
    End Function

    ''' <summary>
    ''' Returns hidden column 13 for ticked rows, in the same order as the other OwnPayDetail lists.
    ''' </summary>
    Public Function OwnPayDetailCatIDs() As ArrayList
        Dim aryJunk As New ArrayList
        Dim intCtr As Integer
        aryJunk.Clear()
        For intCtr = 1 To grdOwner.Rows.Count - 1
            If CBool(grdOwner(intCtr, 10)) = True Then
                aryJunk.Add(CInt(grdOwner(intCtr, 13)))
            End If
        Next
        Return aryJunk
    End Function

    ''' <summary>
    ''' Overridable so a derived form can act before or instead of raising LoadCashDtl.
    ''' </summary>
    Protected Overridable Sub sbLoadCashDtl(e As CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub

    ''' <summary>
    ''' Does nothing unless bYesToSave is set, which its initializer does.
    ''' </summary>
    Private Sub UpdateData()
        If bYesToSave = True Then
            Dim rowOwnDisplay As DataRow
            Dim naOwnUpdateRows As DataView
            Dim naOwnDisplayCopyRows As DataView
            For Each rowOwnDisplay In mdtOwnDisplay.Rows
                ' Matches each displayed row to its OwnerHistoryDetail row by OwnerHistoryDetailID
                ' and copies the displayed PostingAmount onto the first match.
                naOwnUpdateRows = New DataView(mdtOwnUpdate, "OwnerHistoryDetailID = " & CStr(rowOwnDisplay.Item("OwnerHistoryDetailID")), "OwnerHistoryDetailID", DataViewRowState.CurrentRows)
                naOwnDisplayCopyRows = New DataView(mdtOwnDisplayCopy, "OwnerHistoryDetailID = " & CStr(rowOwnDisplay.Item("OwnerHistoryDetailID")), "OwnerHistoryDetailID", DataViewRowState.CurrentRows)
                If naOwnUpdateRows IsNot Nothing Then naOwnUpdateRows(0)("PostingAmount") = CDec(rowOwnDisplay.Item("PostingAmount"))
            Next

            ' Saves only when some row actually changed; AcceptChanges after a successful save
            ' marks the rows as unchanged so a later call does not send them again.
            If mdtOwnUpdate.GetChanges IsNot Nothing Then
                Try
                    Globals.Tables.Update(mdtOwnUpdate)
                    mdtOwnUpdate.AcceptChanges()
                Catch ex As Exception
                    ' A failed save is only reported; the pending changes stay in mdtOwnUpdate.
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the combo choices in mintRoomID and mintCatCodeID, with the ALL entry (ID 0) giving
    ''' 0. It returns True only when both text boxes hold dates and the start is not after the end;
    ''' a start of 3/5 with an end of 3/1 returns False.
    ''' </summary>
    Private Function BuildFilter() As Boolean
        Dim blnCont As Boolean = False

        If cboRoom.SelectedValue > 0 Then
            mintRoomID = CInt(cboRoom.SelectedValue)
        Else
            mintRoomID = 0
        End If
        If cboCatCode.SelectedValue > 0 Then
            mintCatCodeID = CInt(cboCatCode.SelectedValue)
        Else
            mintCatCodeID = 0
        End If
        If IsDate(txtStartDate.Text) And IsDate(txtEndDate.Text) Then
            If CDate(txtStartDate.Text) <= CDate(txtEndDate.Text) Then blnCont = True
        End If
        Return blnCont
    End Function

    Private Sub LoadCombo()
        ' Only rooms with a non-null OwnerID are offered, sorted by room number.
        arrRoom = Utility.BuildComboArray("Room", "RoomNumber", "RoomID", "", "", "OwnerID Is Not Null", "RoomNumber", True)
        arrCatCode = Utility.BuildComboArray("OwnerCategoryCode", "Description", "OwnerCatCodeID", "", "", "", "", True)
        With cboRoom
            ' The ALL entry is inserted at index 0 with ID 0, which BuildFilter reads as no room
            ' or category filter.
            arrRoom.Insert(0, New ComboArray(m_sMsg_ALL, 0))
            .DataSource = arrRoom
            .ValueMember = "ID"
            .DisplayMember = "Description"
            AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
            .SelectedIndex = 0
        End With
        With cboCatCode
            arrCatCode.Insert(0, New ComboArray(m_sMsg_ALL, 0))
            .DataSource = arrCatCode
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = 0
            AddHandler .KeyDown, AddressOf Utility.ComboKeyDown
        End With
    End Sub

    Private Sub LoadGridData()
        With grdOwner
            ' Header row 0 is made taller with word wrap so longer translated captions fit.
            .Rows(0).Height = 40
            .Rows(0).StyleDisplay.WordWrap = True

            ' Clearing the data source first makes the grid rebuild its columns for the new table
            ' before the captions are set by index.
            .DataSource = Nothing
            .DataSource = mdtOwnDisplay
            .Cols(0).Caption = m_sMsg_CONF_Num
            .Cols(0).Width = 100
            .Cols(0).AllowEditing = False
            .Cols(1).Caption = m_sMsg_Room_Num
            .Cols(1).Width = 55
            .Cols(1).AllowEditing = False
            .Cols(2).Caption = m_sMsg_Arrival
            .Cols(2).Format = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Cols(2).Width = 73
            .Cols(2).AllowEditing = False
            .Cols(3).Caption = m_sMsg_Departure
            .Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtDateFormat
            .Cols(3).Width = 73
            .Cols(3).AllowEditing = False
            .Cols(4).Caption = m_sMsg_Owner
            .Cols(4).Width = 110
            .Cols(4).AllowEditing = False
            .Cols(5).Caption = m_sMsg_Category
            .Cols(5).Width = 90
            .Cols(5).AllowEditing = False
            .Cols(6).Caption = m_sMsg_Room_Rev
            .Cols(6).Format = "c"
            .Cols(6).Width = 75
            .Cols(6).AllowEditing = False
            .Cols(7).Caption = m_sMsg_Amount
            .Cols(7).Format = "c"
            .Cols(7).AllowEditing = False
            .Cols(7).Width = 52
            .Cols(8).Caption = m_sMsg_Work_Order
            .Cols(8).Format = "c"
            .Cols(8).Width = 85
            .Cols(8).AllowEditing = False
            .Cols(9).Caption = m_sMsg_Ck_Amt
            .Cols(9).Format = "c"
            .Cols(9).Width = 80
            .Cols(9).AllowEditing = False
            .Cols(10).Caption = m_sMsg_Pay
            ' Pay is the only editable column; the OwnPayDetail functions and btnPayAll_Click read
            ' or set it by index 10.
            .Cols(10).AllowEditing = True
            .Cols(10).Width = 30
            ' Columns 11 to 15 are hidden but still read: 11 holds the folio ID for the
            ' double-click and 13 the ID used by OwnPayDetailCatIDs and the history check form.
            .Cols(11).Visible = False
            .Cols(12).Visible = False
            .Cols(13).Visible = False
            .Cols(14).Visible = False
            .Cols(15).Visible = False
        End With
    End Sub

    Private Sub SubOwn_btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnPayAll_MouseEnter(sender As Object, e As EventArgs) Handles btnPayAll.MouseEnter
        btnPayAll.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPayAll")
    End Sub

    Private Sub btnPayAll_MouseLeave(sender As Object, e As EventArgs) Handles btnPayAll.MouseLeave
        btnPayAll.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPayAll_g")
    End Sub

    Private _lastSelectedCalendarButton As Object

    Private Sub btnCal1_Click(sender As Object, e As System.EventArgs) _
                                    Handles btnCal1.Click
        ' Remembers which button opened the shared calendar so Cal1_DateSelected knows which text
        ' box to fill.
        _lastSelectedCalendarButton = sender
        Try
            Using positionCalculator As New CalendarPositionCalculator(DirectCast(sender, Control), Cal1)
                Cal1.Top = CInt(positionCalculator.GetTop)
                Cal1.Left = CInt(positionCalculator.GetLeft)
            End Using
            ' Visibility is toggled, so a second click on a button hides the calendar again.
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                ' Opens at the typed start date when it parses, otherwise at the accounting date.
                If IsDate(Trim(txtStartDate.Text)) Then
                    Cal1.SetDate(CDate(Trim(txtStartDate.Text)))
                Else
                    Cal1.SetDate(Utility.AccountingTimeStamp)
                End If
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnCal2_Click(sender As Object, e As EventArgs) Handles btnCal2.Click
        _lastSelectedCalendarButton = sender
        Try
            ' Same as btnCal1_Click, but seeds the calendar from the end date.
            Using positionCalculator As New CalendarPositionCalculator(DirectCast(sender, Control), Cal1)
                Cal1.Top = CInt(positionCalculator.GetTop)
                Cal1.Left = CInt(positionCalculator.GetLeft)
            End Using
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible Then
                If IsDate(Trim(txtEndDate.Text)) Then
                    Cal1.SetDate(CDate(Trim(txtEndDate.Text)))
                Else
                    Cal1.SetDate(Utility.AccountingTimeStamp)
                End If
                Cal1.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cal1_DateSelected(sender As Object, e As DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case True
                Case _lastSelectedCalendarButton.Equals(btnCal1)
                    txtStartDate.Text = e.Start.ToShortDateString
                Case _lastSelectedCalendarButton.Equals(btnCal2)
                    txtEndDate.Text = e.Start.ToShortDateString
            End Select
        Catch ex As Exception
        Finally
            ' The calendar is hidden and disabled in the Finally block, so it closes even if
            ' setting the text throws.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub

    Private Sub frmAccOwn_OwnPay_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        Me.Location = New Point(1601, 1201)
        Call Me.LoadCombo()
        ' Both dates start at the accounting date, so the first load shows a single-day range that
        ' always passes BuildFilter.
        txtStartDate.Text = Utility.AccountingTimeStamp.ToShortDateString
        txtEndDate.Text = Utility.AccountingTimeStamp.ToShortDateString
        If BuildFilter() = False Then
            MsgBox(m_sMsg_Please_enter_a_valid_date_range)
            Exit Sub
        End If

        ' load data
        mdtOwnDisplay = Business.Owner.GetOwnersPayable(mintRoomID, mintCatCodeID, CDate(txtStartDate.Text), CDate(txtEndDate.Text))
        mdtOwnDisplayCopy = mdtOwnDisplay.Copy

        ' At load, only detail rows without a check number are fetched for update; the refresh
        ' path fetches with an empty filter instead.
        mdtOwnUpdate = Globals.Tables.OwnerHistoryDetail("WHERE CheckNumber IS NULL")

        ' fill the grid
        LoadGridData()
    End Sub

    Private Sub pbRefresh_Click(sender As Object, e As System.EventArgs) Handles pbRefresh.Click
        If BuildFilter() = False Then
            MsgBox(m_sMsg_Please_enter_a_valid_date_range)
            Exit Sub
        End If

        ' load data
        mdtOwnDisplay = Business.Owner.GetOwnersPayable(mintRoomID, mintCatCodeID, CDate(txtStartDate.Text), CDate(txtEndDate.Text))
        mdtOwnDisplayCopy = mdtOwnDisplay.Copy

        mdtOwnUpdate = Globals.Tables.OwnerHistoryDetail("")

        ' fill the grid
        LoadGridData()
    End Sub

    Public Sub RefreshForm()
        ' Public entry point for reloading; the handler ignores its sender and event arguments.
        pbRefresh_Click(New Object, New System.EventArgs)
    End Sub

    Private Sub btnPayAll_Click(sender As Object, e As EventArgs) Handles btnPayAll.Click
        ' Needs at least one data row besides header row 0.
        If grdOwner.Rows.Count >= 2 Then
            Dim index As Integer
            For index = 1 To (grdOwner.Rows.Count - 1)
                grdOwner.Item(index, 10) = True
            Next
        End If
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim frmPrintChecksOwn As New frmAccPrintChecksOwn
        ' Pushes pending grid edits to the bound table and accepts them, so the ticked Pay values
        ' are part of the copy given to the print form.
        grdOwner.Update()
        mdtOwnDisplay.AcceptChanges()
        mdtOwnDisplayCopy = mdtOwnDisplay.Copy
        frmPrintChecksOwn.m_dtDetails = mdtOwnDisplay.Copy
        frmPrintChecksOwn.ShowDialog()
        ' Reloads after the modal print dialog closes, so rows changed by printing are shown
        ' fresh.
        pbRefresh_Click(Nothing, Nothing)
    End Sub

    Private Sub grdOwner_DoubleClick(sender As Object, e As EventArgs) Handles grdOwner.DoubleClick
        Dim intCol As Integer = grdOwner.Col
        ' A double-click on the Amount column opens the history check form for the row's column 13
        ' ID with FlagFee set to 1.
        If intCol = 7 Then
            Dim frm As New frmAccOwn_HistoryCheck
            frm.FlagFee = 1
            frm.OwnerHistoryDetailID = CInt(grdOwner(grdOwner.Row, 13))
            frm.Show()
        Else
            ' Otherwise the header row and non-numeric or non-positive folio IDs are ignored, and
            ' only a positive column 11 value raises LoadCashDtl with FolioType 1 and FolioStatus
            ' 2.
            If grdOwner.Row > 0 AndAlso IsNumeric(grdOwner(grdOwner.Row, 11)) = True Then
                If CType(grdOwner(grdOwner.Row, 11), Integer) > 0 Then
                    Dim oCasFolioEventArgs As New CasFolioEventArgs
                    oCasFolioEventArgs.FolioID = CType(grdOwner(grdOwner.Row, 11), Integer)
                    oCasFolioEventArgs.FolioType = CType(1, Integer)
                    oCasFolioEventArgs.FolioStatus = CType(2, Integer)
                    sbLoadCashDtl(oCasFolioEventArgs)
                End If
            End If
        End If
    End Sub

End Class
