' Lets a user filter recommendation records by posted dates, effective dates, type, room type,
' discount, status and applied flag, show them in a C1FlexGrid, and let a supervisor trigger
' upload processing. On load, LoadCombo fills the filter combos and caches their lists, then
' RefreshGrid shows an empty grid. Refresh runs RefreshData, which queries Business.Concierge into
' mdtRecommends, and then RefreshGrid, which rebinds the grid and turns stored IDs into text using
' the cached lists. One calendar control serves all four date boxes, and its Top position records
' which box it belongs to. Option Compare Text makes the string comparisons below
' case-insensitive.
Option Compare Text

Imports Microsoft.VisualBasic.DateAndTime
Imports BelroVan.Business
Imports System.Threading.Thread

Public Class frmFroSysIntRM

    ''' <summary>
    ''' Holds the latest query result. It stays Nothing until the first refresh, and RefreshGrid
    ''' uses that to choose between an empty placeholder grid and a bound one.
    ''' </summary>
    Dim mdtRecommends As DataTable
    ''' <summary>
    ''' These lists feed both the filter combos and the grid's DataMaps, so LoadCombo must run
    ''' before RefreshGrid or its For Each loops would have nothing to iterate.
    ''' </summary>
    Dim marrRecomType As ArrayList
    Dim marrRoomType As ArrayList
    Dim marrDiscount As ArrayList
    Dim marrStatus As ArrayList



    Public m_sMsg_Are_you_sure_you_want_to As String = "Are you sure you want to download and process any pending Upload Recommendations?"
    Public m_sMsg_Processing As String = "Processing"
    Public m_sMsg_ALL As String = "ALL"
    Public m_sMsg_BAR As String = "BAR"
    Public m_sMsg_STAY As String = "STAY"
    Public m_sMsg_RACK As String = "RACK"
    Public m_sMsg_OPEN As String = "OPEN"
    Public m_sMsg_YES As String = "YES"
    Public m_sMsg_NO As String = "NO"
    Public m_sMsg_TYPE As String = "TYPE"
    Public m_sMsg_POSTED As String = "POSTED"
    Public m_sMsg_FROM As String = "FROM"
    Public m_sMsg_THRU As String = "THRU"
    Public m_sMsg_DISCOUNT As String = "DISCOUNT"
    Public m_sMsg_ROOM_TYPE As String = "ROOM TYPE"
    Public m_sMsg_TIER As String = "TIER"
    Public m_sMsg_STATUS As String = "STATUS"
    Public m_sMsg_NIGHTS As String = "NIGHTS"
    Public m_sMsg_APPLIED As String = "APPLIED"

    ''' <summary>
    ''' Translation runs after InitializeComponent because it needs the controls to exist.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call Globals.Translate.TranslateForm(Me)

    End Sub

    ''' <summary>
    ''' Reads the filter controls and runs the query. Any filter that is unset or invalid falls back
    ''' to its default here.
    ''' </summary>
    Private Sub RefreshData()

        ' A time-only Date literal has the date part 1/1/0001. These values go to the query
        ' unchanged when a range is left blank or invalid.
        Dim sPostFrom As Date = #12:00:00 PM#
        Dim sPostThru As Date = #12:00:00 PM#
        Dim sEffFrom As Date = #12:00:00 PM#
        Dim sEffThru As Date = #12:00:00 PM#
        Dim iRecmTypeID As Integer = 0
        Dim iRmTypeID As Integer = 0
        Dim iDiscID As Integer = 0
        Dim iStatus As Integer = -1
        Dim iApplied As Integer = 0

        ' A range is used only when both ends parse and From is not after To. For example, From
        ' 3/10 with To 3/5 leaves both ends at the default.
        If IsDate(txtPostFrom.Text) AndAlso IsDate(txtPostTo.Text) AndAlso CType(txtPostFrom.Text, Date) <= CType(txtPostTo.Text, Date) Then
            sPostFrom = CType(txtPostFrom.Text, Date)
            sPostThru = CType(txtPostTo.Text, Date)
        End If

        If IsDate(txtEffFrom.Text) AndAlso IsDate(txtEffThru.Text) AndAlso CType(txtEffFrom.Text, Date) <= CType(txtEffThru.Text, Date) Then
            sEffFrom = CType(txtEffFrom.Text, Date)
            sEffThru = CType(txtEffThru.Text, Date)
        End If

        ' SelectedValue comes from the ComboArray ID. For example, ALL gives 0 here, and for
        ' status ALL gives -1 and OPEN gives 0.
        If cboRecmType.SelectedIndex > -1 Then
            iRecmTypeID = cboRecmType.SelectedValue
        End If
        If cboRmType.SelectedIndex > -1 Then
            iRmTypeID = cboRmType.SelectedValue
        End If
        If cboDiscount.SelectedIndex > -1 Then
            iDiscID = cboDiscount.SelectedValue
        End If
        If cboStatus.SelectedIndex > -1 Then
            iStatus = cboStatus.SelectedValue
        End If
        If cboApplied.SelectedIndex > -1 Then
            ' Applied uses the index rather than the value. This works only because its IDs 0, 1
            ' and 2 match the list order.
            iApplied = cboApplied.SelectedIndex
        End If

        ' Only replaces the table; the grid shows it after RefreshGrid runs.
        mdtRecommends = Business.Concierge.GetRecommendations(sPostFrom, sPostThru, sEffFrom, sEffThru, iRecmTypeID, iRmTypeID, iDiscID, iStatus, iApplied)

    End Sub
    Private Sub LoadCombo()

        marrRecomType = New ArrayList
        marrRecomType.Add(New ComboArray(m_sMsg_ALL, 0))
        marrRecomType.Add(New ComboArray(m_sMsg_BAR, 1))
        marrRecomType.Add(New ComboArray(m_sMsg_STAY, 2))
        cboRecmType.DataSource = marrRecomType
        cboRecmType.DisplayMember = "Description"
        cboRecmType.ValueMember = "ID"
        cboRecmType.SelectedIndex = 0
        AddHandler cboRecmType.KeyDown, AddressOf Utility.ComboKeyDown


        ' Room types come back sorted by Active descending and then by name. ALL with ID 0 is put
        ' in front.
        marrRoomType = Business.Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID", "", "", "", "Active DESC, RoomType", True)
        marrRoomType.Insert(0, New ComboArray(m_sMsg_ALL, 0))
        cboRmType.DataSource = marrRoomType
        cboRmType.DisplayMember = "Description"
        cboRmType.ValueMember = "ID"
        cboRmType.SelectedIndex = 0
        AddHandler cboRmType.KeyDown, AddressOf Utility.ComboKeyDown


        marrDiscount = Business.Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "", True)
        ' Inserting RACK and then ALL at index 0 gives the order ALL (0), RACK (-1), then the
        ' discount codes.
        marrDiscount.Insert(0, New ComboArray(m_sMsg_RACK, -1))
        marrDiscount.Insert(0, New ComboArray(m_sMsg_ALL, 0))
        cboDiscount.DataSource = marrDiscount
        cboDiscount.DisplayMember = "Description"
        cboDiscount.ValueMember = "ID"
        cboDiscount.SelectedIndex = 0
        AddHandler cboDiscount.KeyDown, AddressOf Utility.ComboKeyDown


        marrStatus = Business.Utility.BuildComboArray("TW_Status", "StatusDesc", "StatusID", "", "", "", "", True)
        ' For status, ALL is -1 and OPEN is 0, which matches the -1 default in RefreshData.
        marrStatus.Insert(0, New ComboArray(m_sMsg_OPEN, 0))
        marrStatus.Insert(0, New ComboArray(m_sMsg_ALL, -1))
        cboStatus.DataSource = marrStatus
        cboStatus.DisplayMember = "Description"
        cboStatus.ValueMember = "ID"
        cboStatus.SelectedIndex = 0
        AddHandler cboStatus.KeyDown, AddressOf Utility.ComboKeyDown

        Dim marrApplied As ArrayList = New ArrayList
        marrApplied.Add(New ComboArray(m_sMsg_ALL, 0))
        marrApplied.Add(New ComboArray(m_sMsg_YES, 1))
        marrApplied.Add(New ComboArray(m_sMsg_NO, 2))
        cboApplied.DataSource = marrApplied
        cboApplied.DisplayMember = "Description"
        cboApplied.ValueMember = "ID"
        cboApplied.SelectedIndex = 0
        AddHandler cboApplied.KeyDown, AddressOf Utility.ComboKeyDown
        ' The combo keeps the list through DataSource, so clearing this local does not empty it.
        marrApplied = Nothing


    End Sub

    ''' <summary>
    ''' Binds the grid and sets up columns 0 to 10 by fixed index: widths, formats, header captions
    ''' and DataMaps that show descriptions in place of stored IDs.
    ''' </summary>
    Private Sub RefreshGrid()

        Dim ldShowRecomTypeID As New Specialized.ListDictionary
        Dim ldShowRmTypeID As New Specialized.ListDictionary
        Dim ldShowDiscID As New Specialized.ListDictionary
        Dim ldShowStatus As New Specialized.ListDictionary

        Dim oCombo As ComboArray


        With grdRecommends
            'This is why you cannot create two or more C1FlexGrid Objects -- a grid object can only have one datasource
            'that is to say, bound to only one actual datatable. In this case, mdtRecommends is a one table datatable
            'When the WhenRecommendings 'hook' into the C1FlexGrid, the grid object copies the structure of that datatable
            'so that it can say the dataset has 8 columns, 11 columns, 18 columns etc. Once it (grid object A) marries up
            'with an actual table/datatbale, then that usually sets the size of the grid with regards to dimensions, columns, styles etc.
            'This is also the reason why we cannot re-use the same grid object for two other 'selections'
            'If grid object A seeks to use a datatable with more columns, it will look for those columns to exist in the existing
            'structure, the pseudo structure etc. etc. if it is not there, then it gets the same exact error.
            If mdtRecommends Is Nothing Then
                ' With no data, eleven unbound columns are created so the fixed column indexes
                ' below still exist.
                .DataSource = Nothing
                .Cols.Count = 11
            Else
                .DataSource = mdtRecommends
            End If

            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor

            Dim cr As C1.Win.C1FlexGrid.CellRange
            ' Styles only the header cells of columns 1 to 10, because column 0 is hidden.
            cr = .GetCellRange(0, 1, 0, 10)
            cr.StyleNew.BackColor = Utility.GridHeaderBkgrColor
            cr.StyleNew.ForeColor = Utility.GridHeaderTextColor
            cr.StyleNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            cr.StyleNew.WordWrap = True
            cr = .GetCellRange(1, 1, .Rows.Count - 1, 10)

            .Cols(0).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(0).Visible = False

            .Cols(1).Width = 75
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' Each DataMap pairs a combo ID with its trimmed description. ListDictionary.Add
            ' rejects a key that is already present, so IDs must be unique within each list.
            For Each oCombo In marrRecomType
                If UCase(Trim(oCombo.Description)) = m_sMsg_ALL Then
                    ldShowRecomTypeID.Add(oCombo.ID, m_sMsg_ALL)
                Else
                    ldShowRecomTypeID.Add(oCombo.ID, Trim(oCombo.Description))
                End If
            Next
            .Cols(1).DataMap = ldShowRecomTypeID

            .Cols(2).Width = 100
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(2).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

            .Cols(3).Width = 100
            .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

            .Cols(4).Width = 100
            .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(4).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat

            .Cols(5).Width = 90
            .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' The map includes RACK at -1, so a -1 discount value shows as RACK.
            For Each oCombo In marrDiscount
                If UCase(Trim(oCombo.Description)) = m_sMsg_ALL Then
                    ldShowDiscID.Add(oCombo.ID, m_sMsg_ALL)
                Else
                    ldShowDiscID.Add(oCombo.ID, Trim(oCombo.Description))
                End If
            Next
            .Cols(5).DataMap = ldShowDiscID

            .Cols(6).Width = 105
            .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            For Each oCombo In marrRoomType
                If UCase(Trim(oCombo.Description)) = m_sMsg_ALL Then
                    ldShowRmTypeID.Add(oCombo.ID, m_sMsg_ALL)
                Else
                    ldShowRmTypeID.Add(oCombo.ID, Trim(oCombo.Description))
                End If
            Next
            .Cols(6).DataMap = ldShowRmTypeID

            .Cols(7).Width = 50
            .Cols(7).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(8).Width = 75
            .Cols(8).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' The status ALL entry (-1) is replaced with a DBNull key and blank text, so null
            ' status cells show empty and OPEN (0) shows its caption.
            For Each oCombo In marrStatus
                If UCase(Trim(oCombo.Description)) = m_sMsg_ALL Then
                    ldShowStatus.Add(DBNull.Value, "")
                Else
                    ldShowStatus.Add(oCombo.ID, Trim(oCombo.Description))
                End If
            Next
            .Cols(8).DataMap = ldShowStatus

            .Cols(9).Width = 70
            .Cols(9).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .Cols(10).Width = 75
            .Cols(10).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(10).StyleNew.BackColor = Utility.GridFrozenColColor

            ' Captions are written after binding so they replace the data table's column names.
            .Item(0, 0) = ""
            .Item(0, 1) = m_sMsg_TYPE
            .Item(0, 2) = m_sMsg_POSTED
            .Item(0, 3) = m_sMsg_FROM
            .Item(0, 4) = m_sMsg_THRU
            .Item(0, 5) = m_sMsg_DISCOUNT
            .Item(0, 6) = m_sMsg_ROOM_TYPE
            .Item(0, 7) = m_sMsg_TIER
            .Item(0, 8) = m_sMsg_STATUS
            .Item(0, 9) = m_sMsg_NIGHTS
            .Item(0, 10) = m_sMsg_APPLIED

            .Rows(0).Height = 30

        End With


    End Sub

    ''' <summary>
    ''' LoadCombo comes first because RefreshGrid reads the lists it builds.
    ''' </summary>
    Private Sub frmFroSysIntRM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadCombo()
        Call RefreshGrid()
    End Sub

    ''' <summary>
    ''' Each date button moves the shared calendar to its own Top value and toggles it, so a second
    ''' click hides it. Cal1_DateSelected relies on that Top value to know which box to fill.
    ''' </summary>
    Private Sub pbPostFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPostFrom.Click
        Try
            Cal1.Top = 50
            Cal1.Left = 235
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                ' When opened, the calendar starts at Utility.AccountingTimeStamp.
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Top 73 marks the Post To box.
    ''' </summary>
    Private Sub pbPostTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbPostTo.Click
        Try
            Cal1.Top = 73
            Cal1.Left = 235
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Top 107 marks the Effective From box.
    ''' </summary>
    Private Sub pbEffFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEffFrom.Click
        Try
            Cal1.Top = 107
            Cal1.Left = 235
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Top 130 marks the Effective Thru box.
    ''' </summary>
    Private Sub pbEffThru_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbEffThru.Click
        Try
            Cal1.Top = 130
            Cal1.Left = 235
            Cal1.Visible = Not Cal1.Visible
            Cal1.Enabled = Not Cal1.Enabled
            If Cal1.Visible = True Then
                Cal1.SetDate(Utility.AccountingTimeStamp)
                Cal1.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The Case values must match the Top values set by the four button handlers. A date picked for
    ''' a From box also enables that range's To box and button.
    ''' </summary>
    Private Sub Cal1_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        Try
            Select Case Cal1.Top
                Case 50
                    ' The Date is converted to text using the current culture's format.
                    ' RefreshData parses it back with IsDate and CType.
                    txtPostFrom.Text = e.Start
                    txtPostTo.Enabled = True
                    pbPostTo.Enabled = True
                Case 73
                    txtPostTo.Text = e.Start
                Case 107
                    txtEffFrom.Text = e.Start
                    txtEffThru.Enabled = True
                    pbEffThru.Enabled = True
                Case 130
                    txtEffThru.Text = e.Start
            End Select
        Catch ex As Exception
        Finally
            ' The calendar is hidden in Finally so that it closes after every selection, even when
            ' setting the text fails.
            Cal1.Visible = False
            Cal1.Enabled = False
        End Try
    End Sub


    ''' <summary>
    ''' Loads new data and then rebuilds the grid. The process handler calls this too, once uploads
    ''' finish.
    ''' </summary>
    Private Sub pbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.Click
        Cursor = Cursors.WaitCursor
        Call RefreshData()
        Call RefreshGrid()
        Cursor = Cursors.Default
    End Sub

    Private Sub pbRefresh_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseEnter
        ' Hover images are fetched through the translation helper, so they follow the current
        ' language.
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_C")
    End Sub
    Private Sub pbRefresh_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRefresh.MouseLeave
        pbRefresh.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbRefresh_G")
    End Sub

    Private Sub pbProcess_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbProcess.MouseEnter
        ' Non-supervisors get no hover change, matching the click check below.
        If Globals.VM_EmpLogIn.Supervisor = True Then
            pbProcess.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbProcess_C")
        End If
    End Sub
    Private Sub pbProcess_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbProcess.MouseLeave
        If Globals.VM_EmpLogIn.Supervisor = True Then
            pbProcess.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbProcess_G")
        End If
    End Sub
    ''' <summary>
    ''' Supervisors only, after a Yes confirmation. The button is disabled during the run so it
    ''' cannot be started twice, and the grid is refreshed afterwards.
    ''' </summary>
    Private Sub pbProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbProcess.Click

        If Globals.VM_EmpLogIn.Supervisor = True Then

            If MsgBox(m_sMsg_Are_you_sure_you_want_to, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                Cursor = Cursors.WaitCursor
                pbProcess.Enabled = False
                Try
                    lblProgress.Text = m_sMsg_Processing & " ..."
                    ' There is no Catch, so an error here still propagates. Finally restores the
                    ' label, button and cursor either way.
                    EasyRMS.CheckForUpload()
                    pbRefresh_Click(sender, e)
                Finally
                    lblProgress.Text = ""
                    pbProcess.Enabled = True
                    Cursor = Cursors.Default
                End Try

            End If

        End If
    End Sub
End Class
