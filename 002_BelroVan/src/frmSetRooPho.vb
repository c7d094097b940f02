Imports BelroVan.Business

''' <summary>
''' The telephone extensions of the rooms (the management menu's room phone extensions): one line
''' a room with its extension, kept in RoomPhone. An extension may be left empty but not used by
''' two rooms; the changes are written when the screen closes or Save is pressed.
''' </summary>
Public Class frmSetRooPho

    Public m_sMsg_ROOM As String = "ROOM"
    Public m_sMsg_EXTENSION As String = "EXTENSION"
    Public m_sMsg_Extension_used_twice As String = "Extension used by two rooms:"

    ' Every room gets a line, with its extension when it has one.
    Private Const ROOM_PHONE_SQL As String =
        "SELECT r.RoomID, r.RoomNumber, ISNULL(p.PhoneExt, '') AS PhoneExt FROM Room r LEFT JOIN RoomPhone p ON p.RoomID = r.RoomID ORDER BY r.SortOrder, r.RoomNumber"

    Private mdtPhones As DataTable

    Private Sub frmSetRooPho_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        mdtPhones = Globals.SQLServer.ExecSQLReturnDT(ROOM_PHONE_SQL, "RoomPhone")
        mdtPhones.AcceptChanges()
        With grdPhones
            .DataSource = mdtPhones.DefaultView
            .AllowEditing = True
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .BackColor = Utility.GridBkgrColor
            .ForeColor = Utility.GridTextColor
            .Cols(0).Visible = False
            .Cols(1).Caption = m_sMsg_ROOM
            .Cols(1).Width = 100
            .Cols(1).AllowEditing = False
            .Cols(2).Caption = m_sMsg_EXTENSION
            .Cols(2).Width = 120
        End With
    End Sub

    ''' <summary>Writes the changed extensions; False (nothing written) when one is used twice.</summary>
    Private Function SaveChanges() As Boolean
        Dim hsExt As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each dr As DataRow In mdtPhones.Rows
            Dim sExt As String = Trim(CStr(dr("PhoneExt") & ""))
            If sExt <> "" AndAlso Not hsExt.Add(sExt) Then
                MsgBox(m_sMsg_Extension_used_twice & " " & sExt)
                Return False
            End If
        Next
        Dim db As BelroVan.Data.SQLServerDatabase = BelroVan.Data.DataGlobals.SQLServer
        For Each dr As DataRow In mdtPhones.Rows
            If dr.RowState <> DataRowState.Modified Then Continue For
            db.ExecSQL("DELETE FROM RoomPhone WHERE RoomID = @R", {New System.Data.SqlClient.SqlParameter("@R", CInt(dr("RoomID")))})
            Dim sExt As String = Trim(CStr(dr("PhoneExt") & ""))
            If sExt <> "" Then
                db.ExecSQL("INSERT INTO RoomPhone (RoomID, PhoneExt) VALUES (@R, @Ext)",
                           {New System.Data.SqlClient.SqlParameter("@R", CInt(dr("RoomID"))), New System.Data.SqlClient.SqlParameter("@Ext", sExt)})
            End If
        Next
        mdtPhones.AcceptChanges()
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveChanges()
    End Sub

    Private Sub frmSetRooPho_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        If Not SaveChanges() Then e.Cancel = True
    End Sub

End Class
