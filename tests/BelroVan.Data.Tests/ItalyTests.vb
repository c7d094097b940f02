' Tests the Italian electronic-invoice configuration and document numbering against a new database
' from TestDatabase. It covers per-account city-ledger settings, element values of accounting
' codes checked by FluentValidation, the invoice, receipt and electronic counters, and folio
' totals of charges and payments. Each test builds its own service or repository, writes through
' it and reads the result back.
Imports BelroVan.Data.Accounting.Italy
Imports BelroVan.Data.Common
Imports BelroVan.Data.Mapper
Imports BelroVan.Shared.Contracts.Models.Management.DigitalInvoice
Imports BelroVan.Shared.Services.Common
Imports Xunit

<Collection("Database")>
Public Class ItalyTests
    Implements IDisposable

    Private ReadOnly _db As New TestDatabase()

    Public Sub Dispose() Implements IDisposable.Dispose
        _db.Dispose()
    End Sub

    <Fact>
    Public Sub CityLedgerSettingsAreSavedAndReadBackPerAccount()
        Dim service As New ItalyElectronicInvoiceCLConfig(New EiConfigTableMapper(New DataModelConversion()))
        ' An account with nothing saved still returns a config whose fields can be set and saved.
        Dim config As CityLedgerConfig = service.Configuration(7)
        config.CompanyName = "Rossi Srl"
        config.SplitPayment = True
        service.Save(config)

        Dim again As CityLedgerConfig = service.Configuration(7)
        Assert.Equal("Rossi Srl", again.CompanyName)
        Assert.True(again.SplitPayment)
        ' An account never saved gives an empty company name, and account 7's save does not leak
        ' into account 8.
        Assert.Equal("", service.Configuration(8).CompanyName)
    End Sub

    <Fact>
    Public Sub AccountingCodeElementValuesFollowTheElementRules()
        ' Element 1 allows at most 5 characters and must be numeric.
        DataAccess.Current.Execute("INSERT INTO ItalyEI_Element (ElementID, Code, Name, Section, MaximumLength, IsNumeric) VALUES (1, '2.2.1.3', 'Quantita', 1, 5, 1)")
        Dim service As New ItalyElectronicInvoiceACConfig()

        ' Six characters exceed the limit of 5.
        Dim tooLong = Assert.Throws(Of FluentValidation.ValidationException)(Sub() service.Save(New AccountingConfigEntity With {.AcctCodeId = 3, .ElementId = 1, .ElementValue = "123456", .ElementSequence = 1}))
        Assert.Contains(tooLong.Errors, Function(f) f.ErrorMessage.Contains("longer than 5"))
        ' "abc" fails the numeric rule.
        Assert.Throws(Of FluentValidation.ValidationException)(Sub() service.Save(New AccountingConfigEntity With {.AcctCodeId = 3, .ElementId = 1, .ElementValue = "abc", .ElementSequence = 1}))

        ' 12.5 passes, so a decimal point counts as numeric here, and its 4 characters fit.
        service.Save(New AccountingConfigEntity With {.AcctCodeId = 3, .ElementId = 1, .ElementValue = "12.5", .ElementSequence = 1})
        ' The same account, element and sequence is refused again even with a valid value, and the
        ' first save stays.
        Dim taken = Assert.Throws(Of FluentValidation.ValidationException)(Sub() service.Save(New AccountingConfigEntity With {.AcctCodeId = 3, .ElementId = 1, .ElementValue = "2", .ElementSequence = 1}))
        Assert.Contains(taken.Errors, Function(f) f.ErrorMessage.Contains("already used"))

        Dim saved = service.Configuration(3).ToList()
        Assert.Single(saved)
        Assert.Equal("12.5", saved(0).ElementValue)
    End Sub

    <Fact>
    Public Sub DocumentNumbersAreKeptAndResetForTheNewYear()
        Dim repo As New InvoiceReceiptRepository()
        repo.SetCurrentInvoiceNumber(41)
        repo.SetCurrentReceiptNumber(12)
        repo.SetCurrentElectronicNumber(5)
        Assert.Equal(41, repo.GetCurrentInvoiceNumber())
        ' A negative number is refused.
        Assert.Throws(Of ArgumentOutOfRangeException)(Sub() repo.SetCurrentInvoiceNumber(-1))

        ' The reset zeroes the invoice and receipt counters but keeps the electronic counter at 5.
        repo.ResetInvoiceReceiptNumbers()
        Assert.Equal(0, repo.GetCurrentInvoiceNumber())
        Assert.Equal(0, repo.GetCurrrentReceiptNumber())
        Assert.Equal(5, repo.GetCurrrentElectronicNumber())
    End Sub

    <Fact>
    Public Sub FolioTotalsSeparateChargesFromPaymentsAndSkipVoids()
        DataAccess.Current.Execute("INSERT INTO AccountingCode (AcctCodeID, AcctCode, AcctTypeID) VALUES (1, 'ROOM', 1), (2, 'CASH', 2)")
        DataAccess.Current.Execute("INSERT INTO CashieringTransLog (ResSubFolioID, AcctCodeID, PostingAmount, PostedDate, Void) VALUES " &
                                   "(9, 1, 100, '2026-01-10', 0), (9, 1, -30, '2026-01-11', 0), (9, 1, 50, '2026-01-11', 1), (9, 2, 40, '2026-01-11', 0)")
        Dim repo As New InvoiceReceiptRepository()
        ' Charges come from type 1 codes with voids skipped: 100 − 30 = 70, and the voided 50 is
        ' left out.
        Assert.Equal(70D, repo.GetTotalResSubFolioCharges(9, Nothing))
        ' With a date, only that day's charges count, which gives 100.
        Assert.Equal(100D, repo.GetTotalResSubFolioCharges(9, #1/10/2026#))
        ' The type 2 cash code gives the payments, which come to 40.
        Assert.Equal(40D, repo.GetTotalResSubFolioPayments(9, Nothing, 0, 0))
    End Sub
End Class
