Imports System.IO
Imports BelroVan.Business
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' The work order room blocking of Business.Maintenance and the rate limits of
''' Business.Management, each on a new database file.
''' </summary>
<Collection("Database")>
Public Class ManagementTests
    Implements IDisposable

    Private ReadOnly mFolder As String

    Public Sub New()
        mFolder = Path.Combine(Path.GetTempPath(), "bvmg" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", Path.Combine(mFolder, "BelroVan.db"))
        SQLServer.Init(0, "")
        SQLServer.ExecSQL("INSERT INTO RoomTypeConfig (RoomTypeID, RoomType) VALUES (1, 'KING')")
        SQLServer.ExecSQL("INSERT INTO Room (RoomID, RoomNumber, RoomTypeID) VALUES (1, '101', 1), (2, '102', 1)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>A work order takes its room out of service and one room from its type, as the work order screen does.</summary>
    <Fact>
    Public Sub WorkOrderBlocksItsRoomAndRoomTypeUntilUnblocked()
        Dim dFrom As Date = #12/21/2026#, dTo As Date = #12/23/2026#
        Assert.Equal(0, Maintenance.GetRoomAvailability(1, dFrom, dTo)(0))

        Maintenance.BlockRoom(1, dFrom, dTo)
        Maintenance.UpdateAvailUsage(Maintenance.GetRoomType(1), dFrom, dTo, VM_UpdateUsageType.Decr)

        Assert.Equal(2, Maintenance.GetRoomAvailability(1, dFrom, dTo)(0))
        ' The last night of the range is not blocked; two rooms of the type are no longer free.
        Assert.Equal(0, Maintenance.GetRoomAvailability(1, dTo, dTo.AddDays(1))(0))
        Assert.Equal(4, Maintenance.GetRoomAvailabilityStatus(dFrom, dTo, 1, 2, 2))
        Assert.Equal(3, Maintenance.GetRoomAvailabilityStatus(dTo, dFrom, 1, 2))

        Maintenance.UnblockRoom(1, dFrom, dTo)
        Maintenance.UpdateAvailUsage(1, dFrom, dTo, VM_UpdateUsageType.Incr)

        Assert.Equal(0, Maintenance.GetRoomAvailability(1, dFrom, dTo)(0))
        Assert.Equal(0, Maintenance.GetRoomAvailabilityStatus(dFrom, dTo, 1, 2, 2))
    End Sub

    ''' <summary>A rate is checked against the fixed limits saved in SystemParam, read again after a reset.</summary>
    <Fact>
    Public Sub RateLimitsComeFromSystemParamAfterReset()
        SQLServer.ExecSQL("UPDATE SystemParam SET FixedDiscountMax = 300, FixedDiscountMin = 50, FixedDiscountDelta = 40 WHERE SystemParamID = 1")
        Management.ResetRateLimitParms()

        Assert.Equal(Management.enRateValidResult.enValid, Management.ValidateRateLimits(120D, 100D))
        Assert.Equal(Management.enRateValidResult.enGreaterThanLimit, Management.ValidateRateLimits(301D, 300D))
        Assert.Equal(Management.enRateValidResult.enLessThanLimit, Management.ValidateRateLimits(49D, 50D))
        Assert.Equal(Management.enRateValidResult.enChangeGreaterLimit, Management.ValidateRateLimits(150D, 100D))

        SQLServer.ExecSQL("UPDATE SystemParam SET FixedDiscountDelta = 0 WHERE SystemParamID = 1")
        Management.ResetRateLimitParms()
        Assert.Equal(Management.enRateValidResult.enValid, Management.ValidateRateLimits(150D, 100D))
    End Sub

End Class
