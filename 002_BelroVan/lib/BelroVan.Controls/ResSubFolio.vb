''' <summary>
''' One folio panel of a reservation (Mode View or XoutDisplay) or of a group (Mode Viewed):
''' the folio of the panel's letter (A to D by the digit its name ends with), its name, postings
''' and balance. The name can be changed and is written back by SaveSubFolio. A double-click on
''' a reservation's folio asks the form to open the reservation (LoadRes).
''' </summary>
Public Class ResSubFolio
    Inherits UserControl

    Public Enum SubFolioMode
        View = 0
        Viewed = 1
        XoutDisplay = 2
    End Enum

    Public Delegate Sub LoadResEventHandler(ByVal sender As Object, ByVal e As ResFolioEventArgs)
    Public Event LoadRes As LoadResEventHandler

    Private meMode As SubFolioMode = SubFolioMode.View
    Private miID As Integer
    Private miGuestID As Integer
    Private miSubFolioID As Integer
    Private msOrigName As String = ""
    Private mcOrigBackColor As Color

    Private ReadOnly lblFolio As New Label With {.AutoSize = True, .Location = New Point(4, 8), .Font = New Font("Verdana", 9.75!, FontStyle.Bold)}
    Private ReadOnly txtName As New TextBox With {.Location = New Point(80, 4)}
    Private ReadOnly lblBalance As New Label With {.AutoSize = False, .Location = New Point(4, 30), .TextAlign = ContentAlignment.TopRight}
    Private ReadOnly lvPostings As ListView = FolioData.NewPostingList()

    Public Sub New()
        MyBase.New()
        Size = New Size(457, 297)
        txtName.Width = Width - 84
        txtName.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        lblBalance.Width = Width - 8
        lblBalance.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        lvPostings.Location = New Point(4, 50)
        lvPostings.Size = New Size(Width - 8, Height - 54)
        lvPostings.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        Controls.AddRange(New Control() {lblFolio, txtName, lblBalance, lvPostings})
        AddHandler lvPostings.DoubleClick, AddressOf Folio_DoubleClick
        AddHandler lblFolio.DoubleClick, AddressOf Folio_DoubleClick
        AddHandler txtName.TextChanged, AddressOf Name_TextChanged
        AddHandler txtName.KeyDown, AddressOf Name_KeyDown
    End Sub

    Public Property Mode As SubFolioMode
        Get
            Return meMode
        End Get
        Set(ByVal value As SubFolioMode)
            meMode = value
        End Set
    End Property

    Private ReadOnly Property Kind As CasSubFolio.FolioType
        Get
            Return If(meMode = SubFolioMode.Viewed, CasSubFolio.FolioType.Group, CasSubFolio.FolioType.Guest)
        End Get
    End Property

    Private ReadOnly Property FolioNum As String
        Get
            Return FolioData.FolioLetter(FolioData.IndexFromName(Name))
        End Get
    End Property

    ''' <summary>Shows this panel's folio of reservation iID (of group iID in Mode Viewed).</summary>
    Public Sub Populate(ByVal iID As Integer)
        miID = iID
        miGuestID = 0
        miSubFolioID = 0
        msOrigName = ""
        lblFolio.Text = "FOLIO " & FolioNum
        txtName.Text = ""
        lblBalance.Text = ""
        lvPostings.Items.Clear()
        If DesignTimeWorkaround.shouldExitConstructor OrElse iID = 0 Then Exit Sub

        If Kind = CasSubFolio.FolioType.Guest Then
            Dim dtRes As DataTable = FolioData.ResByID(iID)
            If dtRes.Rows.Count > 0 AndAlso Not IsDBNull(dtRes.Rows(0)("GuestHistoryID")) Then miGuestID = CInt(dtRes.Rows(0)("GuestHistoryID"))
        End If
        Dim dt As DataTable = FolioData.SubFolio(Kind, iID, FolioNum)
        If dt.Rows.Count = 0 Then Exit Sub
        miSubFolioID = CInt(dt.Rows(0)("SubFolioID"))
        msOrigName = CStr(If(IsDBNull(dt.Rows(0)("Name")), "", dt.Rows(0)("Name")))
        txtName.Text = msOrigName
        Dim decBalance As Decimal = FolioData.ShowPostings(lvPostings, FolioData.Postings(Kind, miSubFolioID))
        lblBalance.Text = "BALANCE " & decBalance.ToString("C")
        ResetOrigBackColor()
    End Sub

    ''' <summary>Takes the present colour of the name box as its unchanged colour; a changed name shows in another.</summary>
    Public Sub ResetOrigBackColor()
        mcOrigBackColor = SystemColors.Window
        txtName.BackColor = mcOrigBackColor
    End Sub

    ''' <summary>Writes the folio's name back when it was changed (a reservation's folio not open yet is opened with it).</summary>
    Public Sub SaveSubFolio()
        If txtName.Text = msOrigName Then Exit Sub
        If miSubFolioID = 0 Then
            ' A name typed for a reservation's folio that is not open yet opens it.
            If Kind <> CasSubFolio.FolioType.Guest OrElse miID = 0 OrElse txtName.Text.Trim() = "" Then Exit Sub
            FolioData.NewResSubFolio(miID, FolioNum, txtName.Text)
            Populate(miID)
            Exit Sub
        End If
        FolioData.SaveName(Kind, miSubFolioID, txtName.Text)
        msOrigName = txtName.Text
        ResetOrigBackColor()
    End Sub

    Private Sub Name_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If miSubFolioID <> 0 AndAlso txtName.Text <> msOrigName Then txtName.BackColor = Color.LightYellow
    End Sub

    ''' <summary>Enter in the name box saves the name at once (and opens a folio not open yet).</summary>
    Private Sub Name_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.Handled = True
        SaveSubFolio()
    End Sub

    Protected Overridable Sub OnLoadRes(ByVal e As ResFolioEventArgs)
        RaiseEvent LoadRes(Me, e)
    End Sub

    Private Sub Folio_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        If Kind <> CasSubFolio.FolioType.Guest OrElse miID = 0 Then Exit Sub
        OnLoadRes(New ResFolioEventArgs With {.ResID = miID, .GuestID = miGuestID, .FolioNum = FolioNum})
    End Sub

End Class
