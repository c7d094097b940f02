' Lists guest history entries that share a name and address, limited to last names starting with
' the typed text, and can purge the duplicates through the stored procedure stp_MainDoubleEntry.
' Option 0 of that procedure fills the grid, and option 1 runs after the user confirms the purge.
' The Process button refreshes the list, asks for confirmation, runs the purge and then refreshes
' again. A timer advances a progress bar whose maximum is the current grid row count. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports C1.Win.C1TrueDBGrid
Imports System.Data.SqlClient
Imports BelroVan.Business

Public Class frmLU_HistoryMerge
    Dim mdvGuest As New DataView
    ''' <summary>
    ''' Set by ShowMembersOnly and read back by MembersOnly, so code that opens this form can pass a
    ''' flag in and query it later.
    ''' </summary>
    Dim m_bMembersOnly As Boolean
    Public Shared mGuestHistoryID As Integer
    Dim mStartWithName As String

    ''' <summary>
    ''' The headings and prompts are public fields, so code outside the form can replace them before
    ''' the grid is set up or a message is shown.
    ''' </summary>
    Public m_sMsg_LAST_NAME As String = "LAST NAME"
    Public m_sMsg_FIRST_NAME As String = "FIRST NAME"
    Public m_sMsg_ADDRESS As String = "ADDRESS"
    Public m_sMsg_CITY As String = "CITY"
    Public m_sMsg_STATE As String = "STATE"
    Public m_sMsg_ZIP As String = "ZIP"
    Public m_sMsg_Dups As String = "#Dups"
    Public m_sMsg_NUM_RES As String = "NUM RES"
    Public m_sMsg_COMMENTS As String = "COMMENTS"
    Public m_sMsg_Records As String = "Records: "
    Public m_sMsg_No_double_entries_were_found As String = "No double entries were found"
    Public m_sMsg_This_function_will_purge_duplicate_guest_history_records_Continue As String = "This function will purge duplicate guest history records. Continue?"
    Public m_sMsg_History_Merge As String = "History Merge"


    Public Sub ShowMembersOnly(ByVal bVal As Boolean)
        m_bMembersOnly = bVal
    End Sub

    ''' <summary>
    ''' A blank or all-space name is ignored, so the last-name filter keeps its current value
    ''' instead of being cleared.
    ''' </summary>
    Public Sub SetStartName(ByVal sLName As String)
        If Trim(sLName) <> "" Then
            mStartWithName = sLName
            txtLastName.Text = sLName
        End If
    End Sub

    Public Function MembersOnly() As Boolean
        Return m_bMembersOnly
    End Function


    ''' <summary>
    ''' The form is translated first, then the grid is bound to an empty table. Its "Where 0=1"
    ''' clause returns no rows but the full column layout, so SetUpGrdDoubles has eight columns to
    ''' style before any search has run.
    ''' </summary>
    Private Sub frmLU_HistoryMerge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)

        Dim mSQL As String = "Select 0 as [# of Dups],LastName as [LAST NAME]," & _
              "FirstName AS [FIRST NAME],Addr1 as ADRRESS, City as CITY,State as STATE," & _
              "Zip as ZIP,'' as COMMENTS From GuestHistory Where 0=1"

        Timer1.Enabled = False
        grdGuest.DataSource = Globals.SQLServer.ExecSQLReturnDT(mSQL, "NewTable")
        SetUpGrdDoubles()
    End Sub

    Private Sub SetupgrdGuest()
        With grdGuest
            .DataSource = mdvGuest
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .Splits(0).DisplayColumns(1).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(2).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(3).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(4).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(5).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(6).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(7).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(8).Style.BackColor = Utility.GridFrozenColColor
            .BackColor = Utility.GridBkgrColor
            .Splits(0).DisplayColumns(0).Visible = False
            .Splits(0).DisplayColumns(1).Width = 90
            .Splits(0).DisplayColumns(2).Width = 90
            .Splits(0).DisplayColumns(3).Width = 130
            .Splits(0).DisplayColumns(4).Width = 125
            .Splits(0).DisplayColumns(5).Width = 45
            .Splits(0).DisplayColumns(6).Width = 45
            .Splits(0).DisplayColumns(7).Width = 85
            .Splits(0).DisplayColumns(8).Width = 25
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(8).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Columns(1).Caption = m_sMsg_LAST_NAME
            .Columns(2).Caption = m_sMsg_FIRST_NAME
            .Columns(3).Caption = m_sMsg_ADDRESS
            .Columns(4).Caption = m_sMsg_CITY
            .Columns(5).Caption = m_sMsg_STATE
            .Columns(6).Caption = m_sMsg_ZIP
            .Columns(7).Caption = m_sMsg_NUM_RES
        End With
    End Sub
    ''' <summary>
    ''' Styles columns by index 0 to 7: duplicate count, last name, first name, address, city,
    ''' state, zip and comments. Any data source bound before this call must have at least eight
    ''' columns in that order, or the index lookups fail. It is called again after every rebind,
    ''' because assigning a new DataSource replaces the grid's columns.
    ''' </summary>
    Private Sub SetUpGrdDoubles()
        With grdGuest
            .HeadingStyle.BackColor = Utility.GridHeaderBkgrColor
            .HeadingStyle.ForeColor = Utility.GridHeaderTextColor
            .RecordSelectorStyle.BackColor = Utility.GridIndicatorColColor
            .Splits(0).DisplayColumns(0).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(1).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(2).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(3).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(4).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(5).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(6).Style.BackColor = Utility.GridFrozenColColor
            .Splits(0).DisplayColumns(7).Style.BackColor = Utility.GridFrozenColColor
            .BackColor = System.Drawing.Color.White
            .Splits(0).DisplayColumns(0).Width = 50
            .Splits(0).DisplayColumns(1).Width = 90
            .Splits(0).DisplayColumns(2).Width = 90
            .Splits(0).DisplayColumns(3).Width = 145
            .Splits(0).DisplayColumns(4).Width = 90
            .Splits(0).DisplayColumns(5).Width = 45
            .Splits(0).DisplayColumns(6).Width = 45
            .Splits(0).DisplayColumns(7).Width = 135
            .Splits(0).DisplayColumns(0).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(3).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(4).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(6).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Splits(0).DisplayColumns(7).HeadingStyle.HorizontalAlignment = AlignHorzEnum.Center
            .Columns(0).Caption = m_sMsg_Dups
            .Columns(1).Caption = m_sMsg_LAST_NAME
            .Columns(2).Caption = m_sMsg_FIRST_NAME
            .Columns(3).Caption = m_sMsg_ADDRESS
            .Columns(4).Caption = m_sMsg_CITY
            .Columns(5).Caption = m_sMsg_STATE
            .Columns(6).Caption = m_sMsg_ZIP
            .Columns(7).Caption = m_sMsg_COMMENTS
        End With
    End Sub

    Private Sub txtLastName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    ''' <summary>
    ''' The close button swaps between two images from the "frmSAM_pics" set. Leaving it shows the
    ''' "_g" image, and entering it (the handler below) shows the plain one.
    ''' </summary>
    Private Sub pbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseLeave
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbExit_g")
    End Sub

    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.MouseEnter
        pbClose.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbExit")
    End Sub

    ''' <summary>
    ''' Closing through this button always reports Cancel to the code that showed the form.
    ''' </summary>
    Private Sub pbClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbClose.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Checks the row count of the grid's current data before doing anything. With zero rows it
    ''' shows the "no double entries" message and returns without calling the procedure. So a
    ''' refresh must run first, which btnProcess_Click does.
    ''' </summary>
    Private Sub RunSTP(ByVal iOpt As Integer)
        ' VB array bounds are inclusive, so mPar(1) holds two parameters, indexes 0 and 1.
        Dim mPar(1) As SqlParameter
        LblCount.Text = m_sMsg_Records & CInt(grdGuest.DataSource.rows.count)
        If (CInt(grdGuest.DataSource.rows.count) = 0) Then
            MsgBox(m_sMsg_No_double_entries_were_found)
            Exit Sub
        End If


        ProgressBar1.Visible = True
        ProgressBar1.Maximum = CInt(grdGuest.DataSource.rows.count)

        Timer1.Enabled = True


        mPar(0) = New SqlParameter("@Param", iOpt)
        ' The filter is sent as a prefix pattern: trailing spaces are cut and "%" is appended. For
        ' example, "Smi " becomes "Smi%".
        mPar(1) = New SqlParameter("@LastNameLike", RTrim(txtLastName.Text) & "%")
        Globals.SQLServer.ExecSP("stp_MainDoubleEntry", mPar)
        ' The grid is not rebound here, so this count still shows the rows from before the call.
        ' The caller's next RefreshGrid shows the new state.
        LblCount.Text = "Records: " & CInt(grdGuest.DataSource.rows.count)
        Timer1.Enabled = False
        ProgressBar1.Visible = False

    End Sub

    ''' <summary>
    ''' Builds a literal EXEC statement with option 0 and the name prefix, binds the result to the
    ''' grid, restyles it and updates the count.
    ''' </summary>
    Private Sub RefreshGrid()
        Dim mSQL As String = ""
        ' Single quotes are doubled so a name like "O'Brien " stays inside the quoted SQL literal,
        ' giving "O''Brien%". An empty box sends just "%".
        Dim mNam As String = Replace(RTrim(txtLastName.Text), "'", "''") & "%"
        mSQL = "Exec stp_MainDoubleEntry 0,'" & mNam & "' "
        grdGuest.DataSource = Globals.SQLServer.ExecSQLReturnDT(mSQL, "NewTable")
        SetUpGrdDoubles()
        LblCount.Text = m_sMsg_Records & CInt(grdGuest.DataSource.rows.count)
    End Sub

    ''' <summary>
    ''' Steps the bar by one per tick and wraps to zero past the maximum. With Maximum 3 the values
    ''' run 1, 2, 3, 0, 1 and so on.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If ProgressBar1.Value + 1 <= ProgressBar1.Maximum Then
            ProgressBar1.Value += 1
        Else
            ProgressBar1.Value = 0
        End If

    End Sub

    ''' <summary>
    ''' The refresh runs before the prompt, so the grid and row count show what the purge will act
    ''' on under the current filter. Choosing Cancel leaves the data untouched.
    ''' </summary>
    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        RefreshGrid()
        Dim mResponse As MsgBoxResult = MsgBox(m_sMsg_This_function_will_purge_duplicate_guest_history_records_Continue, MsgBoxStyle.OkCancel, m_sMsg_History_Merge)

        If mResponse = MsgBoxResult.Ok Then
            ProgressBar1.Visible = True
            ' The bar maximum comes from the refreshed grid, that is, the number of duplicate rows
            ' about to be processed.
            ProgressBar1.Maximum = CInt(grdGuest.DataSource.rows.count)
            Timer1.Enabled = True
            ' Option 1 is passed after the user agrees to purge. The second refresh then lists
            ' whatever duplicates remain for the same prefix.
            RunSTP(1)
            RefreshGrid()
            Timer1.Enabled = False
            Timer1.Enabled = False
            ProgressBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The Process button shows its "_B" image while hovered and its "_G" image otherwise.
    ''' </summary>
    Private Sub btnProcess_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcess.MouseEnter
        btnProcess.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_B")
    End Sub

    Private Sub btnProcess_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcess.MouseLeave
        btnProcess.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbProcess_G")
    End Sub

    ''' <summary>
    ''' Refreshes the list without changing any data. The progress bar is sized to the previous row
    ''' count, because the grid is only rebound inside RefreshGrid.
    ''' </summary>
    Private Sub btnGueDue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGueDue.Click
        ProgressBar1.Visible = True
        ProgressBar1.Maximum = CInt(grdGuest.DataSource.rows.count)

        Timer1.Enabled = True
        RefreshGrid()
        Timer1.Enabled = False
        ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' The View button shows its plain image while hovered and its "_g" image otherwise.
    ''' </summary>
    Private Sub btnGueDue_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGueDue.MouseEnter
        btnGueDue.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView")
    End Sub

    Private Sub btnGueDue_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGueDue.MouseLeave
        btnGueDue.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbView_g")
    End Sub

End Class
