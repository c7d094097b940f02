' Edits one interface's settings and its mapping from BC account codes to VM accounting codes.
' Load reads the interface rows into text boxes and a checked list, and SetupClist checks the row
' marked used. It also sets mintINTID, which PopulateGrid needs to fetch that interface's mappings
' into the grid. Grid edits set a hidden modified flag and a key of -1 for new rows. On closing,
' sbSaveData writes the settings back to mdtDevice_BC and ApplyAcctCodes writes the flagged
' mappings back to mdtAcctCodeBC, each according to the user's rights. The m_bFormLoaded flag
' keeps the grid and list handlers idle while code fills those controls.
Option Compare Text
Imports BelroVan.Business
Imports BelroVan.Business.Catering
Imports System.Collections.Specialized
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports System.Collections.Generic
Public Class frmSetIntBC
    Dim mdtDevice_BC As New DataTable
    Dim mdtAcctCodeBC As New DataTable
    Dim mdtSysParam As DataTable = Supervisor.GetSystemParamDT
    ''' <summary>
    ''' INTID of the current interface. It starts at -1 and SetupClist replaces it. It is both the
    ''' filter for GetAcctCodes and the INTID given to new mapping rows.
    ''' </summary>
    Dim mintINTID As Integer = -1
    Dim mintSelAcctCodeID As Integer = 0
    ''' <summary>
    ''' AfterEdit and ItemCheck act only while this is True. It is cleared while code fills the grid
    ''' or changes list checks, so those changes are not treated as user edits.
    ''' </summary>
    Dim m_bFormLoaded As Boolean
    Dim m_bGaveWarning As Boolean

    Dim marrAcctCodes As ArrayList
    Private sOldAcctCode As String
    ''' <summary>
    ''' SelectedIndexChanged reloads the screen only while this is True.
    ''' </summary>
    Private bFormLoaded As Boolean = False

    ''' <summary>
    ''' Header captions that SetupGrid writes into the fixed row 0, one per grid column.
    ''' </summary>
    Public m_sMsg_7_BCMapID As String = "BCMapID"
    Public m_sMsg_12_BC_Acct_Code As String = "BC Acct Code"
    Public m_sMsg_12_VM_Acct_Code As String = "VM Acct Code"
    Public m_sMsg_8_Modified As String = "Modified"
    Public m_sMsg_17_No_Data_Returned As String = "No Data Returned!"

    Private Sub frmSetIntBC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        ' Employee 1 gets the list, grid editing and OK. A supervisor gets grid editing and OK.
        ' Everyone else gets a read-only grid. The key and PC boxes are disabled for all users.
        If VM_EmpLogIn.EmployeeID = 1 Then
            txtKey.Enabled = False
            txtPC.Enabled = False
            grdAccountingBC.AllowEditing = True
            lstAccType.Enabled = True
            pbOK.Enabled = True
        Else
            txtKey.Enabled = False
            txtPC.Enabled = False
            grdAccountingBC.AllowEditing = False
            If VM_EmpLogIn.Supervisor = True Then
                grdAccountingBC.AllowEditing = True
                pbOK.Enabled = True
            Else
                grdAccountingBC.AllowEditing = False
                pbOK.Enabled = False
            End If
        End If

        ' The first returned row fills the text boxes.
        mdtDevice_BC = DeviceInterface_BC("")
        If Not IsNothing(mdtDevice_BC) AndAlso mdtDevice_BC.Rows.Count > 0 Then
            If IsDBNull(mdtDevice_BC.Rows(0).Item("url")) Then
                txtURL.Text = String.Empty
            Else
                txtURL.Text = CStr(mdtDevice_BC.Rows(0).Item("url"))
            End If
            If IsDBNull(mdtDevice_BC.Rows(0).Item("keycode")) Then
                txtKey.Text = String.Empty
            Else
                txtKey.Text = CStr(mdtDevice_BC.Rows(0).Item("keycode"))
            End If
            ' Here the PC box is filled from the system parameter SerialNum, which assumes
            ' mdtSysParam has a row. sbFillScreen reads the interface row's pc column instead.
            If IsDBNull(mdtSysParam.Rows(0).Item("SerialNum")) Then
                txtPC.Text = String.Empty
            Else
                txtPC.Text = CStr(mdtSysParam.Rows(0).Item("SerialNum"))
            End If
            If IsDBNull(mdtDevice_BC.Rows(0).Item("Opt")) Then
                txtOption.Text = ""
            Else
                txtOption.Text = CStr(mdtDevice_BC.Rows(0).Item("Opt"))
            End If

            ' This runs before PopulateGrid because it sets mintINTID, which GetAcctCodes then
            ' uses. The grid is still built when no interface rows exist, in which case mintINTID
            ' stays -1.
            SetupClist()
        End If

        SetupGrid()

        PopulateGrid()

    End Sub

    ''' <summary>
    ''' Resets the grid to its header row. Column 0 is the hidden BCMapID key, column 1 the
    ''' read-only BC code, column 2 the editable VM code and column 3 the hidden modified flag.
    ''' </summary>
    Private Sub SetupGrid()
        grdAccountingBC.Clear()
        grdAccountingBC.Rows.Count = 1
        grdAccountingBC.Cols(0).AllowEditing = False
        grdAccountingBC.Cols(0).Visible = False
        grdAccountingBC.Cols(1).AllowEditing = False
        grdAccountingBC.Cols(2).AllowEditing = True
        grdAccountingBC.Cols(3).Visible = False

        grdAccountingBC.Cols(1).TextAlignFixed = TextAlignEnum.LeftCenter
        grdAccountingBC.Cols(2).TextAlignFixed = TextAlignEnum.LeftCenter
        grdAccountingBC.Cols(1).TextAlign = TextAlignEnum.LeftCenter
        grdAccountingBC.Cols(2).TextAlign = TextAlignEnum.LeftCenter


        PaintGrid(grdAccountingBC, 0, 1, 0, grdAccountingBC.Cols.Count - 1, -1, -1, -1, -1)
        grdAccountingBC.Cols(1).Width = 200
        grdAccountingBC.Cols(2).Width = 450


        Dim iRow As Integer = 0

        grdAccountingBC.Item(iRow, 0) = m_sMsg_7_BCMapID
        grdAccountingBC.Item(iRow, 1) = m_sMsg_12_BC_Acct_Code
        grdAccountingBC.Item(iRow, 2) = m_sMsg_12_VM_Acct_Code
        grdAccountingBC.Item(iRow, 3) = m_sMsg_8_Modified

        ' Sorting is harmless to saving because ApplyAcctCodes reads each row's key from column 0,
        ' not from its position.
        grdAccountingBC.AllowSorting = AllowSortingEnum.Free
        grdAccountingBC.ShowSortPosition = ShowSortPositionEnum.Both

    End Sub

    Private Sub PopulateGrid()

        Dim iRow As Integer
        Dim htmCodes As New System.Collections.Specialized.ListDictionary
        Dim iCodeValue As Integer
        Dim sCodeDesc As String

        mdtAcctCodeBC.Clear()

        mdtAcctCodeBC = GetAcctCodes(mintINTID)

        marrAcctCodes = Nothing

        ' Only active debit codes of type 1 that are on the guest ledger are offered, sorted by
        ' AcctCode.
        marrAcctCodes = Utility.BuildComboArray("AccountingCode", "Description", "AcctCodeID", "AcctCode",
                                                 "", "Active=1 AND AcctTypeID=1 AND IsDebit=1 AND GuestLedger=1", "AcctCode", True)

        ' Entry ID 0 with an empty description lets a cell show nothing when it has no code.
        marrAcctCodes.Insert(0, New ComboArray("", 0))
        For iRow = 0 To marrAcctCodes.Count - 1
            sCodeDesc = CType(marrAcctCodes.Item(iRow), ComboArray).Description

            'Alphabetically sorted combo array to dictionary
            htmCodes.Add(CType(marrAcctCodes.Item(iRow), ComboArray).ID, sCodeDesc)
        Next iRow
        ' The cell stores the AcctCodeID, and the DataMap shows that ID's description.
        ' ListDictionary keeps insertion order, so the dropdown keeps the AcctCode sort. Add
        ' throws if two codes share an ID.
        grdAccountingBC.Cols(2).DataMap = htmCodes

        iRow = 0
        m_bFormLoaded = False

        While iRow < mdtAcctCodeBC.Rows.Count

            grdAccountingBC.Rows.Add()
            ' Grid rows are offset by one for the header, so table row 0 goes to grid row 1.
            grdAccountingBC.Item(iRow + 1, 0) = CInt(mdtAcctCodeBC.Rows(iRow).Item("BCMapID"))
            grdAccountingBC.Item(iRow + 1, 1) = mdtAcctCodeBC.Rows(iRow).Item("AcctCodeBC")
            grdAccountingBC.Item(iRow + 1, 2) = mdtAcctCodeBC.Rows(iRow).Item("AcctCodeID")
            ' "0" converts to False under CBool, so unedited rows are skipped by ApplyAcctCodes.
            grdAccountingBC.Item(iRow + 1, 3) = "0"
            iRow += 1

        End While

        If grdAccountingBC.Visible = False Then
            grdAccountingBC.Visible = True
        End If
        If grdAccountingBC.Enabled = False Then
            grdAccountingBC.Enabled = True
        End If

        m_bFormLoaded = True

    End Sub

    Private Sub SetupClist()

        Dim iInd As Integer
        ' List items show acnt_type and carry INTID as their value.
        Dim lstList As ArrayList = BelroVan.Business.Utility.BuildComboArray("DeviceInterface_BC", "acnt_type", "INTID", "", "", "", "", True)

        lstAccType.DataSource = lstList
        lstAccType.DisplayMember = "Description"
        lstAccType.ValueMember = "ID"

        ' The first row with is_used set and whose acnt_type FindString locates is checked and
        ' selected. mintINTID first holds the list index, then that item's INTID. At Load,
        ' m_bFormLoaded is still False, so these checks do not run the ItemCheck clearing logic.
        For iInd = 0 To mdtDevice_BC.Rows.Count - 1 Step 1
            If mdtDevice_BC.Rows(iInd).Item("is_used") Then

                mintINTID = lstAccType.FindString(mdtDevice_BC.Rows(iInd).Item("acnt_type"))
                If mintINTID > -1 Then
                    lstAccType.SetItemChecked(mintINTID, True)
                    lstAccType.SetSelected(mintINTID, True)
                    mintINTID = lstAccType.SelectedValue
                    Exit For
                End If
            End If
        Next

    End Sub

    Private Sub frmSetIntBC_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        lstAccType.Focus()

    End Sub

    Private Sub frmSetIntBC_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Dim iInd As Integer

        ' Repeats SetupClist's selection on every repaint, so mintINTID is re-derived from the
        ' used row each time.
        For iInd = 0 To mdtDevice_BC.Rows.Count - 1 Step 1
            If mdtDevice_BC.Rows(iInd).Item("is_used") Then

                mintINTID = lstAccType.FindString(mdtDevice_BC.Rows(iInd).Item("acnt_type"))
                If mintINTID > -1 Then
                    lstAccType.SetItemChecked(mintINTID, True)
                    lstAccType.SetSelected(mintINTID, True)
                    mintINTID = lstAccType.SelectedValue
                    Exit For
                End If
            End If
        Next

    End Sub

    Private Sub grdAccountingBC_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdAccountingBC.AfterEdit

        If m_bFormLoaded Then

            ' Flags the row for ApplyAcctCodes.
            grdAccountingBC.Item(e.Row, 3) = True

            If IsNumeric(grdAccountingBC.Item(e.Row, 0)) Then
                ' A key of 0 or blank becomes -1, which ApplyAcctCodes treats as an insert. For
                ' example, a new row with key 0 gets -1.
                If grdAccountingBC.Item(e.Row, 0) = 0 Then 'if 0, then new record
                    grdAccountingBC.Item(e.Row, 0) = -1
                End If
            ElseIf grdAccountingBC.Item(e.Row, 0) = "" Then
                grdAccountingBC.Item(e.Row, 0) = -1
            End If
        End If
    End Sub

    Private Sub sbSaveData()

        Dim iInd As Integer

        ' Rows of mdtDevice_BC are addressed by list index, so the list and the table must hold
        ' the same entries in the same order. The URL is stored lower-cased.
        For Each iInd In lstAccType.CheckedIndices
            If lstAccType.GetItemChecked(iInd) Then
                mdtDevice_BC.Rows(iInd).Item("is_used") = 1
                mdtDevice_BC.Rows(iInd).Item("url") = txtURL.Text.ToLower
                mdtDevice_BC.Rows(iInd).Item("keycode") = txtKey.Text
                mdtDevice_BC.Rows(iInd).Item("PC") = txtPC.Text
                mdtDevice_BC.Rows(iInd).Item("Opt") = txtOption.Text
            Else
                mdtDevice_BC.Rows(iInd).Item("is_used") = 0
            End If
        Next

        UpdateTable(mdtDevice_BC)

    End Sub

    Private Sub ApplyAcctCodes()

        Dim drAcctCodeBC As DataRow
        Dim iInd As Integer
        Dim bDataChanged As Boolean = False

        ' Starts at 1 to skip the header row.
        For iInd = 1 To grdAccountingBC.Rows.Count - 1

            If CBool(grdAccountingBC.Item(iInd, 3)) Then

                ' A key of -1 means the row is new, so a mapping row is added under the current
                ' mintINTID.
                If (CInt(grdAccountingBC.Item(iInd, 0)) = -1) Then    'insert

                    drAcctCodeBC = mdtAcctCodeBC.NewRow
                    drAcctCodeBC.Item("INTID") = mintINTID
                    drAcctCodeBC.Item("AcctCodeID") = CInt(grdAccountingBC.Item(iInd, 2))
                    drAcctCodeBC.Item("AcctCodeBC") = CStr(grdAccountingBC.Item(iInd, 1))

                    mdtAcctCodeBC.Rows.Add(drAcctCodeBC)
                    bDataChanged = True

                Else                                'update

                    ' The existing row is found by its key. For example, key 15 gives the filter
                    ' "BCMapID=15". Each current row matching it gets the grid's codes.
                    Dim dvTemp As New DataView(mdtAcctCodeBC, "BCMapID=" & CStr(grdAccountingBC.Item(iInd, 0)), "BCMapID", DataViewRowState.CurrentRows)

                    For Each drvCA As DataRowView In dvTemp
                        drvCA.BeginEdit()
                        drvCA("AcctCodeID") = CInt(grdAccountingBC.Item(iInd, 2))
                        drvCA("AcctCodeBC") = CStr(grdAccountingBC.Item(iInd, 1))
                        drvCA.EndEdit()
                        bDataChanged = True
                    Next

                End If
            End If
        Next

        ' The table is written only if some row changed. AcceptChanges then marks all rows
        ' unchanged, so a second call has nothing pending.
        If bDataChanged Then
            UpdateTable(mdtAcctCodeBC)
            mdtAcctCodeBC.AcceptChanges()

        End If

    End Sub

    Private Sub lstAccType_ItemCheck(ByVal sender As Object, ByVal e As  _
          System.Windows.Forms.ItemCheckEventArgs) Handles lstAccType.ItemCheck

        Dim iLoopIndex As Short

        ' Makes the list behave as single-choice. The flag is dropped first so the SetItemChecked
        ' calls below do not re-enter this logic.
        If m_bFormLoaded Then
            m_bFormLoaded = False

            ' Clear all the checked indexes.
            For iLoopIndex = 0 To lstAccType.Items.Count - 1 Step 1
                lstAccType.SetItemChecked(iLoopIndex, False)
                mdtDevice_BC.Rows(iLoopIndex).Item("Is_Used") = False
            Next iLoopIndex

            ' Ensure a row is selected before checking it - only way around SELECTION bug.
            If lstAccType.Items.Count > 1 Then
                lstAccType.SetItemChecked(e.Index, True)
                ' Forcing NewValue keeps a click on an already checked item from unchecking it.
                ' This happens only when the list has more than one item.
                e.NewValue = CheckState.Checked
                lstAccType.SelectedIndex = e.Index
                mdtDevice_BC.Rows(e.Index).Item("Is_Used") = True
            End If

            m_bFormLoaded = True
        End If

    End Sub
    Private Sub lstAccType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAccType.SelectedIndexChanged
        If bFormLoaded Then
            sbFillScreen(CInt(lstAccType.SelectedValue))
        End If
    End Sub

    Private Sub sbFillScreen(ByVal iVal As Integer)

        ' After this, mdtDevice_BC holds only the rows for iVal, and later row-by-index access
        ' refers to this smaller table. Opt is not refilled here.
        mdtDevice_BC = DeviceInterface_BC("WHERE INTID=" & CStr(iVal))
        If Not IsNothing(mdtDevice_BC) AndAlso mdtDevice_BC.Rows.Count > 0 Then
            If IsDBNull(mdtDevice_BC.Rows(0).Item("url")) Then
                txtURL.Text = String.Empty
            Else
                txtURL.Text = CStr(mdtDevice_BC.Rows(0).Item("url"))
            End If
            If IsDBNull(mdtDevice_BC.Rows(0).Item("keycode")) Then
                txtKey.Text = String.Empty
            Else
                txtKey.Text = CStr(mdtDevice_BC.Rows(0).Item("keycode"))
            End If

            If IsDBNull(mdtDevice_BC.Rows(0).Item("pc")) Then
                txtPC.Text = String.Empty
            Else
                txtPC.Text = CStr(mdtDevice_BC.Rows(0).Item("pc"))
            End If

            SetupClist()
        End If

        SetupGrid()

        PopulateGrid()

    End Sub

    ''' <summary>
    ''' Employee 1 saves the format and communication settings. Employee 1 or a supervisor saves
    ''' the code mappings. A user who is both saves both. This matches the editing rights granted in Load.
    ''' </summary>
    Private Sub frmSetIntBC_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.FormClosing
        If VM_EmpLogIn.EmployeeID = 1 Then
            ' Interface settings are written before the mappings. Both are saved on closing
            ' without a separate confirm step.
            sbSaveData()
        End If
        If VM_EmpLogIn.Supervisor OrElse VM_EmpLogIn.EmployeeID = 1 Then
            ApplyAcctCodes()
        End If
    End Sub

    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click

    End Sub
End Class
