Option Compare Text

Imports BelroVan.Business

Public Class frmWebPackageSetup

    ''' <summary>
    ''' True during Load so that selection changes made while filling the grid are ignored by
    ''' RowColChange.
    ''' </summary>
    Private m_bLoading As Boolean = False
    Private mdtWebPackages As DataTable
    Private mttTooltip As ToolTip
    Private mintMouseRow As Integer
    Private mintMouseCol As Integer
    ''' <summary>
    ''' ID of the row last shown in the text boxes. 0 means no row or an unsaved row.
    ''' </summary>
    Private mWebPackageID As Integer

	Public m_sMsg_WEB_PACKAGE_ID As String = "WEB PACKAGE ID"
	Public m_sMsg_CODE As String = "CODE"
	Public m_sMsg_TITLE As String = "TITLE"
	Public m_sMsg_Delete_Web_Package_Code As String = "Delete Web Package Code"
	Public m_sMsg_Confirm_Delete As String = "Confirm Delete"
	Public m_sMsg_Selected_Web_Package As String = "Selected Web Package"
	Public m_sMsg_Web_Package_Code As String = "Web Package Code"
	Public m_sMsg_Description As String = "Description"
	Public m_sMsg_Please_select_Web_Package As String = "Please select Web Package Code before entering details!"
	Public m_sMsg_Duplicate_Entry_Web_Pack As String = "Duplicate Entry, Web Package Code"
	Public m_sMsg_is_already_selected As String = "is already selected!"
	Public m_sMsg_Please_select_the_web_pac As String = "Please select the web package code to add Description."
	Public m_sMsg_Please_enter_the_web_pack As String = "Please enter the web package code before adding Title to it."
	Public m_sMsg_Please_enter_the_web_pack_desc As String = "Please enter the web package code before adding Description to it."

	''' <summary>
	''' Same text as m_sMsg_Selected_Web_Package. RowColChange reads this one and the Delete key
	''' handler reads the other.
	''' </summary>
	Public m_sMsg_0x1446d586_Selected_Web_Package As String = "Selected Web Package"

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Runs after InitializeComponent so that the controls exist when the form is translated.
        Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Try
            'sets focus to last field to setup desc if not already done
            Try
                Me.txtWebPackageDesc.Focus()
                Me.txtWebPackageTitle.Focus()
            Catch ex As Exception
            End Try
            ' SaveData passes its errors on, so the dialog closes with OK only when the update
            ' succeeded.
            SaveData()
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOK_MouseEnter(sender As Object, e As System.EventArgs) Handles cmdOK.MouseEnter
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Blue")
    End Sub

    Private Sub cmdOK_MouseLeave(sender As Object, e As System.EventArgs) Handles cmdOK.MouseLeave
        cmdOK.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbOK_Grey")
    End Sub

    Private Sub cmdCancel_MouseEnter(sender As Object, e As System.EventArgs) Handles cmdCancel.MouseEnter
        cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Blue")
    End Sub

    Private Sub cmdCancel_MouseLeave(sender As Object, e As System.EventArgs) Handles cmdCancel.MouseLeave
        cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancel_Grey")
    End Sub

    '~~PURPOSE:     loads the Web Package Codes and Descriptions for the grid
    Private Sub sbFillScreen()
        mdtWebPackages = WebLinkRes.GetAllWebPackages()

        ' GetAllWebPackages may return Nothing. SaveData then skips the update.
        If mdtWebPackages IsNot Nothing Then
            mdtWebPackages.TableName = "WebPackages"
        End If
    End Sub

    '~~PURPOSE:  Setup up grid to accept data
    Public Sub SetupTwoWaygrids()
        'clear data grid
        Me.grdWebPackages.Clear()
        ' Grid columns follow the table: 0 ID, 1 code, 2 title, 3 description. Every handler
        ' addresses them by these indexes.
        Me.grdWebPackages.DataSource = mdtWebPackages

        'setup up Web packages grid
        Me.grdWebPackages.Cols(0).AllowEditing = True
        Me.grdWebPackages.Cols(0).Visible = False
        Me.grdWebPackages.Cols(1).AllowEditing = True
        Me.grdWebPackages.Cols(1).Visible = True
        ' Title and description are not edited in the grid. They are entered through the text
        ' boxes and written back on LostFocus.
        Me.grdWebPackages.Cols(2).AllowEditing = False
        Me.grdWebPackages.Cols(2).Visible = True
        Me.grdWebPackages.Cols(3).AllowEditing = False
        Me.grdWebPackages.Cols(3).Visible = True

        Me.grdWebPackages.Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdWebPackages.Cols(1).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdWebPackages.Cols(2).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdWebPackages.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        Me.grdWebPackages.Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        Me.grdWebPackages.Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        Me.grdWebPackages.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        Me.grdWebPackages.Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        modUtilities.PaintGrid(Me.grdWebPackages, 0, 1, 0, Me.grdWebPackages.Cols.Count - 1, -1, -1, -1, -1)
        Me.grdWebPackages.Cols(0).Width = 80
        Me.grdWebPackages.Cols(1).Width = 100
        Me.grdWebPackages.Cols(2).Width = 150
        Me.grdWebPackages.Cols(3).Width = 500
        Me.grdWebPackages(0, 0) = m_sMsg_WEB_PACKAGE_ID
        Me.grdWebPackages(0, 1) = m_sMsg_CODE
        Me.grdWebPackages(0, 2) = m_sMsg_TITLE
        ' Upper-cased here only, because the same message is shown in mixed case in the tooltip.
        Me.grdWebPackages(0, 3) = UCase(m_sMsg_Description)

        ' Keeps a blank last row for typing a new entry. AfterEdit adds another one once it gets
        ' data.
        Me.grdWebPackages.Rows.Add()
        Me.grdWebPackages.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None

    End Sub

    '~~PURPOSE:     readys description txtbox for entry
    '~~PARAMETERS:  none
    '~~RETURNS:     nothing
    Public Sub SetupDescriptionTextBox()
        'display Web Package Code Description in the txtWebPackageDes text box 
        Me.txtWebPackageDesc.Text = ""
        Me.txtWebPackageTitle.Text = ""

        If Me.grdWebPackages.RowSel <= 0 Then
            Me.txtWebPackageDesc.Text = ""
            Me.txtWebPackageTitle.Text = ""
            Exit Sub
        End If

        If Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 2) IsNot Nothing AndAlso
           Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 2) IsNot DBNull.Value Then
            Me.txtWebPackageTitle.Text = CStr(Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 2))
        End If

        If Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 3) IsNot Nothing AndAlso
           Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 3) IsNot DBNull.Value Then
            Me.txtWebPackageDesc.Text = CStr(Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 3))
        End If

    End Sub

    '~~PURPOSE:     sets up data then writes it to the database
    '~~PARAMETERS:  none
    '~~RETURNS:     nothing
    Private Sub SaveData()
        Try
            ' With no table or no rows, nothing is written, and any open grid edit is not flushed.
            If mdtWebPackages IsNot Nothing AndAlso mdtWebPackages.Rows.Count > 0 Then

                'flush the buffer to ensure all the latest data is saved to the datatable
                Me.grdWebPackages.FinishEditing()

                'Check if last added row is empty
                'This can and will happen as the grid will have empty row added when creating new entries
                If IsDBNull(mdtWebPackages.Rows(mdtWebPackages.Rows.Count - 1)(0)) Then
                    ' Only the last row is checked. It is the blank new-entry row kept by the
                    ' grid. Deleting a row added since loading removes it from the table, so no
                    ' empty insert is sent.
                    mdtWebPackages.Rows(mdtWebPackages.Rows.Count - 1).Delete()
                End If

                'update database with new data
                Globals.SQLServer.UpdateByDataTable(mdtWebPackages, "")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '~~PURPOSE:     Checks for duplicate entries for web package code
    '~~PARAMETERS:  strPackageCode - Package code under test
    '                           Row - Row in grid being tested
    '~~RETURNS:     false - no duplicates entries, true - duplicate entry
    Private Function DupPackageCode(ByVal strPackageCode As String, ByVal Row As Integer) As Boolean

        'loop through data to check if there are duplicate entries
        DupPackageCode = False
        ' Starts at 1 to skip the header. Option Compare Text makes the comparison
        ' case-insensitive, so "ab12" clashes with "AB12". An empty code matches any other row
        ' with a blank code, such as the trailing new-entry row.
        For i As Integer = 1 To Me.grdWebPackages.Rows.Count - 1
            If Me.grdWebPackages.GetDataDisplay(i, 1).Trim = strPackageCode.Trim AndAlso Row <> i Then
                DupPackageCode = True
                Exit For
            End If
        Next
    End Function

    Private Sub frmWebPackageSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            m_bLoading = True
            sbFillScreen()
            SetupTwoWaygrids()

            If Me.grdWebPackages.Rows.Count > 0 Then
                ' Row 1 is the first data row, or the blank new-entry row when the table is empty.
                ' Its ID seeds mWebPackageID.
                If Me.grdWebPackages.GetData(1, 0) IsNot Nothing AndAlso Me.grdWebPackages.GetData(1, 0) IsNot DBNull.Value Then
                    mWebPackageID = CInt(Me.grdWebPackages.GetData(1, 0))
                Else
                    mWebPackageID = 0
                End If
            End If

            ' The text boxes stay disabled until a row with a code is chosen.
            Me.txtWebPackageDesc.Enabled = False
            Me.txtWebPackageTitle.Enabled = False

            If Me.grdWebPackages.Rows.Count >= 1 Then
                ' This runs while m_bLoading is still True, so any RowColChange it raises is
                ' ignored.
                Me.grdWebPackages.RowSel = 1
            End If

            Common2011.SetGridColor(Me.grdWebPackages)
            m_bLoading = False

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmWebPackageSetup_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
    End Sub

    '~~PURPOSE:     make sure the data entry is valid
    Private Sub grdWebPackages_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles grdWebPackages.ValidateEdit
        Try
            ' Row 0 is the header and is never validated.
            If e.Row <= 0 Then Exit Sub

            ' While the row has no code, an edit in any other column is blanked and a warning
            ' shown. This way a row cannot get data before it has a code.
            If e.Col <> 1 AndAlso (Me.grdWebPackages(e.Row, 1) Is Nothing OrElse Me.grdWebPackages(e.Row, 1) Is DBNull.Value OrElse Me.grdWebPackages(e.Row, 1) = "") Then
                If Me.grdWebPackages.Editor.Text <> "" Then
                    Me.grdWebPackages.Editor.Text = ""
                    MsgBox(m_sMsg_Please_select_Web_Package)
                End If
            Else
                Select Case e.Col
                    Case 1  'web package code
                        ' Editor.Text holds the value not yet committed. Cancelling keeps it out
                        ' of the cell.
                        If DupPackageCode(Me.grdWebPackages.Editor.Text.Trim(), e.Row) Then
                            e.Cancel = True
                            MsgBox(m_sMsg_Duplicate_Entry_Web_Pack & ": " & Me.grdWebPackages.Editor.Text.Trim() & " " & m_sMsg_is_already_selected)
                        End If
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    '~~~PURPOSE:    This adds row after last entry
    Private Sub grdWebPackages_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdWebPackages.AfterEdit
        Try
            'add a row if on last row and data has been entered
            If e.Row = Me.grdWebPackages.Rows.Count - 1 Then
                For i As Integer = 0 To 3
                    'check for any entry
                    If Me.grdWebPackages.GetData(e.Row, i) IsNot Nothing AndAlso
                        Me.grdWebPackages.GetData(e.Row, i) IsNot DBNull.Value AndAlso
                        Trim(Me.grdWebPackages.GetData(e.Row, i)) IsNot String.Empty Then
                        'add a new row
                        Me.grdWebPackages.Rows.Add()
                        'if not on last column then select next column
                        'check for last row
                        If e.Col + 1 <= Me.grdWebPackages.Cols.Count AndAlso e.Row <= Me.grdWebPackages.Rows.Count Then
                            Me.grdWebPackages.Select(e.Row, e.Col + 1)
                        End If
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdWebPackages_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdWebPackages.BeforeRowColChange
    End Sub

    Private Sub grdWebPackages_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdWebPackages.AfterRowColChange
    End Sub

    '~~PURPOSE:     Delete the selected row from the grid.  Only if not a new row.  Same as pressing the delete key.
    Private Sub grdWebPackages_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdWebPackages.KeyUp
        Try
            'to make sure that delete key was pressed
            If e.KeyCode = Keys.Delete Then
                ' Row 0 is the header and the last row is the blank new-entry row. Neither can be
                ' deleted.
                If Me.grdWebPackages.Row > 0 AndAlso Me.grdWebPackages.Row < Me.grdWebPackages.Rows.Count - 1 Then
                    If MsgBox(m_sMsg_Delete_Web_Package_Code & ": " & Trim(Me.grdWebPackages.GetDataDisplay(Me.grdWebPackages.Row, 1)) & "?",
                                   MsgBoxStyle.YesNo,
                                   m_sMsg_Confirm_Delete) = MsgBoxResult.Yes Then
                        Dim ID As String = ""
                        Dim intID As Integer

                        Dim drRow As DataRowView = mdtWebPackages.DefaultView(Me.grdWebPackages.Row - 1)
                        'if id not 0 then otherwise it is a row that has not been saved yet
                        If Not IsDBNull(drRow("WebPackageID")) Then ID = drRow("WebPackageID")
                        intID = Integer.Parse(IIf(ID Is String.Empty, 0, ID))

                        ' Delete marks a loaded row for removal on the next save. A row added
                        ' since loading leaves the table at once.
                        drRow.Delete()
                        Me.txtWebPackageDesc.Text = ""
                        Me.txtWebPackageTitle.Text = ""
                        Me.txtWebPackageDesc.Enabled = False
                        Me.txtWebPackageTitle.Enabled = False
                        Try
                            ' The label shows the row that now has the cursor. Errors are ignored
                            ' because that row may hold no data.
                            Me.lblSelectedWebPackage.Text = m_sMsg_Selected_Web_Package & ": " & Me.grdWebPackages.GetDataDisplay(Me.grdWebPackages.Row, 1)
                        Catch ex2 As Exception
                        End Try

                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    '~~PURPOSE:     Shows the tooltip as the mouse moves around the screen
    Private Sub grdWebPackages_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdWebPackages.MouseMove
        Dim strTipText As String

        If Me.grdWebPackages.MouseRow >= 0 AndAlso Me.grdWebPackages.MouseCol >= 0 Then
            ' The tooltip is rebuilt only when the pointer reaches a different cell.
            If Me.grdWebPackages.MouseRow = mintMouseRow AndAlso Me.grdWebPackages.MouseCol = mintMouseCol Then
                Exit Sub
            End If

            mintMouseRow = Me.grdWebPackages.MouseRow
            mintMouseCol = Me.grdWebPackages.MouseCol

            'Save some resources by not creating a new tooltip when we don't move between columns/rows ;-)
            If mttTooltip IsNot Nothing Then
                ' The old tooltip is disposed before a new one is made, so one tooltip exists at
                ' most.
                mttTooltip.Dispose()
            End If

            mttTooltip = New ToolTip()
            mttTooltip.ShowAlways = True
            mttTooltip.AutoPopDelay = 3000
            mttTooltip.InitialDelay = 400
            mttTooltip.ReshowDelay = 400
            mttTooltip.ShowAlways = True

            ' If we are not on the col headers and row 0
            If Me.grdWebPackages.MouseCol > 0 AndAlso Me.grdWebPackages.MouseRow >= 1 Then

                ' For example, hovering over a row with code AB12 shows "Web Package Code:AB12",
                ' then its title and description, each on its own line. An empty cell leaves
                ' strTipText Nothing and shows no tip.
                If Me.grdWebPackages.GetData(mintMouseRow, mintMouseCol) IsNot DBNull.Value AndAlso
                    Me.grdWebPackages.GetData(mintMouseRow, mintMouseCol) IsNot Nothing Then
                    strTipText &= m_sMsg_Web_Package_Code & ":" & Me.grdWebPackages.GetData(mintMouseRow, 1) & vbNewLine
                    strTipText &= m_sMsg_TITLE & ":" & Me.grdWebPackages.GetData(mintMouseRow, 2) & vbNewLine
                    strTipText &= m_sMsg_Description & ":" & Me.grdWebPackages.GetData(mintMouseRow, 3) & vbNewLine
                End If

                mttTooltip.SetToolTip(Me.grdWebPackages, strTipText)
                mttTooltip.SetToolTip(Me.grdWebPackages, strTipText)
            End If
        Else
            'If the row/col = -1 then set the mouse row/col to -1 so we don't fire strange events ;-)
            mintMouseRow = Me.grdWebPackages.MouseRow
            mintMouseCol = Me.grdWebPackages.MouseCol
        End If

    End Sub

    Private Sub grdWebPackages_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdWebPackages.BeforeEdit
    End Sub

    '~~PURPOSE:  Shows the selected web package and readies the title and description text boxes
    '            for the selected row. Used by navigation in grid control
    Private Sub grdWebPackages_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWebPackages.RowColChange
        Try
            ' Row 0 is the header.
            If Me.grdWebPackages.Row < 1 Then Exit Sub
            If m_bLoading = True Then Exit Sub

            With Me.grdWebPackages
                If .RowSel > 0 Then
                    If .GetData(.RowSel, 0) IsNot Nothing AndAlso
                       .GetData(.RowSel, 0) IsNot DBNull.Value Then
                        If Trim(.GetData(Me.grdWebPackages.RowSel, 0)) <> "" AndAlso
                           IsNumeric(CInt(Trim(.GetData(.RowSel, 0)))) Then
                            ' When the selected row has the same ID as last time, the handler
                            ' exits here. The text boxes keep their current content and enabled
                            ' state.
                            If CInt(Trim(.GetData(.RowSel, 0))) <> mWebPackageID Then
                                mWebPackageID = CInt(.GetData(.RowSel, 0))
                                Try
                                    Me.lblSelectedWebPackage.Text = m_sMsg_0x1446d586_Selected_Web_Package & ": " & .GetDataDisplay(.RowSel, 1)
                                Catch ex2 As Exception
                                End Try
                            Else
                                Exit Sub
                            End If
                        Else
                            ' A blank ID means a row that has not been saved yet, and it is
                            ' tracked as 0.
                            mWebPackageID = 0
                            Me.lblSelectedWebPackage.Text = m_sMsg_0x1446d586_Selected_Web_Package & ": "
                        End If
                    Else
                        mWebPackageID = 0
                        Me.lblSelectedWebPackage.Text = m_sMsg_0x1446d586_Selected_Web_Package & ": "
                    End If
                Else
                    mWebPackageID = 0
                    Me.lblSelectedWebPackage.Text = m_sMsg_0x1446d586_Selected_Web_Package & ": "
                End If

                'get description of selected Web Package code
                SetupDescriptionTextBox()

                'check if there is a selected Web Package lookup code
                If mWebPackageID = 0 Then
                    ' An unsaved row without a code keeps the text boxes disabled. An unsaved row
                    ' with a code can be edited.
                    If .GetData(.RowSel, 1) Is DBNull.Value OrElse
                       Trim(.GetData(Me.grdWebPackages.RowSel, 1)) Is String.Empty Then
                        Me.txtWebPackageDesc.Enabled = False
                        Me.txtWebPackageTitle.Enabled = False
                        Exit Sub
                    End If
                End If

                Me.txtWebPackageDesc.Enabled = True
                Me.txtWebPackageTitle.Enabled = True
            End With

        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdWebPackages_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) _
            Handles grdWebPackages.KeyPressEdit
    End Sub

    Private Sub grdWebPackages_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) _
 Handles grdWebPackages.AfterSort
        Try
            Me.txtWebPackageTitle.Text = ""
            Me.txtWebPackageTitle.Enabled = False
            Me.txtWebPackageDesc.Text = ""
            Me.txtWebPackageDesc.Enabled = False

            Me.grdWebPackages.Select(0, e.Col)

            'Set the webpackage id to 0 to trigger a complete re-process of the description/title
            mWebPackageID = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdWebPackages_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) _
            Handles grdWebPackages.BeforeSort
        ' Every sort is cancelled so that grid rows stay in DataTable order, which the Delete key
        ' handler depends on.
        e.Cancel = True
    End Sub

    Private Sub grdWebPackages_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
            Handles grdWebPackages.SetupEditor
        Try
            Dim txtEdit As TextBox 'definne as a text edit
            ' When the editor is not a TextBox, the cast throws. The exception is swallowed and no
            ' limit is set.
            txtEdit = CType(Me.grdWebPackages.Editor, TextBox)
            'if txtEdit is defined then if in Codes column then set max length of 4
            If txtEdit IsNot Nothing Then
                Select Case e.Col
                    Case 1 'code column
                        ' This is the only place the four-character limit on codes is set.
                        txtEdit.MaxLength = 4
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtWebPackageTitle_LostFocus(sender As Object, e As System.EventArgs) Handles txtWebPackageTitle.LostFocus
        Try

            ' Text is written back only for a data row whose code is not null. Otherwise the typed
            ' text is dropped.
            If Me.grdWebPackages.RowSel <= 0 Then Exit Sub

            If Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 1) Is Nothing OrElse
                Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 1) Is DBNull.Value Then Exit Sub

            'add title to grid after text is changed
            Me.grdWebPackages.SetData(Me.grdWebPackages.RowSel, 2, CStr(Me.txtWebPackageTitle.Text))
            Me.grdWebPackages.Focus()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtWebPackageTitle_Enter(sender As Object, e As EventArgs) Handles txtWebPackageTitle.Enter
        Try
            If Me.txtWebPackageTitle.Enabled = False Then Exit Sub  'user is not allowed to enter desc in text field, so exit

            If Me.grdWebPackages.RowSel <= 0 Then
                MsgBox(m_sMsg_Please_select_the_web_pac)
                Me.grdWebPackages.Focus()
                Exit Sub
            End If

            ' This warns but does not block typing. LostFocus then drops the text because the code
            ' is still null.
            If Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 1) Is Nothing OrElse
                Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 1) Is DBNull.Value Then
                MsgBox(m_sMsg_Please_enter_the_web_pack)
                Me.grdWebPackages.Focus()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtWebPackageDesc_LostFocus(sender As Object, e As System.EventArgs) Handles txtWebPackageDesc.LostFocus
        Try

            If Me.grdWebPackages.RowSel <= 0 Then Exit Sub

            If Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 1) Is Nothing OrElse
                Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 1) Is DBNull.Value Then Exit Sub

            'add description to grid after text is changed
            Me.grdWebPackages.SetData(Me.grdWebPackages.RowSel, 3, CStr(Me.txtWebPackageDesc.Text))
            Me.grdWebPackages.Focus()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtWebPackageDesc_Enter(sender As Object, e As System.EventArgs) Handles txtWebPackageDesc.Enter
        Try
            If Me.txtWebPackageDesc.Enabled = False Then Exit Sub  'user is not allowed to enter desc in text field, so exit

            If Me.grdWebPackages.RowSel <= 0 Then
                MsgBox(m_sMsg_Please_select_the_web_pac)
                Me.grdWebPackages.Focus()
                Exit Sub
            End If

            If Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 1) Is Nothing OrElse
                Me.grdWebPackages.GetData(Me.grdWebPackages.RowSel, 1) Is DBNull.Value Then
                MsgBox(m_sMsg_Please_enter_the_web_pack_desc)
                Me.grdWebPackages.Focus()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
