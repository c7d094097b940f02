' Reads and writes a reservation's room members: RoomMember rows hold the person, ResRoomMember
' rows link each person to a reservation, and guest-history profiles seed new members.
' RoomMemberRepository builds contracts from rows through the shared MemberSelect and ToMember.
' RoomMemberService forwards reads and saves to its own repository and adds issuer,
' reservation-size and do-not-disturb queries. A member is saved before its link, because the link
' needs the RoomMemberID. RemoveExtraGuests then trims links beyond the TotalGuests that
' GetBasicReservationInformation works out.
Imports BelroVan.Shared.Services.Common
Imports Contracts = BelroVan.Shared.Contracts

Namespace Front_Office.RoomMember

    ''' <summary>The room members (guests staying in a reservation's room) and their guest-history matches.</summary>
    Public Class RoomMemberRepository

        ''' <summary>
        ''' Both joins are LEFT, so a member with no reservation link or no issuer still yields a
        ''' row. A member linked to several reservations yields one row per link. The trailing space
        ''' lets callers append their WHERE clause directly.
        ''' </summary>
        Private Const MemberSelect As String =
            "SELECT m.RoomMemberID, rm.ResRoomMemberID, rm.ResID, m.GuestHistoryID, m.FirstName, m.LastName, m.Address1, m.City, m.ZipCode, m.Country, " &
            "m.DateOfBirth, m.Gender, m.GuestTypeID, m.IssuerID, i.Description AS IssuerDescription " &
            "FROM RoomMember m LEFT JOIN ResRoomMember rm ON rm.RoomMemberID = m.RoomMemberID LEFT JOIN Issuer i ON i.IssuerID = m.IssuerID "

        ''' <summary>
        ''' Maps one MemberSelect row to a contract, reading the optional IDs as Integer? so that an
        ''' absent link, profile or guest type stays Nothing.
        ''' </summary>
        Friend Shared Function ToMember(dr As DataRow) As Contracts.RoomMember
            Dim member As New Contracts.RoomMember With {
                .RoomMemberID = DataAccess.Field(Of Integer)(dr, "RoomMemberID"),
                .ResRoomMemberID = DataAccess.Field(Of Integer?)(dr, "ResRoomMemberID"),
                .ResID = DataAccess.Field(Of Integer)(dr, "ResID"),
                .GuestHistoryID = DataAccess.Field(Of Integer?)(dr, "GuestHistoryID"),
                .FirstName = DataAccess.Field(Of String)(dr, "FirstName"),
                .LastName = DataAccess.Field(Of String)(dr, "LastName"),
                .Address1 = DataAccess.Field(Of String)(dr, "Address1"),
                .City = DataAccess.Field(Of String)(dr, "City"),
                .ZipCode = DataAccess.Field(Of String)(dr, "ZipCode"),
                .Country = DataAccess.Field(Of Integer?)(dr, "Country"),
                .DateOfBirth = DataAccess.Field(Of Date?)(dr, "DateOfBirth"),
                .Gender = DataAccess.Field(Of String)(dr, "Gender"),
                .GuestTypeID = DataAccess.Field(Of Integer?)(dr, "GuestTypeID")}
            Dim issuerId As Integer? = DataAccess.Field(Of Integer?)(dr, "IssuerID")
            ' An Issuer object is attached only when the row has an IssuerID, so a member without
            ' one keeps Issuer as Nothing. The description comes from the joined Issuer row.
            If issuerId.HasValue Then member.Issuer = New Contracts.Issuer With {.IssuerID = issuerId.Value, .Description = DataAccess.Field(Of String)(dr, "IssuerDescription")}
            Return member
        End Function

        ''' <summary>The guests of a reservation, in the order they were added.</summary>
        Public Function GetRoomMembers(resId As Integer) As List(Of Contracts.RoomMember)
            ' Filtering on rm.ResID keeps only linked members, one row per link. Ordering by the
            ' link's identity gives the order in which the members were added.
            Return DataAccess.Current.Query(MemberSelect & "WHERE rm.ResID = @p0 ORDER BY rm.ResRoomMemberID", resId).Rows.Cast(Of DataRow)().Select(AddressOf ToMember).ToList()
        End Function

        ''' <summary>
        ''' A stored room member. With a ResRoomMemberID the member is taken as that reservation's
        ''' guest (the ResID and ResRoomMemberID of that link).
        ''' </summary>
        Public Function GetRoomMemberByID(roomMemberId As Integer, Optional resId As Integer? = Nothing, Optional resRoomMemberId As Integer? = Nothing) As Contracts.RoomMember
            ' A member with no link matches through the IS NULL branch. Otherwise only its newest
            ' link (highest ResRoomMemberID) matches, so links 7 and 12 yield just the row of link
            ' 12.
            Dim dt As DataTable = DataAccess.Current.Query(MemberSelect & "WHERE m.RoomMemberID = @p0 AND (rm.ResRoomMemberID IS NULL OR rm.ResRoomMemberID = " &
                                                           "(SELECT MAX(x.ResRoomMemberID) FROM ResRoomMember x WHERE x.RoomMemberID = m.RoomMemberID))", roomMemberId)
            If dt.Rows.Count = 0 Then Return Nothing
            Dim member As Contracts.RoomMember = ToMember(dt.Rows(0))
            ' An explicit link wins over resId: that link's own ResID is read back, and if the
            ' link is not found, the ResID of the newest link stays.
            If resRoomMemberId.HasValue Then
                member.ResRoomMemberID = resRoomMemberId
                member.ResID = CInt(If(DataAccess.Current.Scalar("SELECT ResID FROM ResRoomMember WHERE ResRoomMemberID = @p0", resRoomMemberId.Value), member.ResID))
            ElseIf resId.HasValue Then
                ' With only a reservation given, the link is cleared, so SaveRoomMember inserts a
                ' new ResRoomMember row for that reservation instead of repointing the newest one.
                member.ResID = resId.Value
                member.ResRoomMemberID = Nothing
            End If
            Return member
        End Function

        ''' <summary>A new room member made from a guest-history profile (not stored yet).</summary>
        Public Function LookupRoomMemberByGuestHistoryID(guestHistoryId As Integer) As Contracts.RoomMember
            ' GuestHistory uses its own column names (Zip, BirthDate, CountryID aliased to
            ' Country), which are mapped onto the member's fields below.
            Dim dt As DataTable = DataAccess.Current.Query("SELECT GuestHistoryID, FirstName, LastName, Address1, City, Zip, CountryID AS Country, BirthDate FROM GuestHistory WHERE GuestHistoryID = @p0", guestHistoryId)
            If dt.Rows.Count = 0 Then Return Nothing
            Dim dr As DataRow = dt.Rows(0)
            ' RoomMemberID keeps its default, so passing this member to SaveRoomMember inserts a
            ' new RoomMember tied to the profile by GuestHistoryID. No issuer, gender or guest
            ' type is copied.
            Return New Contracts.RoomMember With {
                .GuestHistoryID = guestHistoryId,
                .FirstName = DataAccess.Field(Of String)(dr, "FirstName"),
                .LastName = DataAccess.Field(Of String)(dr, "LastName"),
                .Address1 = DataAccess.Field(Of String)(dr, "Address1"),
                .City = DataAccess.Field(Of String)(dr, "City"),
                .ZipCode = DataAccess.Field(Of String)(dr, "Zip"),
                .Country = DataAccess.Field(Of Integer?)(dr, "Country"),
                .DateOfBirth = DataAccess.Field(Of Date?)(dr, "BirthDate")}
        End Function

        ''' <summary>
        ''' Room members, then guest-history profiles that no room member comes from, whose names
        ''' start with the given ones (either may be empty).
        ''' </summary>
        Public Function HistorySearch(lastName As String, firstName As String) As List(Of Contracts.RoomMemberHistory)
            ' Appending % makes a prefix match: " Ros " becomes "Ros%". An empty or Nothing name
            ' becomes "%", which, with the ISNULL in the query, matches every row.
            Dim last As String = If(lastName, "").Trim() & "%"
            Dim first As String = If(firstName, "").Trim() & "%"
            ' The profile branch fills RoomMemberID and Gender with NULL and takes Country
            ' straight from GuestHistory, while the member branch looks up the country's name. NOT
            ' EXISTS drops any profile a room member already came from. ORDER BY 3, 4 sorts the
            ' combined list by last name, then first name.
            Dim dt As DataTable = DataAccess.Current.Query(
                "SELECT RoomMemberID, GuestHistoryID, LastName, FirstName, DateOfBirth, Address1, City, Gender, ZipCode, (SELECT CountryName FROM Country c WHERE c.CountryID = RoomMember.Country) AS Country FROM RoomMember " &
                "WHERE ISNULL(LastName, '') LIKE @p0 AND ISNULL(FirstName, '') LIKE @p1 " &
                "UNION ALL SELECT NULL, GuestHistoryID, LastName, FirstName, BirthDate, Address1, City, NULL, Zip, Country FROM GuestHistory g " &
                "WHERE ISNULL(LastName, '') LIKE @p0 AND ISNULL(FirstName, '') LIKE @p1 " &
                "AND NOT EXISTS (SELECT 1 FROM RoomMember m WHERE m.GuestHistoryID = g.GuestHistoryID) " &
                "ORDER BY 3, 4", last, first)
            Return dt.Rows.Cast(Of DataRow)().Select(Function(dr) New Contracts.RoomMemberHistory With {
                .RoomMemberID = DataAccess.Field(Of Integer?)(dr, "RoomMemberID"),
                .GuestHistoryID = DataAccess.Field(Of Integer?)(dr, "GuestHistoryID"),
                .LastName = DataAccess.Field(Of String)(dr, "LastName"),
                .FirstName = DataAccess.Field(Of String)(dr, "FirstName"),
                .DateOfBirth = DataAccess.Field(Of Date?)(dr, "DateOfBirth"),
                .Address1 = DataAccess.Field(Of String)(dr, "Address1"),
                .City = DataAccess.Field(Of String)(dr, "City"),
                .Gender = DataAccess.Field(Of String)(dr, "Gender"),
                .ZipCode = DataAccess.Field(Of String)(dr, "ZipCode"),
                .Country = DataAccess.Field(Of String)(dr, "Country")}).ToList()
        End Function

        ''' <summary>
        ''' Whether every reservation in house on the date (checked in, ResStatusID 1) has a room
        ''' member for each of its guests (adults and children).
        ''' </summary>
        Public Function AreAllRoomMembersRegistered(auditDate As Date) As Boolean
            ' Counts in-house reservations whose links fall short of Adults + Kids (NULL counts as
            ' 0) and answers True only when there are none. A stay is in house when arrival ≤ date
            ' < departure by calendar date, so arriving on the 3rd and leaving on the 5th counts
            ' on the 3rd and 4th. For example, 2 adults and 1 child with 2 links make the result
            ' False.
            Return CInt(DataAccess.Current.Scalar(
                "SELECT COUNT(*) FROM Reservation r WHERE r.ResStatusID = 1 AND CONVERT(date, r.ArrivalDate) <= CONVERT(date, @p0) AND CONVERT(date, r.DepartureDate) > CONVERT(date, @p0) " &
                "AND (SELECT COUNT(*) FROM ResRoomMember rm WHERE rm.ResID = r.ResID) < ISNULL(r.Adults, 0) + ISNULL(r.Kids, 0)", auditDate)) = 0
        End Function

        ''' <summary>Stores a room member and links it to its reservation; returns it with its IDs.</summary>
        Public Function SaveRoomMember(member As Contracts.RoomMember) As Contracts.RoomMember
            ' One array feeds both statements: the insert uses @p0 to @p10 and leaves the trailing
            ' RoomMemberID unused, and the update uses it as @p11 in its WHERE. CObj types the If
            ' as Object, so a missing issuer is passed as Nothing.
            Dim values As Object() = {member.GuestHistoryID, member.FirstName, member.LastName, member.Address1, member.City, member.ZipCode, member.Country,
                                      member.DateOfBirth, member.Gender, member.GuestTypeID, If(member.Issuer Is Nothing, Nothing, CObj(member.Issuer.IssuerID)), member.RoomMemberID}
            ' RoomMemberID 0 marks an unsaved member. The ID returned by Insert is written back to
            ' the contract so the link below can use it.
            If member.RoomMemberID = 0 Then
                member.RoomMemberID = DataAccess.Current.Insert("INSERT INTO RoomMember (GuestHistoryID, FirstName, LastName, Address1, City, ZipCode, Country, DateOfBirth, Gender, GuestTypeID, IssuerID) " &
                                                                "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)", values)
            Else
                DataAccess.Current.Execute("UPDATE RoomMember SET GuestHistoryID = @p0, FirstName = @p1, LastName = @p2, Address1 = @p3, City = @p4, ZipCode = @p5, Country = @p6, " &
                                           "DateOfBirth = @p7, Gender = @p8, GuestTypeID = @p9, IssuerID = @p10 WHERE RoomMemberID = @p11", values)
            End If
            ' The member row is written first because the link needs its RoomMemberID. No link is
            ' written unless ResID is above 0.
            If member.ResID > 0 Then
                ' An existing link is repointed in place. Otherwise a new link is inserted, and
                ' its ID is kept on the returned member, which is the same object that was passed
                ' in.
                If member.ResRoomMemberID.HasValue AndAlso member.ResRoomMemberID.Value > 0 Then
                    DataAccess.Current.Execute("UPDATE ResRoomMember SET ResID = @p0, RoomMemberID = @p1 WHERE ResRoomMemberID = @p2", member.ResID, member.RoomMemberID, member.ResRoomMemberID.Value)
                Else
                    member.ResRoomMemberID = DataAccess.Current.Insert("INSERT INTO ResRoomMember (ResID, RoomMemberID) VALUES (@p0, @p1)", member.ResID, member.RoomMemberID)
                End If
            End If
            Return member
        End Function
    End Class

    ''' <summary>The rules of a reservation's room members.</summary>
    Public Class RoomMemberService
        Private ReadOnly _repository As New RoomMemberRepository()

        Public Function GetRoomMembers(resId As Integer) As List(Of Contracts.RoomMember)
            Return _repository.GetRoomMembers(resId)
        End Function

        Public Function GetIssuerList() As List(Of Contracts.Issuer)
            ' Issuers sorted by description, for choosing one.
            Return DataAccess.Current.Query("SELECT IssuerID, Description FROM Issuer ORDER BY Description").Rows.Cast(Of DataRow)().
                Select(Function(dr) New Contracts.Issuer With {.IssuerID = DataAccess.Field(Of Integer)(dr, "IssuerID"), .Description = DataAccess.Field(Of String)(dr, "Description")}).ToList()
        End Function

        ''' <summary>The issuer stored for the member, or Nothing.</summary>
        Public Function GetIssuer(member As Contracts.RoomMember) As Contracts.Issuer
            ' No member gives Nothing. An unsaved member (ID 0) gives back its in-memory Issuer,
            ' since nothing is stored for it yet.
            If member Is Nothing OrElse member.RoomMemberID = 0 Then Return If(member Is Nothing, Nothing, member.Issuer)
            ' For a stored member, the stored issuer is read rather than the contract's. The inner
            ' join finds no row when IssuerID is NULL, which gives Nothing.
            Dim dt As DataTable = DataAccess.Current.Query("SELECT i.IssuerID, i.Description FROM RoomMember m INNER JOIN Issuer i ON i.IssuerID = m.IssuerID WHERE m.RoomMemberID = @p0", member.RoomMemberID)
            If dt.Rows.Count = 0 Then Return Nothing
            Return New Contracts.Issuer With {.IssuerID = DataAccess.Field(Of Integer)(dt.Rows(0), "IssuerID"), .Description = DataAccess.Field(Of String)(dt.Rows(0), "Description")}
        End Function

        ''' <summary>
        ''' A reservation holds at most as many room members as guests (adults and children):
        ''' the members added last beyond that number are unlinked.
        ''' </summary>
        Public Sub RemoveExtraGuests(resId As Integer)
            Dim info As Contracts.ResRoomMemberInfo = GetBasicReservationInformation(resId)
            If info Is Nothing Then Return
            ' Links are read oldest first, so indexes from TotalGuests up are the newest. With 2
            ' guests and 4 links, indexes 2 and 3 are deleted. With no more links than guests, the
            ' loop does not run. Only the links are deleted; the RoomMember rows stay.
            Dim links As DataTable = DataAccess.Current.Query("SELECT ResRoomMemberID FROM ResRoomMember WHERE ResID = @p0 ORDER BY ResRoomMemberID", resId)
            For i As Integer = info.TotalGuests To links.Rows.Count - 1
                DataAccess.Current.Execute("DELETE FROM ResRoomMember WHERE ResRoomMemberID = @p0", links.Rows(i)("ResRoomMemberID"))
            Next
        End Sub

        Public Function GetBasicReservationInformation(resId As Integer) As Contracts.ResRoomMemberInfo
            ' The LEFT JOINs keep the reservation when it has no room or no guest-history profile;
            ' those fields then become "" below.
            Dim dt As DataTable = DataAccess.Current.Query(
                "SELECT r.ArrivalDate, r.DepartureDate, r.Adults AS NumAdults, r.Kids AS NumKids, r.ResStatusID, rm.RoomNumber, g.LastName " &
                "FROM Reservation r LEFT JOIN Room rm ON rm.RoomID = r.RoomID LEFT JOIN GuestHistory g ON g.GuestHistoryID = r.GuestHistoryID WHERE r.ResID = @p0", resId)
            ' No reservation open (ResID 0): a room of no guests, which the room members screen shows empty.
            If dt.Rows.Count = 0 Then Return New Contracts.ResRoomMemberInfo With {.NumKids = 0, .RoomNumber = "", .LastName = ""}
            Dim dr As DataRow = dt.Rows(0)
            Dim info As New Contracts.ResRoomMemberInfo With {
                .ArrivalDate = DataAccess.Field(Of Date)(dr, "ArrivalDate"),
                .DepartureDate = DataAccess.Field(Of Date)(dr, "DepartureDate"),
                .NumAdults = DataAccess.Field(Of Integer)(dr, "NumAdults"),
                .NumKids = If(DataAccess.Field(Of Integer?)(dr, "NumKids"), 0),
                .ResStatus = DataAccess.Field(Of Integer)(dr, "ResStatusID"),
                .RoomNumber = If(DataAccess.Field(Of String)(dr, "RoomNumber"), ""),
                .LastName = If(DataAccess.Field(Of String)(dr, "LastName"), "")}
            ' TotalGuests is the limit RemoveExtraGuests keeps. For example, 2 adults and NULL
            ' kids give 2, because NumKids was read as 0.
            info.TotalGuests = info.NumAdults + info.NumKids.Value
            Return info
        End Function

        Public Function IsDoNotDisturb(resId As Integer) As Boolean
            ' A reservation that is not found gives False.
            Return Convert.ToBoolean(If(DataAccess.Current.Scalar("SELECT DoNotDisturb FROM Reservation WHERE ResID = @p0", resId), False))
        End Function

        Public Function SaveRoomMember(member As Contracts.RoomMember) As Contracts.RoomMember
            Return _repository.SaveRoomMember(member)
        End Function
    End Class

End Namespace
