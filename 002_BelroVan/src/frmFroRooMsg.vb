' Shows the messages held for one reservation sub-folio in a grid and switches between a pending
' list and a read list. The caller sets the properties before showing the form, and Load uses them
' for the title and loads the pending list. Both lists come from PBX.PBXMessages, filtered on
' whether ReadDate and ReadByID are null. Clicking column 6 marks a message read, the New button
' adds one, and a double-click opens a detail dialog. When RomStatusIn is true, the form sends a
' notice to the device server after a message is added and when the last pending message is marked
' read.
Option Compare Text
Imports BelroVan.Business

Public Class frmFroRooMsg

#Region "CLASS VARIABLES DEFINITIONS"

    ''' <summary>
    ''' Shown in the window title and written as ResID on each new message row.
    ''' </summary>
    Private miResID As Integer
    ''' <summary>
    ''' Key passed to PBX.PBXMessages for both lists, and written as ResFolioID on new rows.
    ''' </summary>
    Private miResSubFolioID As Integer
    Private miRoomID As Integer
    Private msRoomNo As String
    Private msGuestName As String
    Private mdtArrival As Date
    Private mdtDeparture As Date
    ''' <summary>
    ''' Set through RomStatusIn; device server notices are sent only while this is True.
    ''' </summary>
    Private mbRoomStatusIn As Boolean = False

    'LOCAL TRANSLATION VARIABLE DEFINITION'S
    Public m_sMsg_6_Room_N As String = "Room #"
    Public m_sMsg_6_Conf_N As String = "Conf #"
    Public m_sMsg_7_Message As String = "Message"
    Public m_sMsg_4_Date As String = "Date"
    Public m_sMsg_4_Time As String = "Time"
    Public m_sMsg_5_Clerk As String = "Clerk"
    Public m_sMsg_12_Mark_As_Read As String = "Mark As Read"
    Public m_sMsg_9_Read_Date As String = "Read Date"
    Public m_sMsg_7_Read_By As String = "Read By"
    Public m_sMsg_6_UC_UNREAD As String = "UNREAD"
    ''' <summary>
    ''' Replaced by each pending query; btnNew_Click appends new rows to this table, so it depends
    ''' on the columns of the last query result.
    ''' </summary>
    Private m_dtPBXMessages_Pending As New DataTable("ResMessages")
    ''' <summary>
    ''' Replaced by each read query; used only to fill the grid.
    ''' </summary>
    Private m_dtPBXMessages_Read As New DataTable("ResMessages")
#End Region

#Region "PROPERTIES"

    Public Property RoomNo() As String
        Get
            Return msRoomNo
        End Get
        Set(ByVal value As String)
            msRoomNo = value
        End Set
    End Property

    Public Property RoomID() As Integer
        Get
            Return miRoomID
        End Get
        Set(ByVal value As Integer)
            miRoomID = value
        End Set
    End Property

    Public Property ResID() As Integer
        Get
            Return (miResID)
        End Get
        Set(ByVal value As Integer)
            miResID = value
        End Set
    End Property

    Public Property ResSubFolioID() As Integer
        Get
            Return (miResSubFolioID)
        End Get
        Set(ByVal value As Integer)
            miResSubFolioID = value
        End Set
    End Property

    Public Property GuestName() As String
        Get
            Return msGuestName
        End Get
        Set(ByVal value As String)
            msGuestName = value
        End Set
    End Property

    Public Property ArrivalDate() As Date
        Get
            Return mdtArrival
        End Get
        Set(ByVal value As Date)
            mdtArrival = value
        End Set
    End Property

    Public Property DepartureDate() As Date
        Get
            Return mdtDeparture
        End Get
        Set(ByVal value As Date)
            mdtDeparture = value
        End Set
    End Property

    ''' <summary>
    ''' Backs mbRoomStatusIn and is spelled RomStatusIn as it stands.
    ''' </summary>
    Public Property RomStatusIn() As Boolean
        Get
            Return mbRoomStatusIn
        End Get
        Set(ByVal value As Boolean)
            mbRoomStatusIn = value
        End Set
    End Property

#End Region

#Region "FORM ROUTINES"

    ''' <summary>
    ''' Builds the title from guest, room and reservation, e.g. "Smith", "101" and 55 give "  Smith
    ''' Room #101  Conf #55". It detaches any data source so the grid is filled cell by cell,
    ''' highlights the pending button (the _B image, the others _G) and loads the pending list.
    ''' </summary>
    Private Sub frmFroRooMsg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Globals.Translate.TranslateForm(CType(Me, System.Windows.Forms.Form))
        Me.Text = "  " & msGuestName & " " & m_sMsg_6_Room_N & msRoomNo & "  " & m_sMsg_6_Conf_N & miResID

        'Translation
        With Me.grdRmAllocation
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .DataSource() = Nothing
        End With

        Me.btnNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbNewMSG_G")
        Me.btnPending.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPendingMSG_B")
        Me.btnRead.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReadMSG_G")
        PopulategrdRmAllocation(eMsgType.PENDING)

    End Sub

    ''' <summary>
    ''' Blanks cells and user data in columns 0 to 8 of every row from 1 on, keeping header row 0;
    ''' the row count is left unchanged.
    ''' </summary>
    Private Sub ClearRoomAllocationGrid()
        Dim i As Integer

        With Me.grdRmAllocation
            For i = 1 To .Rows.Count - 1
                .Rows(i).Clear(Global.C1.Win.C1FlexGrid.ClearFlags.UserData)
                .Item(i, 0) = ""
                .Item(i, 1) = ""
                .Item(i, 2) = ""
                .Item(i, 3) = ""
                .Item(i, 4) = ""
                .Item(i, 5) = ""
                .Item(i, 6) = ""
                .Item(i, 7) = ""
                .Item(i, 8) = ""
            Next
        End With
    End Sub

#End Region

#Region "SUBROUTINES"

    ''' <summary>
    ''' Chooses which list PopulategrdRmAllocation loads and which columns it shows.
    ''' </summary>
    Private Enum eMsgType As Byte
        PENDING = 0
        READ = 1
    End Enum

    ''' <summary>
    ''' Resets the grid layout and then fills it from a fresh query. Hidden column 0 holds ResMsgID,
    ''' which the click handler reads; hidden column 1 holds ResFolioID. Column 6 (mark as read)
    ''' shows only for pending messages, and columns 7 and 8 (read date, read by) only for read
    ''' ones.
    ''' </summary>
    Private Sub PopulategrdRmAllocation(ByVal MsgType As eMsgType)

        With Me.grdRmAllocation
            ' ClearFlags.All removes styles as well as content, so every layout setting below has
            ' to be applied again on each call.
            .Clear(Global.C1.Win.C1FlexGrid.ClearFlags.All)
            .Styles.EmptyArea.BackColor = Utility.GridBkgrColor
            .Styles.Fixed.TextAlign = Global.C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(0).StyleNew.BackColor = Utility.GridFrozenColColor
            .Cols(0).Visible = False
            .Cols(1).Visible = False


            .Cols(2).Width = 400
            .Cols(3).Width = 80
            .Cols(4).Width = 80
            .Cols(5).Width = 80
            .Cols(6).Width = 80
            .Cols(7).Width = 125
            .Cols(8).Width = 90

            .Cols(2).Caption = m_sMsg_7_Message '"Message"
            .Cols(3).Caption = m_sMsg_4_Date '"Date"
            .Cols(4).Caption = m_sMsg_4_Time ' "Time"
            .Cols(5).Caption = m_sMsg_5_Clerk '"Clerk"
            .Cols(6).Caption = m_sMsg_12_Mark_As_Read '"Mark As Read"
            .Cols(7).Caption = m_sMsg_9_Read_Date '"Read Date"
            .Cols(8).Caption = m_sMsg_7_Read_By '"Read By"

            .Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            If MsgType = eMsgType.PENDING Then
                .Cols(6).Visible = True
                .Cols(7).Visible = False
                .Cols(8).Visible = False
            Else
                .Cols(6).Visible = False
                .Cols(7).Visible = True
                .Cols(8).Visible = True
            End If
            .Cols(3).TextAlign = Global.C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = Global.C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(5).TextAlign = Global.C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(7).TextAlign = Global.C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(8).TextAlign = Global.C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' With editing off, a click on column 6 acts only through grdRmAllocation_Click.
            .AllowEditing = False
            .Cols(2).StyleNew.WordWrap = True
            .Cols(6).AllowSorting = False

        End With

        Dim drRow As DataRow
        Dim i As Integer
        If MsgType = eMsgType.PENDING Then
            If m_dtPBXMessages_Pending IsNot Nothing Then
                m_dtPBXMessages_Pending.Clear()
            Else
                m_dtPBXMessages_Pending = New DataTable("ResMessages")
            End If
            ' Pending means both ReadDate and ReadByID are null; the query result replaces the
            ' table cleared above.
            m_dtPBXMessages_Pending = PBX.PBXMessages(miResSubFolioID.ToString, " WHERE ReadDate IS NULL AND ReadByID IS NULL ")
            Call ClearRoomAllocationGrid()
            If m_dtPBXMessages_Pending.Rows.Count > 0 Then
                i = 1
                ' One fixed header row plus one row per message: 3 messages give 4 rows, filled at
                ' rows 1 to 3.
                Me.grdRmAllocation.Rows.Count = m_dtPBXMessages_Pending.Rows.Count + 1
                For Each drRow In m_dtPBXMessages_Pending.Rows
                    grdRmAllocation.Item(i, 0) = drRow("ResMsgID")
                    grdRmAllocation.Item(i, 1) = drRow("ResFolioID")
                    grdRmAllocation.Item(i, 2) = drRow("Message")
                    ' MsgDate is split into a date in column 3 and a time in column 4; the
                    ' double-click handler joins the two strings back together.
                    grdRmAllocation.Item(i, 3) = CDate(drRow("MsgDate")).ToShortDateString
                    grdRmAllocation.Item(i, 4) = CDate(drRow("MsgDate")).ToShortTimeString
                    grdRmAllocation.Item(i, 5) = drRow("EnteredBy")

                    ' Column 6 shows the remove image, and each row is made 2 pixels taller than
                    ' that image.
                    grdRmAllocation.SetCellImage(i, 6, Globals.Translate.GetTranslatedImage("frmPics", "pbRemove"))
                    grdRmAllocation.Rows(i).Height = Globals.Translate.GetTranslatedImage("frmPics", "pbRemove").Height + 2
                    grdRmAllocation.Cols(6).ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                    ' Empty read columns make the double-click handler report the message as
                    ' unread.
                    grdRmAllocation.Item(i, 7) = ""
                    grdRmAllocation.Item(i, 8) = ""
                    i = i + 1
                Next drRow
            End If

        Else
            If m_dtPBXMessages_Read IsNot Nothing Then
                m_dtPBXMessages_Read.Clear()
            Else
                m_dtPBXMessages_Read = New DataTable("ResMessages")
            End If
            ' Read means both ReadDate and ReadByID are set.
            m_dtPBXMessages_Read = PBX.PBXMessages(miResSubFolioID, " WHERE ReadDate IS NOT NULL AND ReadByID IS NOT NULL ")
            If m_dtPBXMessages_Read.Rows.Count > 0 Then
                i = 1
                Me.grdRmAllocation.Rows.Count = m_dtPBXMessages_Read.Rows.Count + 1
                For Each drRow In m_dtPBXMessages_Read.Rows
                    grdRmAllocation.Item(i, 0) = drRow("ResMsgID")
                    grdRmAllocation.Item(i, 1) = drRow("ResFolioID")
                    grdRmAllocation.Item(i, 2) = drRow("Message")
                    grdRmAllocation.Item(i, 3) = CDate(drRow("MsgDate")).ToShortDateString
                    grdRmAllocation.Item(i, 4) = CDate(drRow("MsgDate")).ToShortTimeString
                    grdRmAllocation.Item(i, 5) = drRow("EnteredBy")
                    ' Column 7 holds the read date and time separated by three spaces; the
                    ' double-click handler parses it back with CDate.
                    grdRmAllocation.Item(i, 7) = CDate(drRow("ReadDate")).ToShortDateString & "   " & CDate(drRow("ReadDate")).ToShortTimeString
                    grdRmAllocation.Item(i, 8) = drRow("ReadBy")
                    i = i + 1
                Next drRow
            End If

        End If
    End Sub

#End Region

#Region "CONTROL EVENTS"

    ''' <summary>
    ''' Marks the selected pending message read when the click lands on column 6 of a data row whose
    ''' hidden column 0 is numeric. The row is then removed from the grid directly instead of
    ''' reloading the list.
    ''' </summary>
    Private Sub grdRmAllocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRmAllocation.Click
        Dim liByID As Integer
        Dim ldtReadDate, ldtAcctgTstamp As Date
        Dim liMsgID As Integer

        ldtAcctgTstamp = Nothing
        ldtReadDate = Nothing
        ldtReadDate = Now
        ldtAcctgTstamp = Utility.AccountingTimeStamp()
        ' The date part comes from the accounting timestamp and the time part from the clock, with
        ' seconds set to 0. With an accounting day one day behind the calendar and a clock time of
        ' 00:15, the read date is that accounting day at 00:15.
        ldtReadDate = New Date(ldtAcctgTstamp.Year, ldtAcctgTstamp.Month, ldtAcctgTstamp.Day, ldtReadDate.Hour, ldtReadDate.Minute, 0)
        If grdRmAllocation.ColSel = 6 And grdRmAllocation.RowSel > 0 AndAlso IsNumeric(grdRmAllocation.GetData(grdRmAllocation.Row, 0)) Then
            liMsgID = grdRmAllocation.GetData(grdRmAllocation.Row, 0)
            liByID = Globals.VM_EmpLogIn.EmployeeID
            PBX.UpdateMessageStatus(liMsgID, ldtReadDate, liByID)
            ' The pending list is queried again after the update so the count shows whether any
            ' unread messages remain.
            m_dtPBXMessages_Pending = PBX.PBXMessages(miResSubFolioID, " WHERE ReadDate IS NULL AND ReadByID IS NULL ")
            If m_dtPBXMessages_Pending.Rows.Count = 0 And mbRoomStatusIn = True Then '8/18/09
                ' Sends "PBX~UPDATE_PBXLIGHTS~<room>~0" once no pending message is left;
                ' btnNew_Click sends the same text ending in ~1.
                Call Globals.DeviceServer.sbSend(enFNCodesToSRV.SEND_PBXLIGHTS, String.Concat("PBX~", enAction.UPDATE_PBXLIGHTS.ToString, "~", msRoomNo, "~0"))
            End If
            Me.grdRmAllocation.Rows.Remove(grdRmAllocation.Row)
        End If
    End Sub

    ''' <summary>
    ''' Opens the detail dialog for a data row whose message text is not blank. The posted date is
    ''' rebuilt from the grid's date and time strings, and the read date shows the unread text when
    ''' column 7 is null or empty (as on pending rows); otherwise it is reformatted.
    ''' </summary>
    Private Sub grdRmAllocation_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRmAllocation.DoubleClick
        Dim frmFroRmMsgRead As New frmFroPBXReadMsg()
        If grdRmAllocation.Row > 0 And grdRmAllocation.Rows.Count > 1 Then
            If Len(Trim(grdRmAllocation(grdRmAllocation.Row, 2))) > 0 Then
                frmFroRmMsgRead.EnteredBy = grdRmAllocation(grdRmAllocation.Row, 5)
                frmFroRmMsgRead.Message = grdRmAllocation(grdRmAllocation.Row, 2)
                frmFroRmMsgRead.PostedDate = CDate(grdRmAllocation(grdRmAllocation.Row, 3) & " " & grdRmAllocation(grdRmAllocation.Row, 4))
                If grdRmAllocation(grdRmAllocation.Row, 7) Is DBNull.Value Then
                    frmFroRmMsgRead.ReadDateText = m_sMsg_6_UC_UNREAD
                Else
                    If grdRmAllocation(grdRmAllocation.Row, 7) = "" Then
                        frmFroRmMsgRead.ReadDateText = m_sMsg_6_UC_UNREAD
                    Else
                        frmFroRmMsgRead.ReadDateText = CDate(grdRmAllocation(grdRmAllocation.Row, 7)).ToShortDateString & " " & CDate(grdRmAllocation(grdRmAllocation.Row, 7)).ToShortTimeString
                    End If
                End If
                frmFroRmMsgRead.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Highlights the read button and loads the read list.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        btnNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbNewMSG_G")
        btnPending.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPendingMSG_G")
        btnRead.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReadMSG_B")
        PopulategrdRmAllocation(eMsgType.READ)
    End Sub

    ''' <summary>
    ''' Opens the message entry dialog for the guest. On OK it saves the new message as an unread
    ''' row and, while the room flag is set, sends the ~1 notice. The message date uses the same
    ''' accounting day and clock time rule as grdRmAllocation_Click.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim sMessage As String
        Dim frmFroRmMsgNew As New frmFroPBXGueMsg()
        Dim ldtMsgDate, ldtAcctgTStamp As Date
        Dim drPBXMsg_Pending As DataRow

        btnNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbNewMSG_B")
        btnPending.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPendingMSG_G")
        btnRead.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReadMSG_G")

        frmFroRmMsgNew.SetMessageForName(msGuestName)
        If frmFroRmMsgNew.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sMessage = frmFroRmMsgNew.m_sMessage

            ldtAcctgTStamp = Nothing
            ldtMsgDate = Nothing
            ldtMsgDate = Now
            ldtAcctgTStamp = Utility.AccountingTimeStamp()
            ldtMsgDate = New Date(ldtAcctgTStamp.Year, ldtAcctgTStamp.Month, ldtAcctgTStamp.Day, ldtMsgDate.Hour, ldtMsgDate.Minute, 0)

            ' NewRow takes the columns of the last pending query, so the pending list must have
            ' been loaded at least once; Load does this.
            drPBXMsg_Pending = m_dtPBXMessages_Pending.NewRow()
            drPBXMsg_Pending("ResFolioID") = miResSubFolioID
            drPBXMsg_Pending("ResID") = miResID
            drPBXMsg_Pending("MsgDate") = ldtMsgDate
            drPBXMsg_Pending("EnteredByID") = Globals.VM_EmpLogIn.EmployeeID
            drPBXMsg_Pending("Message") = sMessage
            drPBXMsg_Pending("ReadDate") = DBNull.Value
            drPBXMsg_Pending("ReadByID") = DBNull.Value
            m_dtPBXMessages_Pending.Rows.Add(drPBXMsg_Pending)
            ' Writes the added row through the data layer, then AcceptChanges marks it unchanged
            ' so a later update does not write it again.
            Call Global.BelroVan.Data.DataGlobals.Tables.Update(m_dtPBXMessages_Pending)
            m_dtPBXMessages_Pending.AcceptChanges()
            If mbRoomStatusIn = True Then   '8/18/09
                ' The room number is trimmed here but not in the ~0 notice sent from the click
                ' handler.
                Call Globals.DeviceServer.sbSend(enFNCodesToSRV.SEND_PBXLIGHTS, String.Concat("PBX~", enAction.UPDATE_PBXLIGHTS.ToString, "~", Trim(msRoomNo), "~1"))
            End If
        End If
        ' The pending list is reloaded and highlighted whether the dialog returned OK or not.
        Call btnPending_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Highlights the pending button and loads the pending list; btnNew_Click calls it directly
    ''' with Nothing arguments.
    ''' </summary>
    Private Sub btnPending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPending.Click
        btnNew.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbNewMSG_G")
        btnPending.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbPendingMSG_B")
        btnRead.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbReadMSG_G")
        PopulategrdRmAllocation(eMsgType.PENDING)
    End Sub

    Private Sub pbCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Swaps the cancel image on hover; MouseLeave restores the _G image.
    ''' </summary>
    Private Sub pbCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseEnter
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub pbCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbCancel.MouseLeave
        pbCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

#End Region

End Class
