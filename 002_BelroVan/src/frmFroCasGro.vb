' Hosts four sub-folio controls and keeps them in step with shared group-id and folio-number
' globals, one pair per slot 1 to 4. On load, each control opens the folio named by its slot's
' globals. The controls report back through one handler, which either writes a slot's globals or
' passes a detail load on. Leaving the form saves all four controls.
Option Compare Text

Imports BelroVan.Business.Globals
Imports BelroVan.Business
Imports BelroVan.Business.Validations

Public Class frmFroCasGro
    Private Enum InformType
        DetailLoad = 1
        SetGlobals = 2
    End Enum

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Each sub-folio is bound to the logged-in employee and set to edit mode before the form
        ' is translated.
        SubFolio1.EmpID = VM_EmpLogIn.EmployeeID
        SubFolio1.Mode = SubFolioMode.Edit

        SubFolio2.EmpID = VM_EmpLogIn.EmployeeID
        SubFolio2.Mode = SubFolioMode.Edit

        SubFolio3.EmpID = VM_EmpLogIn.EmployeeID
        SubFolio3.Mode = SubFolioMode.Edit

        SubFolio4.EmpID = VM_EmpLogIn.EmployeeID
        SubFolio4.Mode = SubFolioMode.Edit

        Translate.TranslateForm(Me)
    End Sub

#End Region


    ''' <summary>
    ''' Handles all four controls' LoadSubFolios events, and InHouseList also calls it directly with
    ''' arguments it builds itself.
    ''' </summary>
    Private Sub SubFolio_LoadSubFolios(ByVal sender As Object, ByVal e As Controls.CasFolioEventArgs) Handles SubFolio1.LoadSubFolios, SubFolio2.LoadSubFolios, SubFolio3.LoadSubFolios, SubFolio4.LoadSubFolios

        Select Case e.InformType

            Case InformType.DetailLoad
                ' A nonzero folio id is forwarded to the hosting form. A zero id instead
                ' repopulates controls 2 to 4 with the reservation and room from the arguments,
                ' leaving control 1 untouched.
                If Not e.FolioID = 0 Then
                    sbInformParent(e)
                Else
                    SubFolio2.Populate(e.ResID, e.RoomNum)
                    SubFolio3.Populate(e.ResID, e.RoomNum)
                    SubFolio4.Populate(e.ResID, e.RoomNum)
                End If

            Case InformType.SetGlobals
                ' FolioIndex 1 to 4 picks which global pair receives RoomNum as the group id,
                ' along with FolioNum. Any other index changes nothing.
                Select Case e.FolioIndex
                    Case 1
                        gintGroupID_1 = e.RoomNum
                        gstrGFolioNum_1 = e.FolioNum

                    Case 2
                        gintGroupID_2 = e.RoomNum
                        gstrGFolioNum_2 = e.FolioNum

                    Case 3
                        gintGroupID_3 = e.RoomNum
                        gstrGFolioNum_3 = e.FolioNum

                    Case 4
                        gintGroupID_4 = e.RoomNum
                        gstrGFolioNum_4 = e.FolioNum
                End Select


        End Select


    End Sub

    Public Delegate Sub InformParentDelegate(ByVal sender As Object, ByVal e As Controls.CasFolioEventArgs)
    Public Event InformParent As InformParentDelegate
    Protected Overridable Sub sbInformParent(ByVal e As Controls.CasFolioEventArgs)
        RaiseEvent InformParent(Me, e)
    End Sub

    ''' <summary>
    ''' Used to Save each SubFolio
    ''' </summary>
    Public Sub UpdateSubFolios()
        ' Runs when focus leaves the form, as well as when called from outside.
        SubFolio1.SaveSubFolio()
        SubFolio2.SaveSubFolio()
        SubFolio3.SaveSubFolio()
        SubFolio4.SaveSubFolio()
    End Sub

    ''' <summary>
    ''' Used to Refresh Folios based on index
    ''' </summary>
    Public Sub RefreshFolio(ByVal intFolioIndex As Integer)
        ' Indexes outside 1 to 4 are ignored.
        Select Case intFolioIndex
            Case 1 : SubFolio1.RefreshFolio()
            Case 2 : SubFolio2.RefreshFolio()
            Case 3 : SubFolio3.RefreshFolio()
            Case 4 : SubFolio4.RefreshFolio()
        End Select
    End Sub

    ''' <summary>
    ''' Used to refresh all the folios
    ''' </summary>
    Public Sub RefreshFolios()
        SubFolio1.RefreshFolio()
        SubFolio2.RefreshFolio()
        SubFolio3.RefreshFolio()
        SubFolio4.RefreshFolio()
    End Sub

    ''' <summary>
    ''' Used to show a list of the In-House Groups
    ''' </summary>
    Public Sub InHouseList()
        Dim frm As Controls.GenSearch
        Dim frmArgs As New Controls.CasFolioEventArgs

        frm = New Controls.GenSearch With {.Mode = BelroVan.Controls.GenSearch.SearchMode.GroupInHouse}
        ' The search is modal, so the checks below run only after it closes.
        frm.ShowDialog()

        ' Both a group and a folio number must come back. An empty search result leaves the
        ' globals as they were.
        If Not CStr(frm.GroupID) = "" AndAlso Not frm.FolioNum = "" Then
            With frmArgs
                .FolioType = BelroVan.Controls.CasSubFolio.FolioType.Group
                .InformType = InformType.SetGlobals
                .FolioStatus = BelroVan.Controls.CasSubFolio.FolioStatus.InHouse
                .RoomNum = frm.GroupID
                .FolioNum = frm.FolioNum
                .FolioIndex = 1
            End With

            ' Goes through the handler so slot 1's globals are set the same way a control's own
            ' SetGlobals report sets them. No control is reloaded here.
            SubFolio_LoadSubFolios(Me, frmArgs)
        End If

        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub frmFroCasGro_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        UpdateSubFolios()
    End Sub

    Private Sub frmFroCasGro_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Called for the Transfer Room to populate the folios
        Dim intGroupID1 As Integer = gintGroupID_2
        ' The slot 2 to 4 globals are copied into locals before any LoadFolio runs. Later loads
        ' therefore use the values as they stood at form load, even if an earlier load changes the
        ' globals.
        Dim intGroupID2 As Integer = gintGroupID_3
        Dim intGroupID3 As Integer = gintGroupID_4
        Dim strFolioNum1 As String = gstrGFolioNum_2
        Dim strFolioNum2 As String = gstrGFolioNum_3
        Dim strFolioNum3 As String = gstrGFolioNum_4

        ' A slot is loaded only when its group id is nonzero and its folio number is non-empty, so
        ' a group id of 0 leaves that control unloaded.
        If Not gintGroupID_1 = 0 AndAlso Not gstrGFolioNum_1 = "" Then SubFolio1.LoadFolio(gintGroupID_1, gstrGFolioNum_1)
        If Not intGroupID1 = 0 AndAlso Not strFolioNum1 = "" Then SubFolio2.LoadFolio(intGroupID1, strFolioNum1)
        If Not intGroupID2 = 0 AndAlso Not strFolioNum2 = "" Then SubFolio3.LoadFolio(intGroupID2, strFolioNum2)
        If Not intGroupID3 = 0 AndAlso Not strFolioNum3 = "" Then SubFolio4.LoadFolio(intGroupID3, strFolioNum3)
    End Sub
End Class
