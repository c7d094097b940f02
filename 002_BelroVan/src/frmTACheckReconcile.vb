' Shows travel-agent checks for a date range in a grid, lets the user tick the Reconcile column
' and saves those edits back through the shared table layer. Load sets a one-month range ending at
' the accounting date, fills the IATA and agency combos (both keyed by TravelAgentID), selects the
' agent held in gTAID and runs the refresh. Refresh saves any pending grid edits, usually after
' asking, then re-queries TravelAgent.GetTAReconcileChecks with the dates, agent, filter and sort,
' and rebinds the grid through SetUpGrid. The combo handlers keep both combos on the same agent
' and update gTAID, while m_bLoading keeps them and the save prompt quiet during Load. Option
' Compare Text makes every string comparison below case-insensitive, and Option Strict Off allows
' the late-bound calls on combo items and senders.
Option Compare Text
Option Strict Off
Option Explicit On
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility
Imports BelroVan.Controls
Imports System.ComponentModel

Public Class frmTACheckReconcile
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These public captions and prompts feed the grid headers, combo placeholders and message
    ''' boxes; the filter logic depends on cboFilterBy showing exactly m_sMsg_Unreconciled_Checks,
    ''' with case ignored.
    ''' </summary>
    Public m_sMsg_Reconcile As String = "Reconcile"
    Public m_sMsg_CheckDate As String = "CheckDate"
    Public m_sMsg_CheckNumber As String = "CheckNumber"
    Public m_sMsg_IATA As String = "IATA"
    Public m_sMsg_AgencyName As String = "AgencyName"
    Public m_sMsg_City As String = "City"
    Public m_sMsg_PostedDate As String = "PostedDate"
    Public m_sMsg_PostedBy As String = "PostedBy"
    Public m_sMsg_Amount As String = "Amount"
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_Look_up_IATA_Num As String = "Look up IATA#"
    Public m_sMsg_Unreconciled_Checks As String = "Unreconciled Checks"
    Public m_sMsg_From_Date_can_not_be_greater_than_To_Date As String = "From Date can not be greater than To Date."
    Public m_sMsg_To_Date_must_be_greater_than_the_From_Date As String = "To Date must be greater than the From Date."
    Public m_sMsg_Please_enter_valid_date As String = "Please enter valid date."
    Public m_sMsg_Update_the_reconcile_status_for_checks As String = "Update the reconcile status for checks?"
    ''' <summary>
    ''' The table bound to the grid; its pending changes decide whether saving is offered, and each
    ''' refresh replaces it.
    ''' </summary>
    Dim mdtTA As DataTable
    Dim mdtTAChecks As DataTable

    ''' <summary>
    ''' These hold the combo item lists; after LoadCombo their first two entries are placeholders
    ''' with ID 0.
    ''' </summary>
    Dim arrIATA As ArrayList
    Dim arrAgency As ArrayList
    ''' <summary>
    ''' The accounting date read at Load; it is the default range end and the calendar's fallback
    ''' selection.
    ''' </summary>
    Dim maDate As Date

    ''' <summary>
    ''' True only while Load runs, so selection handlers do nothing and refresh skips the save step,
    ''' because mdtTA does not exist yet.
    ''' </summary>
    Dim m_bLoading As Boolean
    ''' <summary>
    ''' These hold the last IDs acted on; the selection handlers proceed only when one of them
    ''' differs from the current combo value.
    ''' </summary>
    Dim m_iCurrIATACobmoSelect As Integer
    Dim m_iCurrAgencyComboSelect As Integer
    ''' <summary>
    ''' These hold the last trimmed combo texts; KeyDown compares against them to detect text typed
    ''' since the last commit.
    ''' </summary>
    Dim m_sCurrIATAComboText As String
    Dim m_sCurrAgencyComboText As String
    ''' <summary>
    ''' Selects which date box the shared calendar Cal1 fills when a date is picked.
    ''' </summary>
    Private Enum CalMode
        FromDate
        ToDate
    End Enum
    Private iCalMode As CalMode

    ''' <summary>
    ''' Subscribers get this event through sbLoadCashDtl, which derived forms may override because
    ''' it is Protected Overridable.
    ''' </summary>
    Public Delegate Sub LoadCashDetail(ByVal sender As Object, ByVal e As CasFolioEventArgs)

    Protected Overridable Sub sbLoadCashDtl(ByVal e As CasFolioEventArgs)
        RaiseEvent LoadCashDtl(Me, e)
    End Sub
    Public Event LoadCashDtl As LoadCashDetail

    ''' <summary>
    ''' The refresh and print buttons swap to the _B image on hover and back to _G on leave.
    ''' </summary>
    Private Sub btnRefre_MouseEnter(sender As Object, e As EventArgs) Handles btnRefresh.MouseEnter
        btnRefresh.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub btnRefre_MouseLeave(sender As Object, e As EventArgs) Handles btnRefresh.MouseLeave
        btnRefresh.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub

    Private Sub btnPrint_MouseEnter(sender As Object, e As EventArgs) Handles btnPrint.MouseEnter
        btnPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_B")
    End Sub

    Private Sub btnPrint_MouseLeave(sender As Object, e As EventArgs) Handles btnPrint.MouseLeave
        btnPrint.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbPrint_G")
    End Sub

    ''' <summary>
    ''' The order matters: the dates are set before the refresh reads them, and m_bLoading is raised
    ''' before the combos are filled and selected. Either step can fire selection events. With an
    ''' accounting date on the 31st, AddMonths(-1) gives the last day of the previous month.
    ''' </summary>
    Private Sub frmTACheckReconcile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Translate.TranslateForm(Me)
        maDate = AccountingTimeStamp.Date
        txtSDDate.Text = maDate.AddMonths(-1).ToShortDateString
        txtEDDate.Text = maDate.ToShortDateString

        m_bLoading = True
        LoadCombo()
        cboIATA.SelectedValue = gTAID
        cboAgency.SelectedValue = gTAID

        cboSortBy.SelectedIndex = 0

        ' Runs with m_bLoading still True, so it only queries and binds and never touches the
        ' not-yet-loaded mdtTA's changes.
        btnRefresh_Click(sender, e)
        m_bLoading = False

    End Sub
    ''' <summary>
    ''' Walks the combo items in order and returns the ID of the first whose trimmed Description
    ''' matches sDesc, ignoring case, or -1 when none does. For example, " all " matches the ALL
    ''' placeholder and returns 0.
    ''' </summary>
    Private Function GetIATAIDFromDesc(sDesc As String) As Integer
        Dim iIATAID As Integer = -1
        For Each oItem In cboIATA.Items
            If UCase(Trim(oItem.Description)) = UCase(Trim(sDesc)) Then
                iIATAID = oItem.ID
                Exit For
            End If
        Next
        Return iIATAID
    End Function
    ''' <summary>
    ''' Same lookup over the agency items; blank text matches the empty placeholder at index 0 and
    ''' returns 0.
    ''' </summary>
    Private Function GetAgencyIDFromDesc(sDesc As String) As Integer
        Dim iAgencyId As Integer = -1
        For Each oItem In cboAgency.Items
            If UCase(Trim(oItem.Description)) = UCase(Trim(sDesc)) Then
                iAgencyId = oItem.ID
                Exit For
            End If
        Next
        Return iAgencyId
    End Function
    ''' <summary>
    ''' Both lists come from TravelAgent with TravelAgentID as the value, so one ID picks the same
    ''' agent in either combo.
    ''' </summary>
    Private Sub LoadCombo()

        'IATA
        arrIATA = Utility.BuildComboArray("TravelAgent", "IATA", "TravelAgentID", "", , , , True)
        arrIATA.Insert(0, New Business.ComboArray(m_sMsg_ALL, 0))

        'Agency
        arrAgency = Utility.BuildComboArray("TravelAgent", "AgencyName", "TravelAgentID", "", , , , True)
        arrAgency.Insert(0, New Business.ComboArray(m_sMsg_ALL, 0))

        With cboIATA
            ' Inserting at 0 after ALL leaves the IATA list as "Look up IATA# ", ALL, then the
            ' agents; the agency list becomes blank, ALL, then the agents. Every placeholder has
            ' ID 0, which the handlers treat as no specific agent.
            arrIATA.Insert(0, New Business.ComboArray(m_sMsg_Look_up_IATA_Num & " ", 0))
            .DataSource = arrIATA

            .ValueMember = "ID"
            .DisplayMember = "Description"
            ' Index -1 leaves the box empty until Load assigns gTAID.
            .SelectedIndex = -1
            AddHandler cboIATA.KeyDown, AddressOf Utility.ComboKeyDown

        End With
        With cboAgency
            arrAgency.Insert(0, New Business.ComboArray("", 0))
            .DataSource = arrAgency
            .ValueMember = "ID"
            .DisplayMember = "Description"
            .SelectedIndex = -1
            AddHandler cboIATA.KeyDown, AddressOf Utility.ComboKeyDown

        End With

        ' Starting in Unreconciled mode makes the first query use filter 0.
        cboFilterBy.Text = m_sMsg_Unreconciled_Checks
    End Sub

    ''' <summary>
    ''' Acts only after Load, when at least one combo holds a real agent (ID &gt; 0) and either ID
    ''' differs from the last one handled. It records the new IDs and texts, copies the chosen ID
    ''' into the other combo, stores it in gTAID and refreshes. For example, picking ID 42 in
    ''' cboIATA sets cboAgency to 42 and gTAID to 42.
    ''' </summary>
    Private Sub cboIATA_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboIATA.SelectionChangeCommitted, cboAgency.SelectionChangeCommitted
        If m_bLoading = False AndAlso (cboIATA.SelectedValue > 0 Or cboAgency.SelectedValue > 0) AndAlso _
            (m_iCurrIATACobmoSelect <> cboIATA.SelectedValue Or m_iCurrAgencyComboSelect <> cboAgency.SelectedValue) Then
            m_iCurrIATACobmoSelect = cboIATA.SelectedValue
            m_iCurrAgencyComboSelect = cboAgency.SelectedValue

            m_sCurrIATAComboText = Trim(cboIATA.Text)
            m_sCurrAgencyComboText = Trim(cboAgency.Text)

            Dim iAllTAID As Integer
            ' sender.name is late-bound; any other sender leaves iAllTAID at 0, so gTAID is kept
            ' but the refresh still runs.
            Dim sName As String = sender.name

            If sName = "cboIATA" Then
                iAllTAID = cboIATA.SelectedValue
                cboAgency.SelectedValue = iAllTAID
            ElseIf sName = "cboAgency" Then
                iAllTAID = cboAgency.SelectedValue
                cboIATA.SelectedValue = iAllTAID
            Else
                iAllTAID = 0
            End If
            If iAllTAID > 0 Then
                gTAID = iAllTAID
            End If
            btnRefresh_Click(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Typing does not raise SelectionChangeCommitted, so on Return or Tab any changed text is
    ''' matched to an ID. That ID is put into cboIATA, and the commit handler is called directly as
    ''' if cboIATA sent it. Text that matches nothing yields -1, which fails that handler's &gt; 0
    ''' test for that combo.
    ''' </summary>
    Private Sub cboIATA_KeyDown(sender As Object, e As KeyEventArgs) Handles cboIATA.KeyDown, cboAgency.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Tab Then
            Dim iIATAID As Integer
            Dim iAgencyId As Integer
            Dim sName As String = sender.name

            If sName = "cboIATA" Then
                If m_sCurrIATAComboText <> Trim(cboIATA.Text) Then
                    m_sCurrIATAComboText = Trim(cboIATA.Text)
                    iIATAID = GetIATAIDFromDesc(m_sCurrIATAComboText)
                    cboIATA.SelectedValue = iIATAID
                    cboIATA_SelectionChangeCommitted(cboIATA, Nothing)
                End If
            ElseIf sName = "cboAgency" Then
                If m_sCurrAgencyComboText <> Trim(cboAgency.Text) Then
                    m_sCurrAgencyComboText = Trim(cboAgency.Text)
                    iAgencyId = GetAgencyIDFromDesc(m_sCurrAgencyComboText)
                    cboIATA.SelectedValue = iAgencyId
                    cboIATA_SelectionChangeCommitted(cboIATA, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' It is wired to the same two events as the guarded handler above; it syncs the other combo,
    ''' sets gTAID for a positive ID and refreshes, with no check of m_bLoading or of the previous
    ''' IDs.
    ''' </summary>
    Private Sub ORIGINALcboIATA_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboIATA.SelectionChangeCommitted, cboAgency.SelectionChangeCommitted
        Dim iAllTAID As Integer
        Dim sName As String = sender.name

        If sName = "cboIATA" Then
            iAllTAID = cboIATA.SelectedValue
            cboAgency.SelectedValue = cboIATA.SelectedValue
        ElseIf sName = "cboAgency" Then
            iAllTAID = cboAgency.SelectedValue
            cboIATA.SelectedValue = cboAgency.SelectedValue
        Else
            iAllTAID = 0
        End If
        If iAllTAID > 0 Then
            gTAID = iAllTAID
        End If
        btnRefresh_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' This also fires when code assigns cboIATA.SelectedValue, during Load or while syncing from
    ''' cboAgency. In those cases m_bLoading and the stored-ID comparison decide whether another
    ''' sync and refresh follow.
    ''' </summary>
    Private Sub cboIATA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboIATA.SelectedIndexChanged
        If m_bLoading = False AndAlso (cboIATA.SelectedValue > 0 Or cboAgency.SelectedValue > 0) AndAlso _
            (m_iCurrIATACobmoSelect <> cboIATA.SelectedValue Or m_iCurrAgencyComboSelect <> cboAgency.SelectedValue) Then
            m_iCurrIATACobmoSelect = cboIATA.SelectedValue
            m_iCurrAgencyComboSelect = cboAgency.SelectedValue

            m_sCurrIATAComboText = Trim(cboIATA.Text)
            m_sCurrAgencyComboText = Trim(cboAgency.Text)
            Dim iAllTAID As Integer
            Dim sName As String = sender.name

            If sName = "cboIATA" Then
                iAllTAID = cboIATA.SelectedValue
                cboAgency.SelectedValue = iAllTAID
            ElseIf sName = "cboAgency" Then
                iAllTAID = cboAgency.SelectedValue
                cboIATA.SelectedValue = iAllTAID
            Else
                iAllTAID = 0
            End If
            If iAllTAID > 0 Then
                gTAID = iAllTAID
            End If
            btnRefresh_Click(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Columns are configured by position, so the query must return them in this order: 0-1 hidden,
    ''' 2 Reconcile (the only editable one), 3 check date, 4 check number, 5 IATA, 6 agency, 7 city,
    ''' 8 posted date, 9 hidden poster ID, 10 poster name and 11 amount as currency. Columns 8-10
    ''' are the ones grdTravelAgent_ValidateEdit writes.
    ''' </summary>
    Private Sub SetUpGrid()
        With grdTravelAgent
            .Rows(0).StyleDisplay.WordWrap = True
            .Rows(0).Height = 40

            .Clear()
            .DataSource() = Nothing
            .DataSource = mdtTA.DefaultView
            .Styles.Fixed.BackColor = GridHeaderBkgrColor
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            'Hidden Columns/Visible 
            .Cols(0).Visible = False
            .Cols(0).AllowEditing = False
            .Cols(1).Visible = False
            .Cols(1).AllowEditing = False

            'Visible 
            .Cols(2).Width = 60
            .Cols(2).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(2).AllowEditing = True

            .Cols(3).Width = 75
            .Cols(3).Format = VM_Date.VM_DateInfo.dtShortFormat
            .Cols(3).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).AllowEditing = False

            .Cols(4).Width = 75
            .Cols(4).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(4).AllowEditing = False

            .Cols(5).Width = 110
            .Cols(5).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(5).AllowEditing = False

            .Cols(6).Width = 170
            .Cols(6).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(6).AllowEditing = False

            .Cols(7).Width = 75
            .Cols(7).AllowEditing = False

            .Cols(8).Width = 75
            .Cols(8).Format = VM_Date.VM_DateInfo.dtShortFormat
            .Cols(8).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(8).AllowEditing = False

            .Cols(9).Width = 120
            .Cols(9).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(9).AllowEditing = False
            .Cols(9).Visible = False

            .Cols(10).Width = 120
            .Cols(10).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(10).AllowEditing = False

            .Cols(11).Width = 100
            .Cols(11).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(11).Format = "C"
            .Cols(11).AllowEditing = False

            ' Captions are assigned after the DataSource so these are the ones shown; hidden
            ' column 9 gets none.
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .Cols(2).Caption = m_sMsg_Reconcile
            .Cols(3).Caption = m_sMsg_CheckDate
            .Cols(4).Caption = m_sMsg_CheckNumber
            .Cols(5).Caption = m_sMsg_IATA
            .Cols(6).Caption = m_sMsg_AgencyName
            .Cols(7).Caption = m_sMsg_City
            .Cols(8).Caption = m_sMsg_PostedDate
            .Cols(10).Caption = m_sMsg_PostedBy
            .Cols(11).Caption = m_sMsg_Amount

        End With
    End Sub

    Private Sub grdTravelAgent_DoubleClick(sender As Object, e As EventArgs) Handles grdTravelAgent.DoubleClick
    End Sub

    ''' <summary>
    ''' Places the shared calendar beside the clicked button, toggles it so a second click hides it,
    ''' and preselects the From date, or maDate when the text is not a date.
    ''' </summary>
    Private Sub btnCal1_Click(sender As Object, e As EventArgs) Handles btnCal1.Click
        Try
            iCalMode = CalMode.FromDate
            Using calPos As New CalendarPositionCalculator(DirectCast(sender, Control), Cal1)
                Cal1.Top = calPos.GetTop
                Cal1.Left = calPos.GetLeft
            End Using
            Cal1.Visible = Not Cal1.Visible

            If IsDate(txtSDDate.Text) Then
                Cal1.SelectionStart = CDate(txtSDDate.Text)
                Cal1.SelectionEnd = CDate(txtSDDate.Text)
            Else
                Cal1.SelectionStart = maDate
                Cal1.SelectionEnd = maDate
            End If
            If Cal1.Visible = True Then
                Cal1.BringToFront()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, ex.GetType.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same as btnCal1_Click but for the To date; iCalMode tells Cal1_DateSelected which box to
    ''' fill.
    ''' </summary>
    Private Sub btnCal2_Click(sender As Object, e As EventArgs) Handles btnCal2.Click
        Try
            iCalMode = CalMode.ToDate
            Using calPos As New CalendarPositionCalculator(DirectCast(sender, Control), Cal1)
                Cal1.Top = calPos.GetTop
                Cal1.Left = calPos.GetLeft
            End Using
            Cal1.Visible = Not Cal1.Visible

            If IsDate(txtEDDate.Text) Then
                Cal1.SelectionStart = CDate(txtEDDate.Text)
                Cal1.SelectionEnd = CDate(txtEDDate.Text)
            Else
                Cal1.SelectionStart = maDate
                Cal1.SelectionEnd = maDate
            End If
            If Cal1.Visible = True Then
                Cal1.BringToFront()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Errors are raised as exceptions and shown by the Catch, which skips the Cal1.Visible = False
    ''' line, so the calendar stays open for another pick. For example, with To set to the 20th,
    ''' picking the 25th as From shows the message and changes nothing.
    ''' </summary>
    Private Sub Cal1_DateSelected(sender As Object, e As DateRangeEventArgs) Handles Cal1.DateSelected
        Try

            Select Case iCalMode
                Case CalMode.FromDate
                    If txtEDDate.Text <> "" AndAlso CDate(txtEDDate.Text) < e.Start Then
                        txtSDDate.Focus()
                        Throw New Exception(m_sMsg_From_Date_can_not_be_greater_than_To_Date)
                    End If
                    ' Dragging across a range fills both boxes in From mode, but only the To box,
                    ' from e.End, in To mode.
                    If e.Start <> e.End Then
                        txtSDDate.Text = e.Start
                        txtEDDate.Text = e.End
                    ElseIf (txtEDDate.Text <> "" AndAlso e.Start <= CDate(txtEDDate.Text)) OrElse _
                        txtEDDate.Text = "" Then
                        txtSDDate.Text = e.Start
                    End If
                    txtSDDate.Focus()
                Case CalMode.ToDate
                    If CDate(txtSDDate.Text) > e.Start Then
                        txtEDDate.Focus()
                        Throw New Exception(m_sMsg_To_Date_must_be_greater_than_the_From_Date)
                    End If
                    If e.Start <> e.End Then
                        txtEDDate.Text = e.End
                    ElseIf (txtSDDate.Text <> "" AndAlso e.End >= CDate(txtSDDate.Text)) OrElse _
                        txtSDDate.Text = "" Then
                        txtEDDate.Text = e.End
                    End If
                    txtEDDate.Focus()
            End Select
            Cal1.Visible = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' An empty box passes. Otherwise the text must be a date no earlier than From; equal dates are
    ''' accepted. On failure the focus returns here before the message.
    ''' </summary>
    Private Sub txtEDDate_Leave(sender As Object, e As EventArgs) Handles txtEDDate.Leave
        Try
            If txtEDDate.Text <> "" Then
                If Not IsDate(txtEDDate.Text) Then
                    Throw New Exception(m_sMsg_Please_enter_valid_date)
                End If
                If txtSDDate.Text <> "" AndAlso IsDate(txtSDDate.Text) AndAlso CDate(txtEDDate.Text) < CDate(txtSDDate.Text) Then
                    Throw New Exception(m_sMsg_To_Date_must_be_greater_than_the_From_Date)
                End If
            End If
        Catch ex As Exception
            txtEDDate.Focus()
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors txtEDDate_Leave: an empty box passes, and the From date may equal but not follow the
    ''' To date.
    ''' </summary>
    Private Sub txtSDDate_Leave(sender As Object, e As EventArgs) Handles txtSDDate.Leave
        Try
            If txtSDDate.Text <> "" Then
                If Not IsDate(txtSDDate.Text) Then
                    Throw New Exception(m_sMsg_Please_enter_valid_date)
                End If
                If txtEDDate.Text <> "" AndAlso IsDate(txtEDDate.Text) AndAlso _
                    CDate(txtEDDate.Text) < CDate(txtSDDate.Text) Then
                    Throw New Exception(m_sMsg_From_Date_can_not_be_greater_than_To_Date)
                End If
            End If
        Catch ex As Exception
            txtSDDate.Focus()
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Dim iTAID As Integer
        Dim sTAIATA As String
        Dim sAgencyName As String
        Dim sSortValue As String

        ' Invalid date text falls back to today's date rather than the accounting date maDate.
        If Not IsDate(txtSDDate.Text) Then
            txtSDDate.Text = DateAndTime.Today.Date
        End If
        If Not IsDate(txtEDDate.Text) Then
            txtEDDate.Text = DateAndTime.Today.Date
        End If
        Cursor.Current = Cursors.WaitCursor

        If m_bLoading = False Then

            ' Moving the grid cursor to the first data row is meant to commit an edit still open
            ' in a cell to mdtTA before its changes are checked.
            If grdTravelAgent.Rows.Count > 1 Then grdTravelAgent.Select(1, 0)
            grdTravelAgent.Update()
            grdTravelAgent.Update()

            ' With no changes, UpdateData runs and does nothing. With changes, Yes saves; No skips
            ' the save, and those edits are lost when mdtTA is replaced below.
            If mdtTA.GetChanges() Is Nothing OrElse MsgBox(m_sMsg_Update_the_reconcile_status_for_checks, MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
                UpdateData()
            End If
        End If

        ' The IATA text wins over the agency text; placeholder text such as ALL is non-empty and
        ' is looked up too. iTAID stays 0 when both texts are empty, and the looked-up value goes
        ' to the query whatever its sign, while gTAID changes only for a positive ID.
        sTAIATA = Trim(cboIATA.Text)
        sAgencyName = Trim(cboAgency.Text)

        If sTAIATA <> String.Empty Then
            iTAID = TravelAgent.GetTAIDFromIATA(sTAIATA)
            If iTAID > 0 Then
                gTAID = iTAID
            End If
        ElseIf sAgencyName <> String.Empty Then
            iTAID = TravelAgent.GetTAIDFromAgency(sAgencyName)
            If iTAID > 0 Then
                gTAID = iTAID
            End If
        End If
        'Sort By
        Select Case cboSortBy.SelectedIndex
            Case 0
                sSortValue = "CHECK DATE"
            Case 1
                sSortValue = "CHECK#"
            Case 2
                sSortValue = "AGENCY NAME"
            Case 3
                sSortValue = "POSTED DATE"
            Case Else
                sSortValue = ""
        End Select

        ' Filter 0 is sent only while the filter combo shows the Unreconciled text; any other text
        ' sends 1.
        If cboFilterBy.Text.Trim = m_sMsg_Unreconciled_Checks Then
            mdtTA = TravelAgent.GetTAReconcileChecks(CDate(txtSDDate.Text), CDate(txtEDDate.Text), iTAID, 0, sSortValue)
        Else
            mdtTA = TravelAgent.GetTAReconcileChecks(CDate(txtSDDate.Text), CDate(txtEDDate.Text), iTAID, 1, sSortValue)
        End If
        SetUpGrid()
        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Answering No to the save prompt cancels printing entirely, because everything below is
    ''' inside the If. After a save, the refresh finds no changes because UpdateData accepted them,
    ''' so it does not ask again unless the save failed.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim oReports As New AccTAPrintDetailHistory
        Dim sTitle As String = ""
        Dim sIATA As String = ""

        If grdTravelAgent.Rows.Count > 1 Then grdTravelAgent.Select(1, 0)

        grdTravelAgent.Update()

        If mdtTA.GetChanges() Is Nothing OrElse MsgBox(m_sMsg_Update_the_reconcile_status_for_checks, MsgBoxStyle.YesNo) <> MsgBoxResult.No Then

            UpdateData()
            btnRefresh_Click(Nothing, Nothing)
            Dim dFromDate As Date = CDate(Trim(txtSDDate.Text))
            Dim dToDate As Date = CDate(Trim(txtEDDate.Text))

            Cursor.Current = Cursors.WaitCursor

            ' A positive ID in either combo prints the single-agent report titled by IATA, or by
            ' agency when the IATA text is blank. Otherwise the ALL report is printed.
            If cboIATA.SelectedValue > 0 Or cboAgency.SelectedValue > 0 Then
                If Trim(cboIATA.Text) <> "" Then
                    sTitle = " :  " & "IATA = " & Trim(cboIATA.Text)
                ElseIf Trim(cboAgency.Text) <> "" Then
                    sTitle = " :  " & "AGENCY NAME = " & Trim(cboAgency.Text)
                End If
            Else
                sTitle = " :  " & "IATA = ALL"
            End If

            ' Despite its name, sIATA carries the sort-by text to the report.
            sIATA = cboSortBy.Text.Trim

            oReports.ShowPrintDialog = True

            ' Round-tripping through ToShortDateString drops any time part from the start date.
            oReports.StartDate = CDate(dFromDate.ToShortDateString)
            oReports.EndDate = dToDate

            Dim iFilter As Integer

            If cboFilterBy.Text.Trim = m_sMsg_Unreconciled_Checks Then
                iFilter = 0
            Else
                iFilter = 1
            End If

            If cboIATA.SelectedValue > 0 Or cboAgency.SelectedValue > 0 Then
                oReports.PrintCheckReconcile(mdtTA, sTitle, sIATA, iFilter)
            Else
                oReports.PrintCheckReconcile_ALL(mdtTA, sTitle, sIATA, iFilter)
            End If

            Cursor.Current = Cursors.Arrow
        End If

    End Sub

    ''' <summary>
    ''' AcceptChanges runs only after Globals.Tables.Update, so later GetChanges calls see nothing
    ''' pending. Any exception is discarded without a message, and because AcceptChanges is then
    ''' skipped, the rows stay marked as changed.
    ''' </summary>
    Private Sub UpdateData()
        Try
            If mdtTA.GetChanges() IsNot Nothing Then
                Globals.Tables.Update(mdtTA)
                mdtTA.AcceptChanges()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cboSortBy_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSortBy.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' ValidateEdit runs before the edited value is stored, so GetDataDisplay still returns the old
    ''' Reconcile state. Ticking an unticked box stamps the accounting time, employee ID and "Last,
    ''' First" into columns 8-10; unticking clears them to DBNull. Errors are ignored.
    ''' </summary>
    Private Sub grdTravelAgent_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdTravelAgent.ValidateEdit
        Try
            With grdTravelAgent
                If .Col = 2 AndAlso .GetDataDisplay(.Row, .Col) IsNot Nothing Then
                    If Not CBool(.GetDataDisplay(.Row, .Col)) Then
                        .Item(.Row, 8) = AccountingTimeStamp()
                        .Item(.Row, 9) = VM_EmpLogIn.EmployeeID
                        .Item(.Row, 10) = VM_EmpLogIn.LastName & ", " & VM_EmpLogIn.Firstname
                    Else
                        .Item(.Row, 8) = DBNull.Value
                        .Item(.Row, 9) = DBNull.Value
                        .Item(.Row, 10) = DBNull.Value
                    End If
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' On closing, pending edits are saved without the prompt that refresh and print show.
    ''' </summary>
    Private Sub frmTACheckReconcile_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.FormClosing
        Try

            If grdTravelAgent.Rows.Count > 1 Then grdTravelAgent.Select(1, 0)

            Call UpdateData()


        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Date entry and the calendar buttons are enabled only in Unreconciled mode; in the other mode
    ''' the dates left in the boxes are still sent to the query.
    ''' </summary>
    Private Sub cboFilterBy_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFilterBy.SelectedIndexChanged
        Try
            If cboFilterBy.Text = m_sMsg_Unreconciled_Checks Then
                txtSDDate.Enabled = True
                txtEDDate.Enabled = True

                txtSDDate.ReadOnly = False
                txtEDDate.ReadOnly = False

                btnCal1.Enabled = True
                btnCal2.Enabled = True
            Else
                txtSDDate.Enabled = False
                txtEDDate.Enabled = False

                txtSDDate.ReadOnly = True
                txtEDDate.ReadOnly = True

                btnCal1.Enabled = False
                btnCal2.Enabled = False
            End If

        Catch ex As Exception
        End Try

    End Sub

End Class
