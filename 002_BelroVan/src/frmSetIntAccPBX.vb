' Edits the interface row with DEVID 4 and its list of account-type formats, and sends test
' reservation commands for that device to the device server. Load reads four tables through
' Globals.Tables and fills the port combo, the serial or IP fields and the checked list of
' formats. The list items stay index-aligned with the rows of mdtDevice_PBX, so a list index
' addresses a row directly. sbSaveData writes the controls back into the tables and updates them;
' Save, Update and closing the form all pass through it, and only employee 1 gets writes. Option
' Compare Text makes the = string comparisons below case-insensitive.
Option Compare Text
Imports BelroVan.Business

Public Class frmSetIntAccPBX
    ''' <summary>
    ''' One monitor form is created with this form and reused for every Monitor click rather than
    ''' built per click.
    ''' </summary>
    Dim frmMon As New frmSetIntAccMon
    ''' <summary>
    ''' Load replaces each of these tables with what Globals.Tables returns; the New instances only
    ''' keep the fields non-null before then.
    ''' </summary>
    Dim mdtDeviceIPC As New DataTable
    Dim mdtDevices As New DataTable
    Dim mdtDevicePA As New DataTable
    ''' <summary>
    ''' One row per account-type format; row i matches item i of lstAccType, and its is_used, wakeup
    ''' and restrictcash columns are read and written per row.
    ''' </summary>
    Dim mdtDevice_PBX As New DataTable
    
    Dim marrTypes As ArrayList
    Dim marrDirCodes As ArrayList
    Dim marrIntCodes As ArrayList
    Dim marrLocCodes As ArrayList
    Dim marrLonCodes As ArrayList
    Dim marrTolCodes As ArrayList
    Dim marrAdmCodes As ArrayList
    Dim marrLosCodes As ArrayList
    Dim marrPrtCodes As ArrayList
    ''' <summary>
    ''' False until Load finishes, so lstAccType_ItemCheck ignores checks made while loading; that
    ''' handler also clears it briefly so its own SetItemChecked calls do not re-enter it.
    ''' </summary>
    Dim bFormLoaded As Boolean = False
    ''' <summary>
    ''' Read from the device row in Load; csPortDesc marks which port-assignment rows belong to this
    ''' device, and csDevType names the device to the device server and the log path lookup.
    ''' </summary>
    Dim csPortDesc As String
    Dim csDevType As String
    Dim csIntNum As String
    Public m_sMsg_35_You_Cannot_delete_the_Custom_format As String = "You Cannot delete the Custom format"
    Public m_sMsg_16_Invalid_Function As String = "Invalid Function"
    Public m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo As String = "Are you sure you want to delete this format?"
    Public m_sMsg_13_Delete_Format As String = "Delete Format"
    ''' <summary>
    ''' Closing the form saves, so edits persist without pressing Save; for any login but employee
    ''' 1, sbSaveData writes nothing.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Call sbSaveData()
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' Applies only for employee 1; other logins leave every table untouched.
    ''' </summary>
    Private Sub sbSaveData()

        Dim i As Integer

        If Globals.VM_EmpLogIn.EmployeeID = 1 Then

            ' Keeps each port assigned to at most this one device description: rows holding
            ' csPortDesc are cleared, then only the chosen port, and only in serial mode, gets it.
            With mdtDevicePA
                For i = 0 To .Rows.Count - 1
                    ' Clearing before the match test means an unchanged port is cleared and
                    ' reassigned in the same pass; moving from port 2 to port 3 leaves row 2 empty
                    ' and gives row 3 this description, and IP mode leaves the device with no
                    ' port.
                    If .Rows(i).Item("Description") = csPortDesc Then                       ' it is assigned to another device
                        .Rows(i).Item("Description") = ""
                    End If
                    If rbSerial.Checked AndAlso .Rows(i).Item("PortNum") = Val(cboPort.Text) Then
                        .Rows(i).Item("Description") = csPortDesc
                    End If
                Next
            End With

            ' IP mode stores port "0", which Load reads back as IP mode; the shared HandShake
            ' column holds the protocol index here and the handshake index in serial mode.
            If rbIP.Checked Then
                mdtDevices.Rows(0).Item("ip_address") = txtIPAddress.Text
                mdtDevices.Rows(0).Item("ip_port") = txtIPPort.Text
                mdtDevices.Rows(0).Item("HandShake") = cboProtocol.SelectedIndex
                mdtDevices.Rows(0).Item("port") = "0"
                mdtDevices.Rows(0).Item("baud") = ""
                mdtDevices.Rows(0).Item("parity") = ""
                mdtDevices.Rows(0).Item("data_bit") = ""
                mdtDevices.Rows(0).Item("stop_bit") = ""
                mdtDevices.Rows(0).Item("DTREnable") = False
                mdtDevices.Rows(0).Item("RTSEnable") = False
            Else
                mdtDevices.Rows(0).Item("ip_address") = ""
                mdtDevices.Rows(0).Item("ip_port") = ""
                mdtDevices.Rows(0).Item("port") = cboPort.Text
                mdtDevices.Rows(0).Item("baud") = cboBaud.Text
                mdtDevices.Rows(0).Item("parity") = cboParity.Text
                mdtDevices.Rows(0).Item("data_bit") = cboData.Text
                mdtDevices.Rows(0).Item("stop_bit") = cboStop.Text
                mdtDevices.Rows(0).Item("DTREnable") = chkDTREnable.Checked
                mdtDevices.Rows(0).Item("RTSEnable") = chkRTSEnable.Checked
                mdtDevices.Rows(0).Item("HandShake") = cboHandShake.SelectedIndex
            End If

            ' sbUpdateTables runs first so the checkbox values reach the format row before saving.
            ' EndCurrentEdit commits pending bound edits before each Update. Any exception skips
            ' the remaining updates and is shown to the user.
            Try
                If lstAccType.SelectedIndex >= 0 Then Call sbUpdateTables()
                BindingContext(mdtDevice_PBX).EndCurrentEdit()
                BindingContext(mdtDevices).EndCurrentEdit()
                BindingContext(mdtDevicePA).EndCurrentEdit()
                BindingContext(mdtDeviceIPC).EndCurrentEdit()

                Globals.Tables.Update(mdtDevice_PBX)
                Globals.Tables.Update(mdtDevices)
                Globals.Tables.Update(mdtDevicePA)
                Globals.Tables.Update(mdtDeviceIPC)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    Private Sub frmSetIntAccPBX_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        lstAccType.Focus()
    End Sub

    Private Sub frmSetIntAccPBX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        frmPBX = Me

        ' Only DEVID 4 is loaded, and Rows(0) of it is read below without a check, so that row has
        ' to exist.
        mdtDeviceIPC = Globals.Tables.DeviceInterfacePostingCodes("where INTID = 4")
        mdtDevices = Globals.Tables.DeviceInterfaces("where DEVID = 4")
        mdtDevicePA = Globals.Tables.PortAssignment("")
        mdtDevice_PBX = Globals.Tables.DeviceInterface_PBX("")

        csPortDesc = mdtDevices.Rows(0).Item("Description")
        csDevType = mdtDevices.Rows(0).Item("Type")
        csIntNum = mdtDevices.Rows(0).Item("DevID")

        ' Any exception while filling the connection fields is caught and ignored, leaving the
        ' rest of this block unset while loading continues.
        Try
            Call SetupBindings()
            ' A numeric, non-zero port selects serial mode; DBNull, non-numeric text or 0 selects
            ' IP mode, matching the "0" that sbSaveData writes for IP.
            If Not IsDBNull(mdtDevices.Rows(0).Item("port")) AndAlso IsNumeric(mdtDevices.Rows(0).Item("port")) AndAlso _
                CInt(mdtDevices.Rows(0).Item("port")) <> 0 Then

                cboPort.Text = mdtDevices.Rows(0).Item("port")
                If Not IsDBNull(mdtDevices.Rows(0).Item("baud")) Then cboBaud.Text = mdtDevices.Rows(0).Item("baud")
                If Not IsDBNull(mdtDevices.Rows(0).Item("parity")) Then cboParity.Text = mdtDevices.Rows(0).Item("parity")
                If Not IsDBNull(mdtDevices.Rows(0).Item("data_bit")) Then cboData.Text = mdtDevices.Rows(0).Item("data_bit")
                If Not IsDBNull(mdtDevices.Rows(0).Item("stop_bit")) Then cboStop.Text = mdtDevices.Rows(0).Item("stop_bit")
                If Not IsDBNull(mdtDevices.Rows(0).Item("DTREnable")) Then chkDTREnable.Checked = mdtDevices.Rows(0).Item("DTREnable")
                If Not IsDBNull(mdtDevices.Rows(0).Item("RTSEnable")) Then chkRTSEnable.Checked = mdtDevices.Rows(0).Item("RTSEnable")
                If Not IsDBNull(mdtDevices.Rows(0).Item("HandShake")) Then cboHandShake.SelectedIndex = mdtDevices.Rows(0).Item("HandShake")
                rbSerial.Checked = True

            Else
                If Not IsDBNull(mdtDevices.Rows(0).Item("ip_address")) Then txtIPAddress.Text = mdtDevices.Rows(0).Item("ip_address")
                If Not IsDBNull(mdtDevices.Rows(0).Item("ip_port")) Then txtIPPort.Text = mdtDevices.Rows(0).Item("ip_port")
                If Not IsDBNull(mdtDevices.Rows(0).Item("HandShake")) Then cboProtocol.SelectedIndex = mdtDevices.Rows(0).Item("HandShake")
                rbIP.Checked = True
            End If
        Catch
        End Try
        Call SetupClist()
        Call sbFillScreen(-1)
        ' Called directly because setting rbSerial.Checked may not raise rbIP's CheckedChanged,
        ' and the enabling of controls has to run in either mode.
        Call rbIP_CheckedChanged(sender, e)
        bFormLoaded = True
    End Sub

    Private Sub frmSetIntAccPBX_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The Static flag lets this run only on the first paint, after Load has filled the list.
        Static bEvent As Boolean

        If bEvent = False Then
            bEvent = True

            Dim ix As Int16
            ' Uses item index ix as a row index, relying on the list and table staying aligned;
            ' each used row's item is checked and selected.
            For ix = 0 To lstAccType.Items.Count - 1
                If CBool(mdtDevice_PBX.Rows(ix).Item("Is_Used")) Then
                    lstAccType.SetItemChecked(ix, True)
                    lstAccType.SetSelected(ix, True)
                End If
            Next
        End If

    End Sub

    Private Sub pbMonitor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.Click

        ' The log path is looked up by device type on each click, and the packet label from the
        ' monitor is copied back after the dialog closes.
        frmMon.LogFileName = Globals.DeviceServer.LogFilePath(csDevType, False)
        frmMon.ShowDialog(Me)

        lblPacket.Text = frmMon.lblPacket.Text

    End Sub

    Private Sub SetupClist()
        Dim ix As Integer

        ' Items are added in table order, which keeps list index i equal to row index i; each
        ' starts checked when its is_used is true.
        For ix = 0 To mdtDevice_PBX.Rows.Count - 1
            lstAccType.Items.Add(mdtDevice_PBX.Rows(ix).Item("acnt_type"), mdtDevice_PBX.Rows(ix).Item("is_used"))
        Next
    End Sub

    Private Sub SetupBindings()

        Dim lsPort As String
        lsPort = mdtDevices.Rows(0).Item("port").ToString()
        ' Offers only ports with an empty description or this device's own, doubling each ' in the
        ' description so it stays one SQL string literal.
        marrPrtCodes = Utility.BuildComboArray("DevicePortAssignment", "PortNum", "", "", "", "Description = '' or Description = '" & Replace(csPortDesc, "'", "''") & "'", "", True)
        ' The "0" entry at the top is the no-port choice, the same value IP mode saves.
        marrPrtCodes.Insert(0, New ComboArray("0"))
        cboPort.DataSource = marrPrtCodes
        cboPort.DisplayMember = "Description"

    End Sub

    ''' <summary>
    ''' Shows the wakeup and restrictcash flags of one format row in cb1 and cb2; any value other
    ''' than -1 is used as the row index directly.
    ''' </summary>
    Private Sub sbFillScreen(ByVal iVal As Int16)

        Dim ix As Short

        If mdtDevice_PBX.Rows.Count = 0 Then Exit Sub
        Select Case iVal
            ' -1, which is also what pbSave passes when nothing is selected, picks the first used
            ' row, or row 0 if none is used: flags False, True, False stop the loop at 1, while
            ' all False run it out to Count and give 0.
            Case -1
                For ix = 0 To mdtDevice_PBX.Rows.Count - 1
                    If CBool(mdtDevice_PBX.Rows(ix).Item("is_used")) Then
                        Exit For
                    End If
                Next
                iVal = IIf(ix >= mdtDevice_PBX.Rows.Count, 0, ix)
        End Select

        cb1.Checked = mdtDevice_PBX.Rows(iVal).Item("wakeup")
        cb2.Checked = mdtDevice_PBX.Rows(iVal).Item("restrictcash")
    End Sub

    Private Sub lstAccType_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstAccType.ItemCheck
        Dim ix As Int16
        ' Makes the check exclusive: every row's Is_Used is cleared, only the clicked item is
        ' checked and flagged, and e.NewValue is forced to Checked so clicking the checked item
        ' cannot uncheck it. With item 1 used and item 2 clicked, rows 0 and 1 end False and row 2
        ' True.
        If bFormLoaded = True Then
            ' Cleared first so the SetItemChecked calls in the loop do not run this handler again.
            bFormLoaded = False
            For ix = 0 To lstAccType.Items.Count - 1
                lstAccType.SetItemChecked(ix, False)
                mdtDevice_PBX.Rows(ix).Item("Is_Used") = False
            Next
            lstAccType.SetItemChecked(e.Index, True)
            e.NewValue = CheckState.Checked
            mdtDevice_PBX.Rows(e.Index).Item("Is_Used") = True

            bFormLoaded = True
        End If

    End Sub

    Private Sub pbUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.Click
        ' Saves before telling the device server, by csDevType, that the device was updated.
        Call sbSaveData()
        Call Globals.DeviceServer.sbSend(enFNCodesToSRV.enFNCodeDeviceUpdate, csDevType)
    End Sub

    Private Sub pbDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDel.Click
        Dim ix As Integer

        ix = lstAccType.SelectedIndex
        If ix < 0 Then Exit Sub

        ' Under Option Compare Text, "custom" in any letter case also matches, so that format is
        ' never deleted.
        If mdtDevice_PBX.Rows(ix).Item("acnt_type") = "Custom" Then
            MsgBox(m_sMsg_35_You_Cannot_delete_the_Custom_format, MsgBoxStyle.Information, m_sMsg_16_Invalid_Function)
        Else
            If MsgBox(m_sMsg_44_Are_you_sure_you_want_to_delete_this_fo, MsgBoxStyle.YesNo, m_sMsg_13_Delete_Format) = MsgBoxResult.Yes Then
                mdtDevice_PBX.Rows(ix).Delete()
                ' The row leaves the table at once, so the table rows keep matching the list items.
                ' Only employee 1 saves, so only then is the delete written.
                If Globals.VM_EmpLogIn.EmployeeID = 1 Then Globals.Tables.Update(mdtDevice_PBX) Else mdtDevice_PBX.AcceptChanges()
                lstAccType.Items.RemoveAt(ix)
                ' After removal, selection moves to the first remaining item.
                lstAccType.SetSelected(0, True)

            End If
        End If

    End Sub

    Private Sub pbDel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDel.MouseEnter

        ' Each button swaps between its _C image on hover and its _G image on leave, both fetched
        ' through the translator.
        pbDel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbDel_C")

    End Sub

    Private Sub pbDel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbDel.MouseLeave

        pbDel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbDel_G")

    End Sub

    Private Sub pbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.Click

        Call sbSaveData()
        Call sbFillScreen(Me.lstAccType.SelectedIndex)

    End Sub

    Private Sub pbSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseEnter
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_C")

    End Sub

    Private Sub pbSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSave.MouseLeave
        pbSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSave_G")

    End Sub

    Private Sub sbUpdateTables()

        ' With no format selected, SelectedIndex is -1 and this throws. sbSaveData calls this
        ' only while a format is selected.
        mdtDevice_PBX.Rows(lstAccType.SelectedIndex).Item("wakeup") = cb1.Checked
        mdtDevice_PBX.Rows(lstAccType.SelectedIndex).Item("restrictcash") = cb2.Checked

    End Sub


    Private Sub cmdCheckIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCheckIn.Click
        ' Each command button sends one string joined with ~: "PBX", the enAction name, then that
        ' action's text fields in order; a name from txtNameAdd goes through
        ' Utility.OnlyAlphaNumeric first.
        Call Globals.DeviceServer.sbSend(enFNCodesToSRV.enFNCodeReservationAction, _
          "PBX" & "~" & enAction.CheckIn.ToString & "~" & txtIN.Text & _
          "~" & Utility.OnlyAlphaNumeric(txtNameAdd.Text, True, False))

    End Sub

    Private Sub cmdCheckOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCheckOut.Click
        ' Check-out carries only the extension from txtOUT.
        Call Globals.DeviceServer.sbSend(enFNCodesToSRV.enFNCodeReservationAction, _
          "PBX" & "~" & enAction.CheckOut.ToString & "~" & txtOUT.Text)

    End Sub

    Private Sub cmdMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMove.Click
        ' Move sends the txtIN extension before the txtOUT extension, then the filtered name.
        Call Globals.DeviceServer.sbSend(enFNCodesToSRV.enFNCodeReservationAction, _
         "PBX" & "~" & enAction.Move.ToString & "~" & txtIN.Text & "~" & txtOUT.Text & _
         "~" & Utility.OnlyAlphaNumeric(txtNameAdd.Text, True, False))

    End Sub

    Private Sub cmdNameAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNameAdd.Click
        Call Globals.DeviceServer.sbSend(enFNCodesToSRV.enFNCodeReservationAction, _
            "PBX" & "~" & enAction.NameAddition.ToString & "~" & txtNameAddExt.Text & _
            "~" & Utility.OnlyAlphaNumeric(txtNameAdd.Text, True, False))

    End Sub

    Private Sub cmdWake_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdWake.Click
        ' The wake-up time is sent as typed; nothing here checks its format.
        Call Globals.DeviceServer.sbSend(enFNCodesToSRV.enFNCodeReservationAction, _
         "PBX" & "~" & enAction.WakeUpCall.ToString & "~" & txtWakupExt.Text & "~" & txtWakupTime.Text)

    End Sub

    Private Sub cmdMessage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMessage.Click
        Call Globals.DeviceServer.sbSend(enFNCodesToSRV.enFNCodeReservationAction, _
          "PBX" & "~" & enAction.MessageOnOff.ToString & "~" & txtMessageExt.Text & "~" & _
          txtMessageStatus.Text)

    End Sub

    Private Sub cmdMaid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMaid.Click
        Call Globals.DeviceServer.sbSend(enFNCodesToSRV.enFNCodeReservationAction, _
         "PBX" & "~" & enAction.MaidStatus.ToString & "~" & txtMaidExt.Text & "~" & _
         txtMaidStatus.Text)

    End Sub

    Private Sub cmdDND_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDND.Click
        Call Globals.DeviceServer.sbSend(enFNCodesToSRV.enFNCodeReservationAction, _
          "PBX" & "~" & enAction.DND.ToString & "~" & txtDNDExt.Text & "~" & txtDND.Text & _
          "~" & Utility.OnlyAlphaNumeric(txtNameAdd.Text, True, False))

    End Sub

    Private Sub cmdRestrict_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRestrict.Click
        Call Globals.DeviceServer.sbSend(enFNCodesToSRV.enFNCodeReservationAction, _
          "PBX" & "~" & enAction.Restrict.ToString & "~" & txtRestrictExt.Text & "~" & _
          txtRestrict.Text & "~" & Utility.OnlyAlphaNumeric(txtNameAdd.Text, True, False))

    End Sub

    Private Sub pbMonitor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseEnter
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_C")

    End Sub

    Private Sub pbMonitor_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbMonitor.MouseLeave
        pbMonitor.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbMonCom_G")

    End Sub

    Private Sub pbUpdate_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseEnter
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_C")

    End Sub

    Private Sub pbUpdate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbUpdate.MouseLeave
        pbUpdate.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbUpdate_G")

    End Sub

    Private Sub rbIP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbIP.CheckedChanged
        ' Enables the active connection group only for employee 1 and disables the other group for
        ' everyone, so other logins see both groups read-only, matching sbSaveData writing only
        ' for employee 1.
        If rbIP.Checked Then
            lblIPAddress.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            txtIPAddress.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            lblIPPort.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            txtIPPort.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            Label2.Enabled = False
            Label27.Enabled = False
            Label30.Enabled = False
            Label28.Enabled = False
            Label29.Enabled = False
            Label14.Enabled = False
            cboPort.Enabled = False
            cboBaud.Enabled = False
            cboParity.Enabled = False
            cboData.Enabled = False
            cboStop.Enabled = False
            chkDTREnable.Enabled = False
            chkRTSEnable.Enabled = False
            cboHandShake.Enabled = False
        Else
            lblIPAddress.Enabled = False
            txtIPAddress.Enabled = False
            lblIPPort.Enabled = False
            txtIPPort.Enabled = False
            Label2.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            Label27.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            Label30.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            Label28.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            Label29.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            Label14.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            cboPort.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            cboBaud.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            cboParity.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            cboData.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            cboStop.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            chkDTREnable.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            chkRTSEnable.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
            cboHandShake.Enabled = Globals.VM_EmpLogIn.EmployeeID = 1
        End If
    End Sub

End Class
