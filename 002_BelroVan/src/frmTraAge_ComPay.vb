' Shows travel agent commission lines that have no check number yet, filtered by agent, agent
' type, source code and an arrival cut-off date, and lets the user edit room revenue and
' commission percent, tick lines to pay and pass them to the check printing form. Three tables
' work together: mdtTADisplay is bound to the grid, mdtTADisplayCopy is a snapshot of it taken at
' each load, refresh or print, and mdtTAUpdate holds the detail rows that are actually saved.
' UpdateData moves edits from the display table into mdtTAUpdate by TACurrentDetailID and saves
' them. Refresh, pay all, print, remove and closing each call UpdateData before acting, so edits
' are saved first. Text comparison mode makes string comparisons in this file case-insensitive.
Option Compare Text

Imports BelroVan.Controls
Imports BelroVan.Business

Public Class frmTraAge_ComPay

#Region "Declaration"

    Enum eTAAction
        PRINT_CHECKS = 1
        POST_CHARGES = 2
        PRINT_STATEMENT = 3
        PRINT_INVOICE = 4
        MEMBER_BILLING = 5
        VOID_CHECK = 6
    End Enum

    Private arrIATA As ArrayList
    Private arrSource As ArrayList
    Private arrAgency As ArrayList
    Private arrTAType As ArrayList
    ''' <summary>
    ''' Bound to the grid; replaced on every load and refresh.
    ''' </summary>
    Private mdtTADisplay As New DataTable
    ''' <summary>
    ''' Values as loaded, used by UpdateData to detect which rows the user changed and so need the
    ''' modifier stamp.
    ''' </summary>
    Private mdtTADisplayCopy As New DataTable
    ''' <summary>
    ''' The rows that are saved; UpdateData finds each displayed row here by TACurrentDetailID.
    ''' </summary>
    Private mdtTAUpdate As New DataTable
    ''' <summary>
    ''' UpdateData does nothing while this is False; btnPrint_Click sets it back to True whichever
    ''' way the check dialog closes.
    ''' </summary>
    Private bYesToSave As Boolean = True
    ''' <summary>
    ''' Holds the last WHERE text built by BuildFilter, which rebuilds it from empty on each call.
    ''' </summary>
    Private mstrFilter As String = ""

    ' Multilanguage Grid
    Public m_sMsg_ALL As String = "ALL"
    ''' <summary>
    ''' These strings are read when LoadCombo and LoadGridData run, so replacing them before then
    ''' changes the shown text.
    ''' </summary>
    Public m_sMsg_Look_up_IATA_Num As String = "Look up IATA#"
    Public m_sMsg_IATA As String = "IATA #"
    Public m_sMsg_CONF_Group_Num As String = "CONF/Group #"
    Public m_sMsg_Arrived_On As String = "Arrived On"
    Public m_sMsg_Departed_On As String = "Departed On"
    Public m_sMsg_Guest_Name As String = "Guest Name"
    Public m_sMsg_Room_Num As String = "Room #"
    Public m_sMsg_Rm_Rev As String = "Rm Rev"
    Public m_sMsg_Comm_Percent As String = "Comm %"
    Public m_sMsg_Commission As String = "Commission"
    Public m_sMsg_Pay As String = "Pay"
    Public m_sMsg_Delete_displayed_records_with_0_Commission As String = "Delete displayed records with 0 Commission?"
    Public m_sMsg_Delete_Confirmation As String = "Delete Confirmation"

#End Region

#Region " Event "

    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As CasFolioEventArgs)

    Public Event LoadCashDtl As LoadCashDetail

    ''' <summary>
    ''' Protected Overridable lets a derived form handle the double-click request before or instead
    ''' of the event being raised.
    ''' </summary>
    Protected Overridable Sub sbLoadCashDtl(ByVal e As CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub

#End Region

#Region "   Form Events"

    ''' <summary>
    ''' Each list gets an extra first entry with ID 0 (all, or the IATA look-up prompt), and
    ''' BuildFilter treats 0 as no filter on that field.
    ''' </summary>
    Private Sub LoadCombo()

        arrIATA = BuildComboArray("TravelAgent", "IATA", "TravelAgentID", "", "", "", "", True)
        arrSource = BuildComboArray("TravelAgentSourceCode", "SourceCode", "TASourceCodeID", "", "", "", "", True)
        arrTAType = BuildComboArray("TravelAGentType", "Description", "TravelAgentTypeID", "", "", "", "", True)

        With cboTAType
            arrTAType.Insert(0, New ComboArray(m_sMsg_ALL, 0))
            .DataSource = arrTAType
            .ValueMember = "ID"
            .DisplayMember = "Description"
            AddHandler cboTAType.KeyDown, AddressOf ComboKeyDown
            .SelectedIndex = 0

        End With
        With cboSource
            arrSource.Insert(0, New ComboArray(m_sMsg_ALL, 0))
            .DataSource = arrSource
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = 0

        End With
        AddHandler cboSource.KeyDown, AddressOf ComboKeyDown

        With cboIATA
            arrIATA.Insert(0, New ComboArray(m_sMsg_Look_up_IATA_Num + " ", 0))
            .DataSource = arrIATA
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = 0
        End With
        AddHandler cboIATA.KeyDown, AddressOf ComboKeyDown
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnRefre_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefre.MouseEnter
        btnRefre.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub
    Private Sub btnRefre_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefre.MouseLeave
        btnRefre.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")

    End Sub
    Private Sub btnPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")

    End Sub
    Private Sub btnPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")

    End Sub
    Private Sub btnPayAll_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayAll.MouseEnter
        btnPayAll.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPayAll")

    End Sub
    Private Sub btnPayAll_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPayAll.MouseLeave
        btnPayAll.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbPayAll_g")

    End Sub
    Private Sub btnRemove_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.MouseEnter
        btnRemove.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRmv0Com_C")

    End Sub
    Private Sub btnRemove_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.MouseLeave
        btnRemove.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRmv0Com_G")

    End Sub

    ''' <summary>
    ''' Translation runs first, so the captions and images it sets are in place before the combos
    ''' and grid are filled.
    ''' </summary>
    Private Sub frmTraAge_ComPay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Forcing translation
        Globals.Translate.TranslateForm(Me)

        txtCutOffDate.Text = AccountingTimeStamp().ToShortDateString

        LoadCombo()

        ' Only lines with no check number are loaded here and after each refresh, so lines already
        ' paid by check never reach the grid.
        mdtTADisplay = TravelAgent.GetTACommission("WHERE CheckNumber IS NULL")
        mdtTADisplayCopy = mdtTADisplay.Copy
        mdtTAUpdate = Globals.Tables.TravelAgentCurrentDetail("WHERE CheckNumber IS NULL")
        LoadGridData()


    End Sub

    ''' <summary>
    ''' Column indexes assume the column order returned by GetTACommission: 2 is the folio ID read
    ''' on double-click, 9 and 10 are editable revenue and percent, 11 is computed in AfterEdit and
    ''' 12 is the pay tick.
    ''' </summary>
    Private Sub LoadGridData()

        With grdTravelAgent
            ' Properties
            .Rows(0).Height = 40
            .Rows(0).StyleDisplay.WordWrap = True

            ' Clearing the source first makes the grid drop the previous table's columns before
            ' binding the new one.
            .DataSource = Nothing

            .DataSource = mdtTADisplay
            .Cols(0).Visible = False 'PK
            .Cols(1).Visible = False 'PK
            .Cols(2).Visible = False 'FOLIO
            .Cols(3).Width = 100
            .Cols(3).AllowEditing = False
            .Cols(4).Width = 100
            .Cols(4).AllowEditing = False
            .Cols(5).Width = 85
            .Cols(5).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(5).AllowEditing = False
            .Cols(6).Width = 85
            .Cols(6).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(6).AllowEditing = False
            .Cols(7).Width = 60
            .Cols(7).AllowEditing = False
            .Cols(8).Width = 120
            .Cols(8).AllowEditing = False
            .Cols(9).Width = 65
            .Cols(9).AllowEditing = True
            .Cols(9).Format = "c"
            .Cols(9).Caption = "Rm Rev"
            .Cols(10).Width = 65
            .Cols(10).Caption = "Comm %"
            .Cols(10).AllowEditing = True
            .Cols(11).Width = 95
            .Cols(11).Format = "c"
            .Cols(11).Caption = "Commission"
            .Cols(11).AllowEditing = False
            .Cols(12).Caption = "Pay"
            .Cols(12).Width = 20
            .Cols(12).AllowEditing = True

            ' Captions below overwrite the literal captions set above with the translatable
            ' strings.
            .Cols(13).Visible = False

            ' MULTILANGUAGE Grid (ONLY HEADERS)
            .Cols(3).Caption = m_sMsg_IATA
            .Cols(4).Caption = m_sMsg_CONF_Group_Num
            .Cols(5).Caption = m_sMsg_Arrived_On
            .Cols(6).Caption = m_sMsg_Departed_On
            .Cols(8).Caption = m_sMsg_Guest_Name
            .Cols(7).Caption = m_sMsg_Room_Num
            .Cols(9).Caption = m_sMsg_Rm_Rev
            .Cols(10).Caption = m_sMsg_Comm_Percent
            .Cols(11).Caption = m_sMsg_Commission
            .Cols(12).Caption = m_sMsg_Pay

            ' Hides column 13 and any extra columns the query returns.
            For i As Integer = 13 To .Cols.Count - 1
                .Cols(i).Visible = False
            Next

        End With

    End Sub

#End Region

#Region "   Button Events"

#End Region

    ''' <summary>
    ''' Pending grid edits are saved before the tables are replaced, otherwise they would be lost.
    ''' </summary>
    Private Sub btnRefre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefre.Click

        If Not mdtTADisplay.GetChanges Is Nothing Then
            UpdateData()
        End If
        Dim strFilter As String = BuildFilter()
        If strFilter = String.Empty Then
            strFilter = "WHERE CheckNumber IS NULL"
        Else
            ' Example: IATA ID 5 with a valid date gives " WHERE TravelAgentID = 5 AND [Arrived
            ' On] <= '…' AND CheckNumber IS NULL".
            strFilter &= " AND CheckNumber IS NULL"
        End If

        mdtTADisplay = TravelAgent.GetTACommission(strFilter)
        mdtTADisplayCopy = mdtTADisplay.Copy
        ' Unlike the form load, this reloads the update table with no filter; UpdateData only
        ' looks rows up by ID, so it still finds every displayed row.
        mdtTAUpdate = Globals.Tables.TravelAgentCurrentDetail("")
        LoadGridData()

    End Sub

    ''' <summary>
    ''' A chosen IATA overrides type and source; type and source are joined with AND. The date
    ''' condition is added whenever the text parses as a date. An empty string is returned when
    ''' nothing is chosen and the date is invalid, e.g. type 3 and source 7 with no date give "
    ''' WHERE TravelAgentTypeID = 3 AND TASourceCodeID = 7".
    ''' </summary>
    Private Function BuildFilter() As String

        Dim strAnd As String = " AND "
        mstrFilter = String.Empty

        If cboIATA.SelectedValue > 0 Then
            mstrFilter = " WHERE TravelAgentID = " & cboIATA.SelectedValue
        Else

            If cboTAType.SelectedValue > 0 Then
                mstrFilter = " WHERE TravelAgentTypeID = " & cboTAType.SelectedValue
            End If

            If cboSource.SelectedValue > 0 Then
                If mstrFilter = String.Empty Then
                    mstrFilter = "WHERE TASourceCodeID = " & cboSource.SelectedValue
                Else
                    mstrFilter &= strAnd & "TASourceCodeID = " & cboSource.SelectedValue
                End If
            End If
        End If

        If mstrFilter = String.Empty Then
            If IsDate(txtCutOffDate.Text) Then
                mstrFilter = "WHERE [Arrived On] <= '" & Globals.VM_Date.ToSql(CDate(txtCutOffDate.Text)) & "' "
            End If
        ElseIf IsDate(txtCutOffDate.Text) Then
            mstrFilter &= " AND [Arrived On] <= '" & Globals.VM_Date.ToSql(CDate(txtCutOffDate.Text)) & "' "
        End If

        Return mstrFilter

    End Function

    Private Sub btnCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCal.Click

        Cal1.Visible = Not Cal1.Visible
        If Cal1.Visible Then
            Cal1.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Only the start of the selected range is used as the cut-off date.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        txtCutOffDate.Text = e.Start
        Cal1.Visible = False
    End Sub

    Private Sub frmTraAge_ComPay_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing

        SendKeys.Send("{DOWN}")
        ' Saves edits on every close, whichever way the form is closed.
        UpdateData()

    End Sub

    ''' <summary>
    ''' Ticks Pay on every data row; row 0 is the header row. UpdateData copies only revenue and
    ''' percent, so these ticks stay in mdtTADisplay and reach the check form through its copy.
    ''' </summary>
    Private Sub btnPayAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayAll.Click
        UpdateData()

        With grdTravelAgent
            If .Rows.Count >= 2 Then
                For i As Integer = 1 To .Rows.Count - 1
                    grdTravelAgent(i, 12) = True
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' For each displayed row the revenue and percent are always written to the matching update
    ''' row, but the modifier and date are stamped only when a value differs from the snapshot; e.g.
    ''' snapshot revenue 200 edited to 250 gets stamped. Each displayed row needs a match in both
    ''' mdtTAUpdate and the snapshot, since row 0 of each view is read directly.
    ''' </summary>
    Private Sub UpdateData()

        If bYesToSave Then

            For Each row As DataRow In mdtTADisplay.Rows
                Dim dvDetail As New DataView(mdtTAUpdate, _
                                                        "TACurrentDetailID = " & row("TACurrentDetailID"), _
                                                        "TACurrentDetailID", _
                                                        DataViewRowState.CurrentRows)
                Dim dvDisplayCopy As New DataView(mdtTADisplayCopy, _
                                                        "TACurrentDetailID = " & row("TACurrentDetailID"), _
                                                        "TACurrentDetailID", _
                                                        DataViewRowState.CurrentRows)

                If Not dvDetail Is Nothing Then

                    dvDetail(0)("RoomRevenue") = CDec(row("RoomRevenue"))

                    dvDetail(0)("CommPercentage") = CDec(row("CommPercentage"))
                    If dvDisplayCopy(0)("RoomRevenue") <> row("RoomRevenue") Then
                        dvDetail(0)("ModifiedByID") = Globals.VM_EmpLogIn.EmployeeID
                        dvDetail(0)("ModifiedDate") = AccountingTimeStamp()
                    End If

                    If dvDisplayCopy(0)("CommPercentage") <> row("CommPercentage") Then
                        dvDetail(0)("ModifiedByID") = Globals.VM_EmpLogIn.EmployeeID
                        dvDetail(0)("ModifiedDate") = AccountingTimeStamp()
                    End If

                End If
            Next


            ' AcceptChanges after a good save stops the same rows being sent again; on failure the
            ' message is shown and the changes stay pending for the next call.
            If Not mdtTAUpdate.GetChanges Is Nothing Then
                Try
                    Globals.Tables.Update(mdtTAUpdate)
                    mdtTAUpdate.AcceptChanges()
                Catch ex As System.Exception
                    MsgBox(ex.Message)
                End Try
            End If

        End If

    End Sub

    Private Sub grdTravelAgent_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdTravelAgent.AfterEdit

        ' Recomputes commission after any cell edit, e.g. revenue 250 and 10 percent give 250 × 10
        ' / 100 = 25.
        grdTravelAgent(e.Row, 11) = grdTravelAgent.GetData(e.Row, 9) * grdTravelAgent.GetData(e.Row, 10) / 100

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim fCheck As New frmAccPrintChecks

        grdTravelAgent.Update()
        UpdateData()
        ' Accepting the display changes and retaking the snapshot gives the check form a clean
        ' copy that still carries the Pay ticks.
        mdtTADisplay.AcceptChanges()
        mdtTADisplayCopy = mdtTADisplay.Copy
        fCheck.m_dtDetails = mdtTADisplay.Copy()
        fCheck.ShowDialog()
        ' Edits are saved before the dialog opens, so a cancelled check dialog leaves later
        ' saves enabled.
        If fCheck.SaveChanges Then
            bYesToSave = True
            UpdateData()
            ' Reloads the list with the current filter once the check form reports saved changes.
            btnRefre_Click(Nothing, Nothing)
        Else
            bYesToSave = True
        End If

    End Sub

    Private Sub grdTravelAgent_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTravelAgent.DoubleClick
        ' Row 0 is the header row, so double-clicking it raises nothing.
        If grdTravelAgent.Row > 0 Then
            Dim f As New CasFolioEventArgs

            ' The folio type and status values are passed unchanged to whatever handles
            ' LoadCashDtl.
            f.FolioID = CInt(grdTravelAgent(grdTravelAgent.Row, 2))
            f.FolioType = 1
            f.FolioStatus = 2
            sbLoadCashDtl(f)
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        ' The second button (No) is the default, so pressing Enter does not delete.
        If MsgBox(m_sMsg_Delete_displayed_records_with_0_Commission, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, m_sMsg_Delete_Confirmation) = MsgBoxResult.Yes Then
            UpdateData()
            ' Removes by the same filter the user sees, but without the CheckNumber IS NULL clause
            ' that refresh adds, then reloads the grid.
            TravelAgent.RemoveZeroCommDetail(BuildFilter())
            btnRefre_Click(Nothing, Nothing)
        End If
    End Sub
End Class
