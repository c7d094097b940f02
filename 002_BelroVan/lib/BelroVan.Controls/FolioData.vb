''' <summary>
''' The folio reads and writes shared by CasSubFolio and ResSubFolio. A folio is a row of
''' ReservationSubFolio (guest, by its FolioNumber), GroupSubFolio (group; A is its first, B its
''' second...) or HouseAccount (house); its postings are the CashieringTransLog rows not voided that
''' carry its ID.
''' </summary>
Friend NotInheritable Class FolioData

    ''' <summary>ResStatusID of a reservation whose guest is in the house (checked in).</summary>
    Public Const ResStatusInHouse As Integer = 1

    Private Sub New()
    End Sub

    ''' <summary>The letter of the folio shown at a position (1 to 4) of a form: A to D.</summary>
    Public Shared Function FolioLetter(ByVal iIndex As Integer) As String
        If iIndex < 1 OrElse iIndex > 26 Then Return "A"
        Return Chr(64 + iIndex)
    End Function

    ''' <summary>The position (1 to 4) of a folio control, from the digit its name ends with (1 when none).</summary>
    Public Shared Function IndexFromName(ByVal sName As String) As Integer
        If String.IsNullOrEmpty(sName) Then Return 1
        Dim c As Char = sName(sName.Length - 1)
        If Char.IsDigit(c) AndAlso c <> "0"c Then Return AscW(c) - AscW("0"c)
        Return 1
    End Function

    ''' <summary>The in-house reservation of a room (no row when the room is empty).</summary>
    Public Shared Function InHouseResByRoom(ByVal sRoomNum As String) As DataTable
        Return ControlData.Query("SELECT r.ResID, r.GuestHistoryID, rm.RoomNumber FROM Reservation r JOIN Room rm ON rm.RoomID = r.RoomID " &
                                 "WHERE rm.RoomNumber = @RoomNum AND r.ResStatusID = @Status", "Reservation",
                                 "@RoomNum", sRoomNum, "@Status", ResStatusInHouse)
    End Function

    Public Shared Function ResByID(ByVal iResID As Integer) As DataTable
        Return ControlData.Query("SELECT ResID, GuestHistoryID, ResStatusID FROM Reservation WHERE ResID = @ResID", "Reservation", "@ResID", iResID)
    End Function

    ''' <summary>The sub-folio row (ID, Name) of a reservation, group or house account and folio letter; no row when there is none.</summary>
    Public Shared Function SubFolio(ByVal eType As CasSubFolio.FolioType, ByVal iOwnerID As Integer, ByVal sFolioNum As String) As DataTable
        Select Case eType
            Case CasSubFolio.FolioType.Group
                Return ControlData.Query("SELECT GroupSubFolioID AS SubFolioID, Description AS Name FROM GroupSubFolio " &
                                         "WHERE GroupID = @ID ORDER BY GroupSubFolioID OFFSET @Pos ROWS FETCH NEXT 1 ROWS ONLY", "SubFolio",
                                         "@ID", iOwnerID, "@Pos", Math.Max(0, AscW(If(String.IsNullOrEmpty(sFolioNum), "A", sFolioNum.ToUpper())(0)) - AscW("A"c)))
            Case CasSubFolio.FolioType.House
                Return ControlData.Query("SELECT HouseAcctID AS SubFolioID, Description AS Name FROM HouseAccount WHERE HouseAcctID = @ID", "SubFolio", "@ID", iOwnerID)
            Case Else
                Return ControlData.Query("SELECT ResSubFolioID AS SubFolioID, FolioName AS Name FROM ReservationSubFolio " &
                                         "WHERE ResID = @ID AND FolioNumber = @Num", "SubFolio", "@ID", iOwnerID, "@Num", sFolioNum)
        End Select
    End Function

    ''' <summary>The postings of a folio, oldest first.</summary>
    Public Shared Function Postings(ByVal eType As CasSubFolio.FolioType, ByVal iSubFolioID As Integer) As DataTable
        Dim sColumn As String
        Select Case eType
            Case CasSubFolio.FolioType.Group : sColumn = "GroupSubFolioID"
            Case CasSubFolio.FolioType.House : sColumn = "HouseAcctID"
            Case Else : sColumn = "ResSubFolioID"
        End Select
        Return ControlData.Query("SELECT CashTransLogID AS TransLogID, PostedDate AS PostDate, Description, PostingAmount AS Amount FROM CashieringTransLog " &
                                 "WHERE " & sColumn & " = @ID AND Void = 0 ORDER BY PostedDate, CashTransLogID", "TransLog", "@ID", iSubFolioID)
    End Function

    ''' <summary>
    ''' Opens folio sFolioNum (B, C...) of reservation iResID under the name sName: a regular folio of
    ''' the reservation's guest, in its room and status, paid as its folio A is.
    ''' </summary>
    Public Shared Sub NewResSubFolio(ByVal iResID As Integer, ByVal sFolioNum As String, ByVal sName As String)
        ControlData.Execute("INSERT INTO ReservationSubFolio (ResID, FolioNumber, FolioName, GuestHistoryID, ResStatusID, RoomID, SubFolioTypeID, PaymentMethodID, FolioAddID) " &
                            "SELECT R.ResID, @Num, @Name, R.GuestHistoryID, R.ResStatusID, R.RoomID, 1, (SELECT TOP 1 A.PaymentMethodID FROM ReservationSubFolio A WHERE A.ResID = R.ResID AND A.FolioNumber = 'A'), 1 " &
                            "FROM Reservation R WHERE R.ResID = @ResID", "@Num", sFolioNum, "@Name", sName, "@ResID", iResID)
    End Sub

    ''' <summary>Writes a folio's name back when it changed.</summary>
    Public Shared Sub SaveName(ByVal eType As CasSubFolio.FolioType, ByVal iSubFolioID As Integer, ByVal sName As String)
        Select Case eType
            Case CasSubFolio.FolioType.Group
                ControlData.Execute("UPDATE GroupSubFolio SET Description = @Name WHERE GroupSubFolioID = @ID", "@Name", sName, "@ID", iSubFolioID)
            Case CasSubFolio.FolioType.House
                ControlData.Execute("UPDATE HouseAccount SET Description = @Name WHERE HouseAcctID = @ID", "@Name", sName, "@ID", iSubFolioID)
            Case Else
                ControlData.Execute("UPDATE ReservationSubFolio SET FolioName = @Name WHERE ResSubFolioID = @ID", "@Name", sName, "@ID", iSubFolioID)
        End Select
    End Sub

    ''' <summary>Fills a list with postings (date, description, amount) and returns their total.</summary>
    Public Shared Function ShowPostings(ByVal lv As ListView, ByVal dt As DataTable) As Decimal
        Dim decTotal As Decimal = 0
        lv.BeginUpdate()
        lv.Items.Clear()
        For Each dr As DataRow In dt.Rows
            Dim decAmount As Decimal = If(IsDBNull(dr("Amount")), 0D, CDec(dr("Amount")))
            Dim sDate As String = If(IsDBNull(dr("PostDate")), "", CDate(dr("PostDate")).ToShortDateString())
            Dim item As New ListViewItem(New String() {sDate, CStr(If(IsDBNull(dr("Description")), "", dr("Description"))), decAmount.ToString("C")})
            item.Tag = dr("TransLogID")
            lv.Items.Add(item)
            decTotal += decAmount
        Next
        lv.EndUpdate()
        Return decTotal
    End Function

    Public Shared Function NewPostingList() As ListView
        Dim lv As New ListView With {.View = View.Details, .FullRowSelect = True, .HideSelection = False, .MultiSelect = False}
        lv.Columns.Add("DATE", 80)
        lv.Columns.Add("DESCRIPTION", 200)
        lv.Columns.Add("AMOUNT", 90, HorizontalAlignment.Right)
        Return lv
    End Function

End Class
