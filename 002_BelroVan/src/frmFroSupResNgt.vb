' Lists the reservations returned by Business.Supervisor.GetNonGtdRes for a date range and a list
' option, and lets the user tick grid rows to mark them cancelled. On load the form fetches a full
' reservation set (mdsRes) and the seasons, fills both combo boxes, sets both dates to today and
' binds the first query to the grid. The dates can be changed by typing, by picking a season or
' through a pop-up calendar shared by both boxes, and the refresh button then re-queries. The
' cancel button writes status changes into mdsRes rather than the grid's table, matching rows by
' ResID, then saves and re-queries. Text compare mode makes string comparisons in this file
' case-insensitive.
Option Compare Text

Public Class frmFroSupResNgt

    ''' <summary>
    ''' Rows currently bound to the grid; each query replaces it, so edits made in it, such as the
    ''' ticks in column 8, do not survive a refresh.
    ''' </summary>
    Dim mdtRes As DataTable
    Dim mdtSeason As DataTable
    ''' <summary>
    ''' Reservation set loaded once at form load and not reloaded afterwards; the cancel handler
    ''' edits and saves its first table, and ticked rows whose ResID is not in it are left
    ''' unchanged.
    ''' </summary>
    Dim mdsRes As DataSet

    Dim marrListOptions As New ArrayList
    Dim marrSeasons As New ArrayList

    ''' <summary>
    ''' True while the load handler runs, so the SelectedValueChanged raised when cboSeasons is
    ''' bound does not overwrite the default dates.
    ''' </summary>
    Dim blnLoadingForm As Boolean

    Sub New()
        InitializeComponent()
        Business.Globals.Translate.TranslateForm(Me)
    End Sub 
#Region "Translation Messages " 
    Public m_sMsg_All As String = "All"
    Public m_sMsg_Individuals As String = "Individuals"
    Public m_sMsg_Groups As String = "Groups"
    Public m_sMsg_0x4476c25c_ARRIVAL As String = "ARRIVAL"
    Public m_sMsg_0x04471025_DEPARTURE As String = "DEPARTURE"
    Public m_sMsg_0x0664a1b4_GUEST_NAME As String = "GUEST NAME"
    Public m_sMsg_0x40749545_DATE_MADE As String = "DATE MADE"
    Public m_sMsg_0xb49009f0_PAY_METHOD As String = "PAY METHOD"
    Public m_sMsg_0x60249818_PAYMENT_STATUS As String = "PAYMENT STATUS"
    Public m_sMsg_0x74b4dab8_PHONE_NUMBER As String = "PHONE NUMBER"
    Public m_sMsg_0x05718164_SELECT As String = "SELECT"
#End Region
    Private Sub frmFroSupResnGT_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        mdsRes = Business.Supervisor.GetRes()
        blnLoadingForm = True
        mdtSeason = Business.Supervisor.GetSeasons()
        SetupcboBoxes()
        txtStartDate.Text = Date.Today.ToShortDateString
        txtEndDate.Text = Date.Today.ToShortDateString
        txtNumDays.Text = ""

        ' Both dates were just set, so these checks fail only if the list combo has no selection;
        ' binding its DataSource selects the first entry, All with value 0.
        If txtStartDate.Text <> "" Then
            If txtEndDate.Text <> "" Then
                If cboListOptions.SelectedIndex <> -1 Then
                    mdtRes = Business.Supervisor.GetNonGtdRes _
                        (CType(txtStartDate.Text, Date), CType(txtEndDate.Text, Date), cboListOptions.SelectedValue)
                End If
            End If
        End If
        SetupgrdNonGTD()
        blnLoadingForm = False
    End Sub

    Private Sub SetupcboBoxes()
        ' -----------------------------------------------------------------------
        ' Sets up cboBox selections
        ' -----------------------------------------------------------------------
        marrSeasons = Business.Utility.BuildComboArray _
            ("Season", "Description", _
             "SeasonID", _
             "", "", "", "", True)
        ' Entry with ID -1 placed first; unless a season row has SeasonID -1, choosing it matches
        ' nothing in the season handler and leaves the dates as they are.
        marrSeasons.Insert(0, New Business.ComboArray(m_sMsg_All, -1))
        cboSeasons.DataSource = marrSeasons
        cboSeasons.DisplayMember = "Description"
        cboSeasons.ValueMember = "ID"
        ' --------------------- Get List options -------------------------
        marrListOptions.Add(New Business.ComboArray(m_sMsg_All, 0))
        marrListOptions.Add(New Business.ComboArray(m_sMsg_Individuals, 1))
        marrListOptions.Add(New Business.ComboArray(m_sMsg_Groups, 2))
        cboListOptions.DataSource = marrListOptions
        cboListOptions.ValueMember = "ID"
        cboListOptions.DisplayMember = "Description"

    End Sub

    ''' <summary>
    ''' Rebinds the grid to mdtRes and reapplies the layout after every query. The column indexes
    ''' assume the result has at least ten columns: ResID at 0 (hidden, and read back by the cancel
    ''' handler), seven read-only display columns, an editable selection column at 8 and a hidden
    ''' column at 9. Row 0 is the header row.
    ''' </summary>
    Private Sub SetupgrdNonGTD()
        Dim crItemRange As C1.Win.C1FlexGrid.CellRange
        Dim intRow As Integer

        grdNonGTD.DataSource = mdtRes
        With Me.grdNonGTD
            ' Set the colors on the grid
            .Styles.EmptyArea.BackColor = Business.Utility.GridBkgrColor
            ' Covers the header row cells in columns 0 to 8.
            crItemRange = .GetCellRange(0, 0, 0, 8)
            With crItemRange
                .StyleNew.BackColor = Business.Utility.GridHeaderBkgrColor
                .StyleNew.ForeColor = Business.Utility.GridHeaderTextColor
                .StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterTop
                .StyleNew.WordWrap = True
            End With
            ' Now make the ResID column invisible
            .Cols(0).Visible = False
            ' Set the column widths
            .Cols(1).Width = 85
            .Cols(2).Width = 85
            .Cols(3).Width = 220
            .Cols(4).Width = 85
            .Cols(5).Width = 90
            .Cols(6).Width = 120
            .Cols(7).Width = 125
            .Cols(8).Width = 63
            .Cols(9).Visible = False
            ' Turn off specific columns entry
            .Cols(1).AllowEditing = False
            .Cols(2).AllowEditing = False
            .Cols(3).AllowEditing = False
            .Cols(4).AllowEditing = False
            .Cols(5).AllowEditing = False
            .Cols(6).AllowEditing = False
            .Cols(7).AllowEditing = False
            ' Increase the header rowt heaight
            .Rows(0).Height = 30
            ' Load formatting headers
            .Item(0, 1) = m_sMsg_0x4476c25c_ARRIVAL
            .Item(0, 2) = m_sMsg_0x04471025_DEPARTURE
            .Item(0, 3) = m_sMsg_0x0664a1b4_GUEST_NAME
            .Item(0, 4) = m_sMsg_0x40749545_DATE_MADE
            .Item(0, 5) = m_sMsg_0xb49009f0_PAY_METHOD
            .Item(0, 6) = m_sMsg_0x60249818_PAYMENT_STATUS
            .Item(0, 7) = m_sMsg_0x74b4dab8_PHONE_NUMBER
            .Item(0, 8) = m_sMsg_0x05718164_SELECT
            ' Columns 1, 2 and 4 hold dates and use the application's short date format.
            .Cols(1).Format = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(2).Format = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(4).Format = Business.Globals.VM_Date.VM_DateInfo.dtShortFormat
            ' Frozen column 1
            .Cols(1).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(1).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(1).StyleNew.WordWrap = True
            ' Frozen column 2
            .Cols(2).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(2).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(2).StyleNew.WordWrap = True
            ' Frozen column 3
            .Cols(3).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(3).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(3).StyleNew.WordWrap = True
            ' Frozen column 4
            .Cols(4).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(4).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(4).StyleNew.WordWrap = True
            ' Frozen column 5
            .Cols(5).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(5).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(5).StyleNew.WordWrap = True
            ' Frozen column 6
            .Cols(6).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(6).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(6).StyleNew.WordWrap = True
            ' Frozen column 7
            .Cols(7).StyleNew.BackColor = Business.Utility.GridFrozenColColor
            .Cols(7).StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom
            .Cols(7).StyleNew.WordWrap = True


        End With

    End Sub

    Private Sub grdNonGTD_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdNonGTD.AfterEdit
    End Sub

    Private Sub txtStartDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtStartDate.Validating
        '------------------------------------------------------------------------------
        ' If the input is not a date or an empty string, then cancel the validation event
        ' and user needs to correct it
        '------------------------------------------------------------------------------
        If Not (IsDate(txtStartDate.Text) Or txtStartDate.Text = "") Then e.Cancel = True

    End Sub

    Private Sub txtEndDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtEndDate.Validating
        '------------------------------------------------------------------------------
        ' If the input is not a date or an empty string, then cancel the validation event
        ' and user needs to corect it
        '------------------------------------------------------------------------------
        If Not (IsDate(txtEndDate.Text) Or txtEndDate.Text = "") Then e.Cancel = True

    End Sub

    Private Sub pbRefresh_Click(sender As System.Object, e As System.EventArgs) Handles pbRefresh.Click
        ' A refresh needs both dates and a list option; otherwise the grid keeps its previous
        ' rows.
        If txtStartDate.Text <> "" Then
            If txtEndDate.Text <> "" Then
                If cboListOptions.SelectedIndex <> -1 Then
                    mdtRes = Business.Supervisor.GetNonGtdRes(CType(txtStartDate.Text, Date), CType(txtEndDate.Text, Date), _
                                                  cboListOptions.SelectedValue)
                    SetupgrdNonGTD()
                End If
            End If
        End If
    End Sub

    Private Sub pbRefresh_MouseEnter(sender As Object, e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Hovering swaps in one translated image and leaving restores the other.
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_B")
    End Sub

    Private Sub pbRefresh_MouseLeave(sender As Object, e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbRefresh_G")
    End Sub
    Private Sub pbpbSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles pbSelectAll.Click
    End Sub
    Private Sub pbpbSelectAll_MouseEnter(sender As Object, e As System.EventArgs) Handles pbSelectAll.MouseEnter
        pbSelectAll.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSelAll")
    End Sub
    Private Sub pbpbSelectAll_MouseLeave(sender As Object, e As System.EventArgs) Handles pbSelectAll.MouseLeave
        pbSelectAll.Image = Business.Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbSelAll_g")
    End Sub

    Private Sub pbCalStart_Click(sender As System.Object, e As System.EventArgs) Handles pbCalStart.Click
        Try
            ' Cal1 serves both date boxes; its Left position (360 here, 500 for the end button)
            ' records which box opened it and is read back in Cal1_DateChanged. A second click on
            ' the same button hides it again.
            Cal1.Left = 360
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub pbCalEnd_Click(sender As System.Object, e As System.EventArgs) Handles pbCalEnd.Click
        Try
            Cal1.Left = 500
            Cal1.Visible = Not Cal1.Visible
            If Cal1.Visible Then
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cal1_DateChanged(sender As System.Object, e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateChanged
        Dim i As Integer
        Try
            ' Any other Left value leaves both boxes unchanged. A range selection fills both boxes
            ' whichever button opened the calendar, while a single day goes only to the opener's
            ' box; for example, opened from the end button (500), clicking one day sets just
            ' txtEndDate. In both cases the calendar then hides.
            Select Case Cal1.Left
                Case 360
                    If Not e.Start = e.End Then
                        txtStartDate.Text = e.Start.ToShortDateString
                        txtEndDate.Text = e.End.ToShortDateString
                    Else
                        txtStartDate.Text = e.Start.ToShortDateString
                    End If
                    Cal1.Visible = False
                Case 500
                    If Not e.Start = e.End Then
                        txtStartDate.Text = e.Start.ToShortDateString
                        txtEndDate.Text = e.End.ToShortDateString
                    Else
                        txtEndDate.Text = e.End.ToShortDateString
                    End If
                    Cal1.Visible = False
            End Select
        Catch ex As Exception
            ' work-around for quirk in .net calendar
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Dim dsChanges As DataSet
        Dim intX, intY As Integer

        ' Row 0 is the header, so data rows start at 1; column 8 holds the tick and column 0 the
        ' ResID.
        For intX = 1 To grdNonGTD.Rows.Count - 1
            If grdNonGTD(intX, 8) = True Then
                ' Every row of the first table is scanned for each ticked grid row, so all rows
                ' sharing that ResID are set.
                For intY = 0 To mdsRes.Tables(0).Rows.Count - 1
                    If mdsRes.Tables(0).Rows(intY).Item("ResID") = grdNonGTD(intX, 0) Then
                        mdsRes.Tables(0).Rows(intY).Item("ResStatusID") = 5 ' cancel status
                    End If
                Next
            End If
        Next
        'store changes
        If mdsRes.HasChanges() Then
            dsChanges = mdsRes.GetChanges()
            Business.Supervisor.UpdateDataSet(dsChanges, "Reservation")
            mdsRes.AcceptChanges()
        End If

        ' refresh screen
        If txtStartDate.Text <> "" AndAlso txtEndDate.Text <> "" Then
            mdtRes = Business.Supervisor.GetNonGtdRes(CType(txtStartDate.Text, Date), CType(txtEndDate.Text, Date), cboListOptions.SelectedValue)
            SetupgrdNonGTD()
        End If
    End Sub

    Private Sub cboSeasons_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles cboSeasons.SelectedValueChanged
        Dim i As Integer

        ' don't trigger any change set up cboSeason handler shortly after form load has occured
        If Not blnLoadingForm Then

            ' populate start and end dates with the selected seasons dates
            For i = 0 To mdtSeason.Rows.Count - 1
                ' The loop does not stop at a match, so if several rows share the SeasonID the
                ' last one's dates win; the values reach the text boxes through implicit
                ' conversion to text.
                If mdtSeason.Rows(i).Item("SeasonID") = cboSeasons.SelectedValue Then
                    txtStartDate.Text = mdtSeason.Rows(i).Item("StartDate")
                    txtEndDate.Text = mdtSeason.Rows(i).Item("EndDate")
                End If
            Next

        End If
    End Sub
End Class
