Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' The group search of the front office (an MDI child), like the reservation search: the group
''' allocations are found by name (all when empty) or group number. A double-click hands the
''' allocation (PKey) and the group's guest history (PKey1) to the front office (SelectSearchID).
''' </summary>
Public Class frmFroGroSea

    Public Event SelectSearchID(ByVal sender As Object, ByVal e As SelectSearchIDEventArgs)

    Public m_sMsg_GROUP_NAME As String = "GROUP NAME"
    Public m_sMsg_GROUP_ID As String = "GROUP ID"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Globals.Translate.TranslateForm(Me)
        cboSearch.Items.AddRange(New Object() {m_sMsg_GROUP_NAME, m_sMsg_GROUP_ID})
        cboSearch.SelectedIndex = 0
    End Sub

    Protected Overridable Sub SelectSearchRaiseEvent(ByVal e As SelectSearchIDEventArgs)
        RaiseEvent SelectSearchID(Me, e)
    End Sub

    ''' <summary>Runs the search for the current inputs. A group number that is not a number finds nothing.</summary>
    Public Sub GetSearchResult()
        Dim sWhere As String
        Try
            Cursor.Current = Cursors.WaitCursor
            If cboSearch.SelectedIndex = 1 Then
                sWhere = "CAST(A.GroupAllocationID AS nvarchar(50)) = @P"
            Else
                sWhere = "A.GroupName LIKE @P + '%'"
            End If
            Dim oParams() As SqlParameter = {New SqlParameter("@P", Trim(txtSearch.Text))}
            grdSearch.DataSource = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(
                "SELECT A.GroupAllocationID AS [GROUP ID], A.GroupName AS [GROUP NAME], A.ArrivalDate AS ARRIVAL, A.DepartureDate AS DEPARTURE, " &
                "S.ResStatus AS STATUS, A.GuestHistoryID FROM GroupAllocation A LEFT JOIN ResStatus S ON S.ResStatusID = A.ResStatusID " &
                "WHERE " & sWhere & " ORDER BY A.ArrivalDate DESC", oParams, "GroupAllocation")
            grdSearch.Columns("GuestHistoryID").Visible = False
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        GetSearchResult()
    End Sub

    Private Sub grdSearch_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdSearch.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Dim dr As DataRowView = CType(grdSearch.Rows(e.RowIndex).DataBoundItem, DataRowView)
        Dim args As New SelectSearchIDEventArgs
        args.PKey = CInt(dr("GROUP ID"))
        args.PKey1 = If(IsDBNull(dr("GuestHistoryID")), 0, CInt(dr("GuestHistoryID")))
        SelectSearchRaiseEvent(args)
    End Sub

End Class
