Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The folio postings (Cashiering) and card authorizations (CreditCard) on a new database file.
''' </summary>
<Collection("Database")>
Public Class PaymentsTests
    Implements IDisposable

    Private ReadOnly mFolder As String

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvpay" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, ArrivalDate, DepartureDate, ResStatusID) VALUES (3, '2026-01-01', '2026-01-04', 1)")
        SQLServer.ExecSQL("INSERT INTO ReservationSubFolio (ResSubFolioID, ResID, FolioNumber) VALUES (9, 3, 'A')")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    <Fact>
    Public Sub RoomAndTaxPostOnceForTheAuditNight()
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, TaxableTypeID, AcctRevTypeID, TaxPercent) VALUES (1, 'RM', 'Room', 1, NULL, NULL), (2, 'TX', 'Tax', 0, 1, 10)")
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType, AcctCodeID) VALUES (1, 'KING', 1)")
        SQLServer.ExecSQL("UPDATE Reservation SET RoomTypeID = 1 WHERE ResID = 3")
        ' The night posted is the accounting date's (the day after the last audit).
        BelroVan.Data.DataGlobals.SQLServer.ExecSQL("INSERT INTO ResRateTier (ResID, TierDate, RoomRate) VALUES (3, @Night, 120)",
                                                    {New SqlClient.SqlParameter("@Night", Utility.AccountingTimeStamp().Date)})

        Assert.Equal(0L, Cashiering.PostRoomAndTax(3, 1))
        ' The night is on the folio with its 10% tax; a second run finds it posted (flag 8).
        Assert.Equal(132D, CreditCard.GetFolioBalance(9, 1, False))
        Assert.Equal(8L, Cashiering.PostRoomAndTax(3, 1))
        Assert.Equal(132D, CreditCard.GetFolioBalance(9, 1, False))
    End Sub

    <Fact>
    Public Sub CardRequestsWithoutProcessorAreNeitherApprovedNorSettled()
        Dim iAuth As Integer = CreditCard.PostCCAuth(Date.Now, CreditCard.CCType.VISA, "4111111111111111", "1230", , , CreditCard.CCAuthStatus.Pending, 9)
        Dim iDtl As Integer = CreditCard.PostCCAuthDtl(iAuth, CreditCard.CCTransReq.Charge, 50D, 50D, "", "")
        CreditCard.FakeProcessCC(iDtl)

        Dim dr As DataRow = CreditCard.GetCCAuthDtl(iAuth).Rows(0)
        Assert.True(CBool(dr("Offline")))
        Assert.Equal("", dr("AuthCode") & "")
        ' An approved charge (as a processor's answer records it) is settled only through the
        ' processor: with no processor settling fails and nothing is settled.
        CreditCard.PostCCAuthDtl(iAuth, CreditCard.CCTransReq.Charge, 50D, 50D, "AA", "123456")
        Assert.False(CreditCard.IsCCActive())
        Assert.Throws(Of InvalidOperationException)(Sub() CreditCard.SettleCreditCards(Date.Today, Nothing))
        Assert.False(CreditCard.IsSettled(iAuth))
    End Sub

End Class
