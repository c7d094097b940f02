' Hosts four sub-folio slots on one form and routes their load requests either up to the owning
' window or across to the other slots. Each slot's room and folio number is kept in shared global
' variables, so a later instance's Load handler can reopen the same folios. Sub-folio events and
' the two search dialogs both feed CasFolioEventArgs into SubFolio_LoadSubFolios or InformParent.
' Leaving the form saves all four slots. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text

Imports BelroVan.Business

Public Class frmFroCasGue

    Private Enum InformType As Integer
        DetailLoad = 1
        SetGlobals = 2
    End Enum
    ''' <summary>
    ''' Every slot is bound to the logged-in employee in standard mode. Translation runs after
    ''' InitializeComponent so that the controls it walks already exist.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SubFolio1.EmpID = VM_EmpLogIn.EmployeeID
        SubFolio1.Mode = BelroVan.Business.SubFolioMode.Standard

        SubFolio2.EmpID = VM_EmpLogIn.EmployeeID
        SubFolio2.Mode = BelroVan.Business.SubFolioMode.Standard

        SubFolio3.EmpID = VM_EmpLogIn.EmployeeID
        SubFolio3.Mode = BelroVan.Business.SubFolioMode.Standard

        SubFolio4.EmpID = VM_EmpLogIn.EmployeeID
        SubFolio4.Mode = BelroVan.Business.SubFolioMode.Standard

        Globals.Translate.TranslateForm(Me)

    End Sub

#Region "SubFolios"
    Private Sub SubFolio_LoadSubFolios(ByVal sender As Object, ByVal e As BelroVan.Controls.CasFolioEventArgs) Handles SubFolio2.LoadSubFolios, SubFolio1.LoadSubFolios, SubFolio3.LoadSubFolios, SubFolio4.LoadSubFolios

        ' A DetailLoad request either passes up to the parent or fans out to the other slots. A
        ' SetGlobals request only records the slot's room and folio in the shared variables.
        Select Case e.InformType
            Case BelroVan.Controls.CasSubFolio.InformType.DetailLoad
                ' A nonzero FolioID means a specific folio was chosen, so the parent handles it. A
                ' zero FolioID makes slots 2–4 repopulate from the reservation and room, while
                ' slot 1 is not repopulated.
                If e.FolioID Then
                    sbInformParent(e)
                Else
                    SubFolio2.Populate(e.ResID, e.RoomNum)
                    SubFolio3.Populate(e.ResID, e.RoomNum)
                    SubFolio4.Populate(e.ResID, e.RoomNum)
                End If
            Case BelroVan.Controls.CasSubFolio.InformType.SetGlobals
                ' FolioIndex picks which global pair to overwrite. Values outside 1–4 change
                ' nothing.
                Select Case e.FolioIndex
                    Case 1
                        gstrRoomNum_1 = e.RoomNum
                        gstrFolioNum_1 = e.FolioNum
                    Case 2
                        gstrRoomNum_2 = e.RoomNum
                        gstrFolioNum_2 = e.FolioNum
                    Case 3
                        gstrRoomNum_3 = e.RoomNum
                        gstrFolioNum_3 = e.FolioNum
                    Case 4
                        gstrRoomNum_4 = e.RoomNum
                        gstrFolioNum_4 = e.FolioNum
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' The parent window subscribes to this to receive detail-load requests that the form does not
    ''' handle itself.
    ''' </summary>
    Public Delegate Sub InformParentDelegate(ByVal sender As Object, ByVal e As Controls.CasFolioEventArgs)

    Public Event InformParent As InformParentDelegate

    ''' <summary>
    ''' Overridable, so a subclass can intercept requests before or instead of raising InformParent.
    ''' </summary>
    Protected Overridable Sub sbInformParent(ByVal e As Controls.CasFolioEventArgs)

        RaiseEvent InformParent(Me, e)

    End Sub

    ''' <summary>
    ''' Saves slots in order 1 to 4. It is called whenever focus leaves the form.
    ''' </summary>
    Public Sub UpdateSubFolios()

        SubFolio1.SaveSubFolio()
        SubFolio2.SaveSubFolio()
        SubFolio3.SaveSubFolio()
        SubFolio4.SaveSubFolio()

    End Sub

    ''' <summary>
    ''' Indexes other than 1–4 fall through with no refresh.
    ''' </summary>
    Public Sub RefreshFolio(ByVal intFolioIndex As Integer)

        Select Case intFolioIndex
            Case 1
                SubFolio1.RefreshFolio()
            Case 2
                SubFolio2.RefreshFolio()
            Case 3
                SubFolio3.RefreshFolio()
            Case 4
                SubFolio4.RefreshFolio()
        End Select

    End Sub

    Public Sub RefreshFolios()

        SubFolio1.RefreshFolio()
        SubFolio2.RefreshFolio()
        SubFolio3.RefreshFolio()
        SubFolio4.RefreshFolio()

    End Sub
#End Region

    Private Sub frmFroCasGue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        UpdateSubFolios()
    End Sub


    Public Sub Express()

        Dim intResID As Integer = 0
        Dim GenSearch As frmGenSearchECO
        Dim e As New Controls.CasFolioEventArgs

        GenSearch = New frmGenSearchECO
        GenSearch.ShowDialog()

        With GenSearch
            ' The request proceeds only when the dialog returned both a room and a folio number
            ' and a nonzero SubFolioID.
            If .RoomNum = "" Then
                'Do Nothing
            Else
                If .FolioNum = "" Then
                    'Do Nothing
                Else
                    intResID = GenSearch.SubFolioID
                    If intResID Then
                        ' Because FolioID is set, this mirrors a slot's own DetailLoad and goes
                        ' straight to the parent rather than through SubFolio_LoadSubFolios.
                        e.FolioID = intResID
                        e.FolioType = 1
                        e.InformType = BelroVan.Controls.CasSubFolio.InformType.DetailLoad
                        e.FolioStatus = 1
                        sbInformParent(e)
                    End If
                End If
            End If
        End With

        ' The dialog's properties have already been read, so it can be released here.
        GenSearch.Dispose()

    End Sub

    Public Sub InHouseList()

        Dim intResID As Integer = 0
        Dim GenSearch As Controls.GenSearch
        Dim e As New Controls.CasFolioEventArgs

        GenSearch = New Controls.GenSearch
        ' Restricts the search to in-house reservations.
        GenSearch.Mode = BelroVan.Controls.GenSearch.SearchMode.ResInHouse
        GenSearch.ShowDialog()

        With GenSearch
            If .RoomNum = "" Then
                'Do Nothing
            Else
                If .FolioNum = "" Then
                    'Do Nothing
                Else
                    intResID = GenSearch.SubFolioID
                    If intResID Then
                        e.FolioID = intResID
                        e.FolioType = 1
                        e.InformType = BelroVan.Controls.CasSubFolio.InformType.SetGlobals
                        e.FolioStatus = 1
                        e.RoomNum = .RoomNum
                        ' The default is slot 1, so an unrecognised letter still lands in a slot.
                        ' For example, "C", or "c" under text comparison, gives index 3, while "E"
                        ' gives 1.
                        e.FolioIndex = 1
                        Dim me2 = .FolioNum
                        Select Case me2
                            Case "A"
                                e.FolioIndex = 1
                            Case "B"
                                e.FolioIndex = 2
                            Case "C"
                                e.FolioIndex = 3
                            Case "D"
                                e.FolioIndex = 4
                            Case Else
                                e.FolioIndex = 1
                        End Select
                        e.FolioNum = .FolioNum
                        ' Only the shared slot variables change here. Slot controls read them back
                        ' in the Load handler.
                        SubFolio_LoadSubFolios(Me, e)
                    End If
                End If
            End If
        End With

        GenSearch.Dispose()

    End Sub

    Private Sub frmFroCasGue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Slots 2–4 are copied into locals before any LoadFolio call. A load that changes the
        ' shared variables therefore cannot alter which folio a later slot opens. Slot 1 is read
        ' directly because it loads first.
        Dim strRoomNum_2 As String = gstrRoomNum_2
        Dim strRoomNum_3 As String = gstrRoomNum_3
        Dim strRoomNum_4 As String = gstrRoomNum_4

        Dim strFolioNum_2 As String = gstrFolioNum_2
        Dim strFolioNum_3 As String = gstrFolioNum_3
        Dim strFolioNum_4 As String = gstrFolioNum_4

        ' A slot loads only when both its room and its folio number are non-empty. Otherwise the
        ' slot is left as constructed.
        If gstrRoomNum_1 = "" Then
            'Do Nothing
        Else
            If gstrFolioNum_1 = "" Then
                'Do Nothing
            Else
                SubFolio1.LoadFolio(gstrRoomNum_1, gstrFolioNum_1)
            End If
        End If

        If strRoomNum_2 = "" Then
            'Do Nothing
        Else
            If strFolioNum_2 = "" Then
                'Do Nothing
            Else
                SubFolio2.LoadFolio(strRoomNum_2, strFolioNum_2)
            End If
        End If

        If strRoomNum_3 = "" Then
            'Do Nothing
        Else
            If strFolioNum_3 = "" Then
                'Do Nothing
            Else
                SubFolio3.LoadFolio(strRoomNum_3, strFolioNum_3)
            End If
        End If

        If strRoomNum_4 = "" Then
            'Do Nothing
        Else
            If strFolioNum_4 = "" Then
                'Do Nothing
            Else
                SubFolio4.LoadFolio(strRoomNum_4, strFolioNum_4)
            End If
        End If

    End Sub
End Class
