' Lets the user choose an end date and then acknowledges each reservation row returned by
' TwoWay.GetNewReservations for that range. On load, the end-date box is filled with the
' accounting date plus MaxGDSDays - 1. The arrival button toggles a calendar, and picking a day
' writes it back into the box. OK clamps the typed date to the same window, sends one RESERVED_ACK
' per row through DeviceServer, pauses, reports completion and closes the form. The hover handlers
' swap the button images.
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Business.Utility

Public Class frmTWResUpload
    ''' <summary>
    ''' Holds the end date after clamping. It is set only inside pbOK_Click.
    ''' </summary>
    Dim mdatEndDate As Date
    ''' <summary>
    ''' Fixed from AccountingTimeStamp at each OK click and used as the base for the clamp.
    ''' </summary>
    Dim mdatAuditDate As Date
#Region "String Properties"
    ' Common Message Strings
    Public m_sMsg_Reservation_Sync_Complete As String = "Reservation Sync Complete."
#End Region

    ''' <summary>
    ''' Visible and Enabled are flipped together, so the calendar is either shown and usable or
    ''' hidden and inert.
    ''' </summary>
    Private Sub pbArrivalStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrivalStart.Click
        ' Bring out or send to back the date selector
        Cal1.Top = 88
        Cal1.Left = 152
        Cal1.Visible = Not Cal1.Visible
        Cal1.Enabled = Not Cal1.Enabled
        ' When the calendar opens, it starts at the date typed in the box if that parses,
        ' otherwise at the accounting date.
        If Cal1.Visible Then
            Cal1.BringToFront()
            'Set the default to the current month in which date is selected
            If IsDate(Trim(txtEndDate.Text)) Then
                Cal1.SetDate(CDate(Trim(txtEndDate.Text)))
            Else
                Cal1.SetDate(AccountingTimeStamp)
            End If
            Cal1.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Wired to DateSelected, not DateChanged. Hiding the calendar here leaves Visible False, so
    ''' the next click of pbArrivalStart shows it again instead of hiding it.
    ''' </summary>
    Private Sub Cal1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Cal1.DateSelected
        txtEndDate.Text = e.Start.ToShortDateString
        Cal1.Visible = False
        Cal1.Enabled = False
        Cal1.SendToBack()
    End Sub

    Private Sub frmTWResUpload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim startDate As Date = AccountingTimeStamp.Date
        ' The window includes both ends, so it covers MaxGDSDays days. With MaxGDSDays of 10 and a
        ' start on the 1st, the default end is the 10th.
        Dim endDate As Date = DateAdd(DateInterval.Day, VM_TW.MaxGDSDays - 1, startDate)
        txtEndDate.Text = endDate.ToShortDateString()
        Label1.Text = "Clicking OK will upload new reservations from " & startDate.ToShortDateString() & " to the selected end date.  " & vbCrLf & vbCrLf & _
            "The default end date is 51 weeks from today."
        ' For SureStay setups, "CRS" replaces the "Best Western" wording in the group caption.
        If (VM_TW.IsSureStay) Then
            GroupBox1.Text = GroupBox1.Text.Replace("Best Western", "CRS")
        End If
    End Sub

    Private Sub pbCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        Me.pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_G")
    End Sub

    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        Me.pbCancel.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbCancel_B")
    End Sub

    Private Sub pbOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseEnter
        Me.pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_B")
    End Sub

    Private Sub pbOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbOK.MouseLeave
        Me.pbOK.Image = Translate.GetTranslatedImage("frmSAM_pics", "pbOK_G")
    End Sub


    Private Sub pbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOK.Click
        mdatAuditDate = AccountingTimeStamp

        ' Both buttons stay disabled until the Finally block, which blocks a second click while
        ' the sends run.
        pbOK.Enabled = False
        pbCancel.Enabled = False

        Cursor.Current = Cursors.WaitCursor

        ' Repaints the disabled buttons before the blocking work starts on the UI thread.
        Me.Refresh()

        Dim dt As DataTable
        ' If the text does not parse as a date, the fetch uses gdatDefaultDate and no clamp is
        ' applied.
        If IsDate(Trim(Me.txtEndDate.Text)) Then
            mdatEndDate = CDate(Trim(Me.txtEndDate.Text))
            ' An end date MaxGDSDays or more days past the audit date is pulled back to
            ' MaxGDSDays - 1 days. With MaxGDSDays of 10 and an audit date of the 1st, the 10th
            ' is kept and the 11th becomes the 10th.
            If DateDiff(DateInterval.Day, mdatAuditDate, mdatEndDate) >= VM_TW.MaxGDSDays Then
                mdatEndDate = DateAdd(DateInterval.Day, VM_TW.MaxGDSDays - 1, mdatAuditDate)
            End If
            ' The fetch sits outside the Try, so exceptions raised here are not handled by the
            ' Catch below.
            dt = TwoWay.GetNewReservations(mdatEndDate, False)
        Else
            dt = TwoWay.GetNewReservations(VM_Date.gdatDefaultDate, False)
        End If
        Dim row As DataRow
        Try
            ' Sends one acknowledgement per row, keyed by the ResID text. CStr on a DBNull ResID
            ' throws, and the Catch below reports that.
            For Each row In dt.Rows
                DeviceServer.sbSend(enFNCodesToTW.RESERVED_ACK, CStr(row.Item("ResID")))
            Next row
            dt = Nothing

            ' Pauses after every send has been issued and before the completion message appears.
            Call DeviceServer.MySleep(10000)

            Cursor.Current = Cursors.Default
            MsgBox(m_sMsg_Reservation_Sync_Complete)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "PSELL")
        Finally
            ' Runs after both success and failure, so the form always closes once the message box
            ' is dismissed.
            Cursor.Current = Cursors.Default
            pbOK.Enabled = True
            pbCancel.Enabled = True
            Me.Close()
        End Try
    End Sub

End Class
