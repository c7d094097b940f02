' Builds an Autofac container from DataModule, SharedServicesModule and the InvoiceOne
' registrations for the Mexican tax web service and its settings, and hands it to
' FormsHelper.SetupDi. Services are then resolved through FormsHelper.Create and WithDependency
' against a fresh database. Each test calls SetupDi first, so it resolves from a container built
' after its own TestDatabase is in place. Rows are seeded through DataAccess.Current, which
' TestDatabase sets.
Imports Autofac
Imports BelroVan.Container
Imports BelroVan.Data
Imports BelroVan.Shared.Contracts
Imports BelroVan.Shared.Contracts.Interfaces
Imports BelroVan.Shared.Services
Imports Xunit

<Collection("Database")>
Public Class StartTests
    Implements IDisposable

    Private ReadOnly _db As New TestDatabase()

    Public Sub Dispose() Implements IDisposable.Dispose
        _db.Dispose()
    End Sub

    ''' <summary>The registrations of modMain.SetUpDi that this part provides.</summary>
    Private Shared Function BuildContainer() As IContainer
        Dim builder As New ContainerBuilder()
        builder.RegisterModule(New DataModule())
        builder.RegisterModule(New SharedServicesModule())
        builder.RegisterType(Of [Shared].Services.Mexico.InvoiceOne.InvoiceOneWebservices)().As(Of IMexTaxWebService)()
        builder.RegisterType(Of [Shared].Services.Mexico.InvoiceOne.InvoiceOneWebserviceSettings)().As(Of IMexTaxWebserviceSettingsProvider)()
        Return builder.Build()
    End Function

    <Fact>
    Public Sub StampingAFolioWithoutTheProviderAddressFailsAndStoresNothing()
        FormsHelper.SetupDi(BuildContainer())
        Dim mexTax As IMexTaxService = FormsHelper.Create(Of IMexTaxService)()
        ' Seeds a posting of 250 on sub-folio 5 so there is a folio to stamp.
        [Shared].Services.Common.DataAccess.Current.Execute("INSERT INTO AccountingCode (AcctCodeID, AcctTypeID) VALUES (1, 1)")
        [Shared].Services.Common.DataAccess.Current.Execute("INSERT INTO CashieringTransLog (ResSubFolioID, AcctCodeID, PostingAmount) VALUES (5, 1, 250)")

        ' With no InvoiceOne.ServiceUrl setting, stamping must throw, and the next assertion
        ' checks that the folio was not left marked as stamped.
        Dim ex = Assert.Throws(Of InvalidOperationException)(Sub() mexTax.StampSubFolio(5, SubFolioTypePreference.ResSubFolio, "G03"))
        Assert.Contains("InvoiceOne.ServiceUrl", ex.Message)
        Assert.False(mexTax.IsFolioStamped(5, SubFolioTypePreference.ResSubFolio))
    End Sub

    <Fact>
    Public Sub WithDependencyResolvesTheSettingsServiceAndSavesThroughIt()
        FormsHelper.SetupDi(BuildContainer())
        FormsHelper.WithDependency(Of IItalyElectronicInvoiceConfigService)(
            Sub(service)
                Dim config = service.Configuration()
                config.TransmitTaxId = "01234567890"
                service.Save(config)
            End Sub)
        ' Reads the value back in a separate WithDependency call, so the check goes through
        ' Configuration again rather than through the object edited above.
        FormsHelper.WithDependency(Of IItalyElectronicInvoiceConfigService)(Sub(service) Assert.Equal("01234567890", service.Configuration().TransmitTaxId))
    End Sub

    <Fact>
    Public Sub TheRoomsRepositoryListsTheRoomsOfTheHotel()
        FormsHelper.SetupDi(BuildContainer())
        [Shared].Services.Common.DataAccess.Current.Execute("INSERT INTO Room (RoomID, RoomNumber) VALUES (1, '101'), (2, '102')")
        Dim rooms As List(Of [Shared].Services.Common.EntityFramework.Entities.Room) = Nothing
        ' The repository's no-tracking query must see rows inserted through DataAccess, so both
        ' access paths have to use the same database file.
        FormsHelper.WithDependency(Of [Shared].Services.Common.EntityFramework.EntityFrameworkRepository(Of [Shared].Services.Common.EntityFramework.Entities.Room))(
            Sub(repository) rooms = repository.QueryableWithNoTracking.ToList())
        ' Ordered by RoomID because the query itself gives no order.
        Assert.Equal({"101", "102"}, rooms.OrderBy(Function(r) r.RoomID).Select(Function(r) r.RoomNumber).ToArray())
    End Sub
End Class
