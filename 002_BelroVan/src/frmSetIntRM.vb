' Edits the settings of revenue management integration accounts and sends them to the device
' server. The accounts come from Concierge.DeviceInterface_RM, and two flags come from row 0 of
' the system parameter table. A checked list shows one account per row. sbFillScreen copies the
' chosen row into the text boxes, and sbSaveData writes the boxes back to the row it last showed,
' tracked in mintINTID. bFormLoaded stops the list events from saving or refilling while the list
' is being filled. Employee 1 can edit every field, while supervisors can only save.
Option Compare Text
Imports BelroVan.Business
''' <summary>
''' Dialog to set up revenue management integration accounts.
''' </summary>
Public Class frmSetIntRM
    Inherits System.Windows.Forms.Form
    Private Const csDevType As String = "RM"
    Dim mdtDevice_RM As New DataTable
    ''' <summary>
    ''' Loaded when the form is built; only row 0 is read or written.
    ''' </summary>
    Dim mdtSysParam As DataTable = Supervisor.GetSystemParamDT
    ''' <summary>
    ''' Index of the account row being edited, and also its list index. -1 means no row, and then
    ''' sbSaveData skips the account table.
    ''' </summary>
    Dim mintINTID As Int32 = -1
    Dim bFormLoaded As Boolean = False
    Public m_sMsg_45_Polling_Interval_must_be_at_least_10_Mi As String = "Polling Interval must be at least 10 Minutes!"

    ''' <summary>
    ''' SetupClist must run before sbFillScreen so the list holds its items. bFormLoaded becomes
    ''' true only after both, so events raised while filling do nothing.
    ''' </summary>
    Private Sub frmSetIntCGE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        mdtDevice_RM = Concierge.DeviceInterface_RM("")
        Call SetupClist()
        If Globals.VM_EmpLogIn.EmployeeID = 1 Then
            txtUser.Enabled = True : txtPwd.Enabled = True
            txtURL.Enabled = True : lstAccType.Enabled = True : pbSave.Enabled = True
            txtPollingInterval.Enabled = True
        Else
            txtUser.Enabled = False : txtPwd.Enabled = False
            txtURL.Enabled = False : txtPollingInterval.Enabled = False
            If Globals.VM_EmpLogIn.Supervisor Then
                pbSave.Enabled = True
            Else
                pbSave.Enabled = False
            End If
        End If

        Call sbFillScreen(-1)
        bFormLoaded = True
    End Sub
    Private Sub SetupClist()
        bFormLoaded = False
        For iRow As Int32 = 0 To mdtDevice_RM.Rows.Count - 1
            ' The item's checked state comes from is_used. If the list starts empty, the list
            ' index equals the row index, which the rest of the form relies on. If several rows
            ' are used, the last one wins here, but sbFillScreen(-1) then picks the first.
            Dim iIndex As Integer = lstAccType.Items.Add(mdtDevice_RM.Rows(iRow)("acnt_type"), mdtDevice_RM.Rows(iRow)("is_used"))
            If CBool(mdtDevice_RM.Rows(iRow)("is_used")) Then
                mintINTID = iIndex
            End If
        Next
        bFormLoaded = True
    End Sub

    Private Sub sbSaveData()
        ' OrElse keeps CInt from seeing text that is not a number. For example, "5" or "abc" shows
        ' the message and becomes "10" before anything is stored.
        If txtPollingInterval.Text = "" OrElse
           Not IsNumeric(txtPollingInterval.Text) OrElse
           CInt(txtPollingInterval.Text) < 10 Then
            MsgBox(m_sMsg_45_Polling_Interval_must_be_at_least_10_Mi)
            txtPollingInterval.Text = "10"
        End If
        If mintINTID >= 0 Then
            ' WinForms raises ItemCheck before the check state changes, so when called from
            ' lstAccType_ItemCheck this reads the state the item had before the click.
            mdtDevice_RM.Rows(mintINTID)("is_used") = lstAccType.GetItemCheckState(mintINTID) = CheckState.Checked
            mdtDevice_RM.Rows(mintINTID)("url") = txtURL.Text.ToLower
            mdtDevice_RM.Rows(mintINTID)("UserID") = txtUser.Text
            mdtDevice_RM.Rows(mintINTID)("Password") = txtPwd.Text
            If IsNumeric(txtPollingInterval.Text) Then
                mdtDevice_RM.Rows(mintINTID)("PollingInterval") = CInt(txtPollingInterval.Text)
            End If
            Concierge.UpdateTable(mdtDevice_RM)
        End If
        ' The system flags are saved on every call, even when no account row is shown.
        mdtSysParam.Rows(0)("MinNightByRT") = chbxMNSRT.Checked
        mdtSysParam.Rows(0)("RMSOverride") = chbxRMSOverr.Checked
        Supervisor.UpdateDataTable(mdtSysParam)
    End Sub

    Private Sub lstAccType_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstAccType.ItemCheck
        ' The current screen is saved into row mintINTID first. Then the clicked item is selected,
        ' which refills the screen and moves mintINTID to that row.
        If bFormLoaded AndAlso e.CurrentValue <> e.NewValue Then
            Call sbSaveData()
            lstAccType.SelectedIndex = e.Index
        End If
    End Sub

    Private Sub lstAccType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAccType.SelectedIndexChanged
        ' Changing the selection refills the screen without saving, so any unsaved edits are
        ' overwritten.
        If bFormLoaded Then Call sbFillScreen(lstAccType.SelectedIndex)
    End Sub
    Private Sub sbFillScreen(iVal As Int32)
        If Not IsNothing(mdtDevice_RM) AndAlso mdtDevice_RM.Rows.Count > 0 Then
            ' With no index given, the first row marked in use is chosen. Flags False, True, False
            ' give 1. If none is used, the loop ends with i equal to Count, for example 3 > 2, so
            ' row 0 is used.
            If iVal < 0 Then
                Dim i As Int32
                For i = 0 To mdtDevice_RM.Rows.Count - 1
                    If CBool(mdtDevice_RM.Rows(i)("is_used")) Then
                        iVal = i
                        Exit For
                    End If
                Next
                If i > mdtDevice_RM.Rows.Count - 1 Then
                    iVal = 0
                End If
            End If
            If IsDBNull(mdtDevice_RM.Rows(iVal)("url")) Then
                txtURL.Text = String.Empty
            Else
                txtURL.Text = mdtDevice_RM.Rows(iVal)("url")
            End If
            If IsDBNull(mdtDevice_RM.Rows(iVal)("UserID")) Then
                txtUser.Text = String.Empty
            Else
                txtUser.Text = mdtDevice_RM.Rows(iVal)("UserID")
            End If
            If IsDBNull(mdtDevice_RM.Rows(iVal)("Password")) Then
                txtPwd.Text = String.Empty
            Else
                txtPwd.Text = mdtDevice_RM.Rows(iVal)("Password")
            End If
            If IsDBNull(mdtDevice_RM.Rows(iVal)("PollingInterval")) Then
                ' An empty interval shows as "0", which the save check then replaces with 10.
                txtPollingInterval.Text = "0"
            Else
                txtPollingInterval.Text = mdtDevice_RM.Rows(iVal)("PollingInterval")
            End If

            chbxMNSRT.Checked = CBool(mdtSysParam.Rows(0)("MinNightByRT"))
            chbxRMSOverr.Checked = CBool(mdtSysParam.Rows(0)("RMSOverride"))

            mintINTID = iVal
        End If
    End Sub

    Private Sub pbSave_MouseEnter(sender As Object, e As EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")
    End Sub
    Private Sub pbSave_MouseLeave(sender As Object, e As EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")
    End Sub
    Private Sub pbSave_Click(sender As Object, e As EventArgs) Handles pbSave.Click
        ' Rights are checked again here, separately from the enabled state set in Load.
        If Globals.VM_EmpLogIn.EmployeeID = 1 OrElse Globals.VM_EmpLogIn.Supervisor Then
            Call sbSaveData()
        End If
    End Sub

    Private Sub pbUpdate_MouseEnter(sender As Object, e As EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_C")
    End Sub
    Private Sub pbUpdate_MouseLeave(sender As Object, e As EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_G")
    End Sub
    Private Sub pbUpdate_Click(sender As Object, e As EventArgs) Handles pbUpdate.Click
        ' Changes are stored first, then the device server is sent UpdateRMS with the device type.
        Call sbSaveData()
        Call Globals.DeviceServer.sbSend(enFNCodesToSRV.UpdateRMS, csDevType)
    End Sub

End Class
