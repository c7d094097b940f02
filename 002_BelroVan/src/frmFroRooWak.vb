' Lets a clerk view, add and delete wake-up calls for one room. The caller sets the write-only
' properties (room, reservation, guest, departure, room status) before showing the form. Load
' clears empty PBX calls, offers only the accounting day and the next day, lays out the grid and
' fills it from the stored calls. Adding or deleting a call saves through
' DataGlobals.Tables.Update and then refills the grid. When the room status flag is set, each
' change is also sent to the device server.
Option Compare Text
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Data
Imports C1.Win.C1FlexGrid
Public Class frmFroRooWak

    ''' <summary>
    ''' Public text used for the grid headers, the window caption and the message boxes.
    ''' </summary>
    Public m_sMsg_4_Date As String = "Date"
    Public m_sMsg_4_Time As String = "Time"
    Public m_sMsg_5_Clerk As String = "Clerk"
    Public m_sMsg_5_RoomN As String = "Room#"
    Public m_sMsg_5_ConfN As String = "Conf#"
    Public m_sMsg_23_Cannot_set_WakeUp_Call As String = "Cannot set WakeUp Call."
    Public m_sMsg_10_LC_departs_on As String = "departs on"
    Public m_sMsg_41_Would_you_like_to_Leave_a_wakeup_Call_f As String = "Would you like to Leave a wakeup Call for"

    ''' <summary>
    ''' Starts as an empty table and is replaced with a fresh query result each time
    ''' PopulategrdWakeupCall runs.
    ''' </summary>
    Private m_dtWakeUpCalls As DataTable = New DataTable("PBXWakeupCalls")
    Private miResID As Integer
    Private miResSubFolioID As Integer
    Private miRoomID As Integer
    Private msRoomNo As String
    Private msGuestName As String
    Private mdtArrival As Date
    Private mdtDeparture As Date
    ''' <summary>
    ''' Gates the PBX messages sent to the device server and whether Load enables the day, time and
    ''' grid controls.
    ''' </summary>
    Private mbRoomStatusIn As Boolean = False

    ''' <summary>
    ''' Input properties: each setter only stores its value in the matching private field.
    ''' </summary>
    Public Property RoomNo As String
        Get
            Return Nothing
        End Get
        Set(value As String)
            msRoomNo = value
        End Set
    End Property
    Public Property RoomID As Integer
        Get
            Return Nothing
        End Get
        Set(value As Integer)
            miRoomID = value
        End Set
    End Property
    Public Property ResID As Integer
        Get
            Return Nothing
        End Get
        Set(value As Integer)
            miResID = value
        End Set
    End Property
    Public Property GuestName As String
        Get
            Return Nothing
        End Get
        Set(value As String)
            msGuestName = value
        End Set
    End Property
    Public Property ArrivalDate As DateTime
        Get
            Return Nothing
        End Get
        Set(value As DateTime)
            mdtArrival = value
        End Set
    End Property
    Public Property DepartureDate As DateTime
        Get
            Return Nothing
        End Get
        Set(value As DateTime)
            mdtDeparture = value
        End Set
    End Property
    Public Property RomStatusIn As Boolean
        Get
            Return Nothing
        End Get
        Set(value As Boolean)
            mbRoomStatusIn = value
        End Set
    End Property
    ''' <summary>
    ''' The six columns are: 0 wake-up date, 1 wake-up time and 2 clerk, which are shown, then 3
    ''' entered date, 4 entered time and 5 call ID, which are hidden. The delete handler reads the
    ''' call ID from column 5.
    ''' </summary>
    Private Sub SetUpGrid()
        With grdWakupCall
            .Cols.Count = 6

            .Cols(2).Visible = True
            .Cols(3).Visible = False
            .Cols(4).Visible = False
            .Cols(5).Visible = False
            .Cols(5).DataType = GetType(Integer)
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .AllowMerging = AllowMergingEnum.FixedOnly
            .AllowMerging = AllowMergingEnum.Spill

            grdWakupCall(0, 0) = m_sMsg_4_Date
            grdWakupCall(0, 1) = m_sMsg_4_Time
            grdWakupCall(0, 2) = m_sMsg_5_Clerk
            grdWakupCall(0, 3) = m_sMsg_4_Date
            grdWakupCall(0, 4) = m_sMsg_4_Time


            .Cols(0).Format = VM_Date.VM_DateInfo.dtShortFormat
            .Cols(3).Format = VM_Date.VM_DateInfo.dtShortFormat

            ' Only columns 0 to 2 are visible, so each gets a third of the grid width.
            grdWakupCall.Cols(0).Width = CInt(grdWakupCall.Width / 3)
            grdWakupCall.Cols(1).Width = CInt(grdWakupCall.Width / 3)
            grdWakupCall.Cols(2).Width = CInt(grdWakupCall.Width / 3)
            .DataSource = Nothing
        End With
    End Sub
    ''' <summary>
    ''' Blanks every data row below the header but keeps the row count. Rows past the newly loaded
    ''' calls therefore stay empty and fail the clerk-column check in the delete handler.
    ''' </summary>
    Private Sub ClearWakeupCallsGrid()
        Dim Row As Integer
        For Row = 1 To grdWakupCall.Rows.Count - 1
            grdWakupCall(Row, 0) = ""
            grdWakupCall(Row, 1) = ""
            grdWakupCall(Row, 2) = ""
            grdWakupCall(Row, 3) = ""
            grdWakupCall(Row, 4) = ""
            grdWakupCall(Row, 5) = 0
        Next
    End Sub
    Private Sub PopulategrdWakeupCall()
        Dim iRow As Integer

        ' The cutoff is midnight of the accounting day, so calls earlier in that day are still
        ' listed.
        Dim d As Date = Utility.AccountingTimeStamp()
        Dim dtFrom = New Date(d.Year, d.Month, d.Day, 0, 0, 0)

        If m_dtWakeUpCalls IsNot Nothing Then
            m_dtWakeUpCalls.Clear()
        End If
        ' The room ID is looked up from the stored room number here, while new rows use the RoomID
        ' property value.
        m_dtWakeUpCalls = PBX.PBXWakeUpCalls(Reservation.GetRoomIDByRoomNum(msRoomNo), " WHERE WakeupDate >= '" & VM_Date.ToSql(dtFrom) & "' " & _
                                                " ORDER BY RoomNumber")


        ClearWakeupCallsGrid()

        If m_dtWakeUpCalls.Rows.Count > 0 Then
            iRow = 1
            For Each ldr As DataRow In m_dtWakeUpCalls.Rows
                ' Wake-up and entered timestamps are each split into separate date and time text
                ' cells.
                grdWakupCall(iRow, 0) = CDate(ldr("WakeUpDate")).ToShortDateString
                grdWakupCall(iRow, 1) = CDate(ldr("WakeUpDate")).ToShortTimeString
                grdWakupCall(iRow, 2) = ldr("EnteredByName")
                grdWakupCall(iRow, 3) = CDate(ldr("EnteredDate")).ToShortDateString
                grdWakupCall(iRow, 4) = CDate(ldr("EnteredDate")).ToShortTimeString
                grdWakupCall(iRow, 5) = CInt(ldr("WakeUpCallID"))
                iRow += 1
            Next
        End If

    End Sub

    Private Sub grdWakupCall_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdWakupCall.KeyDown
        Dim dv As DataView

        If e.KeyCode = Keys.Delete Then
            If grdWakupCall.Row > 0 Then
                ' Rows with a blank clerk cell are empty grid rows and are ignored. With Option
                ' Compare Text, this comparison is case-insensitive.
                If Trim(CStr(grdWakupCall(grdWakupCall.Row, 2))) <> "" Then
                    ' The PBX message has the form "PBX~<action>~<room>~<HHmm>". Here the time
                    ' field is 0000.
                    If mbRoomStatusIn Then DeviceServer.sbSend(enFNCodesToSRV.frmFroRooWak, "PBX~" & enAction.Added.ToString & "~" & msRoomNo & "~0000")

                    ' Finds the table row by the hidden call ID in column 5. Its deletion is then
                    ' written back, accepted, and the grid is reloaded from the database.
                    dv = New DataView(m_dtWakeUpCalls, "WakeUpCallID=" & CStr(grdWakupCall.GetData(grdWakupCall.Row, 5)), "WakeUpCallID", DataViewRowState.CurrentRows)
                    For Each drv As DataRowView In dv
                        drv.Delete()
                    Next
                    DataGlobals.Tables.Update(m_dtWakeUpCalls)
                    m_dtWakeUpCalls.AcceptChanges()
                    PopulategrdWakeupCall()
                End If
            End If
        End If
    End Sub

    Private Sub frmFroRooWak_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        ' Removes empty PBX wake-up calls before the grid is filled.
        PBX.RemoveEmptyPBXWakeupcalls()


        Dim dtDay As Date
        Dim dtTime As String
        Dim d As Date = Utility.AccountingTimeStamp()
        dtDay = d
        ' The day list holds tomorrow first, then today. Index 0 therefore preselects the next
        ' accounting day.
        dtDay = d.AddDays(1)

        dtTime = dtDay.ToShortDateString & " 23:59:59"


        dtWakeUpTime.MinDate = d
        ' The picker runs from the current accounting time to 23:59:59 of the next accounting day.
        dtWakeUpTime.MaxDate = CDate(dtTime)
        cboWakeUpDay.Items.Add(dtDay.ToShortDateString)
        cboWakeUpDay.Items.Add(d.ToShortDateString)
        cboWakeUpDay.SelectedIndex = 0


        AddHandler cboWakeUpDay.KeyDown, AddressOf Utility.ComboKeyDown

        dtWakeUpTime.Checked = True
        dtWakeUpTime.ShowUpDown = True

        SetUpGrid()
        PopulategrdWakeupCall()

        If mbRoomStatusIn Then
            Dim dtNewWakeUpTime As DateTime = New DateTime
            ' Defaults the picker to 06:00 on the day after the accounting date.
            dtNewWakeUpTime = CDate(Utility.AccountingTimeStamp.ToShortDateString & " 06:00:00")
            dtNewWakeUpTime = dtNewWakeUpTime.AddDays(1)
            cboWakeUpDay.Enabled = True
            dtWakeUpTime.Enabled = True
            dtWakeUpTime.MinDate = Utility.AccountingTimeStamp()
            dtWakeUpTime.MaxDate = CDate(Utility.AccountingTimeStamp.AddDays(1).ToShortDateString & " 23:59:59")
            dtWakeUpTime.Value = dtNewWakeUpTime
            grdWakupCall.Enabled = True
        End If

        ' Caption example: a guest name, then "Room#" with the room number, then "Conf#" with the
        ' reservation ID.
        Me.Text = msGuestName & " " & m_sMsg_5_RoomN & msRoomNo & " " & m_sMsg_5_ConfN & miResID

    End Sub

    Private Sub pbCancel_Click(sender As Object, e As EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    Private Sub pbAddNew_Click(sender As Object, e As EventArgs) Handles pbAddNew.Click
        Dim dtNewWakeUpTimeTmp As Date
        Dim dtNewWakeUpTime As Date
        Dim dtUserSelectDateTime As Date


        ' The day comes from the combo text and the hour and minute from the picker, with seconds
        ' set to zero.
        dtUserSelectDateTime = New DateTime(CDate(cboWakeUpDay.Text).Year, CDate(cboWakeUpDay.Text).Month, CDate(cboWakeUpDay.Text).Day, dtWakeUpTime.Value.Hour, dtWakeUpTime.Value.Minute, 0)
        dtNewWakeUpTimeTmp = Now
        Dim d As Date = Utility.AccountingTimeStamp()
        ' The earliest allowed time pairs the accounting date with the wall-clock hour and minute.
        ' For example, on accounting date the 10th at 23:40, choosing the 10th at 23:30 is
        ' rejected and the 10th at 23:45 is accepted.
        dtNewWakeUpTime = New DateTime(d.Year, d.Month, d.Day, dtNewWakeUpTimeTmp.Hour, dtNewWakeUpTimeTmp.Minute, 0)
        If dtUserSelectDateTime < dtNewWakeUpTime Then
            MsgBox(m_sMsg_23_Cannot_set_WakeUp_Call, MsgBoxStyle.Information)
            Exit Sub
        End If
        ' The limit is the last second of the departure day. If departure is the 12th, a call on
        ' the 13th at 06:00 is rejected with the departure message.
        If New DateTime(mdtDeparture.Year, mdtDeparture.Month, mdtDeparture.Day, 23, 59, 59) < dtUserSelectDateTime Then
            MsgBox(m_sMsg_23_Cannot_set_WakeUp_Call & " " & vbCrLf & vbCrLf &
                   msGuestName & " " & m_sMsg_10_LC_departs_on & " " & mdtDeparture.ToShortDateString & ".", MsgBoxStyle.Information)
            Exit Sub
        End If

        If MsgBox(m_sMsg_41_Would_you_like_to_Leave_a_wakeup_Call_f & " " & vbCrLf & vbCrLf &
                  Trim(cboWakeUpDay.Text) & " " & dtWakeUpTime.Value.ToShortTimeString & "?",
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            Dim newRow As DataRow
            newRow = m_dtWakeUpCalls.NewRow()
            newRow.Item("WakeUpDate") = dtUserSelectDateTime
            newRow.Item("RoomID") = miRoomID
            newRow.Item("EnteredBy") = VM_EmpLogIn.EmployeeID
            ' EnteredDate records the same accounting-date, wall-clock value used in the check
            ' above.
            newRow.Item("EnteredDate") = dtNewWakeUpTime
            newRow.Item("ResID") = miResID
            m_dtWakeUpCalls.Rows.Add(newRow)
            ' The new row is saved to the database before the PBX message is sent and the grid is
            ' refreshed.
            DataGlobals.Tables.Update(m_dtWakeUpCalls)
            m_dtWakeUpCalls.AcceptChanges()

            ':BUG FIX: 686: Wakup Calls set in Client not show up in PBX Interface
            Dim HourToRaise As String = CStr(dtUserSelectDateTime.Hour)
            ' Pads the hour and minute to two digits each. For example, 6:05 becomes "0605" in the
            ' PBX message.
            If Len(HourToRaise) = 1 Then HourToRaise = "0" & HourToRaise
            Dim MinuteToRaise As String = CStr(dtUserSelectDateTime.Minute)
            If Len(MinuteToRaise) = 1 Then MinuteToRaise = "0" & MinuteToRaise
            If mbRoomStatusIn Then DeviceServer.sbSend(enFNCodesToSRV.frmFroRooWak, "PBX~" & enAction.Added.ToString & "~" & msRoomNo & "~" & HourToRaise & MinuteToRaise)
            'End BUG FIX: 686:
            PopulategrdWakeupCall()
        End If


    End Sub

    ''' <summary>
    ''' Opens the wake-up summary modally and disposes it once it is closed.
    ''' </summary>
    Private Sub pbDetail_Click(sender As Object, e As EventArgs) Handles pbDetail.Click
        Dim PBXWakeUpSummary As New frmFroPBXwakeupSum
        PBXWakeUpSummary.ShowDialog()
        PBXWakeUpSummary.Dispose()
    End Sub

End Class
