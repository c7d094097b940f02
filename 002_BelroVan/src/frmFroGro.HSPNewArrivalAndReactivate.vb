' Links a group reservation form to a group record in an external sales system, and runs two group
' date actions. When the sales-system group ID box is validated, the ID is checked against the
' stored ID and a lookup of existing IDs, then fetched through HotelSalesPro. Depending on whether
' the group is new and what ID it already holds, the user either confirms the link or the form's
' name, date, address, phone and contact boxes are filled from the returned XML. The new-arrival
' action shifts the group and each of its reservations by a day offset, with cancel and resync
' calls to each licensed channel interface, and reactivation restores allocated room counts up to
' a drop date and resets the drop settings. All of them read the dataset mdsFroResGro, whose first
' GroupAllocation row holds the stored ID, and finish by saving and reloading it.
Option Compare Text

#Region " Imports "

Imports BelroVan.Shared.Services
Imports BelroVan.Shared.Contracts.ClassServices
Imports BelroVan.Shared.Contracts.DataServices
Imports BelroVan.Business

#End Region

Partial Public Class frmFroGro
    Inherits System.Windows.Forms.Form

#Region "Language Translation Variables"
#End Region
    ''' <summary>
    ''' Returns True when the caller may keep the typed ID. It returns False for an empty ID, an
    ''' unknown group, no device interface row, or a declined confirmation, and after a rejection it
    ''' puts the stored ID (or blank) back in the box.
    ''' </summary>
    Private Function GetGroHSP(ByVal strHSPGroupID As String) As Boolean
        Dim hsp As New Business.HotelSalesPro
        Dim sHSGroup As String
        Dim oXML As System.Xml.XmlNode
        Dim dt As DataTable
        Dim sKeycode As String = ""
        Dim sPC As String = ""
        Dim sOpt As String = ""
        Dim sDateArrival As String
        Dim sDateDeparture As String
        Dim sTemp() As String
        Dim iSinID As Integer
        Dim sAccount As String
        Dim sName As String
        Dim sContact As String
        Dim iGroupAllocationHSPID As Integer = 0

        GetGroHSP = False

        If strHSPGroupID <> "" Then
            ' The stored ID stays 0 when there is no dataset, no GroupAllocation row or a DBNull
            ' value, and later branches treat 0 as "no group linked yet".
            If Not IsNothing(mdsFroResGro) Then
                If mdsFroResGro.Tables.Count > 0 Then
                    If mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 Then
                        If Not IsDBNull(mdsFroResGro.Tables("GroupAllocation").Rows(0)("HSP_GroupID")) Then
                            iGroupAllocationHSPID = CInt(mdsFroResGro.Tables("GroupAllocation").Rows(0)("HSP_GroupID"))
                        End If
                    End If
                End If
            End If

            ' Keycode, PC and Opt for the sales-system call come from the first device interface
            ' row. With no row the function returns False without any message.
            dt = Business.Catering.DeviceInterface_BC("")
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                sKeycode = dt.Rows(0).Item("Keycode")
                sPC = dt.Rows(0).Item("PC")
                sOpt = dt.Rows(0).Item("Opt")

                oXML = hsp.Group(sKeycode, sPC, strHSPGroupID, sOpt)

                ' A Nothing result and an empty XML string are both treated as an unknown ID, and
                ' the box is reset so the rejected value does not stay on screen.
                If Not oXML Is Nothing Then
                    If oXML.OuterXml <> "" Then
                        sHSGroup = oXML.OuterXml.ToString
                    Else
                        MsgBox(m_sMsg_HSP_Group_ID_does_not_exi, MsgBoxStyle.Exclamation)
                        If iGroupAllocationHSPID = 0 Then
                            txtHSPGroupID.Text = ""
                        Else
                            txtHSPGroupID.Text = iGroupAllocationHSPID.ToString
                        End If
                        Exit Function
                    End If
                Else
                    MsgBox(m_sMsg_HSP_Group_ID_does_not_exi, MsgBoxStyle.Exclamation)
                    If iGroupAllocationHSPID = 0 Then
                        txtHSPGroupID.Text = ""
                    Else
                        txtHSPGroupID.Text = iGroupAllocationHSPID.ToString
                    End If
                    Exit Function
                End If

                ' Fields are pulled by tag name out of the raw outer XML string. The id text is
                ' converted to Integer so it can be compared with the stored ID.
                iSinID = Trim(VM_Xml.GetXML(sHSGroup, "<Group>", "<id", ">", 1, False))
                sAccount = Trim(VM_Xml.GetXML(sHSGroup, "<Group>", "<account", ">", 1, False))
                sName = Trim(VM_Xml.GetXML(sHSGroup, "<Group>", "<name", ">", 1, False))
                ' Three outcomes follow. An existing reservation with no linked ID only asks the
                ' user to confirm. An existing reservation linked to a different ID asks whether
                ' to change it. Every other case, meaning a new reservation or one already linked
                ' to this same id, fills the form from the XML.
                If Not mbNewResGro AndAlso iGroupAllocationHSPID = 0 Then
                    If MsgBox((m_sMsg_0x592e6c96_HSP_Name_Event_for_ID & " ") + iSinID.ToString + " " + m_sMsg_0x000006e3_is + ":" + vbCrLf + vbCrLf + sAccount + vbCrLf + vbCrLf + sName + vbCrLf + vbCrLf + m_sMsg_0x992f932a_Continue, MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        GetGroHSP = True
                    Else
                        If iGroupAllocationHSPID = 0 Then
                            txtHSPGroupID.Text = ""
                        Else
                            txtHSPGroupID.Text = iGroupAllocationHSPID.ToString
                        End If
                    End If

                ElseIf iGroupAllocationHSPID <> iSinID AndAlso iGroupAllocationHSPID <> 0 AndAlso Not mbNewResGro Then
                    ' No is the default button here. Answering No keeps the old link, and Yes logs
                    ' the old ID against the typed one before accepting.
                    If MsgBox((m_sMsg_0x592e6c96_HSP_Name_Event_for_ID & " ") + iSinID.ToString + " " + m_sMsg_0x000006e3_is + ":" + vbCrLf + vbCrLf + sAccount + vbCrLf + vbCrLf + sName + vbCrLf + vbCrLf + m_sMsg_0x78174921_Change_ID, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                        txtHSPGroupID.Text = iGroupAllocationHSPID.ToString
                    Else
                        Business.Management.SetSysModLog(0, 0, "GroupAllocation", "HSP_GroupID", iGroupAllocationHSPID.ToString, txtHSPGroupID.Text, Globals.VM_EmpLogIn.EmployeeID, Globals.VM_EmpLogIn.EmpLogIn)
                        GetGroHSP = True
                    End If
                Else
                    ' Name and account are cut to 30 characters before they go into the event and
                    ' group boxes.
                    txtEventName.Text = Microsoft.VisualBasic.Left(sName, 30)
                    txtGroupName.Text = Microsoft.VisualBasic.Left(sAccount, 30)

                    sDateArrival = Trim(VM_Xml.GetXML(sHSGroup, "<Group>", "<date_arrival", ">", 1, False))
                    ' The Validated handlers are called directly so that any logic tied to leaving
                    ' the date boxes runs as if the user had typed the dates.
                    txtArrival.Text = CDate(sDateArrival).ToShortDateString
                    txtArrival_Validated(Nothing, Nothing)

                    sDateDeparture = Trim(VM_Xml.GetXML(sHSGroup, "<Group>", "<date_departure", ">", 1, False))
                    txtDeparture.Text = CDate(sDateDeparture).ToShortDateString
                    txtDeparture_Validated(Nothing, Nothing)

                    txtAdd1.Text = Microsoft.VisualBasic.Left(Trim(VM_Xml.GetXML(sHSGroup, "<Group>", "<address", ">", 1, False)), 40)
                    txtZip.Text = Microsoft.VisualBasic.Left(Trim(VM_Xml.GetXML(sHSGroup, "<Group>", "<zip", ">", 1, False)), 10)
                    ' The zip handler runs before city and state are read, so the XML values are
                    ' used only when the zip lookup left those boxes empty.
                    txtZip_Leave(Nothing, Nothing)
                    If txtCity.Text = "" Then txtCity.Text = Microsoft.VisualBasic.Left(Trim(VM_Xml.GetXML(sHSGroup, "<Group>", "<city", ">", 1, False)), 40)
                    If txtState.Text = "" Then txtState.Text = Microsoft.VisualBasic.Left(Trim(VM_Xml.GetXML(sHSGroup, "<Group>", "<state", ">", 1, False)), 40)
                    txtEmail.Text = Microsoft.VisualBasic.Left(Trim(VM_Xml.GetXML(sHSGroup, "<Group>", "<email", ">", 1, False)), 80)

                    sContact = Trim(VM_Xml.GetXML(sHSGroup, "<Group>", "<contact", ">", 1, False))
                    ' Phone parts are split on "-". "1-305-555-1234" gives country 1, area 305 and
                    ' number "555-1234". "305-555-1234" gives area 305 and the same number. No
                    ' dash or one dash puts the first 8 characters in the number. Four or more
                    ' dashes match no case, so the phone boxes keep their previous values.
                    sTemp = Trim(VM_Xml.GetXML(sHSGroup, "<Group>", "<phone", ">", 1, False)).Split(CChar("-"))
                    Select Case sTemp.GetUpperBound(0)
                        Case Is < 2
                            txtTelephone.Text = Microsoft.VisualBasic.Left(String.Join("-", sTemp), 8)
                            txtAreaCode.Text = ""
                            txtCountryCode.Text = ""
                        Case 2
                            txtTelephone.Text = Microsoft.VisualBasic.Left(sTemp(1) + "-" + sTemp(2), 8)
                            txtAreaCode.Text = Microsoft.VisualBasic.Left(sTemp(0), 5)
                            txtCountryCode.Text = ""
                        Case 3
                            txtCountryCode.Text = Microsoft.VisualBasic.Left(sTemp(0), 3)
                            txtAreaCode.Text = Microsoft.VisualBasic.Left(sTemp(1), 5)
                            txtTelephone.Text = Microsoft.VisualBasic.Left(sTemp(2) + "-" + sTemp(3), 8)
                    End Select
                    ' The contact is split on single spaces, with the first word taken as the
                    ' first name. "John Smith" gives first name John and last name Smith, and
                    ' "Mary Ann Lee" gives Mary and "Ann Lee". A single word goes wholly into the
                    ' last name, and words after the fourth are dropped.
                    sTemp = sContact.Split(CChar(" "))
                    Select Case sTemp.GetUpperBound(0)
                        Case 0
                            txtContactLName.Text = Microsoft.VisualBasic.Left(sContact, 30)
                            txtContactFName.Text = ""
                        Case 1
                            txtContactLName.Text = Microsoft.VisualBasic.Left(sTemp(1), 30)
                            txtContactFName.Text = Microsoft.VisualBasic.Left(sTemp(0), 30)
                        Case 2
                            txtContactLName.Text = Microsoft.VisualBasic.Left(sTemp(1) + " " + sTemp(2), 30)
                            txtContactFName.Text = Microsoft.VisualBasic.Left(sTemp(0), 30)
                        Case Else '3 and greater
                            txtContactLName.Text = Microsoft.VisualBasic.Left(sTemp(1) + " " + sTemp(2) + " " + sTemp(3), 30)
                            txtContactFName.Text = Microsoft.VisualBasic.Left(sTemp(0), 30)
                    End Select
                    ' Focus moves to the market box while no market is chosen; otherwise it moves
                    ' to the guarantee type.
                    If cboMarket.SelectedValue <= 0 Then
                        cboMarket.Focus()
                    Else
                        cboGuaranteeType.Focus()
                    End If

                    ' mbGroupSearched is set only on this branch, where the form was actually
                    ' filled from the group.
                    mbGroupSearched = True
                    GetGroHSP = True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Setting e.Cancel keeps focus in the ID box until the value is accepted or cleared.
    ''' </summary>
    Private Sub txtHSPGroupID_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtHSPGroupID.Validating
        Dim iGroupAllocationHSPID As Integer = 0
        If Not IsNothing(mdsFroResGro) Then
            If mdsFroResGro.Tables.Count > 0 Then
                If mdsFroResGro.Tables("GroupAllocation").Rows.Count > 0 Then
                    If Not IsDBNull(mdsFroResGro.Tables("GroupAllocation").Rows(0)("HSP_GroupID")) Then
                        iGroupAllocationHSPID = CInt(mdsFroResGro.Tables("GroupAllocation").Rows(0)("HSP_GroupID"))
                    End If
                End If
            End If
        End If
        If txtHSPGroupID.Text <> "" Then
            ' The trimmed text must be numeric and exactly 6 characters long, for example
            ' "123456". "12345" or "12345a" are rejected.
            If Not IsNumeric(txtHSPGroupID.Text) OrElse Len(Trim(txtHSPGroupID.Text)) <> 6 Then
                MsgBox(m_sMsg_Please_Enter_Valid_Num_of)
                txtHSPGroupID.Focus()
                e.Cancel = True
            Else
                ' Re-entering the ID that is already stored skips both the existence check and the
                ' fetch.
                If CInt(txtHSPGroupID.Text) <> iGroupAllocationHSPID Then
                    ' An ID that ExistsHSPGroupID reports is refused before any sales-system call
                    ' is made.
                    If Catering.ExistsHSPGroupID(CInt(txtHSPGroupID.Text)) Then
                        MsgBox(m_sMsg_HSP_Group_ID_already_exis, MsgBoxStyle.Exclamation)
                        e.Cancel = True
                    Else
                        If Not GetGroHSP(txtHSPGroupID.Text) Then
                            e.Cancel = True
                        End If
                    End If
                End If
            End If
        ElseIf txtHSPGroupID.Text = "" AndAlso iGroupAllocationHSPID > 0 Then
            ' Clearing a linked ID asks for confirmation. Yes logs the change from the old ID to
            ' "0", and No leaves the box empty without logging.
            If MsgBox(m_sMsg_Are_you_sure_you_want_to, MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                txtHSPGroupID.Text = ""
                Business.Management.SetSysModLog(0, 0, "GroupAllocation", "HSP_GroupID", iGroupAllocationHSPID.ToString, "0", Globals.VM_EmpLogIn.EmployeeID, Globals.VM_EmpLogIn.EmpLogIn)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the whole group to a new arrival date that the user picks. The group record and every
    ''' reservation are shifted by the same number of days.
    ''' </summary>
    Private Sub btnNewArrival_Click(sender As Object, e As EventArgs) Handles btnNewArrival.Click
        Dim frmdate As frmFroGroGetDate
        Dim dt As DataTable
        Dim dr As DataRow
        Dim iOffset As Integer = 0
        Dim dateNewDeparture As Date
        Try
            ' Each guard throws its message text, which the Catch below shows, so a failed guard
            ' leaves the data unchanged.
            If txtArrival.Text = "" OrElse Not IsDate(txtArrival.Text) Then Throw New Exception(m_sMsg_Arrival_Date_is_Required)
            If miResStatus <> ReservationStatus.Guaranteed AndAlso miResStatus <> ReservationStatus.Hold Then Throw New Exception(m_sMsg_Status_must_be_GTD_or_HLD)
            If BelroVan.Business.Reservation.IsPastDropDate(miGroupAllocationID, CDate(txtArrival.Text)) Then Throw New Exception(m_sMsg_Unable_to_make_change_sin)
            If Globals.LicenseKey.CRBestWestern2 AndAlso BelroVan.Business.TwoWay.DisplayPlanCodeByGroupID(miGroupAllocationID) = "" Then Throw New Exception(m_sMsg_Unable_to_make_change_sin_CRS)
            frmdate = New frmFroGroGetDate()
            ' The date dialog gets the audit date and starts at the current arrival.
            frmdate.AuditDate = mdatAuditDate
            If txtArrival.Text <> "" AndAlso IsDate(txtArrival.Text) Then
                frmdate.NewArrivalDate = CDate(txtArrival.Text)
            Else
                frmdate.NewArrivalDate = mdatAuditDate
            End If
            If frmdate.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Nothing is changed unless CheckOffsetAvail accepts the new arrival date.
                If CheckOffsetAvail(frmdate.NewArrivalDate) Then
                    ' The licensed channel interfaces cancel the group before its dates change,
                    ' and SyncNewGroup sends it again with the new dates afterwards.
                    If Globals.LicenseKey.CRBestWestern2 Then
                        BelroVan.Business.TwoWay.TW_GroupCancel(miGroupAllocationID, 0, True)
                    End If
                    If Globals.LicenseKey.CRWindSurfer Then
                        BelroVan.Business.WindSurfer.WI_GroupCancel(miGroupAllocationID, 0, True)
                    End If
                    ' The offset is a signed day count. An arrival on the 10th moved to the 14th
                    ' gives 4, and a departure on the 12th then becomes the 16th. Moving to an
                    ' earlier date gives a negative offset.
                    iOffset = DateDiff(DateInterval.Day, CDate(txtArrival.Text), frmdate.NewArrivalDate)
                    ' If the drop date has passed, the departure is set to the audit date instead
                    ' of being shifted.
                    If BelroVan.Business.Reservation.IsPastDropDate(miGroupAllocationID, CDate(txtArrival.Text)) Then
                        dateNewDeparture = mdatAuditDate
                    Else
                        dateNewDeparture = CDate(txtDeparture.Text).Date.AddDays(iOffset)
                    End If
                    'Update the GroupAllocation record
                    BelroVan.Business.Reservation.OffSetGroupDates(miGroupAllocationID, iOffset, dateNewDeparture)
                    If Globals.LicenseKey.CRBestWestern2 Then
                        ' The text boxes still hold the old dates at this point, so the offset is
                        ' added to them to give the new dates.
                        BelroVan.Business.TwoWay.SyncNewGroup(miGroupAllocationID, CDate(txtArrival.Text).Date.AddDays(iOffset), CDate(txtDeparture.Text).Date.AddDays(iOffset), 0, 0, False)
                    End If
                    If Globals.LicenseKey.CRWindSurfer Then
                        BelroVan.Business.WindSurfer.SyncNewGroup(miGroupAllocationID, CDate(txtArrival.Text).Date.AddDays(iOffset), CDate(txtDeparture.Text).Date.AddDays(iOffset), 0, 0, False)
                    End If
                    'Update each of the ResAllocations for this Group
                    dt = BelroVan.Business.Reservation.GetGroupResByRoomType(miGroupAllocationID, 0)
                    ' Each reservation of the group is shifted by the same offset and then sent to
                    ' each licensed interface.
                    For Each dr In dt.Rows
                        BelroVan.Business.Reservation.OffSetResDates(CInt(dr("ResID")), iOffset)
                        If Globals.LicenseKey.CRBestWestern2 Then
                            Globals.DeviceServer.sbSend(enFNCodesToTW.SendReservation, dr("ResID"))
                            ' The 500 ms pause comes between sending the reservation and rereading
                            ' it to build the availability message.
                            Globals.DeviceServer.MySleep(500)
                            Dim dt2 As DataTable = Business.Reservation.GetReservationByID(dr("ResID"))
                            If dt2 IsNot Nothing AndAlso dt2.Rows.Count > 0 Then
                                Dim dr3 As DataRow = dt2.Rows(0)
                                Dim sTemp As String
                                ' The availability message is tilde-separated: group, room type,
                                ' "False", "-1", arrival, and the last night in MM/dd/yy. A
                                ' departure on the 16th gives a last night of the 15th.
                                sTemp = dr3("GroupID") & "~"
                                sTemp &= dr3("RoomTypeID") & "~"
                                sTemp &= "False" & "~"
                                sTemp &= "-1" & "~"
                                sTemp &= Format(CDate(dr3("ArrivalDate")), "MM/dd/yy") & "~"
                                sTemp &= Format(DateAdd(DateInterval.Day, -1, CDate(dr3("DepartureDate"))), "MM/dd/yy") & "~"
                                Globals.DeviceServer.sbSend(enFNCodesToTW.SendAvailability, sTemp)
                                dr3 = Nothing
                            End If
                        End If
                        If Globals.LicenseKey.CRWindSurfer Then
                            Globals.DeviceServer.sbSendWI(enFNCodesToWI.SendReservation, dr("ResID"))
                        End If
                        If Globals.LicenseKey.DigitalAlchemy Then
                            Globals.DeviceServer.sbSendDA(enFNCodesToDA.SendReservation, dr("ResID"))
                        End If
                        If Globals.LicenseKey.Cendyn Then
                            Globals.DeviceServer.sbSendCD(enFNCodesToCD.SendReservation, dr("ResID"))
                        End If
                    Next
                    dt = Nothing
                    ' The old dates are still read from the unchanged text boxes. These rows must
                    ' therefore be added before LoadGroupAllocationInfo reloads the form.
                    AddNewModDetailRow("Grp Move Arrive", txtArrival.Text, frmdate.NewArrivalDate)
                    AddNewModDetailRow("Grp Move Depart", txtDeparture.Text, dateNewDeparture)
                    'Write the UpdateGroupModLog
                    BelroVan.Business.Reservation.UpdateGroupModLog(mdsFroResGro)
                    LoadGroupAllocationInfo()
                End If
            End If
            frmdate = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reactivates a non-canceled group whose departure is still after the audit date. Allocated
    ''' counts are reset to reserved counts up to a drop date, and the drop settings are then
    ''' rewritten.
    ''' </summary>
    Private Sub btnReactivate_Click(sender As Object, e As EventArgs) Handles btnReactivate.Click
        Dim drRes As DataRow
        Dim dateDrop As Date
        If miResStatus = ReservationStatus.Canceled Then
            MsgBox(m_sMsg_Group_Status_must_not_be, MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If CDate(txtDeparture.Text) <= mdatAuditDate Then
            MsgBox(m_sMsg_Departure_Date_must_be_gr, MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' These two checks apply only when mblnIsFall2013Groups is False. If drop code index is
        ' not 3, the drop date must not be after the audit date; if it is 3, the drop date must
        ' not be before arrival.
        If mblnIsFall2013Groups = False AndAlso CDate(txtAllocationDrop.Text) > mdatAuditDate AndAlso cboAllocDropCode.SelectedIndex <> 3 Then
            MsgBox(m_sMsg_Drop_Date_must_be_less_th, MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If mblnIsFall2013Groups = False AndAlso CDate(txtAllocationDrop.Text) < CDate(txtArrival.Text) AndAlso cboAllocDropCode.SelectedIndex = 3 Then
            MsgBox(m_sMsg_Drop_Date_must_be_greater, MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' Cancel is the default button, so the change runs only after an explicit OK.
        If MsgBox(m_sMsg_The_number_of_rooms_alloc, MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Ok Then
            btnReactivate.Visible = False
            ' The entered drop date is kept for code index 3 in the older setup and index 1 in the
            ' Fall 2013 setup. Otherwise the cutoff is the night before departure, so a departure
            ' on the 16th gives the 15th.
            If (mblnIsFall2013Groups = False AndAlso cboAllocDropCode.SelectedIndex = 3) OrElse (mblnIsFall2013Groups = True AndAlso cboAllocDropCode.SelectedIndex = 1) Then
                dateDrop = CDate(txtAllocationDrop.Text)
            Else
                dateDrop = CDate(txtDeparture.Text).AddDays(-1)
            End If
            For Each drRes In mdsFroResGro.Tables("GroupAllocationDetail").Rows
                ' Each detail night on or before the cutoff gets its allocated count set equal to
                ' its reserved count, and later nights are left unchanged.
                If CDate(drRes("DateReserved")) <= dateDrop Then
                    drRes("NumberRoomsAllocated") = drRes("NumberRoomsReserved")
                End If
            Next
            drRes = Nothing
            If mblnIsFall2013Groups = True Then
                ' For Fall 2013 groups whose code is 4 characters long or empty, the drop becomes
                ' ROLLING at the departure date. The drop days count from departure back to
                ' arrival, so arrival on the 10th and departure on the 12th store -2.
                If mstrGroupCode.Length = 4 OrElse mstrGroupCode.Length = 0 Then
                    mdsFroResGro.Tables("GroupAllocation").Rows(0)("AllocationDropDate") = CDate(txtDeparture.Text)
                    mdsFroResGro.Tables("GroupAllocation").Rows(0)("AllocDropCode") = eAllocDropCodeBW.ROLLING
                    mdsFroResGro.Tables("GroupAllocation").Rows(0)("AllocDropDays") = DateDiff(DateInterval.Day, CDate(mdsFroResGro.Tables("GroupAllocation").Rows(0)("AllocationDropDate")), CDate(txtArrival.Text))
                    Reservation.UpdateGroupAllocation(mdsFroResGro)
                    LoadGroupAllocationInfo()
                    Return
                End If
            End If
            ' All other groups drop at the departure date with zero drop days. The whole dataset,
            ' including the edited detail rows, is passed to UpdateGroupAllocation before the form
            ' is reloaded.
            mdsFroResGro.Tables("GroupAllocation").Rows(0)("AllocationDropDate") = CDate(txtDeparture.Text)
            mdsFroResGro.Tables("GroupAllocation").Rows(0)("AllocDropCode") = eAllocDropCode.DEPARTURE_DATE
            mdsFroResGro.Tables("GroupAllocation").Rows(0)("AllocDropDays") = 0
            Reservation.UpdateGroupAllocation(mdsFroResGro)
            LoadGroupAllocationInfo()
        End If
    End Sub

End Class
