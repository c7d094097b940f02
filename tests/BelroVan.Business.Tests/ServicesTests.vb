' Checks two business services against a database file made new for each test: turning decimal
' amounts into Spanish peso words, and the VAT exemption flow of a tax-exempt sub-folio. The
' constructor points BELROVAN_DB at a temp folder, initializes SQLServer and installs the SQLite
' data access. Dispose closes the connection, clears the variable and deletes the folder, so every
' test starts from an empty database.
Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports BelroVan.Shared.Services.Common
Imports Xunit

''' <summary>The Spanish amount words of Mexican invoices and the VAT exemptions of tax-exempt folios.</summary>
<Collection("Database")>
Public Class ServicesTests
    Implements IDisposable

    Private ReadOnly mFolder As String

    Public Sub New()
        ' A GUID in the folder name keeps each test instance's database apart from every other
        ' run's.
        mFolder = Path.Combine(Path.GetTempPath(), "bvsv" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
        DataAccess.Current = New Global.BelroVan.Data.SqliteDataAccess()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The connection is closed before the folder is deleted, because a database file still
        ' held open could make Directory.Delete fail.
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    <Fact>
    Public Sub AmountsInSpanishWords()
        ' 1234.5 gives the whole pesos in words and the cents as two digits over 100, so 50/100.
        Assert.Equal("MIL DOSCIENTOS TREINTA Y CUATRO PESOS 50/100 M.N.", 1234.5D.ToSpanish())
        Assert.Equal("UN PESO 00/100 M.N.", 1D.ToSpanish())
        Assert.Equal("CIEN PESOS 00/100 M.N.", 100D.ToSpanish())
        ' Millions take DE before PESOS, and twenty-one shortens to VEINTIÚN before the noun.
        Assert.Equal("VEINTIÚN MILLONES DE PESOS 00/100 M.N.", 21000000D.ToSpanish())
        Assert.Equal("CIENTO UN MIL QUINIENTOS SESENTA Y UN PESOS 07/100 M.N.", 101561.07D.ToSpanish())
    End Sub

    <Fact>
    Public Sub ExemptFolioTaxIsDeductedOnce()
        SQLServer.ExecSQL("INSERT INTO AccountingCode (AcctCodeID, AcctCode, Description, AcctTypeID, AcctRevTypeID, AcctPostingTypeID, IsDebit) VALUES (50, 'IVA', 'VAT 10%', 1, 1, 3, 1)")
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, ArrivalDate, DepartureDate, TaxStatus) VALUES (7, '2026-01-01', '2026-01-03', 1)")
        SQLServer.ExecSQL("INSERT INTO ReservationSubFolio (ResSubFolioID, ResID) VALUES (70, 7)")
        SQLServer.ExecSQL("INSERT INTO CashieringTransLog (AcctCodeID, PostingAmount, ResSubFolioID) VALUES (50, 12.5, 70)")
        Dim oService As New VatExemptionValidationService()
        oService.UpdateDeductionCodes()
        ' The second call shows that a repeated run adds no further deduction code, since the
        ' count below stays 1.
        oService.UpdateDeductionCodes()
        Assert.Equal(1, SQLServer.ExecSQLReturnDT("SELECT * FROM AccountingCode WHERE AcctCode = 'IVAD' AND IsDebit = 0").Rows.Count)
        ' Before any exemption is posted, the 12.5 posting on the VAT code counts as unapplied.
        Assert.True(oService.ValidateSubFolio(70).HasUnappliedExemptions)

        Call New VatPostExemptions().Post(70)
        Assert.False(oService.ValidateSubFolio(70).HasUnappliedExemptions)
        ' Posting the exemption offsets the 12.5, so the folio's postings sum to zero.
        Assert.Equal(0D, CDec(SQLServer.ExecSQLReturnDT("SELECT SUM(PostingAmount) FROM CashieringTransLog WHERE ResSubFolioID = 70").Rows(0)(0)))
    End Sub
End Class
