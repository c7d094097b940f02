' Moves a set of owner-payment detail transactions to a room the user picks, and to that room's
' owner. The caller fills the three public lists before the form is shown. Load fills the room
' combo. Save walks the lists together, loads each transaction's record, rewrites its RoomID and
' OwnerID and writes it back. Option Compare Text makes the category string tests in Save ignore
' case.
Option Compare Text

Imports System.Data.SqlClient
Imports BelroVan.Business

Public Class frmAccOwn_Tra

    Dim arrRooms As ArrayList
    Dim arrOwners As ArrayList

    ''' <summary>
    ''' Parallel lists that Save reads with one shared index, so item n of each describes the same
    ''' transaction. All three need the same order, and the category lists need at least as many
    ''' items as there are IDs.
    ''' </summary>
    Public OwnPayDetailIDs As ArrayList
    Public OwnPayDetailCategories As ArrayList
    Public OwnPayDetailCatIDs As ArrayList

    Private Sub frmAccOwn_Tra_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Globals.Translate.TranslateForm(Me)

        arrRooms = Utility.BuildComboArray("vw_VM_GenRoomsOwners", "Owners", "RoomID", "", "", "", "", True)

        With cboRoom
            ' Blank first choice has ID 0. If left selected, Save asks for a room and changes nothing.
            arrRooms.Insert(0, New ComboArray("", 0))
            .DataSource = arrRooms
            .ValueMember = "ID"
            .DisplayMember = "Description"
        End With
        AddHandler Me.cboRoom.KeyDown, AddressOf Utility.ComboKeyDown

        Me.ResizeRedraw = False

    End Sub

#Region "Button Functions"

    Private Sub cmdCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox")
    End Sub

    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        cmdCancel.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbCancelBox_G")
    End Sub

    Private Sub cmdSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.MouseEnter
        cmdSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox")
    End Sub

    Private Sub cmdSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.MouseLeave
        cmdSave.Image = Globals.Translate.GetTranslatedImage("frmPics", "pbSaveBox_G")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim ID As Integer
        Dim n As Integer
        Dim ds As DataSet
        Dim dtOwners As DataTable

        n = 0
        Dim iRoomID As Integer = CInt(cboRoom.SelectedValue)
        If iRoomID = 0 Then
            MsgBox("Please select a room.")
            cboRoom.Focus()
            Exit Sub
        End If
        ' The owner is looked up once for the room and reused for every transaction. Only the
        ' first column of the first row is used, and an empty or null result clears OwnerID
        ' instead.
        dtOwners = BelroVan.Business.Owner.GetOwnerID(iRoomID)
        Try
            For Each ID In OwnPayDetailIDs
                ' The category text before the first hyphen picks the lookup. For example, "Work
                ' Order - 15" splits to "Work Order " with its trailing space, so ID goes in as
                ' the first argument. "PM Work Order - 15" passes it second. Any other category
                ' passes the matching category ID third instead of ID.
                Dim ctgArr() As String = Split(OwnPayDetailCategories.Item(n), "-")
                If ctgArr(0) = "Work Order " Then
                    ds = BelroVan.Business.Owner.GetChangeOwnByTrans(ID, 0, 0)
                ElseIf ctgArr(0) = "PM Work Order " Then
                    ds = BelroVan.Business.Owner.GetChangeOwnByTrans(0, ID, 0)
                Else
                    ds = BelroVan.Business.Owner.GetChangeOwnByTrans(0, 0, CInt(OwnPayDetailCatIDs.Item(n)))
                End If

                ' The three tables are tried in this order, and only the first one with rows is
                ' changed, in its first row only. If none has rows, the transaction is skipped,
                ' but n still advances.
                If ds.Tables("MaintWorkOrder").Rows.Count > 0 Then
                    ds.Tables("MaintWorkOrder").Rows(0)("RoomID") = iRoomID
                    If Not dtOwners Is Nothing AndAlso dtOwners.Rows.Count > 0 AndAlso Not IsDBNull(dtOwners.Rows(0)(0)) Then
                        ds.Tables("MaintWorkOrder").Rows(0)("OwnerID") = CInt(dtOwners.Rows(0)(0))
                    Else
                        ds.Tables("MaintWorkOrder").Rows(0)("OwnerID") = DBNull.Value
                    End If
                    Globals.SQLServer.UpdateDataset(ds, "MaintWorkOrder")
                ElseIf ds.Tables("MaintPreventativeWorkOrder").Rows.Count > 0 Then
                    ds.Tables("MaintPreventativeWorkOrder").Rows(0)("RoomID") = iRoomID
                    If Not dtOwners Is Nothing AndAlso dtOwners.Rows.Count > 0 AndAlso Not IsDBNull(dtOwners.Rows(0)(0)) Then
                        ds.Tables("MaintPreventativeWorkOrder").Rows(0)("OwnerID") = CInt(dtOwners.Rows(0)(0))
                    Else
                        ds.Tables("MaintPreventativeWorkOrder").Rows(0)("OwnerID") = DBNull.Value
                    End If
                    Globals.SQLServer.UpdateDataset(ds, "MaintPreventativeWorkOrder")
                ElseIf ds.Tables("OwnerHistoryDetail").Rows.Count > 0 Then
                    ds.Tables("OwnerHistoryDetail").Rows(0)("RoomID") = iRoomID
                    If Not dtOwners Is Nothing AndAlso dtOwners.Rows.Count > 0 AndAlso Not IsDBNull(dtOwners.Rows(0)(0)) Then
                        ds.Tables("OwnerHistoryDetail").Rows(0)("OwnerID") = CInt(dtOwners.Rows(0)(0))
                    Else
                        ds.Tables("OwnerHistoryDetail").Rows(0)("OwnerID") = DBNull.Value
                    End If
                    Globals.SQLServer.UpdateDataset(ds, "OwnerHistoryDetail")
                End If
                n = n + 1
            Next
        Catch exSQL As Exception
            MsgBox(exSQL.Message)
        Finally
            Me.Close()
        End Try

    End Sub

#End Region

End Class
