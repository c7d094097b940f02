' Backs the employee security form's event handlers. Grid edits to login IDs are validated, and
' edits to login IDs and supervisor flags are written to the security log. Double-clicking the
' password column runs a password dialog and shifts the password history columns. Check boxes,
' combos and text boxes copy alert, SMS and language settings into the employee's row of
' m_dtEmployees. The handlers that write to that table first check m_bLoading and m_EmployeeID.
' Some of them save at once with Tables.Update; the SMS and cell-phone handlers only change the
' in-memory row.
Option Compare Text

#Region " Classes "

Imports System
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Services
Imports BelroVan.Controls
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Reports
Imports BelroVan.Business.Utility
Imports BelroVan.Data
Imports ElectronicLocks.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Data.SqlClient

#End Region

Partial Public Class frmAdmSec
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Area numbers run from 1 to 8. The function enums below use ranges that never overlap (1-8,
    ''' 10-14, 24-28, 32-35, 42-49, 64-66, 71, 81), so a function value alone tells which enum it
    ''' came from.
    ''' </summary>
    Private Enum eArea
        FRONTOFFICE = 1
        HOUSEKEEPING = 2
        MAINTENANCE = 3
        ACCOUNTING = 4
        SAM = 5
        MGT = 6
        CONCIERGE = 7
        POS = 8
    End Enum

    Private Enum eResFn
        RESERVATIONS = 1
        GROUPS = 2
        CASHIERING = 3
        PBX = 4
        ROOMRACK = 5
        SUPERVISOR = 6
        REPORTS = 7
        INTERFACES = 8
    End Enum

    Private Enum eMaintFn
        WORKORDERS = 24
        PREVENTATIVE = 25
        WARRANTY = 26
        REPORTS = 27
        SETUP = 28
    End Enum

    Private Enum eHSKPFn
        MAIDASSIGN = 10
        ROOMSTATUS = 11
        LOSTFOUND = 12
        REPORTS = 13
        SETUP = 14
    End Enum

    Private Enum eAcctFn
        CITYLEDGER = 32
        TRAVELAGENT = 33
        OWNERSTATEMENTS = 34
        NIGHTAUDIT = 35
    End Enum

    Private Enum eSAMFn
        SOURCE = 42
        TRAVELAGENT = 43
        CITYLEDGER = 44
        GUESTPORFILER = 45
        MARKETING = 46
        IMPORT = 47
        REPORTS = 48
        SETUP = 49
    End Enum

    Private Enum eMGTFn
        ADMIN = 64
        SETUP = 65
        KEYROTATION = 66
    End Enum

    Private Enum eRevMGTFn
        RevMGT = 71
    End Enum

    Private Enum ePOSFn
        POS = 81
    End Enum

    ''' <summary>
    ''' Only column 1, the login ID, is checked, and its text is trimmed and upper-cased first. The
    ''' two checks are independent, so one edit can show both messages; either one sets e.Cancel and
    ''' rejects the new value.
    ''' </summary>
    Private Sub grdEmployee_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdEmployee.BeforeColUpdate
        If e.ColIndex = 1 Then    'Login ID
            ' The login ADMIN is reserved: only the signed-in employee with EmployeeID 1 may enter
            ' it.
            If UCase(Trim(Me.grdEmployee.Columns(1).Text)) = "ADMIN" And (Not VM_EmpLogIn.EmployeeID = 1) Then
                MsgBox(m_sMsg_Admin_Reserved_Warning)
                e.Cancel = True
            End If

            ' Any result other than -1 from LoginExists counts as a clash with an existing login.
            If LoginExists(UCase(Trim(Me.grdEmployee.Columns(1).Text))) <> -1 Then
                MsgBox(m_sMsg_Duplicate_Warning)
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only a double-click on column 2, the masked password column, does anything. The dialog gets
    ''' the current password (column 3) and the four earlier ones (columns 14 to 17) in ePassword
    ''' mode.
    ''' </summary>
    Private Sub grdEmployee_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmployee.DoubleClick
        If grdEmployee.Col = 2 Then
            Dim frm As New frmIsSupervisor
            Globals.Translate.TranslateForm(frm)
            frm.sLastName = grdEmployee.Columns(5).Text
            frm.sFirstName = grdEmployee.Columns(4).Text
            frm.sLogin = grdEmployee.Columns(1).Text
            frm.Mode = frmIsSupervisor.eMode.ePassword
            With grdEmployee
                frm.sPassword0 = .Columns(3).Text
                frm.sPassword1 = .Columns(14).Text
                frm.sPassword2 = .Columns(15).Text
                frm.sPassword3 = .Columns(16).Text
                frm.sPassword4 = .Columns(17).Text
            End With
            frm.Text = m_sMsg_Auth_Reqd
            frm.Label1.Text = m_sMsg_Password
            frm.Label2.Text = m_sMsg_Confirm
            frm.ShowDialog(Me)
            If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                ' The new password is read before Dispose, because the dialog's properties are not
                ' read after it is disposed.
                Dim sNewPass As String = frm.Password
                frm.Dispose()
                grdEmployee.Columns(19).Text = ""
                grdEmployee.Columns(18).Text = AccountingTimeStamp()
                ' The history shifts from the oldest slot down, so each value is copied before it
                ' is overwritten. If columns 3, 14, 15, 16 and 17 held P0, P1, P2, P3 and P4, they
                ' now hold New, P0, P1, P2 and P3, and P4 is dropped.
                grdEmployee.Columns(17).Text = grdEmployee.Columns(16).Text
                grdEmployee.Columns(16).Text = grdEmployee.Columns(15).Text
                grdEmployee.Columns(15).Text = grdEmployee.Columns(14).Text
                grdEmployee.Columns(14).Text = grdEmployee.Columns(3).Text
                grdEmployee.Columns(3).Text = sNewPass
                ' Gives the display column a mask when it was empty, so the grid shows that a
                ' password is set.
                If grdEmployee.Columns(2).Text = "" Then
                    grdEmployee.Columns(2).Text = "************"
                End If
                SetSecurityLog(m_sMsg_Password_Changed & ": " & Me.grdEmployee.Columns(1).Text, VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, eSecLog.SecUser)
            Else
                frm.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Finds the employee by scanning for the row whose first column equals m_EmployeeID, not by
    ''' grid position. It saves the whole table at once and stops at the first match.
    ''' </summary>
    Private Sub cbAlert_Secondary_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbAlert_Secondary.CheckedChanged
        Dim intCounter As Integer = 0

        If Not m_bLoading And m_EmployeeID > 0 Then
            For intCounter = 0 To m_dtEmployees.Rows.Count - 1
                If m_dtEmployees.Rows(intCounter).Item(0) = m_EmployeeID Then
                    m_dtEmployees.Rows(intCounter).Item("BackupFail") = cbAlert_Secondary.Checked
                    Tables.Update(m_dtEmployees)
                    Exit For
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same lookup and immediate save as the secondary-alert box, for the CCnotSettle flag.
    ''' </summary>
    Private Sub cbAlert_CreditC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbAlert_CreditC.CheckedChanged
        Dim intCounter As Integer = 0

        If Not m_bLoading And m_EmployeeID > 0 Then
            For intCounter = 0 To m_dtEmployees.Rows.Count - 1
                If m_dtEmployees.Rows(intCounter).Item(0) = m_EmployeeID Then
                    m_dtEmployees.Rows(intCounter).Item("CCnotSettle") = cbAlert_CreditC.Checked
                    Tables.Update(m_dtEmployees)
                    Exit For
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Uses the grid's row index directly as the index into m_dtEmployees, so the grid row and
    ''' table row must line up. The cleared lockout date is saved before the log entry names the
    ''' login from column 1.
    ''' </summary>
    Private Sub cmdResetLockOutDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetLockOutDate.Click
        m_dtEmployees.Rows(grdEmployee.Row).Item("LockedOutDate") = DBNull.Value
        Tables.Update(m_dtEmployees)
        SetSecurityLog(m_sMsg_Lockout_Reset & ": " & m_dtEmployees.Rows(grdEmployee.Row).Item(1, DataRowVersion.Current), VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, eSecLog.SecUser)
    End Sub

    ''' <summary>
    ''' Opens the security log report without a modal wait, as a borderless child of this form's own
    ''' MDI parent that fills the parent's client area.
    ''' </summary>
    Private Sub cmdSecLogRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSecLogRep.Click
        Dim _Form As New frmSecLogRep
        With _Form
            .FormBorderStyle = FormBorderStyle.None
            .StartPosition = FormStartPosition.Manual
            .Left = 0
            .Top = 0
            .MdiParent = Me.ParentForm
            .Dock = DockStyle.Fill
            .Update()
            .Show()
        End With
    End Sub

    ''' <summary>
    ''' During the edit, the Current version of a column still holds the old value and Proposed
    ''' holds the new one; the log text pairs them. Any exception, such as a row with no Proposed
    ''' version, is caught and no entry is written.
    ''' </summary>
    Private Sub grdEmployee_AfterColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdEmployee.AfterColUpdate
        Try
            Select Case e.ColIndex
                Case 1
                    SetSecurityLog(m_sMsg_Login_Changed & ": " & m_dtEmployees.Rows(grdEmployee.Row).Item(1, DataRowVersion.Current) & " " & m_sMsg_Changed_To & " " & m_dtEmployees.Rows(grdEmployee.Row).Item(1, DataRowVersion.Proposed), VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, eSecLog.SecUser)
                ' Column 10 holds a boolean, and IIf turns each version into the Yes or No flag
                ' text. A change from True to False logs the old value as Yes and the new one as
                ' No.
                Case 10     'Supervisor
                    SetSecurityLog(m_sMsg_Supervisor_Status_For & ": " & m_dtEmployees.Rows(grdEmployee.Row).Item(1, DataRowVersion.Current) & " " & m_sMsg_Changed_From & " " & _
                                   IIf(m_dtEmployees.Rows(grdEmployee.Row).Item(10, DataRowVersion.Current), m_sMsg_Yes_Flag, m_sMsg_No_Flag) & " " & _
                                   m_sMsg_Changed_To & " " & _
                                   IIf(m_dtEmployees.Rows(grdEmployee.Row).Item(10, DataRowVersion.Proposed), m_sMsg_Yes_Flag, m_sMsg_No_Flag), VM_EmpLogIn.EmployeeID, VM_EmpLogIn.EmployeeID, 0, True, eSecLog.SecUser)

            End Select
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Key rotation depends on setup: checking key rotation also checks setup. Setting Checked
    ''' raises setup's own handler, whose condition is then false, so the two handlers do not loop.
    ''' </summary>
    Private Sub cbMGT_KeyRotation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMGT_KeyRotation.CheckedChanged
        If Not m_bLoading AndAlso cbMGT_KeyRotation.Checked AndAlso Not cbMGT_Setup.Checked Then
            cbMGT_Setup.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Unchecking setup while key rotation is checked turns setup straight back on, so setup cannot
    ''' be cleared until key rotation is cleared.
    ''' </summary>
    Private Sub cbMGT_Setup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMGT_Setup.CheckedChanged
        If Not m_bLoading AndAlso cbMGT_KeyRotation.Checked AndAlso Not cbMGT_Setup.Checked Then
            cbMGT_Setup.Checked = True
        End If
    End Sub


    ''' <summary>
    ''' Updates only the in-memory row; no Tables.Update is called here. It then enables or disables
    ''' the dependent SMS controls to match.
    ''' </summary>
    Private Sub chkTurnOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTurnOn.CheckedChanged
        If Not m_bLoading And m_EmployeeID > 0 Then
            m_dtEmployees.Rows(grdEmployee.Row).Item("SMS_TurnOn") = chkTurnOn.Checked
            SMS_TurnedOn()
        End If
    End Sub

    ''' <summary>
    ''' The SMS detail controls are usable only while SMS is turned on. Disabling them leaves their
    ''' values, and the row fields, untouched.
    ''' </summary>
    Private Sub SMS_TurnedOn()
        Try
            chkHSKP.Enabled = chkTurnOn.Checked
            chkMAINT.Enabled = chkTurnOn.Checked
            chkMGMT.Enabled = chkTurnOn.Checked
            txtPhone.Enabled = chkTurnOn.Checked
            cboCarrier.Enabled = chkTurnOn.Checked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkHSKP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHSKP.CheckedChanged
        If Not m_bLoading And m_EmployeeID > 0 Then
            m_dtEmployees.Rows(grdEmployee.Row).Item("SMS_HSKP") = chkHSKP.Checked
        End If
    End Sub

    Private Sub chkMAINT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMAINT.CheckedChanged
        If Not m_bLoading And m_EmployeeID > 0 Then
            m_dtEmployees.Rows(grdEmployee.Row).Item("SMS_MAINT") = chkMAINT.Checked
        End If
    End Sub

    Private Sub chkMGMT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMGMT.CheckedChanged
        If Not m_bLoading And m_EmployeeID > 0 Then
            m_dtEmployees.Rows(grdEmployee.Row).Item("SMS_MGMT") = chkMGMT.Checked
        End If
    End Sub

    Private Sub cboCarrier_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCarrier.SelectedIndexChanged
        If Not m_bLoading And m_EmployeeID > 0 Then
            m_dtEmployees.Rows(grdEmployee.Row).Item("CELL_CARRIER_ID") = cboCarrier.SelectedValue
        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke, writing the partial number into the row each time without saving.
    ''' </summary>
    Private Sub txtPhone_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.TextChanged
        If Not m_bLoading And m_EmployeeID > 0 Then
            m_dtEmployees.Rows(grdEmployee.Row).Item("CELL_PHONE") = txtPhone.Text
        End If
    End Sub

    Private Sub cboLanguagePreference_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLanguagePreference.SelectionChangeCommitted
        'dont update global language pref or translate again because it changes it for the logged in user
        'if changing another employee's language prefernece.
        If Not m_bLoading And m_EmployeeID > 0 Then
            ' Unlike the SMS fields, the language preference is saved at once.
            m_dtEmployees.Rows(grdEmployee.Row).Item("LanguagePrefID") = cboLanguagePreference.SelectedValue
            Tables.Update(m_dtEmployees)
        End If
    End Sub

    ''' <summary>
    ''' Loads the employee table through SecEmployee and scans it for the ID. If no row matches, it
    ''' returns the current global LanguageID; for example, an ID that is not in the table gets the
    ''' signed-in session's language. A matching row must hold a non-null LanguagePrefID, because
    ''' CInt is applied to it directly.
    ''' </summary>
    Private Function GetLangPref(ByVal EmployeeID As Integer) As Integer
        Dim dt As New DataTable
        dt = Tables.SecEmployee("", 0)

        For Each dtRow As DataRow In dt.Rows
            If CInt(dtRow.Item("EmployeeID")) = EmployeeID Then
                Return CInt(dtRow.Item("LanguagePrefID"))
            End If
        Next
        Return Globals.Translate.LanguageID
    End Function

End Class
