' Edits two lookup tables side by side: a grid of promo codes keyed by source and discount, and a
' grid of corp codes tied to a company. Both are written back when OK is pressed. On load the form
' translates itself and sbFillScreen fetches both tables. SetupTwoWayGrids then binds each table
' to its grid, styles the columns, appends a blank entry row and attaches drop-down lists through
' sbSetupGridDropDowns. While editing, the ValidateEdit handlers reject bad cells, AfterEdit
' appends a fresh entry row once the last row gets data, and the Delete key removes the
' DefaultView row matching the selected grid row; SaveData commits any open edit, drops the
' trailing entry row and sends each table to Globals.SQLServer.UpdateByDataTable. Option Compare
' Text makes string comparisons with = and <> in this file case-insensitive, including the
' duplicate and RACK checks.
Option Compare Text

Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports BelroVan.Business

Public Class frmRateSetup

    '-- Prompt lines included in this form
    Public m_sMsg_0xf6fdf5fc_No_of_Days_in_Advance_and_Min_N As String = "No of Days in Advance and Min Nights Stay are not allowed for RACK rates!"
    Public m_sMsg_0xa6758583_Promo_Code_Description_is_limit As String = "Promo Code Description is limited to 150 characters!"
    Public m_sMsg_0x02c3eb2d_Description_is_not_allowed_for_ As String = "Description is not allowed for RACK rates!"
    Public m_sMsg_0xb46d9b4a_Show_Discount_is_not_allowed_fo As String = "Show Discount is not allowed for RACK rates!"
    Public m_sMsg_0x999b9652_Promo_Code_is_limited_to_6_char As String = "Promo Code is limited to 6 characters!"
    Public m_sMsg_0x6415883d_for_RACK_No_of_Days_in_Advance As String = "for RACK, No of Days in Advance and Min Nights Stay should be zero!"
    Public m_sMsg_0x4a04b98b_Cannot_have_duplicate_Source_ID As String = "Cannot have duplicate Source ID / Discount Codes!"
    Public m_sMsg_0x1d3f6c5f_Must_enter_Source_ID As String = "Must enter Source ID!"
    Public m_sMsg_0xbadc47ad_Delete_Company_Code_0 As String = "Delete Company Code: {0}?"
    Public m_sMsg_0x67210191_Delete_Corp_Code_0 As String = "Delete Corp Code: {0}?"
    Public m_sMsg_0xf07a22c1_Confirm_Delete As String = "Confirm Delete"
    Public m_sMsg_0x06842ae9_Duplicate_Entry_Company_0_i As String = "Duplicate Entry, Company: {0} is already entered!"
    Public m_sMsg_0x4713d436_Please_select_Company_for_this_ As String = "Please select Company for this Corp Code!"
    Public m_sMsg_0x7b99b3ab_Invalid_Entry_0_exists_as_Pr As String = "Invalid Entry, {0} exists as Promo Code, Please enter unique Corp Code!"
    Public m_sMsg_0x54564c94_Duplicate_Entry_Corp_Code_0 As String = "Duplicate Entry, Corp Code: {0} is already entered!"
    Public m_sMsg_0x0d30972c_Please_check_Corp_Code_entry_m As String = "Please check Corp Code entry (maximum length allowed: 6)!"
    Public m_sMsg_0xcecfb77c_Please_enter_Corp_Code_before_e As String = "Please enter Corp Code before entering details!"
    ''' <summary>
    ''' RACK is both the label of the discount entry with ID 0 that sbSetupGridDropDowns inserts
    ''' first and the text grdPromoCodes_ValidateEdit compares the chosen discount against.
    ''' </summary>
    Public m_sMsg_0x0005657b_RACK As String = "RACK"
    Public m_sMsg_0x47b845b9_COMPANY As String = "COMPANY"
    Public m_sMsg_0xa7247b42_CORP_CODE As String = "CORP CODE"
    Public m_sMsg_0x000004d4_ID As String = "ID"
    Public m_sMsg_0x055e4ea9_DAYS_IN_ADVANCE As String = "DAYS IN ADVANCE"
    Public m_sMsg_0x90e49079_MINIMUM_NIGHT_STAY As String = "MINIMUM NIGHT STAY"
    Public m_sMsg_0x66c54db9_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_0x0c206be0_SHOW_DISCOUNT As String = "SHOW DISCOUNT"
    Public m_sMsg_0x056147be_REASON As String = "REASON"
    Public m_sMsg_0x61207659_REFERRAL As String = "REFERRAL"
    Public m_sMsg_0x04946f04_MARKET As String = "MARKET"
    Public m_sMsg_0xb9d47e53_PROMO_CODE As String = "PROMO CODE"
    Public m_sMsg_0x0c77a1b0_DISCOUNT As String = "DISCOUNT"
    Public m_sMsg_0x057a0675_SOURCE As String = "SOURCE"

    ''' <summary>
    ''' Both tables are filled by sbFillScreen, bound directly as grid data sources and edited in
    ''' place until SaveData pushes their changes.
    ''' </summary>
    Dim mdtWebPromoCode As DataTable
    Dim mdtWebCorpCode As DataTable
    Dim mintPromoCodeRow As Integer
    Dim bFormLoaded As Boolean
    ''' <summary>
    ''' Lookup lists of ComboArray items (ID plus Description) that sbSetupGridDropDowns turns into
    ''' the grids' column DataMaps.
    ''' </summary>
    Dim marrDiscount As ArrayList
    Dim marrMktSgmt As ArrayList
    Dim marrRefCode As ArrayList
    Dim marrRsnCode As ArrayList
    Dim marrSource As ArrayList
    ''' <summary>
    ''' The tooltip and the grid cell it was last built for, used by grdPromoCodes_MouseMove so the
    ''' tip is rebuilt only when the pointer reaches another cell.
    ''' </summary>
    Dim mttTooltip As ToolTip
    Dim mintMouseRow As Integer
    Dim mintMouseCol As Integer
    ''' <summary>
    ''' Set by SaveData when either table fails to save; cmdOK_Click then leaves the form open.
    ''' </summary>
    Dim mbSaveFailed As Boolean


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            ' SaveData handles its own errors and reports them through mbSaveFailed, so OK closes
            ' the form only when both tables saved; otherwise the user keeps the edits and can
            ' press OK again.
            SaveData()
            If mbSaveFailed Then Exit Sub
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.MouseEnter
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub cmdOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.MouseLeave
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub cmdCancel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub

    Private Sub SaveData()

        ' Reset first so a failure from an earlier OK press does not block a later successful
        ' save.
        mbSaveFailed = False
        '-- Save Source/Promo Codes
        Try
            If Not mdtWebPromoCode Is Nothing AndAlso mdtWebPromoCode.Rows.Count > 0 Then
                ' Commits a cell still in edit mode into the bound table; without it the last
                ' typed value would be missing from the update.
                grdPromoCodes.FinishEditing()

                '-- Remove the "Adding" record for the next rate added by the user
                If IsDBNull(mdtWebPromoCode.Rows(mdtWebPromoCode.Rows.Count - 1)(0)) Then
                    ' Delete on a row that was only added removes it from the table outright,
                    ' while a row loaded from the database is only marked Deleted. Only the final
                    ' row is tested, since the grid keeps its blank entry row last.
                    mdtWebPromoCode.Rows(mdtWebPromoCode.Rows.Count - 1).Delete()
                End If

                '-- Old data was saved with a NULL value for 'Show Discount' value (and it is a checkbox), which is causing problems
                For i As Integer = 0 To mdtWebPromoCode.Rows.Count - 1
                    ' Reading a field of a Deleted row throws, so those rows are skipped.
                    If mdtWebPromoCode.Rows(i).RowState <> DataRowState.Deleted Then
                        If IsDBNull(mdtWebPromoCode.Rows(i)(6)) Then
                            mdtWebPromoCode.Rows(i).BeginEdit()
                            mdtWebPromoCode.Rows(i)(6) = False
                            mdtWebPromoCode.Rows(i).EndEdit()
                        End If
                    End If
                Next
                Globals.SQLServer.UpdateByDataTable(mdtWebPromoCode, "")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' The two saves are independent: a failure here is reported and flagged, and the corp
            ' code table below is still saved.
            mbSaveFailed = True
        End Try

        '-- Save 2-way Corp Code data
        Try
            If Not mdtWebCorpCode Is Nothing AndAlso mdtWebCorpCode.Rows.Count > 0 Then
                grdCorpCodes.FinishEditing()

                '-- Remove the "Adding" record for the next rate added by the user
                If IsDBNull(mdtWebCorpCode.Rows(mdtWebCorpCode.Rows.Count - 1)(0)) Then
                    ' Same trailing-row removal as above; the test is on column 0, the hidden ID
                    ' column, which the user never fills in.
                    mdtWebCorpCode.Rows(mdtWebCorpCode.Rows.Count - 1).Delete()
                End If

                Globals.SQLServer.UpdateByDataTable(mdtWebCorpCode, "")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            mbSaveFailed = True
        End Try


    End Sub

    Private Sub SetupTwoWayGrids()

        bFormLoaded = False

        '-- Setup Promo Codes grid
        grdPromoCodes.Clear()
        ' Binding makes grid row 0 the fixed header and grid row n show DefaultView row n - 1, the
        ' mapping both Delete handlers rely on.
        grdPromoCodes.DataSource = mdtWebPromoCode

        grdPromoCodes.Rows(0).HeightDisplay = 40
        grdPromoCodes.Rows(0).StyleDisplay.WordWrap = True

        grdPromoCodes.Cols(0).Visible = True
        grdPromoCodes.Cols(0).AllowEditing = True

        grdPromoCodes.Cols(1).Visible = True
        grdPromoCodes.Cols(1).AllowEditing = True

        grdPromoCodes.Cols(2).Visible = True
        grdPromoCodes.Cols(2).AllowEditing = True

        grdPromoCodes.Cols(3).Visible = True
        grdPromoCodes.Cols(3).AllowEditing = True

        grdPromoCodes.Cols(4).Visible = True
        grdPromoCodes.Cols(4).AllowEditing = True

        grdPromoCodes.Cols(5).Visible = True
        grdPromoCodes.Cols(5).AllowEditing = True

        grdPromoCodes.Cols(6).Visible = True
        grdPromoCodes.Cols(6).AllowEditing = True

        grdPromoCodes.Cols(7).Visible = True
        grdPromoCodes.Cols(7).AllowEditing = True

        grdPromoCodes.Cols(8).Visible = True
        grdPromoCodes.Cols(8).AllowEditing = True

        grdPromoCodes.Cols(9).Visible = True
        grdPromoCodes.Cols(9).AllowEditing = True

        PaintGrid(grdPromoCodes, 0, 1, 0, grdPromoCodes.Cols.Count - 1, -1, -1, -1, -1)

        '-- Sets the column alignment within the col heading
        grdPromoCodes.Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(1).TextAlignFixed = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(2).TextAlignFixed = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(3).TextAlignFixed = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(4).TextAlignFixed = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(5).TextAlignFixed = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(6).TextAlignFixed = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(7).TextAlignFixed = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
        grdPromoCodes.Cols(9).TextAlignFixed = TextAlignEnum.CenterCenter

        '-- Sets the column alignment of the data
        grdPromoCodes.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        grdPromoCodes.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(2).TextAlign = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(3).TextAlign = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(4).TextAlign = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(5).TextAlign = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(6).TextAlign = TextAlignEnum.CenterCenter
        grdPromoCodes.Cols(7).TextAlign = TextAlignEnum.LeftCenter
        grdPromoCodes.Cols(8).TextAlign = TextAlignEnum.CenterCenter
        grdPromoCodes.Cols(9).TextAlign = TextAlignEnum.CenterCenter

        '-- Set data types for columns
        grdPromoCodes.Cols(0).DataType = GetType(Integer)
        grdPromoCodes.Cols(1).DataType = GetType(Integer)
        grdPromoCodes.Cols(2).DataType = GetType(String)
        grdPromoCodes.Cols(3).DataType = GetType(String)
        grdPromoCodes.Cols(4).DataType = GetType(String)
        grdPromoCodes.Cols(5).DataType = GetType(Integer)
        ' Column 6 is Boolean, so the grid draws it as a checkbox, which is why SetupEditor and
        ' AfterEdit treat it differently from the other columns.
        grdPromoCodes.Cols(6).DataType = GetType(Boolean)
        grdPromoCodes.Cols(7).DataType = GetType(String)
        grdPromoCodes.Cols(8).DataType = GetType(Integer)
        grdPromoCodes.Cols(9).DataType = GetType(Integer)

        ' Header captions go into fixed row 0 from the message fields, replacing the bound column
        ' names.
        grdPromoCodes(0, 0) = Me.m_sMsg_0x057a0675_SOURCE
        grdPromoCodes(0, 1) = Me.m_sMsg_0x0c77a1b0_DISCOUNT
        grdPromoCodes(0, 2) = Me.m_sMsg_0xb9d47e53_PROMO_CODE
        grdPromoCodes(0, 3) = Me.m_sMsg_0x04946f04_MARKET
        grdPromoCodes(0, 4) = Me.m_sMsg_0x61207659_REFERRAL
        grdPromoCodes(0, 5) = Me.m_sMsg_0x056147be_REASON
        grdPromoCodes(0, 6) = Me.m_sMsg_0x0c206be0_SHOW_DISCOUNT
        grdPromoCodes(0, 7) = Me.m_sMsg_0x66c54db9_DESCRIPTION
        grdPromoCodes(0, 8) = Me.m_sMsg_0x90e49079_MINIMUM_NIGHT_STAY
        grdPromoCodes(0, 9) = Me.m_sMsg_0x055e4ea9_DAYS_IN_ADVANCE

        grdPromoCodes.Cols(0).Width = 58
        grdPromoCodes.Cols(1).Width = 70
        grdPromoCodes.Cols(2).Width = 50
        grdPromoCodes.Cols(3).Width = 70
        grdPromoCodes.Cols(4).Width = 75
        grdPromoCodes.Cols(5).Width = 55
        grdPromoCodes.Cols(6).Width = 68
        grdPromoCodes.Cols(7).Width = 258
        grdPromoCodes.Cols(8).Width = 75
        grdPromoCodes.Cols(9).Width = 75

        grdPromoCodes.Cols(7).StyleNew.WordWrap = True 'this alone does not work
        grdPromoCodes.Cols(7).StyleDisplay.WordWrap = True
        grdPromoCodes.Rows(0).Height = 40
        ' Sorting stays off because deletes turn the selected grid row into an index of the table's
        ' default view with Row - 1, and the blank entry row must stay last.
        grdPromoCodes.AllowSorting = AllowSortingEnum.None
        '-- Add row to the end of the grid:
        grdPromoCodes.Rows.Add()
        Common2011.SetGridColor(grdPromoCodes)


        '-- Setup 2-way Corp Code grid
        grdCorpCodes.Clear()
        grdCorpCodes.DataSource = mdtWebCorpCode

        ' Column 0 holds the record ID and stays hidden and read-only; only the corp code and the
        ' company are typed or picked.
        grdCorpCodes.Cols(0).Visible = False
        grdCorpCodes.Cols(0).AllowEditing = False

        grdCorpCodes.Cols(1).Visible = True
        grdCorpCodes.Cols(1).AllowEditing = True

        grdCorpCodes.Cols(2).Visible = True
        grdCorpCodes.Cols(2).AllowEditing = True

        PaintGrid(grdCorpCodes, 0, 1, 0, grdCorpCodes.Cols.Count - 1, -1, -1, -1, -1)

        grdCorpCodes.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        grdCorpCodes.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grdCorpCodes.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter

        '-- Sets the column alignment of the data
        grdCorpCodes.Cols(0).TextAlign = TextAlignEnum.CenterCenter
        grdCorpCodes.Cols(1).TextAlign = TextAlignEnum.CenterCenter
        grdCorpCodes.Cols(2).TextAlign = TextAlignEnum.LeftCenter

        grdCorpCodes.Cols(0).DataType = GetType(Integer)
        grdCorpCodes.Cols(1).DataType = GetType(String)
        grdCorpCodes.Cols(2).DataType = GetType(Integer)

        grdCorpCodes(0, 0) = Me.m_sMsg_0x000004d4_ID
        grdCorpCodes(0, 1) = Me.m_sMsg_0xa7247b42_CORP_CODE
        grdCorpCodes(0, 2) = Me.m_sMsg_0x47b845b9_COMPANY

        grdCorpCodes.Cols(0).Width = 25
        grdCorpCodes.Cols(1).Width = 67
        grdCorpCodes.Cols(2).Width = 255
        grdCorpCodes.AllowSorting = AllowSortingEnum.None
        '-- Add row to the end of the grid:
        grdCorpCodes.Rows.Add()
        Common2011.SetGridColor(grdCorpCodes)

        ' Drop-downs are attached last, after both grids are bound and their column types set.
        sbSetupGridDropDowns()



        bFormLoaded = True

    End Sub


    Private Sub sbFillScreen()
        ' Only loads the tables; nothing is bound until SetupTwoWayGrids runs, so
        ' frmRateSetup_Load calls the two in this order.
        mdtWebPromoCode = WebRes.GetPromoCodes
        mdtWebCorpCode = WebLinkRes.GetWebCorpCodes
    End Sub
    Private Sub sbSetupGridDropDowns()
        Dim Combo As ComboArray
        Dim grdMktSgmtCol As New Specialized.ListDictionary
        Dim grdReferralCol As New Specialized.ListDictionary
        Dim grdReasonCol As New Specialized.ListDictionary
        Dim grdDiscountCol As New Specialized.ListDictionary
        Dim grdSourceCol As New Specialized.ListDictionary
        Try
            ' Each lookup loads in its own Try, so a list that fails to load falls back to an
            ' empty list and the others still load.
            Try
                marrMktSgmt = Utility.BuildComboArray("SalesMarketSegment", "MarketSegment", "MarketSegID", "", "", "SegmentActive=1", "", True)
            Catch
                marrMktSgmt = New ArrayList
            End Try
            Try
                marrSource = Utility.BuildComboArray("vw_VM_GenSalesSource", "CompanyName", "SourceCodeID", "SourceCode", "", "SourceActive=1", "", False)
            Catch
                marrSource = New ArrayList
            End Try
            Try
                marrRefCode = Utility.BuildComboArray("SalesReferralCode", "ReferralCode", "ReferralCodeID", "", "", "ReferralActive=1", "", True)
            Catch
                marrRefCode = New ArrayList
            End Try
            Try
                marrRsnCode = Utility.BuildComboArray("SalesReasonForStay", "ReasonCode", "ReasonCodeID", "", "", "ReasonActive=1", "", True)
            Catch
                marrRsnCode = New ArrayList
            End Try
            Try
                marrDiscount = Utility.BuildComboArray("DiscountCode", "DiscountCode", "DiscountCodeID", "", "", "", "DiscountCode", True)
                ' The RACK entry goes first with ID 0, so a discount cell value of 0 means RACK,
                ' and the RACK rules in grdPromoCodes_ValidateEdit test GetData(row, 1) = 0.
                ' Example: picking RACK stores 0, after which typing 3 into column 8 is rejected.
                marrDiscount.Insert(0, New ComboArray(Me.m_sMsg_0x0005657b_RACK, 0))
            Catch
                ' A list that was already built is kept if only the RACK insert failed.
                If marrDiscount Is Nothing Then marrDiscount = New ArrayList
            End Try

            ' Each ListDictionary maps ID to Description. A repeated ID makes Add throw, and the
            ' outer handler then leaves every DataMap assignment below undone.
            For Each Combo In marrMktSgmt
                Call grdMktSgmtCol.Add(Combo.ID, Combo.Description)
            Next
            For Each Combo In marrRefCode
                Call grdReferralCol.Add(Combo.ID, Combo.Description)
            Next
            For Each Combo In marrRsnCode
                Call grdReasonCol.Add(Combo.ID, Combo.Description)
            Next
            For Each Combo In marrDiscount
                Call grdDiscountCol.Add(Combo.ID, Combo.Description)
            Next
            For Each Combo In marrSource
                Call grdSourceCol.Add(Combo.ID, Combo.Description)
            Next

            ' With a DataMap the cell stores the ID and shows the Description, so GetDataDisplay
            ' and the combo editor text give descriptions while GetData gives IDs.
            grdPromoCodes.Cols(1).DataMap = grdDiscountCol
            grdPromoCodes.Cols(3).DataMap = grdMktSgmtCol
            grdPromoCodes.Cols(4).DataMap = grdReferralCol
            grdPromoCodes.Cols(5).DataMap = grdReasonCol
            grdCorpCodes.Cols(2).DataMap = grdSourceCol
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmRateSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        Try
            Me.sbFillScreen()
            Me.SetupTwoWayGrids()
        Catch ex As Exception
            ' Load errors only go to the console; the form still opens, possibly with grids that
            ' were never bound.
            Console.WriteLine(ex.Message, ex.StackTrace)
        End Try

        bFormLoaded = True
    End Sub

    Private Sub frmRateSetup_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.FormClosing
    End Sub

    Private Sub grdCorpCodes_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdCorpCodes.ValidateEdit
        Try
            '-- Cancel user attempt to enter data on a previously undefined Prime Key row
            If e.Col <> 1 Then
                ' Another cell is being edited on a row whose corp code is empty. The combo editor
                ' is cleared and the handler returns without cancelling, so an empty value is
                ' committed instead of the chosen one.
                If (grdCorpCodes.Item(e.Row, 1) Is Nothing OrElse grdCorpCodes.Item(e.Row, 1) Is System.DBNull.Value OrElse (Trim(grdCorpCodes.Item(e.Row, 1)) = "")) Then
                    If Trim(grdCorpCodes.Editor.Text) <> "" Then
                        MsgBox(m_sMsg_0xcecfb77c_Please_enter_Corp_Code_before_e)
                        Dim cboEditor As System.Windows.Forms.ComboBox = CType(grdCorpCodes.Editor, System.Windows.Forms.ComboBox)
                        If Not cboEditor Is Nothing Then
                            cboEditor.SelectedIndex = -1
                            cboEditor.Text = ""
                        End If
                    End If
                    Return
                End If
            End If
            Select Case e.Col
                Case 1
                    Try
                        ' Trimming first means the length, duplicate and promo code checks all see
                        ' the trimmed value.
                        grdCorpCodes.Editor.Text = grdCorpCodes.Editor.Text.Trim
                    Catch ex As Exception
                    End Try
                    ' Six characters matches the MaxLength that grdCorpCodes_SetupEditor puts on
                    ' this column's text editor.
                    If grdCorpCodes.Editor.Text.Length > 6 Then
                        e.Cancel = True
                        MsgBox(Me.m_sMsg_0x0d30972c_Please_check_Corp_Code_entry_m)
                    ElseIf DupCorpCodeID(grdCorpCodes.Editor.Text, e.Row) Then
                        e.Cancel = True
                        MsgBox(String.Format(Me.m_sMsg_0x54564c94_Duplicate_Entry_Corp_Code_0, grdCorpCodes.Editor.Text.Trim))
                    ElseIf WebLinkRes.IsWebPromoCode(grdCorpCodes.Editor.Text.Trim) Then
                        e.Cancel = True
                        MsgBox(String.Format(Me.m_sMsg_0x7b99b3ab_Invalid_Entry_0_exists_as_Pr, grdCorpCodes.Editor.Text))
                    End If

                Case 2
                    ' The editor text here is the company description from the source DataMap, so
                    ' the duplicate test compares company names.
                    If grdCorpCodes.Editor.Text = "" Then
                        e.Cancel = True
                        MsgBox(Me.m_sMsg_0x4713d436_Please_select_Company_for_this_)
                    ElseIf DupSourceCodeID(grdCorpCodes.Editor.Text, e.Row) Then
                        e.Cancel = True
                        MsgBox(String.Format(Me.m_sMsg_0x06842ae9_Duplicate_Entry_Company_0_i, grdCorpCodes.Editor.Text.Trim))
                    End If
            End Select
        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub grdCorpCodes_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdCorpCodes.AfterEdit
        Try
            ' Only an edit on the last row, the blank entry row, adds a new entry row, and only
            ' once one of columns 0 to 2 holds a non-blank value; an edit left empty keeps a
            ' single entry row.
            If e.Row = grdCorpCodes.Rows.Count - 1 Then
                For i As Integer = 0 To 2
                    If Not grdCorpCodes.GetData(e.Row, i) Is Nothing AndAlso Not grdCorpCodes.GetData(e.Row, i) Is DBNull.Value AndAlso Not Trim(grdCorpCodes.GetData(e.Row, i)) Is String.Empty Then
                        grdCorpCodes.Rows.Add()
                        '-- Cell that was clicked may have moved, so make sure it exists before re-selecting it
                        If e.Col + 1 <= grdCorpCodes.Cols.Count AndAlso e.Row - 1 <= grdCorpCodes.Rows.Count Then
                            grdCorpCodes.Select(e.Row - 1, e.Col + 1)
                        End If
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdCorpCodes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdCorpCodes.KeyUp

        Try
            If e.KeyCode = Keys.Delete Then
                ' Row 0 is the header and the last row is the blank entry row, so neither can be
                ' deleted; otherwise grid row 3, for example, deletes DefaultView row 2.
                If grdCorpCodes.Row > 0 AndAlso grdCorpCodes.Row < grdCorpCodes.Rows.Count - 1 Then
                    If MsgBox(String.Format(Me.m_sMsg_0x67210191_Delete_Corp_Code_0, Trim(grdCorpCodes.GetDataDisplay(grdCorpCodes.Row, 1))), MsgBoxStyle.YesNo, Me.m_sMsg_0xf07a22c1_Confirm_Delete) = MsgBoxResult.Yes Then
                        mdtWebCorpCode.DefaultView(grdCorpCodes.Row - 1).Delete()
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub grdCorpCodes_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdCorpCodes.BeforeSort
        ' Cancels any sort the grid still starts, keeping grid rows in DefaultView order for the
        ' Row - 1 deletes.
        e.Cancel = True
    End Sub

    Private Sub grdCorpCodes_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdCorpCodes.SetupEditor
        Try

            ' Only a text editor gets the length cap; for any other editor this cast throws and
            ' the error is swallowed.
            Dim TB As TextBox = CType(grdCorpCodes.Editor, System.Windows.Forms.TextBox)

            If Not TB Is Nothing Then
                If e.Col = 1 Then       '-- Limits the user from entering more than 6 char
                    TB.MaxLength = 6
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdCorpCodes_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdCorpCodes.AfterRowColChange
        Dim newRange As CellRange

        Try
            newRange = e.NewRange
        Catch ex As Exception
        End Try
    End Sub

    Private Function DupCorpCodeID(ByVal strCorpCode As String, ByVal Row As Integer) As Boolean
        Dim i As Integer

        ' Scans data rows 1 to Rows.Count - 2, skipping the header, the trailing entry row and the
        ' row being edited, and compares trimmed display text. With only the header and entry row
        ' present the loop is empty and the result is False.
        DupCorpCodeID = False
        For i = 1 To grdCorpCodes.Rows.Count - 2
            If grdCorpCodes.GetDataDisplay(i, 1).Trim = strCorpCode.Trim AndAlso Row <> i Then
                DupCorpCodeID = True
                Exit For
            End If
        Next i
    End Function

    Private Function DupSourceCodeID(ByVal strSourceCodeID As String, ByVal Row As Integer) As Boolean
        Dim i As Integer

        ' Same scan over column 2, whose display text is the company description.
        DupSourceCodeID = False
        For i = 1 To grdCorpCodes.Rows.Count - 2
            If grdCorpCodes.GetDataDisplay(i, 2).Trim = strSourceCodeID.Trim AndAlso Row <> i Then
                DupSourceCodeID = True
                Exit For
            End If
        Next i
    End Function

    Private Function DupSourceID(ByVal strSourceID As String, ByVal strDiscountCode As String) As Boolean
        Dim i As Integer

        ' Unlike the corp checks, this excludes the grid's current row rather than a passed row,
        ' and a match needs both columns. Example: row 2 showing source 15 with RACK stops another
        ' row from pairing 15 with RACK, but 15 with a different discount is allowed.
        DupSourceID = False
        For i = 1 To grdPromoCodes.Rows.Count - 2
            If grdPromoCodes.GetDataDisplay(i, 0).Trim = strSourceID.Trim AndAlso grdPromoCodes.GetDataDisplay(i, 1).Trim = strDiscountCode.Trim AndAlso i <> grdPromoCodes.Row Then
                DupSourceID = True
                Exit For
            End If
        Next i
    End Function

    Private Sub grdPromoCodes_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPromoCodes.AfterEdit
        ' Column 6 is skipped because a new entry row already holds False there, which would
        ' otherwise count as data; the loop stops at 8, so a value typed only in column 9 adds no
        ' row.
        If e.Row = grdPromoCodes.Rows.Count - 1 Then
            For i As Integer = 0 To 8
                If Not i = 6 Then
                    If Not grdPromoCodes.GetData(e.Row, i) Is Nothing AndAlso Not grdPromoCodes.GetData(e.Row, i) Is DBNull.Value AndAlso Not Trim(grdPromoCodes.GetData(e.Row, i)) Is String.Empty Then
                        grdPromoCodes.Rows.Add()
                        ' The checkbox starts as False rather than null, matching the null cleanup
                        ' in SaveData.
                        grdPromoCodes.SetData(grdPromoCodes.Rows.Count - 1, 6, False)
                        '-- Cell that was clicked may have moved, so make sure it exists before re-selecting it
                        If e.Col + 1 <= grdPromoCodes.Cols.Count AndAlso e.Row - 1 <= grdPromoCodes.Rows.Count Then
                            grdPromoCodes.Select(e.Row - 1, e.Col + 1)
                        End If
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub grdPromoCodes_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdPromoCodes.AfterRowColChange
        mintPromoCodeRow = e.NewRange.r1
    End Sub

    ''' <summary>
    ''' Same row limits and Row - 1 view mapping as the corp-code delete. The prompt shows the
    ''' source ID from column 0.
    ''' </summary>
    Private Sub grdPromoCodes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPromoCodes.KeyUp
        If e.KeyCode = Keys.Delete Then
            If grdPromoCodes.Row > 0 AndAlso grdPromoCodes.Row < grdPromoCodes.Rows.Count - 1 Then
                If MsgBox(String.Format(Me.m_sMsg_0xbadc47ad_Delete_Company_Code_0, grdPromoCodes(grdPromoCodes.Row, 0)), MsgBoxStyle.YesNo, Me.m_sMsg_0xf07a22c1_Confirm_Delete) = MsgBoxResult.Yes Then
                    mdtWebPromoCode.DefaultView(grdPromoCodes.Row - 1).Delete()
                End If
            End If
        End If
    End Sub

    Private Sub grdPromoCodes_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdPromoCodes.ValidateEdit
        Try
            Select Case e.Col
                Case 0
                    ' A blank source ID is refused outright. The pair check runs only when a
                    ' discount is already chosen, using the new source and the discount's display
                    ' text.
                    If Trim(grdPromoCodes.Editor.Text) = "" Then
                        e.Cancel = True
                        MsgBox(Me.m_sMsg_0x1d3f6c5f_Must_enter_Source_ID)
                        Exit Sub
                    Else
                        If Not IsDBNull(grdPromoCodes(e.Row, 1)) Then
                            If grdPromoCodes.GetDataDisplay(e.Row, 1) <> "" Then
                                If DupSourceID(Trim(grdPromoCodes.Editor.Text), grdPromoCodes.GetDataDisplay(e.Row, 1)) = True Then
                                    e.Cancel = True
                                    MsgBox(Me.m_sMsg_0x4a04b98b_Cannot_have_duplicate_Source_ID)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If

                Case 1
                    If grdPromoCodes(e.Row, 0) <> 0 Then    '-- Not when entering data for a Rate Code (zero Source)
                        If DupSourceID(grdPromoCodes.GetDataDisplay(e.Row, 0), Trim(grdPromoCodes.Editor.Text)) = True Then
                            e.Cancel = True
                            MsgBox(Me.m_sMsg_0x4a04b98b_Cannot_have_duplicate_Source_ID)
                            Exit Sub
                        End If
                    End If
                    ' The text compare ignores case. A row whose column 8 or 9 is above 0 cannot
                    ' be switched to RACK; for example, column 8 = 2 blocks it until that cell is
                    ' set back to 0.
                    If Trim(grdPromoCodes.Editor.Text) = Me.m_sMsg_0x0005657b_RACK Then
                        If grdPromoCodes.GetData(e.Row, 8) > 0 OrElse grdPromoCodes.GetData(e.Row, 9) > 0 Then
                            e.Cancel = True
                            MsgBox(Me.m_sMsg_0x6415883d_for_RACK_No_of_Days_in_Advance)
                            Exit Sub
                        End If
                    End If
                Case 2
                    Try
                        ' Discount 0 is RACK, so a RACK row may not get a promo code. Errors from
                        ' reading or comparing an empty discount cell are swallowed here so that
                        ' the length check below still runs.
                        If grdPromoCodes.Editor.Text.Length > 0 AndAlso grdPromoCodes.GetData(e.Row, 1) = 0 Then
                            e.Cancel = True
                            MsgBox(Me.m_sMsg_0x02c3eb2d_Description_is_not_allowed_for_)
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                    If grdPromoCodes.Editor.Text.Length > 6 Then
                        e.Cancel = True
                        MsgBox(Me.m_sMsg_0x999b9652_Promo_Code_is_limited_to_6_char)
                        Exit Sub
                    End If
                Case 6
                    Try
                        ' The cell still holds its value from before the edit, so False here means
                        ' the box is being ticked. On a RACK row that is refused, while unticking
                        ' is allowed.
                        If grdPromoCodes.GetData(e.Row, 1) = 0 AndAlso grdPromoCodes.GetData(e.Row, 6) = False Then
                            e.Cancel = True
                            MsgBox(Me.m_sMsg_0xb46d9b4a_Show_Discount_is_not_allowed_fo)
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                Case 7
                    Try
                        If grdPromoCodes.Editor.Text.Length > 0 AndAlso grdPromoCodes.GetData(e.Row, 1) = 0 Then
                            e.Cancel = True
                            MsgBox(Me.m_sMsg_0x02c3eb2d_Description_is_not_allowed_for_)
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                    ' 150 matches the MaxLength that grdPromoCodes_SetupEditor sets for this
                    ' column.
                    If grdPromoCodes.Editor.Text.Length > 150 Then
                        e.Cancel = True
                        MsgBox(Me.m_sMsg_0xa6758583_Promo_Code_Description_is_limit)
                        Exit Sub
                    End If
                Case 8, 9
                    Try
                        ' Any positive count on a RACK row is refused and 0 stays allowed. Text
                        ' that CInt cannot convert, such as a lone period, throws and is
                        ' swallowed, so that edit goes through.
                        If grdPromoCodes.Editor.Text.Length > 0 AndAlso CInt(grdPromoCodes.Editor.Text) > 0 AndAlso grdPromoCodes.GetData(e.Row, 1) = 0 Then
                            e.Cancel = True
                            MsgBox(Me.m_sMsg_0xf6fdf5fc_No_of_Days_in_Advance_and_Min_N)
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub grdPromoCodes_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdPromoCodes.SetupEditor
        Try

            If e.Col <> 6 Then   '-- Col 6 is a checkbox, don't do any of this stuff with it
                ' Any editor that is not a TextBox makes this cast throw, and it is left
                ' unchanged.
                Dim TB As TextBox = CType(grdPromoCodes.Editor, System.Windows.Forms.TextBox)

                If Not TB Is Nothing Then
                    If e.Col = 7 Then       '-- Make the Description a multi-line edit box and limit number of char
                        TB.Multiline = True
                        TB.MaxLength = 150
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdPromoCodes_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles grdPromoCodes.KeyPressEdit
        ' The source ID and the two day-count columns accept only backspace (8), period (46),
        ' digits (48 to 57) and the DEL character (127). Any other key is marked handled, so it
        ' never reaches the editor.
        If e.Col = 0 OrElse e.Col = 8 OrElse e.Col = 9 Then
            Select Case e.KeyChar
                Case ChrW(8), ChrW(46)
                Case ChrW(48) To ChrW(57)
                Case ChrW(127)
                Case Else
                    e.Handled = True
            End Select
        End If
    End Sub

    Private Sub grdPromoCodes_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPromoCodes.MouseMove
        Dim sTipText As String = ""

        ' Shows the text of the description cell under the pointer as a tooltip; MouseRow 0 passes
        ' the test too, so the header gets one as well.
        If grdPromoCodes.MouseRow >= 0 AndAlso grdPromoCodes.MouseCol = 7 Then
            ' A new ToolTip is built only when the pointer reaches a different cell, and the
            ' previous one is disposed first, so the tip is not recreated on every mouse move.
            If grdPromoCodes.MouseRow <> mintMouseRow OrElse grdPromoCodes.MouseCol <> mintMouseCol Then
                mintMouseRow = grdPromoCodes.MouseRow
                mintMouseCol = grdPromoCodes.MouseCol
                If Not mttTooltip Is Nothing Then
                    mttTooltip.Dispose()
                End If
                mttTooltip = New System.Windows.Forms.ToolTip
                mttTooltip.ShowAlways = True
                mttTooltip.AutoPopDelay = 3000
                mttTooltip.InitialDelay = 400
                mttTooltip.ReshowDelay = 400
                ' A null cell leaves the tip text empty.
                If grdPromoCodes.GetData(mintMouseRow, mintMouseCol) IsNot DBNull.Value AndAlso grdPromoCodes.GetData(mintMouseRow, mintMouseCol) IsNot Nothing Then
                    sTipText = grdPromoCodes.GetData(mintMouseRow, mintMouseCol)
                End If
                mttTooltip.SetToolTip(grdPromoCodes, sTipText)
            End If
        Else
            ' The position is also tracked outside column 7, so moving back into the column always
            ' counts as a new cell and rebuilds the tip.
            mintMouseRow = grdPromoCodes.MouseRow
            mintMouseCol = grdPromoCodes.MouseCol
        End If
    End Sub

End Class
