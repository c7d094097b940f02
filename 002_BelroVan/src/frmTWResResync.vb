' A dialog that lets the user pick a date range and then re-sends every reservation in that range
' to the two-way interface. On load, the range defaults to start at the accounting timestamp and
' cover MaxGDSDays days. Both date fields share one calendar control, Cal1. pbFrom_Click and
' pbTo_Click move it to Top 70 or Top 92, and Cal1_DateChanged reads that Top value to decide
' which text box receives the picked date. The OK click parses both boxes, fetches the matching
' rows through TwoWay.GetResForPChangeSync and sends one PC_GuestReservationInfoAdded message per
' ResID.
Imports BelroVan.Business

Public Class frmTWResResync

    ''' <summary>
    ''' These message texts are public fields, so other code can replace them before the prompt and
    ''' message boxes use them.
    ''' </summary>
    Public m_sMsg_Clicking_OK_will_upload_r As String = "Clicking OK will upload reservations from"
    Public m_sMsg_to_the_selected_end_date As String = "to the selected end date"
    Public m_sMsg_Please_select_valid_dates As String = "Please select valid dates."
    Public m_sMsg_Re_Sync_Complete As String = "Re-Sync Complete."

    Private mdatEndDate As System.DateTime
    Private mdatAuditDate As System.DateTime

    Private Sub Cal1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        ' Cal1's Top records which button opened it, 70 for the from date and 92 for the to date;
        ' any other position updates neither box.
        Select Case Cal1.Top
            Case 70
                Me.txtFrom.Text = e.Start.ToShortDateString
            Case 92
                Me.txtTo.Text = e.Start.ToShortDateString
        End Select
        ' The prompt is rebuilt after every pick so it always shows the current range.
        Me.Label1.Text = Me.m_sMsg_Clicking_OK_will_upload_r & " " & Me.txtFrom.Text & " " & Me.m_sMsg_to_the_selected_end_date & " " & Me.txtTo.Text & ".  "
        ' Hiding, disabling and sending the calendar back restores the state that pbFrom_Click and
        ' pbTo_Click toggle from, so the next click on either button shows it again.
        Me.Cal1.Visible = False
        Me.Cal1.Enabled = False
        Me.Cal1.SendToBack()
    End Sub

    Private Sub frmTWResResync_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim datAuditDate As Date = Utility.AccountingTimeStamp()
        ' Subtracting one makes the range cover MaxGDSDays days including the start day; for
        ' example, 30 days from March 1 ends on March 30.
        Dim datEndDate As Date = DateAdd(DateInterval.Day, Globals.VM_TW.MaxGDSDays - 1, datAuditDate)
        txtFrom.Text = datAuditDate.ToShortDateString
        txtTo.Text = datEndDate.ToShortDateString
        Label1.Text = m_sMsg_Clicking_OK_will_upload_r & " " & Me.txtFrom.Text & " " & Me.m_sMsg_to_the_selected_end_date & " " & Me.txtTo.Text & ".  "

        If Globals.VM_TW.IsSureStay = True Then
            'update messages if SureStay
            Me.GroupBox1.Text = GroupBox1.Text.Replace("Best Western", "CRS")
        End If
    End Sub

    Private Sub pbCancel_Click(sender As Object, e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(sender As Object, e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(sender As Object, e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(sender As Object, e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbOK_MouseLeave(sender As Object, e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = Globals.Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub

    Private Sub pbOK_Click(sender As Object, e As System.EventArgs) Handles pbOK.Click
        Dim dtResToSend As DataTable
        Dim dr As DataRow
        Dim dResFrom As Date
        Dim dResTo As Date
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Both boxes must parse as dates; otherwise nothing is sent and the form stays open.
        If IsDate(Trim(txtFrom.Text)) = False Or IsDate(Trim(txtTo.Text)) = False Then
            MsgBox(m_sMsg_Please_select_valid_dates)
        Else
            dResFrom = CDate(Trim(txtFrom.Text))
            dResTo = CDate(Trim(txtTo.Text))
            dtResToSend = TwoWay.GetResForPChangeSync(dResFrom, dResTo)
            Dim sResID As String
            ' Each reservation is sent as its own message keyed by the ResID column as a string;
            ' an empty table sends nothing but still reports completion.
            For Each dr In dtResToSend.Rows
                sResID = CStr(dr("ResID"))
                Globals.DeviceServer.sbSend(enFNCodesToTW.PC_GuestReservationInfoAdded, sResID)
            Next

            MsgBox(m_sMsg_Re_Sync_Complete)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
            Me.Close()
        End If

    End Sub


    Private Sub pbFrom_Click(sender As Object, e As System.EventArgs) Handles pbFrom.Click
        Me.Cal1.Top = 70
        Me.Cal1.Left = 144
        ' Visibility flips on each click, so a second click on either button while the calendar is
        ' open hides it again instead of moving it.
        Me.Cal1.Visible = Not Me.Cal1.Visible
        Me.Cal1.Enabled = Not Me.Cal1.Enabled
        If Me.Cal1.Visible = True Then
            Me.Cal1.BringToFront()
            ' The calendar opens on the box's current date when it parses, and otherwise on the
            ' accounting timestamp.
            If IsDate(Trim(txtFrom.Text)) = True Then
                Me.Cal1.SetDate(CDate(Trim(txtFrom.Text)))
            Else
                Me.Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            Me.Cal1.BringToFront()
        End If
    End Sub

    Private Sub pbTo_Click(sender As Object, e As System.EventArgs) Handles pbTo.Click
        ' The value 92 is what Cal1_DateChanged checks to route the picked date into txtTo.
        Me.Cal1.Top = 92
        Me.Cal1.Left = 144
        Me.Cal1.Visible = Not Me.Cal1.Visible
        Me.Cal1.Enabled = Not Me.Cal1.Enabled
        If Me.Cal1.Visible = True Then
            Me.Cal1.BringToFront()
            If IsDate(Trim(txtTo.Text)) = True Then
                Me.Cal1.SetDate(CDate(Trim(txtTo.Text)))
            Else
                Me.Cal1.SetDate(Utility.AccountingTimeStamp())
            End If
            Me.Cal1.BringToFront()
        End If

    End Sub

End Class
