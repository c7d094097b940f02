' Lets a user view and edit the guests of the current reservation (gResID) two at a time, in two
' room member panels. It also keeps the phone system's do-not-disturb flag in line with the
' reservation when the form validates. The constructor loads issuers into both panels and calls
' LoadRoomMembers. That reads the reservation details, then the member list, padded with blank
' members up to the reservation's total guest count. The shared list lstRoomMembers and the index
' iPageCount drive paging: panel one shows the entry at iPageCount, panel two the one after it,
' and the arrows move that window one guest at a time.
Imports BelroVan.Business
Imports BelroVan.Data.Front_Office.RoomMember
Imports BelroVan.Data
Imports BelroVan.Shared.Contracts
Imports BelroVan.Data.Front_Office

Public Class frmFroRoomMembers
    ''' <summary>
    ''' Lets a host form open a reservation from this form; sbLoadResForm raises it with the
    ''' arguments it receives.
    ''' </summary>
    Public Delegate Sub dltLoadResForm(ByVal sender As Object, ByVal e As Controls.ResFolioEventArgs)
    Public Event LoadResForm As dltLoadResForm
    Private _iRoomNumber As Integer
    ''' <summary>
    ''' Working copy of the guests, one entry per guest slot; GetRoomMemberList rebuilds it from the
    ''' service, so slots changed only in memory are replaced whenever it runs.
    ''' </summary>
    Private lstRoomMembers As List(Of [Shared].Contracts.RoomMember)
    Private RoomMemberSrvc As RoomMemberService
    ''' <summary>
    ''' Zero-based list index of the guest in panel one; panel two shows iPageCount + 1, and the
    ''' panels number their guests one higher (1 and 2 on the first page).
    ''' </summary>
    Private iPageCount As Integer = 0
    ''' <summary>
    ''' Set from the reservation's TotalGuests by GetResInfo and used as the length the member list
    ''' is padded to.
    ''' </summary>
    Private iTotalRoomMemberCount As Integer
#Region "Properties"

    Private _roomInfo As [Shared].Contracts.ResRoomMemberInfo

    Public Property iRoomNumber() As Integer
        Get
            Return _iRoomNumber
        End Get
        Set(ByVal value As Integer)
            _iRoomNumber = value
        End Set
    End Property

#End Region

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If BelroVan.Controls.DesignTimeWorkaround.shouldExitConstructor Then
            Exit Sub
        End If
        Globals.Translate.TranslateForm(Me)

        RoomMemberSrvc = New RoomMemberService

        Dim lstIssuers As List(Of [Shared].Contracts.Issuer) = RoomMemberSrvc.GetIssuerList()
        ' Extra guests are removed before any list is read, so the loads below see the reservation
        ' after that removal.
        RoomMemberSrvc.RemoveExtraGuests(gResID)
        ResRoomMember1.ResID = gResID
        ResRoomMember1.PopulateIssueCombo(lstIssuers)
        ResRoomMember2.ResID = gResID
        ResRoomMember2.PopulateIssueCombo(lstIssuers)
        LoadRoomMembers()
        ResRoomMember1.Focus()

    End Sub

    Public Sub LoadRoomMembers()
        ' GetResInfo must run first because it sets iTotalRoomMemberCount, which GetRoomMemberList
        ' pads against.
        GetResInfo()
        GetRoomMemberList()
        If lstRoomMembers.Count > 0 Then
            ResRoomMember1.ChangeGuest(lstRoomMembers(0), iPageCount + 1)
            If lstRoomMembers.Count > 1 Then
                ResRoomMember2.ChangeGuest(lstRoomMembers(1), iPageCount + 2)
            End If
        Else
            ' After padding, the list is empty only when the service returns no members and the
            ' reservation counts no guests; then neither arrow can page.
            ArrowsEnabled(False)
        End If

    End Sub

    Public Sub GetRoomMemberList()
        lstRoomMembers = RoomMemberSrvc.GetRoomMembers(gResID)
        ' Example: two stored members and TotalGuests of 4 give two blank members appended, for a
        ' list of 4; a list already at or above the total is left as is.
        If lstRoomMembers.Count < iTotalRoomMemberCount Then
            Dim emptyRoomMember As New [Shared].Contracts.RoomMember
            emptyRoomMember.ResID = gResID
            For i = 1 To iTotalRoomMemberCount - lstRoomMembers.Count
                ' The same blank instance, carrying only the reservation ID, fills every padding
                ' slot.
                lstRoomMembers.Add(emptyRoomMember)
            Next
        End If

    End Sub

    Private Sub GetResInfo()
        _roomInfo = RoomMemberSrvc.GetBasicReservationInformation(gResID)
        iTotalRoomMemberCount = _roomInfo.TotalGuests
        ResRoomMember2.TotalGuests = iTotalRoomMemberCount
        ResRoomMember1.TotalGuests = iTotalRoomMemberCount
        Me.txtRoomNumber.Text = _roomInfo.RoomNumber
        Me.txtAdults.Text = _roomInfo.NumAdults
        ' NumKids is nullable; a count that is not stored shows as an empty box.
        Me.txtKids.Text = _roomInfo.NumKids.ToString()
        Me.txtArrival.Text = _roomInfo.ArrivalDate
        Me.txtDeparture.Text = _roomInfo.DepartureDate
    End Sub

    Private Sub ArrowsEnabled(ByVal isEnabled As Boolean)
        pbArrowL.Enabled = isEnabled
        pbArrowR.Enabled = isEnabled
    End Sub

    ''' <summary>
    ''' Returns Nothing unless the search dialog ends with an OK result.
    ''' </summary>
    Private Function OpenGuestSearch(ByVal sFirstName As String, _
                                     ByVal sLastName As String, _
                                     Optional ByVal iResRoomMemberID As Integer? = Nothing) As [Shared].Contracts.RoomMember
        Dim rms As New RoomMemberRepository
        Dim guest As [Shared].Contracts.RoomMember
        Dim lstHistory As New List(Of [Shared].Contracts.RoomMemberHistory)

        ' Past guest records matching the names are fetched first and handed to the dialog to
        ' list.
        lstHistory = rms.HistorySearch(sLastName, sFirstName)

        Using frmSearch As New frmFroRoomMemberSearch
            With frmSearch
                .ResRoomMemberID = iResRoomMemberID
                .MemberHistory = lstHistory
                .ShowDialog(Me)
                If .GuestList = frmFroRoomMemberSearch.GuestListResult.OK Then
                    guest = .Member
                Else
                    Dim selectedGuests = .GuestList
                End If
            End With
        End Using

        Return guest
    End Function

    Private Sub ResSubFolio_LoadRes(ByVal sender As Object, ByVal eRes As Controls.ResFolioEventArgs)

        sbLoadResForm(eRes)

    End Sub

    Private Sub ResRoomMember1_OpenGuestSearchEvent(ByVal guest As [Shared].Contracts.RoomMember, e As EventArgs) Handles ResRoomMember1.OpenGuestSearchEvent
        Dim member As New [Shared].Contracts.RoomMember
        member = OpenGuestSearch(guest.FirstName, guest.LastName, guest.ResRoomMemberID)
        If Not IsNothing(member) Then
            ' A result with neither a guest history ID nor a room member ID is ignored, leaving
            ' the panel and list untouched.
            If Not IsNothing(member.GuestHistoryID) OrElse Not IsNothing(member.RoomMemberID) Then
                ' The guest type chosen in the panel and this reservation's ID replace whatever
                ' the search result carried.
                member.GuestTypeID = ResRoomMember1.GuestTypeCombo
                member.ResID = gResID
                'added to fix the issue where if the room member is not a loyalty member the issuer combo
                'does not get populated and the credit card issuer and expiration date get lost
                member.Issuer = RoomMemberSrvc.GetIssuer(member)
                ' Panel one's slot in the list is overwritten, then the panel is cleared and
                ' redrawn from it.
                lstRoomMembers(iPageCount) = member
                ResRoomMember1.ClearScreen()
                ResRoomMember1.ChangeGuest(lstRoomMembers(iPageCount), iPageCount + 1)
            End If
        End If
    End Sub

    Private Sub ResRoomMember2_OpenGuestSearchEvent(ByVal guest As [Shared].Contracts.RoomMember, e As EventArgs) Handles ResRoomMember2.OpenGuestSearchEvent
        Dim member As New [Shared].Contracts.RoomMember
        member = OpenGuestSearch(guest.FirstName, guest.LastName, guest.ResRoomMemberID)
        If Not IsNothing(member) Then
            If Not IsNothing(member.GuestHistoryID) OrElse Not IsNothing(member.RoomMemberID) Then
                member.GuestTypeID = ResRoomMember2.GuestTypeCombo
                member.ResID = gResID
                'added to fix the issue where if the room member is not a loyalty member the issuer combo
                'does not get populated and the credit card issuer and expiration date get lost
                member.Issuer = RoomMemberSrvc.GetIssuer(member)
                ' Panel two's slot is the one after iPageCount, and it is shown as guest number
                ' iPageCount + 2.
                lstRoomMembers(iPageCount + 1) = member
                ResRoomMember2.ClearScreen()
                ResRoomMember2.ChangeGuest(lstRoomMembers(iPageCount + 1), iPageCount + 2)
            End If
        End If
    End Sub

    Protected Overridable Sub sbLoadResForm(ByVal e As Controls.ResFolioEventArgs)
        RaiseEvent LoadResForm(Me, e)
    End Sub

    Private Sub UpdateRoomMemberList(ByVal member As [Shared].Contracts.RoomMember, ByVal listPosition As Integer)
        ' A Nothing from a panel's save leaves the list entry at that position as it was.
        If Not IsNothing(member) Then
            lstRoomMembers(listPosition) = member
        End If
    End Sub

    Private Sub pbArrowR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowR.Click
        NextRoomMember()
    End Sub

    Private Sub pbArrowL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbArrowL.Click
        PreviousRoomMember()
    End Sub

    Private Function NextRoomMember()
        ' Both panels are written back before the list is refetched and before iPageCount moves.
        UpdateRoomMemberList(ResRoomMember1.SaveRoomMember, iPageCount)
        UpdateRoomMemberList(ResRoomMember2.SaveRoomMember, iPageCount + 1)
        GetRoomMemberList()

        ' Advances only when a guest exists past panel two; with 3 entries and iPageCount 0, 1 < 2
        ' moves the window to entries 1 and 2, and a second click tests 2 < 2 and stays.
        If iPageCount + 1 < lstRoomMembers.Count - 1 Then
            iPageCount = iPageCount + 1
            ResRoomMember1.ClearScreen()
            ResRoomMember1.ChangeGuest(lstRoomMembers(iPageCount), iPageCount + 1)
            If iPageCount + 1 <= lstRoomMembers.Count - 1 Then
                ResRoomMember2.ClearScreen()
                ResRoomMember2.ChangeGuest(lstRoomMembers(iPageCount + 1), iPageCount + 2)
            Else
                ResRoomMember2.ClearScreen()
            End If
        End If
    End Function

    Private Sub PreviousRoomMember()
        UpdateRoomMemberList(ResRoomMember1.SaveRoomMember, iPageCount)
        UpdateRoomMemberList(ResRoomMember2.SaveRoomMember, iPageCount + 1)
        GetRoomMemberList()

        ' Moves back one guest while panel one is past the first entry; at iPageCount 0 the click
        ' only saves and refetches.
        If iPageCount - 1 >= 0 Then
            iPageCount = iPageCount - 1
            ResRoomMember1.ClearScreen()
            ResRoomMember1.ChangeGuest(lstRoomMembers(iPageCount), iPageCount + 1)
            If iPageCount + 1 <= lstRoomMembers.Count - 1 Then
                ResRoomMember2.ClearScreen()
                ResRoomMember2.ChangeGuest(lstRoomMembers(iPageCount + 1), iPageCount + 2)
            Else
                ResRoomMember2.ClearScreen()
            End If
        End If
    End Sub

    Private Sub frmFroRoomMembers_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        Dim memberSrvc As New RoomMemberService
        ' Current do-not-disturb state the phone system holds for the room, compared below with
        ' the reservation's own flag.
        Dim bDNDStatus As Boolean = PBX.GetDNDStatusByRoomNumber(_roomInfo.RoomNumber)

        ' The phone system is changed only for a checked-in reservation and only when its state
        ' differs from the reservation's, which decides the new state.
        If memberSrvc.IsDoNotDisturb(gResID) Then
            If bDNDStatus = False AndAlso _roomInfo.ResStatus = ResStatus.CheckedIn Then
                ' The device server then gets a tilde-separated message: PBX, the action name, the
                ' trimmed room number, 1 for on, and the last name passed through
                ' OnlyAlphaNumeric.
                PBX.UpdateDNDStatusByRoomNumber(Trim(_roomInfo.RoomNumber), True)
                ' All Calls to PBX are tracked thru the server (ElectronicLocks)
                Globals.DeviceServer.sbSend(Business.enFNCodesToSRV.Server, _
                                            "PBX~" & enAction.UpdateDND.ToString _
                                            & "~" & Trim(_roomInfo.RoomNumber) _
                                            & "~" & 1 _
                                            & "~" & Utility.OnlyAlphaNumeric(Trim(_roomInfo.LastName), True, False))
            End If
        Else
            If bDNDStatus = True AndAlso _roomInfo.ResStatus = ResStatus.CheckedIn Then
                ' Mirrors the branch above, turning do-not-disturb off and sending 0 in the
                ' message.
                PBX.UpdateDNDStatusByRoomNumber(Trim(_roomInfo.RoomNumber), False)
                ' All Calls to PBX are tracked thru the server (ElectronicLocks)
                Globals.DeviceServer.sbSend(Business.enFNCodesToSRV.Server, _
                                            "PBX~" & enAction.UpdateDND.ToString _
                                            & "~" & Trim(_roomInfo.RoomNumber) _
                                            & "~" & 0 _
                                            & "~" & Utility.OnlyAlphaNumeric(Trim(_roomInfo.LastName), True, False))
            End If
        End If
    End Sub
End Class
