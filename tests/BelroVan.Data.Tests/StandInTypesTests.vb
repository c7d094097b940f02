Imports BelroVan.Business
Imports Xunit

''' <summary>The whole numbers the stand-in reads back, as SQL Server's int gives them to the screens.</summary>
<Collection("Database")>
Public Class StandInTypesTests
    Implements IDisposable

    Private ReadOnly _db As New TestDatabase()

    Public Sub Dispose() Implements IDisposable.Dispose
        _db.Dispose()
    End Sub

    <Fact>
    Public Sub KeysAndCountsAreIntegersUnlessTooLarge()
        Globals.SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType) VALUES (7, 'KING')")
        Dim dt As DataTable = Globals.SQLServer.ExecSQLReturnDT("SELECT RoomTypeID, COUNT(*) AS n, 3000000000 AS big FROM RoomTypeConfig GROUP BY RoomTypeID", "T")
        Assert.IsType(Of Integer)(dt.Rows(0)("RoomTypeID"))
        Assert.IsType(Of Integer)(dt.Rows(0)("n"))
        Assert.Equal(3000000000L, dt.Rows(0)("big"))
        ' A combo box of room types finds a reservation's room type (an int column) by its key.
        Dim arr As ArrayList = Utility.BuildComboArray("RoomTypeConfig", "RoomType", "RoomTypeID")
        Assert.True(Equals(CType(arr(0), Utility.ComboArray).ID, 7))
    End Sub

End Class
