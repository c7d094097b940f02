' Maintains the room type configuration table in a bound grid. Load fetches the table, binds it to
' grdRoomTypeConfig and attaches an account-code dropdown. The grid's Before* events check each
' cell and each row before it is committed, and OnClosed writes the whole table back. The events
' share two flags: m_bEditMode stops new rows while an edit is open, and m_bFormHasFocus decides
' whether validation failures show a message box or cancel silently. Option Compare Text makes
' every "=" and "<>" string test in the class case-insensitive.
Option Compare Text
Imports Containers = C1.Win.C1TrueDBGrid
Imports System.ComponentModel
Imports BelroVan.Business


Public Class frmSetRooRooT
    Inherits System.Windows.Forms.Form
#Region "Form-local variable declarations:"

    ''' <summary>
    ''' The grid reads its column captions from these fields in setupgrdRoomTypeConfig, which runs
    ''' during Load, so assigning a field after Load changes only the messages built from it, not
    ''' the headers.
    ''' </summary>
    Public m_sMsg_16_Caught_exception As String = "Caught exception"
    Public m_sMsg_7_UC_RM_TYPE As String = "RM TYPE"
    Public m_sMsg_11_UC_DESCRIPTION As String = "DESCRIPTION"
    Public m_sMsg_14_UC_INCLUDE_IN_OCC As String = "INCLUDE IN OCC"
    Public m_sMsg_10_UC_OVERBOOK_P As String = "OVERBOOK %"
    Public m_sMsg_10_UC_ACCT_CODE As String = "ACCT  CODE"
    Public m_sMsg_4_UC_SOFA As String = "SOFA"
    Public m_sMsg_3_UC_SGL As String = "SGL"
    Public m_sMsg_3_UC_DBL As String = "DBL"
    Public m_sMsg_5_UC_QUEEN As String = "QUEEN"
    Public m_sMsg_4_UC_KING As String = "KING"
    Public m_sMsg_14_UC_DEFAULT_GUESTS As String = "DEFAULT GUESTS"
    Public m_sMsg_12_UC_REPORT_ORDER As String = "REPORT ORDER"
    Public m_sMsg_6_UC_ACTIVE As String = "ACTIVE"
    ''' <summary>
    ''' YES and NO are the display values of the IncludeinOCC column, and ComboSelect compares
    ''' column 3's text against YES, so changing this string changes both what is shown and what
    ''' ComboSelect accepts.
    ''' </summary>
    Public m_sMsg_3_UC_YES As String = "YES"
    Public m_sMsg_2_UC_NO As String = "NO"
    Public m_sMsg_38_RM_TYPE_is_restricted_to_6_characters As String = "RM TYPE is restricted to 6 characters."
    Public m_sMsg_16_Data_Entry_Error As String = "Data Entry Error"
    Public m_sMsg_22_Room_Type_is_required As String = "Room Type is required."
    Public m_sMsg_30_Description_field_is_required As String = "Description field is required."
    Public m_sMsg_33_Include_in_OCC_field_is_required As String = "Include in OCC field is required."
    Public m_sMsg_23_Overbook_P_is_required As String = "Overbook % is required."
    Public m_sMsg_28_Acct_Code_field_is_required As String = "Acct Code field is required."
    Public m_sMsg_11_Delete_Row As String = "Delete Row?"
    Public m_sMsg_8_Caution As String = "Caution!"
    Public m_sMsg_33_Can_not_delete_Room_type_in_use As String = "Can not delete. Room type in use."
    Public m_sMsg_12_Delete_error As String = "Delete error"
    Public m_sMsg_34_Duplicate_Entries_are_not_allowed As String = "Duplicate Entries are not allowed."
    ''' <summary>
    ''' Shown by AfterInsert after each new row is added.
    ''' </summary>
    Public m_sMsg_93_Be_sure_to_configure_this_roomtype_in_t As String = "Be sure to configure this roomtype in the interface setup screen and Northwind Member Web."
    Public m_sMsg_32_Must_select_a_room_revenue_code As String = "Must select a room revenue code."
    Public m_sMsg_Room_Revenue As String = "Room Revenue"

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region "Form-local variable declarations:"

    ''' <summary>
    ''' Loaded once in Load and bound directly to the grid, so grid edits land in this table; it is
    ''' passed to Reservation.UpdateDataTable only in OnClosed.
    ''' </summary>
    Dim mdtRoomTypeConfig As DataTable

    ''' <summary>
    ''' Set by BeforeColEdit when any cell edit starts and cleared by AfterUpdate once a row is
    ''' committed; while it is True, BeforeInsert refuses new rows.
    ''' </summary>
    Dim m_bEditMode As Boolean
    ''' <summary>
    ''' Set True by Activated, Enter and becoming visible, and set False by Deactivate, Leave,
    ''' Validating, FormClosing and becoming hidden; when False, validation still cancels but shows
    ''' no message box.
    ''' </summary>
    Dim m_bFormHasFocus As Boolean

    ''' <summary>
    ''' Bound to cboAcctCode; column 5 stores each item's ID while the grid shows its Description.
    ''' </summary>
    Dim marrAcctCodes As ArrayList


#End Region

    ''' <summary>
    ''' Counts the rows whose RM TYPE matches sEntry, plus one more if the cell being edited
    ''' matches. Every grid row except the current one is scanned. With "DLX" in another row and
    ''' "dlx" typed in the edit cell, the count is 2, which BeforeColUpdate refuses as a duplicate.
    ''' </summary>
    Private Function GetEntryCount(ByVal sEntry As String, ByVal iColumn As Integer) As Integer
        Dim i As Integer = 0
        Dim count As Integer = 0

        While i < grdRoomTypeConfig.RowCount
            ' Cells are trimmed before comparing, and Option Compare Text makes the "="
            ' case-insensitive, so a stored "dlx " matches an entry of "DLX".
            If i <> grdRoomTypeConfig.Row AndAlso (Trim$(UCase$(Trim$(grdRoomTypeConfig.Columns(1).CellText(i)))) = UCase(sEntry)) Then
                ' we have a match...increment our counter.
                count += 1
            End If
            i = i + 1
        End While

        ' The current row is skipped in the loop, and the pending edit text is counted here
        ' instead, so a code equal only to itself gives 1, which callers treat as unique.
        If Trim$(UCase$(Trim$(grdRoomTypeConfig.Columns(1).Text))) = UCase$(sEntry) Then
            count += 1
        End If

        Return count
    End Function

    Private Sub frmSetRooRooT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs before the label text and captions are set.
        Translate.TranslateForm(Me)

        Label1.Text = "(*) = " & m_sMsg_Room_Revenue

        ' Must come before setupgrdRoomTypeConfig, which binds the grid to this table and reads
        ' its TableName.
        mdtRoomTypeConfig = Business.Management.GetRoomTypeConfigDT

        ' Setup up all the the Glyph columns to show specific values when their value is True.
        setupgrdRoomTypeConfig()

        m_bFormHasFocus = True
        m_bEditMode = False
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Commits any cell still being edited into mdtRoomTypeConfig, so the last typed value is
        ' included in the save.
        grdRoomTypeConfig.UpdateData()
        Try
            Reservation.UpdateDataTable(mdtRoomTypeConfig)
        Catch ex As Exception
            MsgBox(m_sMsg_16_Caught_exception & ": " & ex.Message)
        End Try
        MyBase.OnClosed(e)
    End Sub

    Private Sub setupgrdRoomTypeConfig()
        ' Create an array containing all Acct Codes
        marrAcctCodes = Utility.BuildComboArray("vw_VM_GetAcctCode", "AcctCodeDesc", "AcctCodeID", "", "", "", "", True)

        ' Add "Null" Artays
        marrAcctCodes.Insert(0, New ComboArray("", -1))

        marrAcctCodes.Insert(0, New ComboArray("", -1))

        ' Bind the array up to this drop-down
        cboAcctCode.DataSource = marrAcctCodes
        cboAcctCode.DisplayMember = "Description"
        cboAcctCode.ValueMember = "ID"
        ' With ValueTranslate, the grid cell shows the Description of the chosen item while
        ' storing its ID.
        cboAcctCode.ValueTranslate = True
        ' Format the drop-down
        cboAcctCode.DisplayColumns(0).Visible = False
        cboAcctCode.DisplayColumns(1).Width = 125
        cboAcctCode.Width = 85
        cboAcctCode.HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.None
        cboAcctCode.ColumnHeaders = False
        cboAcctCode.Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.General

        With grdRoomTypeConfig
            .DataSource = mdtRoomTypeConfig
            .DataMember = mdtRoomTypeConfig.TableName
            ' Add a little color...
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .Splits(0).DisplayColumns(1).Style.BackColor = Utility.GridFrozenColColor
            .BackColor = Utility.GridBkgrColor

            ' Columns 3, 5 and 14 accept only values from their lists, not free text.
            .Splits(0).DisplayColumns(3).DropDownList = True
            .Splits(0).DisplayColumns(5).DropDownList = True
            .Splits(0).DisplayColumns(14).DropDownList = True

            ' Set col widths
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 60
            .Splits(0).DisplayColumns(2).Width = 170
            .Splits(0).DisplayColumns(3).Width = 68
            .Splits(0).DisplayColumns(4).Width = 78
            .Splits(0).DisplayColumns(5).Width = 55
            .Splits(0).DisplayColumns(6).Width = 50
            .Splits(0).DisplayColumns(7).Width = 50
            .Splits(0).DisplayColumns(8).Width = 50
            .Splits(0).DisplayColumns(9).Width = 50
            .Splits(0).DisplayColumns(10).Width = 50
            .Splits(0).DisplayColumns(11).Width = 64
            .Splits(0).DisplayColumns(12).Visible = False
            .Splits(0).DisplayColumns(13).Width = 62
            .Splits(0).DisplayColumns(14).Width = 52
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(9).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(10).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(11).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(13).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .Splits(0).DisplayColumns(14).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

            .Columns(1).Caption = m_sMsg_7_UC_RM_TYPE
            .Columns(2).Caption = m_sMsg_11_UC_DESCRIPTION
            .Columns(3).Caption = m_sMsg_14_UC_INCLUDE_IN_OCC
            .Columns(4).Caption = m_sMsg_10_UC_OVERBOOK_P
            .Columns(5).Caption = m_sMsg_10_UC_ACCT_CODE
            .Columns(6).Caption = m_sMsg_4_UC_SOFA
            .Columns(7).Caption = m_sMsg_3_UC_SGL
            .Columns(8).Caption = m_sMsg_3_UC_DBL
            .Columns(9).Caption = m_sMsg_5_UC_QUEEN
            .Columns(10).Caption = m_sMsg_4_UC_KING
            .Columns(11).Caption = m_sMsg_14_UC_DEFAULT_GUESTS
            .Columns(13).Caption = m_sMsg_12_UC_REPORT_ORDER
            .Columns(14).Caption = m_sMsg_6_UC_ACTIVE

            ' Tall enough for the two-word captions such as DEFAULT GUESTS to show in full.
            .Splits(0).ColumnCaptionHeight = 45

            ' Display "Y" and 'N' for all Glyph type columns...
            .Columns("IncludeinOCC").ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
            .Columns("IncludeinOCC").ValueItems.Translate = True

            ' With Translate on, a stored True displays as YES and False as NO, so column 3's Text
            ' is YES or NO and never True or False.
            Dim vi_Y As C1.Win.C1TrueDBGrid.ValueItem = New C1.Win.C1TrueDBGrid.ValueItem()
            grdRoomTypeConfig.Columns("IncludeinOCC").ValueItems.Values.Add(vi_Y)
            vi_Y.DisplayValue = m_sMsg_3_UC_YES
            vi_Y.Value = "True"

            Dim vi_N As C1.Win.C1TrueDBGrid.ValueItem = New C1.Win.C1TrueDBGrid.ValueItem()
            grdRoomTypeConfig.Columns("IncludeinOCC").ValueItems.Values.Add(vi_N)
            vi_N.DisplayValue = m_sMsg_2_UC_NO
            vi_N.Value = "False"

            ' Active is edited as a checkbox, so its Value is Boolean or DBNull on a new row.
            .Columns("Active").ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox
            .Columns("Active").ValueItems.Translate = True

            ' Provide a dropdown for the Acctcode column...
            .Columns(5).DropDown = cboAcctCode
        End With

    End Sub

    Private Sub grdRoomTypeConfig_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles grdRoomTypeConfig.BeforeColEdit
        If grdRoomTypeConfig.AddNewMode = C1.Win.C1TrueDBGrid.AddNewModeEnum.NoAddNew Then
            Dim i As Integer = e.ColIndex
        End If
        ' Any cell edit marks the grid as editing until AfterUpdate clears the flag.
        m_bEditMode = True
    End Sub

    Private Sub grdRoomTypeConfig_BeforeInsert(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdRoomTypeConfig.BeforeInsert
        ' Forces the user to finish or commit the current row before starting another; the grid
        ' keeps focus so the open row stays in view.
        If m_bEditMode Then
            e.Cancel = True
            grdRoomTypeConfig.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub grdRoomTypeConfig_BeforeUpdate(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdRoomTypeConfig.BeforeUpdate
        ' validate some minimum amount data has been entered for the row being added or updated...

        If Len(grdRoomTypeConfig.Columns(1).Text) > 6 Then
            ' Or evaluates both sides; either the flag or actual focus allows the message, and the
            ' row is cancelled whether or not it is shown.
            If m_bFormHasFocus = True Or Me.Focused Then
                MsgBox(m_sMsg_38_RM_TYPE_is_restricted_to_6_characters, MsgBoxStyle.Information, m_sMsg_16_Data_Entry_Error)
                grdRoomTypeConfig.Focus()
            End If
            e.Cancel = True
            Exit Sub
        End If


        ' The fields are checked in column order and the first empty one cancels the commit, so
        ' the user sees one message per attempt.
        If grdRoomTypeConfig.Columns(1).Text = "" Then
            If m_bFormHasFocus = True Or Me.Focused Then
                MsgBox(m_sMsg_22_Room_Type_is_required, MsgBoxStyle.OkOnly, m_sMsg_16_Data_Entry_Error)
                grdRoomTypeConfig.Focus()
            End If
            e.Cancel = True
            Exit Sub
        Else
            ' Stores the room type code in upper case, as BeforeColUpdate also does.
            grdRoomTypeConfig.Columns(1).Text = UCase$(grdRoomTypeConfig.Columns(1).Text)
        End If
        If grdRoomTypeConfig.Columns(2).Text = "" Then
            If m_bFormHasFocus = True Or Me.Focused Then
                MsgBox(m_sMsg_30_Description_field_is_required, MsgBoxStyle.OkOnly, m_sMsg_16_Data_Entry_Error)
                grdRoomTypeConfig.Focus()
            End If
            e.Cancel = True
            Exit Sub
        End If
        If grdRoomTypeConfig.Columns(3).Text = "" Then
            If m_bFormHasFocus = True Or Me.Focused Then
                MsgBox(m_sMsg_33_Include_in_OCC_field_is_required, MsgBoxStyle.OkOnly, m_sMsg_16_Data_Entry_Error)
                grdRoomTypeConfig.Focus()
            End If
            e.Cancel = True
            Exit Sub
        End If
        If grdRoomTypeConfig.Columns(4).Text = "" Then
            If m_bFormHasFocus = True Or Me.Focused Then
                MsgBox(m_sMsg_23_Overbook_P_is_required, MsgBoxStyle.OkOnly, m_sMsg_16_Data_Entry_Error)
                grdRoomTypeConfig.Focus()
            End If
            e.Cancel = True
            Exit Sub
        End If
        If grdRoomTypeConfig.Columns(5).Text = "" Then
            If m_bFormHasFocus = True Or Me.Focused Then
                MsgBox(m_sMsg_28_Acct_Code_field_is_required, MsgBoxStyle.OkOnly, m_sMsg_16_Data_Entry_Error)
                grdRoomTypeConfig.Focus()
            End If
            e.Cancel = True
            Exit Sub
        End If

        ' Ensure some numbers are set for each occupancy type so reporting can later be bypassed...
        If grdRoomTypeConfig.Columns(6).Text = "" Then
            grdRoomTypeConfig.Columns(6).Text = "0"
        End If
        If grdRoomTypeConfig.Columns(7).Text = "" Then
            grdRoomTypeConfig.Columns(7).Text = "0"
        End If
        If grdRoomTypeConfig.Columns(8).Text = "" Then
            grdRoomTypeConfig.Columns(8).Text = "0"
        End If
        If grdRoomTypeConfig.Columns(9).Text = "" Then
            grdRoomTypeConfig.Columns(9).Text = "0"
        End If
        If grdRoomTypeConfig.Columns(10).Text = "" Then
            grdRoomTypeConfig.Columns(10).Text = "0"
        End If

    End Sub

    Private Sub grdRoomTypeConfig_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdRoomTypeConfig.BeforeDelete
        ' Any answer other than Yes keeps the row.
        If MsgBox(m_sMsg_11_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_8_Caution) <> MsgBoxResult.Yes Then
            e.Cancel = True
            Exit Sub
        End If

        Dim iRoomTypeConfigID As Integer

        Try
            ' If the ID text does not convert, for example on a new row without an ID, the handler
            ' returns without cancelling, so the row is deleted with no in-use check and no
            ' statistics removal.
            iRoomTypeConfigID = CInt(grdRoomTypeConfig.Columns.Item("RoomTypeID").Text)
        Catch
            Exit Sub
        End Try

        ' A room type still in use keeps its row.
        If Business.Management.IsRoomConfigUsed(iRoomTypeConfigID) Then
            MsgBox(m_sMsg_33_Can_not_delete_Room_type_in_use, MsgBoxStyle.OkOnly, m_sMsg_12_Delete_error)
            e.Cancel = True
            Exit Sub
        End If

        ' Statistics are removed now, but the row removal stays in mdtRoomTypeConfig and goes to
        ' Reservation.UpdateDataTable only when the form closes.
        Business.Management.RemoveRoomTypeStatistics(iRoomTypeConfigID)

    End Sub

    Private Sub grdRoomTypeConfig_AfterUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRoomTypeConfig.AfterUpdate
        ' A committed row ends edit mode, which allows BeforeInsert to accept new rows again.
        m_bEditMode = False
    End Sub

    Private Sub grdRoomTypeConfig_BeforeColUpdate(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdRoomTypeConfig.BeforeColUpdate
        ' 1. Force all entries for user-configurable codes to their proper case.
        ' 2. Disallow any duplicate codes from being entered per resort.
        If e.ColIndex = 1 Then
            If GetEntryCount(UCase$(Trim$(grdRoomTypeConfig.Columns(1).Text)), 1) > 1 Then
                If m_bFormHasFocus = True Or Me.Focused Then
                    MsgBox(m_sMsg_34_Duplicate_Entries_are_not_allowed, MsgBoxStyle.Information, m_sMsg_16_Data_Entry_Error)
                End If
                ' Clearing the text and cancelling keeps the cursor in the RM TYPE cell, so the
                ' user must enter a different code.
                grdRoomTypeConfig.Columns(1).Text = String.Empty
                e.Cancel = True
            Else
                grdRoomTypeConfig.Columns(1).Text = UCase$(Trim$(grdRoomTypeConfig.Columns(1).Text))
            End If
        End If

        ' If active is set to false then include in occ must be set to false too.
        If (e.ColIndex = 14) Or (e.ColIndex = 3) Then
            If Not IsDBNull(grdRoomTypeConfig.Columns(14).Value) AndAlso Not CBool(grdRoomTypeConfig.Columns(14).Value) Then
                grdRoomTypeConfig.Columns(3).Value = False
            End If
        End If

        ' There is no need to validate the data here, because it will have been done earlier
        ' in grdRoomTypeConfig_BeforeUpdate

    End Sub
    ''' <summary>
    ''' This handler and the ones below keep m_bFormHasFocus in step with the form's state, so
    ''' validation messages are not shown while the form is inactive, hidden or closing.
    ''' </summary>
    Private Sub frmSetRooRooT_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSetRooRooT_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSetRooRooT_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSetRooRooT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        m_bFormHasFocus = True
    End Sub

    Private Sub frmSetRooRooT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSetRooRooT_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        m_bFormHasFocus = False
    End Sub

    Private Sub frmSetRooRooT_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' A hidden form counts as unfocused even if no Deactivate or Leave event fired.
        If Me.Visible Then
            m_bFormHasFocus = True
        Else
            m_bFormHasFocus = False
        End If
    End Sub

    Private Sub grdRoomTypeConfig_AfterInsert(sender As Object, e As EventArgs) Handles grdRoomTypeConfig.AfterInsert
        ' The reminder appears only when LicenseKey.CRZalriTro2 is set and the form has focus.
        If LicenseKey.CRZalriTro2 And m_bFormHasFocus Then
            MsgBox(m_sMsg_93_Be_sure_to_configure_this_roomtype_in_t)
        End If
    End Sub

    Private Sub grdRoomTypeConfig_ComboSelect(sender As Object, e As Containers.ColEventArgs) Handles grdRoomTypeConfig.ComboSelect
        Select Case e.ColIndex
            Case 5 ' ACCTCODE Column 
                ' Rows counted in occupancy (column 3 shows YES) need an account code whose
                ' description ends in "(*)", the room revenue marker that Label1 explains. For
                ' example, "Rooms (*)" is kept, while "Misc" brings up the message and the choice
                ' is cleared.
                If grdRoomTypeConfig.Columns(3).Text = m_sMsg_3_UC_YES AndAlso Strings.Right(Trim(grdRoomTypeConfig.Columns(5).Text), 3) <> "(*)" Then
                    MsgBox(m_sMsg_32_Must_select_a_room_revenue_code)
                    grdRoomTypeConfig.Columns(5).Text = ""
                End If
        End Select
    End Sub
End Class
