Imports System.Data.SqlClient
Imports BelroVan.Business

''' <summary>
''' The allocation overrides of a central reservation channel: for a plan (or rate level) code,
''' a room type and a night, the number of rooms offered instead of the usual allocation. The
''' grid lists the overrides from the chosen date on; Add asks the channel's allocation dialog for
''' codes, room types, nights and the number (none typed removes the overrides of those nights),
''' Delete removes the selected override. Each channel's screen names its tables and its dialog.
''' </summary>
Public Class frmSetOverrideAlloc

    Public m_sMsg_CODE As String = "CODE"
    Public m_sMsg_ROOM_TYPE As String = "ROOM TYPE"
    Public m_sMsg_DATE As String = "DATE"
    Public m_sMsg_ALLOCATION As String = "ALLOCATION"
    Public m_sMsg_Delete_Row As String = "Delete Row?"
    Public m_sMsg_Caution As String = "Caution!"

    Private m_StartLoc As New Point(0, 0)

    Public Property StartingLoc As Drawing.Point
        Get
            Return m_StartLoc
        End Get
        Set(value As Drawing.Point)
            m_StartLoc = value
        End Set
    End Property

    ''' <summary>The override table, its code column, and the code table with the code's text column.</summary>
    Protected Overridable ReadOnly Property OverrideTable As String = ""
    Protected Overridable ReadOnly Property CodeIDColumn As String = ""
    Protected Overridable ReadOnly Property CodeTable As String = ""
    Protected Overridable ReadOnly Property CodeColumn As String = ""

    ''' <summary>
    ''' Shows the channel's allocation dialog for the nights from dFrom; True with its choice:
    ''' the selected codes (CodeIDColumn) and room types (VM_RoomTypeID), the first night, the
    ''' number of nights after it and the allocation (-1 none typed).
    ''' </summary>
    Protected Overridable Function AskAllocations(ByVal dFrom As Date, ByRef dvCodes As DataView, ByRef dvRoomTypes As DataView,
                                                  ByRef dStart As Date, ByRef iDays As Integer, ByRef iAlloc As Integer) As Boolean
        Return False
    End Function

    Private Sub frmSetOverrideAlloc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.Translate.TranslateForm(Me)
        Location = m_StartLoc
        dtpFrom.CustomFormat = Globals.VM_Date.VM_DateInfo.dtShortFormat
        dtpFrom.Value = Utility.AccountingTimeStamp.Date
        LoadGrid()
    End Sub

    Private Sub LoadGrid()
        If OverrideTable = "" Then Exit Sub
        ' Table and column names are the screen's constants; the date is a parameter.
        Dim sSQL As String = "SELECT o.[" & OverrideTable & "ID] AS ID, c.[" & CodeColumn & "] AS Code, rt.RoomType, o.AllocDate, o.Allocation " &
                             "FROM [" & OverrideTable & "] o LEFT JOIN [" & CodeTable & "] c ON c.[" & CodeIDColumn & "] = o.[" & CodeIDColumn & "] " &
                             "LEFT JOIN RoomTypeConfig rt ON rt.RoomTypeID = o.VM_RoomTypeID WHERE CONVERT(date, o.AllocDate) >= CONVERT(date, @From) ORDER BY o.AllocDate, c.[" & CodeColumn & "], rt.RoomType"
        grdOverride.DataSource = BelroVan.Data.DataGlobals.SQLServer.ExecSQLReturnDT(sSQL, {New SqlParameter("@From", dtpFrom.Value.Date)}, OverrideTable)
        With grdOverride
            .Styles.Fixed.BackColor = Utility.GridHeaderBkgrColor
            .Styles.Fixed.ForeColor = Utility.GridHeaderTextColor
            .BackColor = Utility.GridBkgrColor
            .ForeColor = Utility.GridTextColor
            .Cols(0).Visible = False
            .Cols(1).Caption = m_sMsg_CODE
            .Cols(1).Width = 110
            .Cols(2).Caption = m_sMsg_ROOM_TYPE
            .Cols(2).Width = 110
            .Cols(3).Caption = m_sMsg_DATE
            .Cols(3).Width = 110
            .Cols(3).Format = Globals.VM_Date.VM_DateInfo.dtShortFormat
            .Cols(4).Caption = m_sMsg_ALLOCATION
            .Cols(4).Width = 100
        End With
    End Sub

    Private Sub dtpFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged
        If Visible Then LoadGrid()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim dvCodes As DataView = Nothing, dvRoomTypes As DataView = Nothing
        Dim dStart As Date, iDays, iAlloc As Integer
        If Not AskAllocations(dtpFrom.Value.Date, dvCodes, dvRoomTypes, dStart, iDays, iAlloc) Then Exit Sub
        If dvCodes Is Nothing OrElse dvRoomTypes Is Nothing Then Exit Sub
        Dim db As BelroVan.Data.SQLServerDatabase = BelroVan.Data.DataGlobals.SQLServer
        Cursor.Current = Cursors.WaitCursor
        For Each drvCode As DataRowView In dvCodes
            For Each drvRT As DataRowView In dvRoomTypes
                For iDay As Integer = 0 To iDays
                    Dim dNight As Date = dStart.Date.AddDays(iDay)
                    db.ExecSQL("DELETE FROM [" & OverrideTable & "] WHERE [" & CodeIDColumn & "] = @C AND VM_RoomTypeID = @RT AND CONVERT(date, AllocDate) = CONVERT(date, @D)",
                               {New SqlParameter("@C", CInt(drvCode(CodeIDColumn))), New SqlParameter("@RT", CInt(drvRT("VM_RoomTypeID"))), New SqlParameter("@D", dNight)})
                    If iAlloc >= 0 Then
                        db.ExecSQL("INSERT INTO [" & OverrideTable & "] ([" & CodeIDColumn & "], VM_RoomTypeID, AllocDate, Allocation) VALUES (@C, @RT, @D, @A)",
                                   {New SqlParameter("@C", CInt(drvCode(CodeIDColumn))), New SqlParameter("@RT", CInt(drvRT("VM_RoomTypeID"))),
                                    New SqlParameter("@D", dNight), New SqlParameter("@A", iAlloc)})
                    End If
                Next
            Next
        Next
        Cursor.Current = Cursors.Default
        LoadGrid()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If grdOverride.Row < grdOverride.Rows.Fixed Then Exit Sub
        If MsgBox(m_sMsg_Delete_Row, MsgBoxStyle.YesNo, m_sMsg_Caution) <> MsgBoxResult.Yes Then Exit Sub
        BelroVan.Data.DataGlobals.SQLServer.ExecSQL("DELETE FROM [" & OverrideTable & "] WHERE [" & OverrideTable & "ID] = @ID",
                                                  {New SqlParameter("@ID", CInt(grdOverride(grdOverride.Row, 0)))})
        LoadGrid()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
