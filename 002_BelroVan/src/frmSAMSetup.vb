Option Compare Text
#Region ".NET Imports"
Imports System.Windows.Forms
#End Region
#Region "Custom Imports"
Imports BelroVan.Business
Imports BelroVan.Data
Imports C1.Win.C1TrueDBGrid
#End Region

Public Class frmSAMSetup

    '#Language

    Dim mdsSystemParam As New DataTable
    Dim m_bFormHasFocus As Boolean
    Dim arrMarket As ArrayList
    Dim arrReason As ArrayList
    Dim arrReferral As ArrayList

    Public m_sMsg_Accounting_code_must_not_be_blank As String = "Accounting code must not be blank"
    Public m_sMsg_BelroVan As String = "BelroVan"
    Public m_sMsg_Caught_exception As String = "Caught exception: "
    Public m_sMsg_CODE As String = "CODE"
    Public m_sMsg_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_Delete_Row As String = "Delete Row?"
    Public m_sMsg_Caution As String = "Caution!"
    Public m_sMsg_Company_Code_in_use As String = "Company Code in use."
    Public m_sMsg_Duplicate_Entries_are_not_allowed As String = "Duplicate Entries are not allowed."
    Public m_sMsg_Data_Entry_Error As String = "Data Entry Error"
    Public m_sMsg_ACTIVE As String = "ACTIVE"
    Public m_sMsg_BUDGET_PR As String = "BUDGET %"
    Public m_sMsg_Deafult_must_not_be_blank As String = "Deafult must not be blank"


    ''' <summary>
    ''' Counts the CODE cells that match sEntry after trimming and upper-casing: every row in the
    ''' grid (RowCount), plus the text of the cell being edited, including rows scrolled out of
    ''' view. Callers treat a count above 1 as a duplicate. For example, typing
    ''' "abc" while another row holds "ABC" gives 1 from the rows plus 1 for the edit, a
    ''' total of 2.
    ''' </summary>
    Private Function GetSCCodesEntryCount(ByVal sEntry As String, iColumn As Int32) As Int32
        Dim i As Int32 = 0
        Dim iEntryCount As Int32 = 0


        While (i < grdSourceCategoryCodes.RowCount)
            If Trim(UCase(Trim(grdSourceCategoryCodes.Columns(iColumn).CellText(i)))) = UCase(sEntry) Then
                iEntryCount += 1
            End If
            i = i + 1
        End While
        If Trim(UCase(Trim(grdSourceCategoryCodes.Columns(iColumn).Text))) = UCase(sEntry) Then
            iEntryCount = iEntryCount + 1
        End If

        Return iEntryCount
    End Function

    ''' <summary>
    ''' Same count as GetSCCodesEntryCount, taken over grdMarketSegments.
    ''' </summary>
    Private Function GetgrdMrktSegEntryCount(ByVal sEntry As String, iColumn As Int32) As Int32
        Dim i As Int32 = 0
        Dim iEntryCount As Int32 = 0


        While (i < grdMarketSegments.RowCount)
            If Trim(UCase(Trim(grdMarketSegments.Columns(iColumn).CellText(i)))) = UCase(sEntry) Then
                iEntryCount += 1
            End If
            i = i + 1
        End While
        If Trim(UCase(Trim(grdMarketSegments.Columns(iColumn).Text))) = UCase(sEntry) Then
            iEntryCount = iEntryCount + 1
        End If

        Return iEntryCount
    End Function

    ''' <summary>
    ''' Same count as GetSCCodesEntryCount, taken over grdReasons.
    ''' </summary>
    Private Function GetReasonsEntryCount(ByVal sEntry As String, iColumn As Int32) As Int32
        Dim i As Int32 = 0
        Dim iEntryCount As Int32 = 0


        While (i < grdReasons.RowCount)
            If Trim(UCase(Trim(grdReasons.Columns(iColumn).CellText(i)))) = UCase(sEntry) Then
                iEntryCount += 1
            End If
            i = i + 1
        End While
        If Trim(UCase(Trim(grdReasons.Columns(iColumn).Text))) = UCase(sEntry) Then
            iEntryCount = iEntryCount + 1
        End If

        Return iEntryCount
    End Function

    ''' <summary>
    ''' Same count as GetSCCodesEntryCount, taken over grdReferralCodes.
    ''' </summary>
    Private Function GetRefCodeEntryCount(ByVal sEntry As String, iColumn As Int32) As Int32
        Dim i As Int32 = 0
        Dim iEntryCount As Int32 = 0


        While (i < grdReferralCodes.RowCount)
            If Trim(UCase(Trim(grdReferralCodes.Columns(iColumn).CellText(i)))) = UCase(sEntry) Then
                iEntryCount += 1
            End If
            i = i + 1
        End While
        If Trim(UCase(Trim(grdReferralCodes.Columns(iColumn).Text))) = UCase(sEntry) Then
            iEntryCount = iEntryCount + 1
        End If

        Return iEntryCount
    End Function

    Private Sub frmManWarran_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)
        ' Loaded before SetupcboBoxes, whose Populate calls read row 0 of this table.
        mdsSystemParam = Business.Management.GetSystemParam.Tables(0)
        SetupcboBoxes()
        SetupgrdSourceCategoryCodes()
        SetupgrdMarketSegments()
        SetupgrdReasons()
        SetupgrdReferralCodes()
        m_bFormHasFocus = True
    End Sub

    ''' <summary>
    ''' Uses the same -1 placeholder test as frmSAMSetup_Closing.
    ''' </summary>
    Private Sub ValidateData()
        Dim bValidData As Boolean = True

        If (cboMarket.Visible = True And cboMarket.SelectedValue = -1) _
                            OrElse (cboReason.Visible = True And cboReason.SelectedValue = -1) _
                            OrElse (cboReferral.Visible = True And cboReferral.SelectedValue = -1) Then
            MsgBox(m_sMsg_Accounting_code_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            bValidData = False
            cboMarket.Focus()
        End If
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Dim SLC As C1.Win.C1TrueDBGrid.C1TrueDBGrid

        Dim dt As DataTable

        ' The flag is cleared before the UpdateData calls below because committing a pending CODE
        ' edit raises BeforeColUpdate. With the flag off and the form not focused, a duplicate
        ' code is cancelled there without a message box and without clearing the cell.
        m_bFormHasFocus = False
        Me.Invalidate()

        ' Pending cell edits are pushed into each bound DataTable first. Without this, the last
        ' edited cell would not be in the table handed to Globals.Tables.Update.
        Me.grdSourceCategoryCodes.UpdateData()
        Me.grdMarketSegments.UpdateData()
        Me.grdReasons.UpdateData()
        Me.grdReferralCodes.UpdateData()

        ' Each table is saved in its own Try so that a failure on one list is reported while the
        ' remaining lists and the system parameters are still saved.
        Try
            SLC = grdSourceCategoryCodes
            dt = SLC.DataSource
            Globals.Tables.Update(dt)
            SLC.DataSource = dt
        Catch ex As Exception
            MsgBox(m_sMsg_Caught_exception & ex.Message)
        End Try

        Try
            SLC = grdMarketSegments
            dt = SLC.DataSource
            Globals.Tables.Update(dt)
            SLC.DataSource = dt
        Catch ex As Exception
            MsgBox(m_sMsg_Caught_exception & ex.Message)
        End Try

        Try
            SLC = grdReasons
            dt = SLC.DataSource
            Globals.Tables.Update(dt)
            SLC.DataSource = dt
        Catch ex As Exception
            MsgBox(m_sMsg_Caught_exception & ex.Message)
        End Try

        Try
            SLC = grdReferralCodes
            dt = SLC.DataSource
            Globals.Tables.Update(dt)
            SLC.DataSource = dt
        Catch ex As Exception
            MsgBox(m_sMsg_Caught_exception & ex.Message)
        End Try

        ' The settings live in row 0 of the system parameter table, and that row must exist. A
        ' combo left on the blank placeholder (-1), or with no selection, stores DBNull, meaning
        ' no default. Checking Required resets the combo to the placeholder, so a required list
        ' normally saves no default.
        Try
            mdsSystemParam.Rows(0)("MarketRequired") = chkReqMarquet.Checked
            mdsSystemParam.Rows(0)("MarketRequired") = chkReqMarquet.Checked
            If cboMarket.SelectedValue Is Nothing OrElse cboMarket.SelectedValue = -1 Then
                mdsSystemParam.Rows(0)("MarketDefault") = DBNull.Value
            Else
                mdsSystemParam.Rows(0)("MarketDefault") = cboMarket.SelectedValue
            End If


            mdsSystemParam.Rows(0)("ReasonRequired") = chkRequiredReason.Checked
            If cboReason.SelectedValue Is Nothing OrElse cboReason.SelectedValue = -1 Then
                mdsSystemParam.Rows(0)("ReasonDefault") = DBNull.Value
            Else
                mdsSystemParam.Rows(0)("ReasonDefault") = cboReason.SelectedValue
            End If

            mdsSystemParam.Rows(0)("ReferralRequired") = chkRequiredReferral.Checked
            If cboReferral.SelectedValue Is Nothing OrElse cboReferral.SelectedValue = -1 Then
                mdsSystemParam.Rows(0)("ReferralDefault") = DBNull.Value
            Else
                mdsSystemParam.Rows(0)("ReferralDefault") = cboReferral.SelectedValue
            End If

            Globals.Tables.Update(mdsSystemParam)
        Catch ex As Exception
            MsgBox(m_sMsg_Caught_exception & ex.Message)
        End Try

        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' Binds the three default combos, each with a blank placeholder item (ID -1) at index 0 that
    ''' stands for no default. The Items.Count check binds the list and attaches the key handler
    ''' only once. This must run after mdsSystemParam is loaded, since the Populate calls read it.
    ''' </summary>
    Private Sub SetupcboBoxes()

        arrMarket = Nothing
        arrMarket = Utility.BuildComboArray("vw_VM_GenSalesMarketSeg", "MarketSegment", "MarketSegID", "", "", "", "", True)
        If cboMarket.Items.Count = 0 Then
            With cboMarket
                ' Index 0 is the placeholder. The Populate and CheckedChanged methods select it by
                ' index, while FormClosing and OnClosed recognise it by the value -1.
                arrMarket.Insert(0, New ComboArray("", -1))
                .DataSource = arrMarket
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedValue = 0
            End With
            AddHandler cboMarket.KeyDown, AddressOf Utility.ComboKeyDown
        End If

        arrReason = Nothing
        arrReason = Utility.BuildComboArray("vw_VM_GenSalesReason", "ReasonCode", "ReasonCodeID", "", "", "", "", True)
        If cboReason.Items.Count = 0 Then
            With cboReason
                arrReason.Insert(0, New ComboArray("", -1))
                .DataSource = arrReason
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedValue = 0
            End With
            AddHandler cboReason.KeyDown, AddressOf Utility.ComboKeyDown
        End If

        arrReferral = Nothing
        arrReferral = Utility.BuildComboArray("vw_VM_GenSalesReferral", "ReferralCode", "ReferralCodeID", "", "", "", "", True)
        If cboReferral.Items.Count = 0 Then
            With cboReferral
                arrReferral.Insert(0, New ComboArray("", -1))
                .DataSource = arrReferral
                .ValueMember = "ID"
                .DisplayMember = "Description"
                .SelectedValue = 0
            End With
            AddHandler cboReferral.KeyDown, AddressOf Utility.ComboKeyDown
        End If
        PopulateMarket()
        PopulateReason()
        PopulateReferral()
    End Sub

    Private Sub PopulateMarket()
        ' Setting Checked raises chkReqMarquet_CheckedChanged when the value changes, and that
        ' handler resets the combo to the placeholder. The stored default is applied after this
        ' line; moving it earlier would lose it.
        chkReqMarquet.Checked = mdsSystemParam.Rows(0)("MarketRequired")
        If chkReqMarquet.Checked Then
            lbldefault.Visible = False
            cboMarket.Visible = False
            cboMarket.SelectedIndex = 0
        Else
            lbldefault.Visible = True
            cboMarket.Visible = True
            ' DBNull means no default was saved, so index 0, the blank placeholder added in
            ' SetupcboBoxes, is selected instead.
            If Not mdsSystemParam.Rows(0)("MarketDefault") Is Convert.DBNull Then
                cboMarket.SelectedValue = mdsSystemParam.Rows(0)("MarketDefault")
            Else
                cboMarket.SelectedIndex = 0
            End If
        End If

    End Sub

    Private Sub PopulateReason()
        ' As in PopulateMarket, Checked is set before the stored default is selected, because the
        ' CheckedChanged handler resets the combo to index 0.
        chkRequiredReason.Checked = mdsSystemParam.Rows(0)("ReasonRequired")
        If chkRequiredReason.Checked Then
            lblDefaultReason.Visible = False
            cboReason.Visible = False
            cboReason.SelectedIndex = 0
        Else
            lblDefaultReason.Visible = True
            cboReason.Visible = True

            If Not mdsSystemParam.Rows(0)("ReasonDefault") Is Convert.DBNull Then
                cboReason.SelectedValue = mdsSystemParam.Rows(0)("ReasonDefault")
            Else
                cboReason.SelectedIndex = 0
            End If

        End If

    End Sub

    Private Sub PopulateReferral()
        ' As in PopulateMarket, Checked is set before the stored default is selected, because the
        ' CheckedChanged handler resets the combo to index 0.
        chkRequiredReferral.Checked = mdsSystemParam.Rows(0)("ReferralRequired")

        If chkRequiredReferral.Checked Then
            lblDefaultReferral.Visible = False
            cboReferral.Visible = False
            cboReferral.SelectedIndex = 0
        Else
            lblDefaultReferral.Visible = True
            cboReferral.Visible = True
            If Not mdsSystemParam.Rows(0)("ReferralDefault") Is Convert.DBNull Then
                cboReferral.SelectedValue = mdsSystemParam.Rows(0)("ReferralDefault")
            Else
                cboReferral.SelectedIndex = 0
            End If

        End If
    End Sub

    Private Sub SetupgrdSourceCategoryCodes()
        With grdSourceCategoryCodes
            'Assign Table to the Grid
            .DataSource = Globals.Tables.SalesSourceCategoryCode(" ORDER BY Code ")

            'GridHeaderBkgrColor
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor

            'GridHeaderTextColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor

            'GridIndicatorColColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor

            'GridBkgrColor
            .BackColor = Utility.GridBkgrColor

            'Hide the RWID column
            .Splits(0).DisplayColumns(0).Visible = False

            'Set columns width

            .Splits(0).DisplayColumns(1).Width = 80
            .Splits(0).DisplayColumns(2).Width = 254


            'Align Column Headers
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            'Set the height of the headers
            .Splits(0).ColumnCaptionHeight = 30

            'Change the headers
            .Columns(1).Caption = m_sMsg_CODE
            ' DataWidth caps typed input at 10 characters for a category code and 50 for its
            ' description.
            .Columns(1).DataWidth = 10

            .Columns(2).Caption = m_sMsg_DESCRIPTION
            .Columns(2).DataWidth = 50

        End With
    End Sub

    ''' <summary>
    ''' A row with a blank code or description is not committed to the data source.
    ''' </summary>
    Private Sub grdSourceCategoryCodes_BeforeUpdate(ByVal sender As Object, ByVal e As CancelEventArgs) Handles grdSourceCategoryCodes.BeforeUpdate
        If grdSourceCategoryCodes.Columns("Code").Text = "" Then
            e.Cancel = True
            Exit Sub
        End If
        If grdSourceCategoryCodes.Columns("Description").Text = "" Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The row is removed only after a Yes, and only when SalesSourceCategoryUsage for the hidden
    ''' RWID in column 0 returns 0. Any positive count keeps the row.
    ''' </summary>
    Private Sub grdgrdSourceCategoryCodes_BeforeDelete(ByVal sender As Object, ByVal e As CancelEventArgs) Handles grdSourceCategoryCodes.BeforeDelete
        Dim DR As MsgBoxResult
        DR = MsgBox(m_sMsg_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_Caution)
        If DR = MsgBoxResult.Yes Then
            If Business.SAM.SalesSourceCategoryUsage(grdSourceCategoryCodes.Columns(0).Text) > 0 Then
                MsgBox(m_sMsg_Company_Code_in_use)
                e.Cancel = True
            Else
                e.Cancel = False
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Only the CODE column (index 1) is checked. A duplicate always cancels the edit. The message
    ''' box and the cleared cell appear only when m_bFormHasFocus or Me.Focused is set; otherwise
    ''' the edit is cancelled silently. An accepted code is stored trimmed and upper-cased, which
    ''' keeps later comparisons consistent.
    ''' </summary>
    Private Sub grdSourceCategoryCodes_BeforeColUpdate(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdSourceCategoryCodes.BeforeColUpdate
        If e.ColIndex = 1 Then
            Dim iEntryCount As Int32 = GetSCCodesEntryCount(UCase(Trim(grdSourceCategoryCodes.Columns(1).Text)), 1)

            If iEntryCount > 1 Then
                If m_bFormHasFocus Or Me.Focused Then
                    MsgBox(m_sMsg_Duplicate_Entries_are_not_allowed, MsgBoxStyle.Information, m_sMsg_Data_Entry_Error)
                    grdSourceCategoryCodes.Columns(1).Text = String.Empty
                End If

                e.Cancel = True
            Else
                grdSourceCategoryCodes.Columns(1).Text = UCase(Trim(grdSourceCategoryCodes.Columns(1).Text))
            End If
        End If
    End Sub

    Private Sub SetupgrdMarketSegments()

        With grdMarketSegments
            'Assign Table to the Grid
            .DataSource = Globals.Tables.SalesMarketSegment(" ORDER BY MarketSegment ")

            'GridHeaderBkgrColor
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor

            'GridHeaderTextColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor

            'GridIndicatorColColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor

            'GridBkgrColor
            .BackColor = Utility.GridBkgrColor

            'Hide the RWID column
            .Splits(0).DisplayColumns(0).Visible = False

            'Set columns width

            .Splits(0).DisplayColumns(1).Width = 80
            .Splits(0).DisplayColumns(2).Width = 194
            .Splits(0).DisplayColumns(3).Width = 100
            .Splits(0).DisplayColumns(4).Width = 60


            'Align Column Headers
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            'Convert CheckBox columns from text to CheckBox

            .Columns("SegmentActive").ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox

            'Set the height of the headers
            .Splits(0).ColumnCaptionHeight = 30

            'Change the headers
            .Columns(1).Caption = m_sMsg_CODE
            ' DataWidth caps typed input at 6 characters for a segment code and 30 for its
            ' description.
            .Columns(1).DataWidth = 6

            .Columns(2).Caption = m_sMsg_DESCRIPTION
            .Columns(2).DataWidth = 30

            .Columns(3).Caption = m_sMsg_BUDGET_PR

            .Columns(4).Caption = m_sMsg_ACTIVE
        End With

    End Sub

    ''' <summary>
    ''' A row with a blank code or description is not committed to the data source.
    ''' </summary>
    Private Sub grdMarketSegments_BeforeUpdate(ByVal sender As Object, ByVal e As CancelEventArgs) Handles grdMarketSegments.BeforeUpdate
        If grdMarketSegments.Columns("MarketSegment").Text = "" Then
            e.Cancel = True
            Exit Sub
        End If
        If grdMarketSegments.Columns("Description").Text = "" Then
            e.Cancel = True
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' After a Yes, DeleteMarketSegmentCodeStats is called with the hidden RWID from column 0,
    ''' before the grid removes the row. A False result keeps the row and reports the code as in
    ''' use.
    ''' </summary>
    Private Sub grdMarketSegments_BeforeDelete(ByVal sender As Object, ByVal e As CancelEventArgs) Handles grdMarketSegments.BeforeDelete
        Dim DR As MsgBoxResult
        DR = MsgBox(m_sMsg_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_Caution)
        If DR = MsgBoxResult.Yes Then

            If Not Business.SAM.DeleteMarketSegmentCodeStats(grdMarketSegments.Columns(0).Text) Then
                MsgBox(m_sMsg_Company_Code_in_use)
                e.Cancel = True
            Else
                e.Cancel = False
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' New rows start as active. Column 4 is addressed by index, not by name, so it must stay the
    ''' ACTIVE check box column set up in SetupgrdMarketSegments.
    ''' </summary>
    Private Sub grdMarketSegments_RowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdMarketSegments.RowColChange
        If grdMarketSegments.AddNewMode = 1 Then
            grdMarketSegments.Columns(4).Value = True
        End If
    End Sub

    ''' <summary>
    ''' Same duplicate rule as grdSourceCategoryCodes_BeforeColUpdate.
    ''' </summary>
    Private Sub grdMarketSegments_BeforeColUpdate(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdMarketSegments.BeforeColUpdate
        If e.ColIndex = 1 Then
            Dim iEntryCount As Int32 = GetgrdMrktSegEntryCount(UCase(Trim(grdMarketSegments.Columns(1).Text)), 1)

            If iEntryCount > 1 Then
                If m_bFormHasFocus Or Me.Focused Then
                    MsgBox(m_sMsg_Duplicate_Entries_are_not_allowed, MsgBoxStyle.Information, m_sMsg_Data_Entry_Error)
                    grdMarketSegments.Columns(1).Text = String.Empty
                End If

                e.Cancel = True
            Else
                grdMarketSegments.Columns(1).Text = UCase(Trim(grdMarketSegments.Columns(1).Text))
            End If
        End If
    End Sub

    Private Sub SetupgrdReasons()

        With grdReasons
            'Assign Table to the Grid
            .DataSource = Globals.Tables.SalesReasonForStay(" ORDER BY ReasonCode ")

            'GridHeaderBkgrColor
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor

            'GridHeaderTextColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor

            'GridIndicatorColColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor

            'GridBkgrColor
            .BackColor = Utility.GridBkgrColor

            'Hide the RWID column
            .Splits(0).DisplayColumns(0).Visible = False

            'Set columns width

            .Splits(0).DisplayColumns(1).Width = 80
            .Splits(0).DisplayColumns(2).Width = 194
            .Splits(0).DisplayColumns(3).Width = 60


            'Align Column Headers
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            'Convert CheckBox columns from text to CheckBox

            .Columns("ReasonActive").ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox

            'Set the height of the headers
            .Splits(0).ColumnCaptionHeight = 30

            'Change the headers
            .Columns(1).Caption = m_sMsg_CODE
            ' DataWidth caps typed input at 6 characters for a reason code and 30 for its
            ' description.
            .Columns(1).DataWidth = 6

            .Columns(2).Caption = m_sMsg_DESCRIPTION
            .Columns(2).DataWidth = 30

            .Columns(3).Caption = m_sMsg_ACTIVE
        End With

    End Sub

    ''' <summary>
    ''' A row with a blank code or description is not committed to the data source.
    ''' </summary>
    Private Sub grdReasons_BeforeUpdate(ByVal sender As Object, ByVal e As CancelEventArgs) Handles grdReasons.BeforeUpdate
        If grdReasons.Columns("ReasonCode").Text = "" Then
            e.Cancel = True
            Exit Sub
        End If
        If grdReasons.Columns("Description").Text = "" Then
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' After a Yes, DeleteReasonForStayCodeStats is called with the hidden RWID from column 0,
    ''' before the grid removes the row. A False result keeps the row and reports the code as in
    ''' use.
    ''' </summary>
    Private Sub grdReasons_BeforeDelete(ByVal sender As Object, ByVal e As CancelEventArgs) Handles grdReasons.BeforeDelete
        Dim DR As MsgBoxResult
        DR = MsgBox(m_sMsg_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_Caution)
        If DR = MsgBoxResult.Yes Then
            If Not Business.SAM.DeleteReasonForStayCodeStats(grdReasons.Columns(0).Text) Then
                MsgBox(m_sMsg_Company_Code_in_use)
                e.Cancel = True
            Else
                e.Cancel = False
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' New rows start as active. Column 3 must stay the ACTIVE check box column set up in
    ''' SetupgrdReasons.
    ''' </summary>
    Private Sub grdReasons_RowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdReasons.RowColChange
        If grdReasons.AddNewMode = 1 Then
            grdReasons.Columns(3).Value = True
        End If
    End Sub

    ''' <summary>
    ''' Same duplicate rule as grdSourceCategoryCodes_BeforeColUpdate.
    ''' </summary>
    Private Sub grdReasons_BeforeColUpdate(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdReasons.BeforeColUpdate
        If e.ColIndex = 1 Then
            Dim iEntryCount As Int32 = GetReasonsEntryCount(UCase(Trim(grdReasons.Columns(1).Text)), 1)

            If iEntryCount > 1 Then
                If m_bFormHasFocus Or Me.Focused Then
                    MsgBox(m_sMsg_Duplicate_Entries_are_not_allowed, MsgBoxStyle.Information, m_sMsg_Data_Entry_Error)
                    grdReasons.Columns(1).Text = String.Empty
                End If

                e.Cancel = True
            Else
                grdReasons.Columns(1).Text = UCase(Trim(grdReasons.Columns(1).Text))
            End If
        End If
    End Sub

    Private Sub SetupgrdReferralCodes()

        With grdReferralCodes
            'Assign Table to the Grid
            .DataSource = Globals.Tables.SalesReferralCode(" ORDER BY ReferralCode ")

            'GridHeaderBkgrColor
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor

            'GridHeaderTextColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor

            'GridIndicatorColColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor

            'GridBkgrColor
            .BackColor = Utility.GridBkgrColor

            'Hide the RWID column
            .Splits(0).DisplayColumns(0).Visible = False

            'Set columns width

            .Splits(0).DisplayColumns(1).Width = 80
            .Splits(0).DisplayColumns(2).Width = 194
            .Splits(0).DisplayColumns(3).Width = 100
            .Splits(0).DisplayColumns(4).Width = 60


            'Align Column Headers
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center

            'Convert CheckBox columns from text to CheckBox

            .Columns("ReferralActive").ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox

            'Set the height of the headers
            .Splits(0).ColumnCaptionHeight = 30

            'Change the headers
            .Columns(1).Caption = m_sMsg_CODE
            ' DataWidth caps typed input at 6 characters for a referral code and 30 for its
            ' description.
            .Columns(1).DataWidth = 6

            .Columns(2).Caption = m_sMsg_DESCRIPTION
            .Columns(2).DataWidth = 30

            .Columns(3).Caption = m_sMsg_BUDGET_PR

            .Columns(4).Caption = m_sMsg_ACTIVE
        End With

    End Sub

    ''' <summary>
    ''' A row with a blank code or description is not committed to the data source.
    ''' </summary>
    Private Sub grdReferralCodes_BeforeUpdate(ByVal sender As Object, ByVal e As CancelEventArgs) Handles grdReferralCodes.BeforeUpdate
        If grdReferralCodes.Columns("ReferralCode").Text = "" Then
            e.Cancel = True
            Exit Sub
        End If
        If grdReferralCodes.Columns("Description").Text = "" Then
            e.Cancel = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' After a Yes, DeleteReferralCodeStats is called with the hidden RWID from column 0, before
    ''' the grid removes the row. A False result keeps the row and reports the code as in use.
    ''' </summary>
    Private Sub grdReferralCodes_BeforeDelete(ByVal sender As Object, ByVal e As CancelEventArgs) Handles grdReferralCodes.BeforeDelete
        Dim DR As MsgBoxResult
        DR = MsgBox(m_sMsg_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_Caution)
        If DR = MsgBoxResult.Yes Then
            If Not Business.SAM.DeleteReferralCodeStats(grdReferralCodes.Columns(0).Text) Then
                MsgBox(m_sMsg_Company_Code_in_use)
                e.Cancel = True
            Else
                e.Cancel = False
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' New rows start as active. Column 4 must stay the ACTIVE check box column set up in
    ''' SetupgrdReferralCodes.
    ''' </summary>
    Private Sub grdReferralCodes_RowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdReferralCodes.RowColChange
        If grdReferralCodes.AddNewMode = 1 Then
            grdReferralCodes.Columns(4).Value = True
        End If
    End Sub

    ''' <summary>
    ''' Same duplicate rule as grdSourceCategoryCodes_BeforeColUpdate.
    ''' </summary>
    Private Sub grdReferralCodes_BeforeColUpdate(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdReferralCodes.BeforeColUpdate
        If e.ColIndex = 1 Then
            Dim iEntryCount As Int32 = GetRefCodeEntryCount(UCase(Trim(grdReferralCodes.Columns(1).Text)), 1)

            If iEntryCount > 1 Then
                If m_bFormHasFocus Or Me.Focused Then
                    MsgBox(m_sMsg_Duplicate_Entries_are_not_allowed, MsgBoxStyle.Information, m_sMsg_Data_Entry_Error)
                    grdReferralCodes.Columns(1).Text = String.Empty
                End If

                e.Cancel = True
            Else
                grdReferralCodes.Columns(1).Text = UCase(Trim(grdReferralCodes.Columns(1).Text))
            End If
        End If
    End Sub

    ''' <summary>
    ''' m_bFormHasFocus is cleared on Deactivate, Leave, Validating and when the form is hidden. It
    ''' is set on Enter, MdiChildActivate and when the form is shown. Only the BeforeColUpdate
    ''' handlers read it.
    ''' </summary>
    Private Sub frmSAMSetup_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSAMSetup_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSAMSetup_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSAMSetup_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSAMSetup_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MdiChildActivate
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSAMSetup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing

        ' Closing is refused while a visible default combo is still on the blank placeholder, so a
        ' list that is not required must name a default. Hidden combos (Required checked) are not
        ' tested. OnClosed, which saves everything, runs only if this handler does not cancel.
        If (cboMarket.Visible = True And cboMarket.SelectedValue = -1) _
             OrElse (cboReason.Visible = True And cboReason.SelectedValue = -1) _
             OrElse (cboReferral.Visible = True And cboReferral.SelectedValue = -1) Then
            MsgBox(m_sMsg_Deafult_must_not_be_blank, MsgBoxStyle.OkOnly, m_sMsg_BelroVan)
            e.Cancel = True
        Else
            m_bFormHasFocus = False
        End If
    End Sub

    Private Sub frmSAMSetup_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible = True Then
            m_bFormHasFocus = True
        Else
            m_bFormHasFocus = False
        End If
    End Sub

    ''' <summary>
    ''' Either way the combo returns to the blank placeholder. Checking Required hides it, so
    ''' OnClosed saves no default. Unchecking shows it blank, and FormClosing refuses to close until
    ''' a default is picked.
    ''' </summary>
    Private Sub chkReqMarquet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReqMarquet.CheckedChanged
        If chkReqMarquet.Checked Then
            lbldefault.Visible = False
            cboMarket.Visible = False
            cboMarket.SelectedIndex = 0
        Else
            lbldefault.Visible = True
            cboMarket.Visible = True
            cboMarket.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Same placeholder reset as chkReqMarquet_CheckedChanged, for the reason default.
    ''' </summary>
    Private Sub chkRequiredReason_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRequiredReason.CheckedChanged
        If chkRequiredReason.Checked Then
            lblDefaultReason.Visible = False
            cboReason.Visible = False
            cboReason.SelectedIndex = 0
        Else
            lblDefaultReason.Visible = True
            cboReason.Visible = True
            cboReason.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Same placeholder reset as chkReqMarquet_CheckedChanged, for the referral default.
    ''' </summary>
    Private Sub chkRequiredReferral_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRequiredReferral.CheckedChanged
        If chkRequiredReferral.Checked Then
            lblDefaultReferral.Visible = False
            cboReferral.Visible = False
            cboReferral.SelectedIndex = 0
        Else
            lblDefaultReferral.Visible = True
            cboReferral.Visible = True
            cboReferral.SelectedIndex = 0
        End If
    End Sub

End Class
