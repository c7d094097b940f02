Imports BelroVan.Business

''' <summary>
''' One guest of a reservation's room on the room members screen: first and last name, guest
''' type and the issuer of the guest's document. ChangeGuest shows a guest (its number among
''' TotalGuests), SaveRoomMember writes the boxes back into it and returns it, ClearScreen empties
''' the boxes. The search button asks the form to look the guest up (OpenGuestSearchEvent, with
''' the names typed).
''' </summary>
Public Class ResRoomMember
    Inherits UserControl

    Public Delegate Sub OpenGuestSearchEventHandler(ByVal guest As [Shared].Contracts.RoomMember, ByVal e As EventArgs)
    Public Event OpenGuestSearchEvent As OpenGuestSearchEventHandler

    Private miResID As Integer
    Private miTotalGuests As Integer
    Private miGuestNumber As Integer
    Private moGuest As [Shared].Contracts.RoomMember

    Private ReadOnly lblGuest As New Label With {.AutoSize = True, .Location = New Point(4, 6), .Font = New Font("Verdana", 9.75!, FontStyle.Bold)}
    Private ReadOnly txtFirstName As New TextBox With {.Location = New Point(110, 30), .Width = 200}
    Private ReadOnly txtLastName As New TextBox With {.Location = New Point(110, 56), .Width = 200}
    Private ReadOnly cboGuestType As New ComboBox With {.Location = New Point(110, 82), .Width = 200, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly cboIssuer As New ComboBox With {.Location = New Point(110, 108), .Width = 200, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly btnSearch As New Buttons.SmallFormButton With {.Text = "SEARCH", .Location = New Point(320, 40), .Width = 90}

    Public Sub New()
        MyBase.New()
        Size = New Size(420, 140)
        Controls.Add(lblGuest)
        AddCaption("First Name", 30)
        AddCaption("Last Name", 56)
        AddCaption("Guest Type", 82)
        AddCaption("Issuer", 108)
        Controls.AddRange(New Control() {txtFirstName, txtLastName, cboGuestType, cboIssuer, btnSearch})
        AddHandler btnSearch.Click, AddressOf Search_Click
        If DesignTimeWorkaround.shouldExitConstructor Then Exit Sub
        cboGuestType.DataSource = Utility.BuildComboArray("GuestType", "GuestType", "GuestTypeID", , , , "GuestType", True)
        cboGuestType.DisplayMember = "Description"
        cboGuestType.ValueMember = "ID"
    End Sub

    Private Sub AddCaption(ByVal sText As String, ByVal y As Integer)
        Controls.Add(New Label With {.Text = sText, .AutoSize = True, .Location = New Point(4, y + 3)})
    End Sub

    Public Property ResID As Integer
        Get
            Return miResID
        End Get
        Set(ByVal value As Integer)
            miResID = value
        End Set
    End Property

    ''' <summary>How many guests the room holds; shown as "GUEST n OF total".</summary>
    Public Property TotalGuests As Integer
        Get
            Return miTotalGuests
        End Get
        Set(ByVal value As Integer)
            miTotalGuests = value
            ShowCaption()
        End Set
    End Property

    ''' <summary>The guest type chosen (0 when none).</summary>
    Public ReadOnly Property GuestTypeCombo As Integer
        Get
            If cboGuestType.SelectedValue Is Nothing OrElse IsDBNull(cboGuestType.SelectedValue) Then Return 0
            Return CInt(cboGuestType.SelectedValue)
        End Get
    End Property

    ''' <summary>The document issuers to choose from.</summary>
    Public Sub PopulateIssueCombo(ByVal lstIssuers As IEnumerable(Of [Shared].Contracts.Issuer))
        cboIssuer.Items.Clear()
        If lstIssuers Is Nothing Then Exit Sub
        For Each oIssuer As [Shared].Contracts.Issuer In lstIssuers
            cboIssuer.Items.Add(oIssuer)
        Next
    End Sub

    ''' <summary>Shows a guest, the iGuestNumber-th of the room.</summary>
    Public Sub ChangeGuest(ByVal guest As [Shared].Contracts.RoomMember, ByVal iGuestNumber As Integer)
        moGuest = guest
        miGuestNumber = iGuestNumber
        ShowCaption()
        ClearScreen()
        If guest Is Nothing Then Exit Sub
        txtFirstName.Text = If(guest.FirstName, "")
        txtLastName.Text = If(guest.LastName, "")
        If guest.GuestTypeID.HasValue AndAlso cboGuestType.DataSource IsNot Nothing Then cboGuestType.SelectedValue = guest.GuestTypeID.Value
        If guest.Issuer IsNot Nothing Then
            For Each oItem As [Shared].Contracts.Issuer In cboIssuer.Items
                If oItem.IssuerID = guest.Issuer.IssuerID Then cboIssuer.SelectedItem = oItem
            Next
        End If
    End Sub

    ''' <summary>Empties the boxes; the guest shown stays the one SaveRoomMember writes to.</summary>
    Public Sub ClearScreen()
        txtFirstName.Text = ""
        txtLastName.Text = ""
        cboGuestType.SelectedIndex = -1
        cboIssuer.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Writes the boxes into the guest shown (a new one for the reservation when none is, or when the
    ''' place is empty: the screen shows one empty guest in every empty place), stores it with the
    ''' reservation when it has a name (the screen reads its members back from the database) and returns it.
    ''' </summary>
    Public Function SaveRoomMember() As [Shared].Contracts.RoomMember
        If moGuest Is Nothing OrElse (moGuest.RoomMemberID = 0 AndAlso Not moGuest.ResRoomMemberID.HasValue AndAlso Not moGuest.GuestHistoryID.HasValue) Then
            moGuest = New [Shared].Contracts.RoomMember With {.ResID = If(moGuest Is Nothing OrElse moGuest.ResID = 0, miResID, moGuest.ResID)}
        End If
        moGuest.FirstName = txtFirstName.Text
        moGuest.LastName = txtLastName.Text
        If GuestTypeCombo <> 0 Then moGuest.GuestTypeID = GuestTypeCombo
        If cboIssuer.SelectedItem IsNot Nothing Then moGuest.Issuer = CType(cboIssuer.SelectedItem, [Shared].Contracts.Issuer)
        If Trim(moGuest.FirstName & moGuest.LastName) <> "" Then moGuest = New Data.Front_Office.RoomMember.RoomMemberService().SaveRoomMember(moGuest)
        Return moGuest
    End Function

    Private Sub ShowCaption()
        lblGuest.Text = "GUEST " & miGuestNumber & If(miTotalGuests > 0, " OF " & miTotalGuests, "")
    End Sub

    Protected Overridable Sub OnOpenGuestSearch(ByVal guest As [Shared].Contracts.RoomMember, ByVal e As EventArgs)
        RaiseEvent OpenGuestSearchEvent(guest, e)
    End Sub

    Private Sub Search_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim guest As [Shared].Contracts.RoomMember = SaveRoomMember()
        OnOpenGuestSearch(guest, EventArgs.Empty)
    End Sub

End Class
