' Lets the logged-in user write an internal mail message and send it to operators picked in a
' checked list, which can be filtered by department. Load fills the department combo and the
' operator list, which has an ALL entry at index 0, and then fetches the user's mail table. OK
' runs SendMail, which adds one row per recipient to that table, and then saves the table with
' Supervisor.UpdateDataTable. When CheckBox1 is ticked, recipients whose description ends in
' "(text)" are also sent the message by SMTP, and the others get a device-server notice. Option
' Compare Text makes every = string test here case-insensitive, so "All" matches "ALL".
Option Compare Text

Imports System
Imports System.Collections
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports BelroVan.Business

Public Class frmFroSupSendMail
    ''' <summary>
    ''' Label of the first checked-list entry and the key SendMail compares against. pbOk_Click
    ''' passes the "All" field, which matches it only because of Option Compare Text.
    ''' </summary>
    Public m_sMsg_All As String = "ALL"
    Public m_sMsg_No_Text_Error As String = "No text!. No Message was sent."
    Public m_sMsg_No_Dest_Error As String = "No Destination was selected. No Message was sent."
    Public m_sMsg_Mail_Send_Error As String = "Mail Send Error"
    Public m_sMsg_Sent_Via_Text As String = "sent via text"
    Public m_sMsg_From_Internal_Email As String = "From Internal Email"
    Public m_sMsg_Mail_Send_Title As String = "Mail - Send"
    Public m_sMsg_0x04a0c073_OTHERS As String = "OTHERS"
    Public m_sMsg_0x000047ac_All As String = "All"
    ''' <summary>
    ''' Mail rows of the logged-in user, loaded on Load. SendMail appends new rows and pbOk_Click
    ''' saves them, so this table must be filled before OK is pressed.
    ''' </summary>
    Private mdtSupervisorMail As DataTable
    Private marrEmployees As New ArrayList
    Private marrDept As ArrayList
    ''' <summary>
    ''' True while Load builds the combos, so the department handler does not rebuild the operator
    ''' list while DataSource and SelectedValue are being set.
    ''' </summary>
    Private m_bLoading As Boolean
    Private mintFrom As Integer = 0

    Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Sub New(ByVal intFrom As Integer)
        MyBase.New()
        InitializeComponent()
        mintFrom = intFrom
    End Sub

    Private Sub frmSupSendMail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)
        Me.Text = m_sMsg_Mail_Send_Title
        m_bLoading = True
        ' Setting the department inside SetupComboBoxes happens under the loading flag, so the
        ' operator list stays unfiltered until the user picks another department.
        SetupComboBoxes()
        mdtSupervisorMail = Supervisor.GetSupervisorNewMail(Business.Globals.VM_EmpLogIn.EmployeeID)
        m_bLoading = False
    End Sub
    Private Sub SetupComboBoxes()

        marrEmployees = Utility.BuildComboArray("vw_VM_NA_Operators", "ComboDescription", "EmployeeID", "", "", "", "", True)
        ' The ALL entry must stay at index 0, because chlstTo_ItemCheck and pbOk_Click test that
        ' index. SendMail skips it by its description.
        marrEmployees.Insert(0, New ComboArray(m_sMsg_All, -1))

        chlstTo.DataSource = marrEmployees
        chlstTo.DisplayMember = "Description"
        chlstTo.ValueMember = "ID"

        marrDept = Utility.BuildComboArray("Department", "Description", "DeptID", "", "", "", "", True)
        ' Blank entry with ID -1 lets the combo show no department. Choosing it rebuilds the list
        ' with the filter DeptID = -1.
        marrDept.Insert(0, New ComboArray("", -1))

        cboDept.DataSource = marrDept
        cboDept.DisplayMember = "Description"
        cboDept.ValueMember = "ID"
        AddHandler cboDept.KeyDown, AddressOf Utility.ComboKeyDown
        cboDept.SelectedValue = Globals.VM_EmpLogIn.DeptID
    End Sub
    Private Sub SendMail(ByVal Who As String)
        Dim bRet As Boolean
        Dim dr As DataRow
        Dim acctDate As Date
        Dim tag As Object
        Dim tagsList As IEnumerable

        acctDate = Utility.AccountingTimeStamp
        ' Who picks the source list: ALL takes every item, OTHERS takes only the checked ones, and
        ' any other value sends nothing.
        If Who = m_sMsg_All Then
            tagsList = chlstTo.Items
        Else
            If Who = m_sMsg_0x04a0c073_OTHERS Then
                tagsList = chlstTo.CheckedItems
            Else
                Exit Sub
            End If
        End If
        For Each tag In tagsList
            ' Items are late-bound ComboArray objects. The sender never gets a row for themself,
            ' and the ALL entry itself is skipped.
            If tag.ID <> Business.Globals.VM_EmpLogIn.EmployeeID Then
                If Trim(tag.Description).ToUpper <> m_sMsg_All.ToUpper Then
                    ' When sending to everyone, the item with ID 1 is also left out. Under OTHERS,
                    ' a checked item with ID 1 is kept.
                    If Who.ToUpper <> m_sMsg_All.ToUpper OrElse _
                     tag.ID <> 1 Then
                        dr = mdtSupervisorMail.NewRow()
                        ' DateSent takes the day from the accounting timestamp and the time of day
                        ' from the clock. So when the accounting day differs from the calendar
                        ' day, the row carries the accounting day with the current clock time.
                        dr("DateSent") = New Date(acctDate.Year, acctDate.Month, acctDate.Day, Now.Hour, Now.Minute, Now.Second)
                        If Me.CheckBox1.Checked = True Then
                            ' SMTP is tried only when CheckBox1 is ticked and the description ends
                            ' in "(text)", in any case. On success the row is stored as already
                            ' read with the suffixed text. On failure, or in the other branches,
                            ' it is stored unread with the plain text.
                            If Strings.Right(tag.Description, 6) = "(text)" Then
                                bRet = Business.Globals.UtilityEmail.SendEmail_SMTP_ToUsers(tag.ID, m_sMsg_0x000047ac_All, m_sMsg_From_Internal_Email, Me.txtMessage.Text & " (" & m_sMsg_Sent_Via_Text & ")")
                                If bRet = True Then
                                    dr("Message") = Me.txtMessage.Text & " (" & m_sMsg_Sent_Via_Text & ")"
                                    dr("DateRead") = New Date(acctDate.Year, acctDate.Month, acctDate.Day, Now.Hour, Now.Minute, Now.Second)
                                Else
                                    dr("DateRead") = Convert.DBNull
                                    dr("Message") = Me.txtMessage.Text
                                End If
                            Else
                                dr("DateRead") = Convert.DBNull
                                dr("Message") = Me.txtMessage.Text
                            End If
                        Else
                            dr("DateRead") = Convert.DBNull
                            dr("Message") = Me.txtMessage.Text
                        End If

                        dr("ToID") = tag.id
                        dr("FromID") = Business.Globals.VM_EmpLogIn.EmployeeID

                        mdtSupervisorMail.Rows.Add(dr)
                        Try
                            ' bRet is true only right after a successful SMTP send, and such
                            ' recipients get no device notice. Clearing it here keeps the next
                            ' recipient from inheriting the flag. Notice errors are swallowed, so
                            ' the row stays in the table.
                            If bRet Then
                                bRet = False
                            Else
                                Business.Globals.DeviceServer.sbSend(enFNCodesToSRV.vmCSS_SendEventST, "mail~" & CStr(tag.ID) & "~You have a new mail message.")
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If

        Next tag

    End Sub

    Private Sub pbOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbOk.Click
        Dim acctDate As DateTime = Utility.AccountingTimeStamp()

        If Me.txtMessage.Text = "" Then
            MsgBox(m_sMsg_No_Text_Error)
            Exit Sub
        End If

        ' A checked item 0 means ALL, so every list item is used. Otherwise the ElseIf reduces to
        ' "at least one other item is checked", and only the checked items are mailed.
        If Me.chlstTo.CheckedItems.Count > 0 Then
            If (Me.chlstTo.CheckedItems.Count > 0 And Me.chlstTo.GetItemCheckState(0) = CheckState.Checked) Then
                SendMail(m_sMsg_0x000047ac_All)
            ElseIf (Me.chlstTo.CheckedItems.Count > 1 And Me.chlstTo.GetItemCheckState(0) = CheckState.Checked) Or _
                (Me.chlstTo.CheckedItems.Count > 1 And Me.chlstTo.GetItemCheckState(0) = CheckState.Unchecked) Or _
                (Me.chlstTo.CheckedItems.Count > 0 And Me.chlstTo.GetItemCheckState(0) = CheckState.Unchecked) Then
                SendMail(m_sMsg_0x04a0c073_OTHERS)
            End If

        Else
            MsgBox(m_sMsg_No_Dest_Error)
            Exit Sub
        End If
        ' Rows added by SendMail are written in one call and then marked unchanged. A save error
        ' is shown in a message box, and the form closes with OK either way.
        Try
            Supervisor.UpdateDataTable(mdtSupervisorMail)
            mdtSupervisorMail.AcceptChanges()
        Catch expt As Exception
            MsgBox(expt.Message & vbCrLf & expt.StackTrace, MsgBoxStyle.Critical, m_sMsg_Mail_Send_Error)
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hovering swaps between the _B and _G images from the translated picture set, and the OK
    ''' button handlers below do the same.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_B")
    End Sub
    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbCancel_G")
    End Sub

    Private Sub pbOk_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles pbOk.MouseEnter
        Me.pbOk.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_B")
    End Sub

    Private Sub pbOk_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles pbOk.MouseLeave
        Me.pbOk.Image = Globals.Translate.GetTranslatedImage("frmManagement_pics", "pbOk_G")
    End Sub

    ''' <summary>
    ''' Rebuilds the operator list for the chosen department, with the ALL entry put back at index
    ''' 0. DataSource is cleared first so the list can be rebound, and all checks are lost.
    ''' </summary>
    Private Sub cboDept_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboDept.SelectedIndexChanged

        If m_bLoading Then
            Exit Sub
        End If

        chlstTo.DataSource = Nothing
        marrEmployees = Utility.BuildComboArray("vw_VM_NA_Operators", "ComboDescription", "EmployeeID", "", "", "DeptID = " & CStr(cboDept.SelectedValue), "", True)
        marrEmployees.Insert(0, New ComboArray(m_sMsg_All, -1))

        chlstTo.DataSource = marrEmployees
        chlstTo.DisplayMember = "Description"
        chlstTo.ValueMember = "ID"
    End Sub

    ''' <summary>
    ''' Keeps ALL exclusive: checking item 0 unchecks every other item, and changing any other item
    ''' unchecks item 0. ItemCheck fires before the new state is applied, so e.NewValue holds the
    ''' state being set.
    ''' </summary>
    Private Sub chlstTo_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chlstTo.ItemCheck
        Dim intI As Integer

        If Me.chlstTo.Items.Count > 0 Then

            If e.Index = 0 Then
                If e.NewValue = CheckState.Checked Then
                    For intI = 1 To Me.chlstTo.Items.Count - 1
                        Me.chlstTo.SetItemChecked(intI, False)
                    Next
                End If
            Else
                Me.chlstTo.SetItemChecked(0, False)
            End If
        End If
    End Sub
End Class
