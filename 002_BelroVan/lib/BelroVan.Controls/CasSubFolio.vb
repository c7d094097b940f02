Imports BelroVan.Business

''' <summary>
''' One folio panel of the cashiering screens (guest, group and house accounts, four to a
''' screen). Mode says which kind: Standard (or View) a guest's room folio, Edit a group's
''' folio, Maintenance (or Display) a house account. The clerk types a room number, group ID or
''' account ID and presses Enter; the panel shows the folio's name, postings and balance and
''' tells the form through LoadSubFolios (SetGlobals or RoomNum so the form keeps what it shows,
''' then DetailLoad with FolioID 0 so the other panels show the same reservation). A double-click
''' on the postings asks the form to open the folio's detail (DetailLoad, or ParentalRelation
''' for a house account, with the FolioID).
''' </summary>
Public Class CasSubFolio
    Inherits UserControl

    ''' <summary>Why LoadSubFolios is raised. 1 and 2 are the numbers the forms match.</summary>
    Public Enum InformType
        DetailLoad = 1
        SetGlobals = 2
        ParentalRelation = 3
        RoomNum = 4
    End Enum

    Public Enum FolioType
        Guest = 1
        Group = 2
        House = 3
    End Enum

    Public Enum FolioStatus
        InHouse = 1
        CheckedOut = 2
        Moved = 3
    End Enum

    Public Delegate Sub LoadSubFoliosEventHandler(ByVal sender As Object, ByVal e As CasFolioEventArgs)
    Public Event LoadSubFolios As LoadSubFoliosEventHandler

    Private meMode As SubFolioMode
    Private miEmpID As Integer
    Private msKey As String = ""
    Private msFolioNum As String = ""
    Private miResID As Integer
    Private miSubFolioID As Integer
    Private msOrigName As String = ""

    Private ReadOnly lblKind As New Label With {.AutoSize = True, .Location = New Point(4, 8)}
    Private ReadOnly txtKey As New TextBox With {.Location = New Point(80, 4), .Width = 70}
    Private ReadOnly lblFolio As New Label With {.AutoSize = True, .Location = New Point(160, 8), .Text = "FOLIO"}
    Private ReadOnly txtFolio As New TextBox With {.Location = New Point(210, 4), .Width = 24, .MaxLength = 1, .CharacterCasing = CharacterCasing.Upper}
    Private ReadOnly lblBalance As New Label With {.AutoSize = False, .Location = New Point(240, 8), .Width = 200, .TextAlign = ContentAlignment.TopRight}
    Private ReadOnly txtName As New TextBox With {.Location = New Point(4, 30)}
    Private ReadOnly lvPostings As ListView = FolioData.NewPostingList()

    Public Sub New()
        MyBase.New()
        Size = New Size(457, 297)
        txtName.Width = Width - 8
        txtName.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        lvPostings.Location = New Point(4, 56)
        lvPostings.Size = New Size(Width - 8, Height - 60)
        lvPostings.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        lblBalance.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Controls.AddRange(New Control() {lblKind, txtKey, lblFolio, txtFolio, lblBalance, txtName, lvPostings})
        Mode = SubFolioMode.View
        AddHandler txtKey.KeyDown, AddressOf Key_KeyDown
        AddHandler txtFolio.KeyDown, AddressOf Key_KeyDown
        AddHandler lvPostings.DoubleClick, AddressOf Postings_DoubleClick
        AddHandler lvPostings.MouseDown, AddressOf Postings_MouseDown
        ' A posting dragged onto another folio of the screen moves there (the forms set AllowDrop).
        lvPostings.AllowDrop = True
        AddHandler lvPostings.ItemDrag, AddressOf Postings_ItemDrag
        AddHandler lvPostings.DragEnter, AddressOf Folio_DragEnter
        AddHandler lvPostings.DragDrop, AddressOf Folio_DragDrop
        AddHandler DragEnter, AddressOf Folio_DragEnter
        AddHandler DragDrop, AddressOf Folio_DragDrop
    End Sub

    Public Property Mode As SubFolioMode
        Get
            Return meMode
        End Get
        Set(ByVal value As SubFolioMode)
            meMode = value
            Select Case Kind
                Case FolioType.Group : lblKind.Text = "GROUP"
                Case FolioType.House : lblKind.Text = "ACCOUNT"
                Case Else : lblKind.Text = "ROOM"
            End Select
            lblFolio.Visible = Kind <> FolioType.House
            txtFolio.Visible = Kind <> FolioType.House
            Dim bEdit As Boolean = meMode <> SubFolioMode.View AndAlso meMode <> SubFolioMode.Display
            txtName.ReadOnly = Not bEdit
        End Set
    End Property

    ''' <summary>The employee working the panel.</summary>
    Public Property EmpID As Integer
        Get
            Return miEmpID
        End Get
        Set(ByVal value As Integer)
            miEmpID = value
        End Set
    End Property

    Private ReadOnly Property Kind As FolioType
        Get
            Select Case meMode
                Case SubFolioMode.Edit : Return FolioType.Group
                Case SubFolioMode.Maintenance, SubFolioMode.Display : Return FolioType.House
                Case Else : Return FolioType.Guest
            End Select
        End Get
    End Property

    Private ReadOnly Property FolioIndex As Integer
        Get
            Return FolioData.IndexFromName(Name)
        End Get
    End Property

    ''' <summary>
    ''' Shows a folio: of the guest in room sKey, of group sKey, or house account sKey; sFolioNum is
    ''' the folio letter (the panel's own letter when empty).
    ''' </summary>
    Public Sub LoadFolio(ByVal sKey As String, Optional ByVal sFolioNum As String = "")
        msKey = If(sKey, "").Trim()
        msFolioNum = If(String.IsNullOrEmpty(sFolioNum), FolioData.FolioLetter(FolioIndex), sFolioNum.Trim().ToUpper())
        miResID = 0
        If Kind = FolioType.Guest AndAlso msKey <> "" Then
            Dim dtRes As DataTable = FolioData.InHouseResByRoom(msKey)
            If dtRes.Rows.Count > 0 Then miResID = CInt(dtRes.Rows(0)("ResID"))
        End If
        ShowFolio()
    End Sub

    ''' <summary>Shows this panel's folio of reservation iID (a group's ID for a group panel) in room sRoomNum.</summary>
    Public Sub Populate(ByVal iID As Integer, Optional ByVal sRoomNum As String = "")
        msFolioNum = FolioData.FolioLetter(FolioIndex)
        If Kind = FolioType.Guest Then
            miResID = iID
            msKey = If(sRoomNum, "")
        Else
            miResID = 0
            msKey = CStr(iID)
        End If
        ShowFolio()
    End Sub

    ''' <summary>Reads the shown folio again.</summary>
    Public Sub RefreshFolio()
        ShowFolio()
    End Sub

    ''' <summary>Writes the folio's name back when it was changed.</summary>
    Public Sub SaveSubFolio()
        If miSubFolioID = 0 OrElse txtName.ReadOnly OrElse txtName.Text = msOrigName Then Exit Sub
        FolioData.SaveName(Kind, miSubFolioID, txtName.Text)
        msOrigName = txtName.Text
    End Sub

    Private Sub ShowFolio()
        txtKey.Text = msKey
        txtFolio.Text = msFolioNum
        miSubFolioID = 0
        msOrigName = ""
        txtName.Text = ""
        lvPostings.Items.Clear()
        lblBalance.Text = ""
        If DesignTimeWorkaround.shouldExitConstructor OrElse msKey = "" Then Exit Sub

        Dim iOwnerID As Integer
        Select Case Kind
            Case FolioType.Guest
                iOwnerID = miResID
            Case Else
                If Not Integer.TryParse(msKey, iOwnerID) Then Exit Sub
        End Select
        If iOwnerID = 0 Then Exit Sub

        Dim dt As DataTable = FolioData.SubFolio(Kind, iOwnerID, msFolioNum)
        If dt.Rows.Count = 0 Then Exit Sub
        miSubFolioID = CInt(dt.Rows(0)("SubFolioID"))
        msOrigName = CStr(If(IsDBNull(dt.Rows(0)("Name")), "", dt.Rows(0)("Name")))
        txtName.Text = msOrigName
        Dim decBalance As Decimal = FolioData.ShowPostings(lvPostings, FolioData.Postings(Kind, miSubFolioID))
        lblBalance.Text = "BALANCE " & decBalance.ToString("C")
    End Sub

    Private Function NewArgs(ByVal eInform As InformType) As CasFolioEventArgs
        Return New CasFolioEventArgs With {.InformType = eInform, .FolioIndex = FolioIndex, .FolioType = Kind, .FolioStatus = FolioStatus.InHouse,
                                           .ResID = miResID, .RoomNum = msKey, .FolioNum = msFolioNum}
    End Function

    Protected Overridable Sub OnLoadSubFolios(ByVal e As CasFolioEventArgs)
        RaiseEvent LoadSubFolios(Me, e)
    End Sub

    Private Sub Key_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.Handled = True
        SaveSubFolio()
        LoadFolio(txtKey.Text, txtFolio.Text)
        If msKey = "" Then Exit Sub
        If Kind = FolioType.House Then
            OnLoadSubFolios(NewArgs(InformType.RoomNum))
        Else
            OnLoadSubFolios(NewArgs(InformType.SetGlobals))
            If Kind = FolioType.Guest AndAlso miResID <> 0 Then OnLoadSubFolios(NewArgs(InformType.DetailLoad))
        End If
    End Sub

    Private Const POSTING_FORMAT As String = "BelroVan.CasSubFolio.Posting"

    ''' <summary>Drags a posting of this folio (its CashTransLogID, this folio and its kind); the folio shows what is left after the drop.</summary>
    Private Sub Postings_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs)
        Dim item As ListViewItem = TryCast(e.Item, ListViewItem)
        If item Is Nothing OrElse miSubFolioID = 0 Then Exit Sub
        If lvPostings.DoDragDrop(New DataObject(POSTING_FORMAT, New Integer() {CInt(item.Tag), miSubFolioID, CInt(Kind)}), DragDropEffects.Move) = DragDropEffects.Move Then ShowFolio()
    End Sub

    Private Sub Folio_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        e.Effect = If(miSubFolioID <> 0 AndAlso e.Data.GetDataPresent(POSTING_FORMAT), DragDropEffects.Move, DragDropEffects.None)
    End Sub

    ''' <summary>A posting dropped from another folio moves to this one (Cashiering.TransferToFolio).</summary>
    Private Sub Folio_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim a() As Integer = TryCast(e.Data.GetData(POSTING_FORMAT), Integer())
        If a Is Nothing OrElse miSubFolioID = 0 OrElse (a(1) = miSubFolioID AndAlso a(2) = CInt(Kind)) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        Cashiering.TransferToFolio(a(0), CInt(Kind), miSubFolioID, If(miEmpID > 0, miEmpID, Globals.VM_EmpLogIn.EmployeeID))
        ShowFolio()
    End Sub

    ''' <summary>Mono's ListView raises DoubleClick only on an item: a double-click on the list's empty part (a folio without postings) opens the folio too.</summary>
    Private Sub Postings_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Clicks = 2 AndAlso lvPostings.GetItemAt(e.X, e.Y) Is Nothing AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then Postings_DoubleClick(sender, e)
    End Sub

    Private Sub Postings_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        If miSubFolioID = 0 Then Exit Sub
        Dim args As CasFolioEventArgs = NewArgs(If(Kind = FolioType.House, InformType.ParentalRelation, InformType.DetailLoad))
        args.FolioID = miSubFolioID
        OnLoadSubFolios(args)
    End Sub

End Class
