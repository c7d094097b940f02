' Hosts four sub-folio controls in maintenance mode and routes their LoadSubFolios notices.
' Parental-relation notices with a nonzero FolioID are re-raised to the owner through
' InformParent. Room-number notices are stored in the gintHouseID global chosen by FolioIndex. On
' load, those globals decide which controls load a folio, and owners can save all four or refresh
' one or all.
Imports BelroVan.Business

Public Class frmFroCasHou
    Public Delegate Sub InformParentDelegate(ByVal sender As Object, ByVal e As Controls.CasFolioEventArgs)

    Public Event InformParent As InformParentDelegate

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The modes are set after InitializeComponent, because the controls are only created by
        ' that call.
        Me.SubFolio1.Mode = SubFolioMode.Maintenance
        Me.SubFolio2.Mode = SubFolioMode.Maintenance
        Me.SubFolio3.Mode = SubFolioMode.Maintenance
        Me.SubFolio4.Mode = SubFolioMode.Maintenance

        Globals.Translate.TranslateForm(Me)
    End Sub

    Private Sub SubFolio1_LoadSubFolios(ByVal sender As Object, ByVal e As Controls.CasFolioEventArgs) Handles SubFolio1.LoadSubFolios, SubFolio2.LoadSubFolios, SubFolio3.LoadSubFolios, SubFolio4.LoadSubFolios

        Select Case e.InformType
            Case BelroVan.Controls.CasSubFolio.InformType.ParentalRelation
                ' A FolioID of zero is never passed on to the owner.
                If e.FolioID = 0 Then Exit Sub

                sbInformParent(e)
            Case BelroVan.Controls.CasSubFolio.InformType.RoomNum
                ' A FolioIndex outside 1 to 4 stores nothing.
                Select Case e.FolioIndex
                    Case 1
                        gintHouseID_1 = e.RoomNum
                    Case 2
                        gintHouseID_2 = e.RoomNum
                    Case 3
                        gintHouseID_3 = e.RoomNum
                    Case 4
                        gintHouseID_4 = e.RoomNum
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Derived forms can override this to change or suppress forwarding.
    ''' </summary>
    Protected Overridable Sub sbInformParent(ByVal e As Controls.CasFolioEventArgs)
        RaiseEvent InformParent(Me, e)
    End Sub

    Public Sub UpdateSubFolios()
        Me.SubFolio1.SaveSubFolio()
        Me.SubFolio2.SaveSubFolio()
        Me.SubFolio3.SaveSubFolio()
        Me.SubFolio4.SaveSubFolio()
    End Sub

    Public Sub RefreshFolio(ByVal intFolioIndex As Integer)


        ' Any index other than 1 to 4 refreshes nothing.
        Select Case intFolioIndex
            Case 1
                Me.SubFolio1.RefreshFolio()
            Case 2
                Me.SubFolio2.RefreshFolio()
            Case 3
                Me.SubFolio3.RefreshFolio()
            Case 4
                Me.SubFolio4.RefreshFolio()
        End Select
    End Sub

    Public Sub RefreshFolios()
        Me.SubFolio1.RefreshFolio()
        Me.SubFolio2.RefreshFolio()
        Me.SubFolio3.RefreshFolio()
        Me.SubFolio4.RefreshFolio()
    End Sub


    Private Sub frmFroCasHou_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The Integer global is used as a condition. Zero skips loading, and any other value, for
        ' example 12, loads that folio.
        If gintHouseID_1 Then
            SubFolio1.LoadFolio(gintHouseID_1)
        End If

        If gintHouseID_2 Then
            SubFolio2.LoadFolio(gintHouseID_2)
        End If

        If gintHouseID_3 Then
            SubFolio3.LoadFolio(gintHouseID_3)
        End If

        If gintHouseID_4 Then
            SubFolio4.LoadFolio(gintHouseID_4)
        End If
    End Sub
End Class
