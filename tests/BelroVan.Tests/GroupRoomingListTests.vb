Imports System.Reflection
Imports System.Windows.Forms
Imports BelroVan.Business.Globals
Imports Xunit

''' <summary>
''' A saved group on a new database, after the program's own start-up steps: the group screen opens it (as its search
''' does), saves it again as it does when it is left, and its rooming list lists its checked-in rooms; the message boxes
''' the screens show are answered and recorded.
''' </summary>
<Collection("Database")>
Public Class GroupRoomingListTests
    Implements IDisposable

    Private ReadOnly mFolder As String
    Private ReadOnly mMessages As New List(Of String)
    Private ReadOnly mTimer As New Timer With {.Interval = 100}

    Public Sub New()
        mFolder = IO.Path.Combine(IO.Path.GetTempPath(), "bvgro" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(mFolder)
        Environment.SetEnvironmentVariable("BELROVAN_DB", IO.Path.Combine(mFolder, "BelroVan.db"))
        GetType(frmFroGro).Assembly.GetType("BelroVan.modMain").GetMethod("SetUpDi", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        ' A small hotel set up on the program's screens (HotelSetup.SmallHotel): room type KING, rooms 101 and 102.
        HotelSetup.CopyTo(IO.Path.Combine(mFolder, "BelroVan.db"), "GRP")
        SQLServer.Init(0, "")
        ' The group as the group screen saves a new one: its own guest history row, the allocation and its folio A.
        SQLServer.ExecSQL("INSERT INTO GuestHistory (GuestHistoryID, GroupName, LastName, FirstName, GroupHistory, AllowNotification, TaxStatus, PaymentMethodID, ConPrefID, LORDATIX_PromotionID) " &
                          "VALUES (10, 'Choir', 'Holm', 'Kari', 1, 0, 0, 1, 1, 0), (7, NULL, 'Lee', 'Ann', 0, 0, 0, 1, 1, 0), (8, NULL, 'Berg', 'Ola', 0, 0, 0, 1, 1, 0)")
        SQLServer.ExecSQL("INSERT INTO GroupAllocation (GroupAllocationID, GroupName, GuestHistoryID, ArrivalDate, DepartureDate, ResStatusID, AllocDropCode, AllocDropDays, AllocationDropDate, " &
                          "GuaranteeType, ConPrefID, LanguageID, AllowFDPickUp, Comments, InternalComment, TaxStatus, ExemptFixedFee, ExemptFlatTax, ExemptTaxReason, ReasonForStayID, " &
                          "ReferralCodeID, SourceCodeID, DiscountCodeID, TravelAgentID, MarketSegmentID) " &
                          "VALUES (4, 'Choir', 10, '2026-12-14', '2026-12-17', 1, 0, 0, '2026-12-14', 1, 1, 1, 1, '', '', 0, 0, 0, '', 0, 0, 0, 0, 0, 0)")
        SQLServer.ExecSQL("INSERT INTO GroupSubFolio (GroupSubFolioID, GroupID, FolioNumber, GuestHistoryID, ResStatusID, PaymentMethodID) VALUES (1, 4, 'A', 10, 1, 1)")
        SQLServer.ExecSQL("INSERT INTO Reservation (ResID, GuestHistoryID, RoomID, RoomTypeID, ArrivalDate, DepartureDate, ResStatusID, GroupID, DoNotMove) VALUES " &
                          "(5, 7, 1, 1, '2026-12-14', '2026-12-17', 1, 4, 1), (6, 8, 2, 1, '2026-12-14', '2026-12-16', 1, 4, 0)")
        SQLServer.ExecSQL("INSERT INTO ReservationSubFolio (ResSubFolioID, ResID, FolioNumber, GuestHistoryID, RoomID, ResStatusID, SubFolioTypeID) VALUES " &
                          "(11, 5, 'A', 7, 1, 1, 1), (12, 6, 'A', 8, 2, 1, 1)")
        AddHandler mTimer.Tick, AddressOf AnswerMessageBoxes
        mTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Stop()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        SQLServer.Dispose()
        Environment.SetEnvironmentVariable("BELROVAN_DB", Nothing)
        IO.Directory.Delete(mFolder, True)
    End Sub

    ''' <summary>Records each message box's text and presses its first button.</summary>
    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.GetType().FullName.Contains("MessageBox") Then Continue For
            mMessages.Add(f.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).
                          Select(Function(x) CStr(x.GetValue(f))).FirstOrDefault(Function(s) Not String.IsNullOrEmpty(s)))
            f.Controls.OfType(Of Button)().FirstOrDefault()?.PerformClick()
        Next
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal frm As Form, ByVal sName As String) As T
        Return CType(frm.Controls.Find(sName, True).Single(), T)
    End Function

    <Fact>
    Public Sub SavedGroupOpensSavesAgainAndListsItsRoomsWithTheirDoNotMoveFlag()
        Using frm As New frmFroGro
            frm.Show()
            frm.miGroupHistoryID = 10
            frm.miGroupAllocationID = 4
            frm.LoadGroupAllocationInfo()
            Assert.Equal("Choir", Find(Of TextBox)(frm, "txtGroupName").Text)
            Assert.Equal("Holm", Find(Of TextBox)(frm, "txtContactLName").Text)
            ' As the screen saves the group when it is left (the rooming list's tab).
            GetType(frmFroGro).GetMethod("UpdateTables", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
        End Using
        Assert.Equal("Choir", SQLServer.ExecSQLReturnDT("SELECT GroupName FROM GuestHistory WHERE GuestHistoryID = 10", "GuestHistory").Rows(0)(0))
        Assert.Equal(0D, CDec(SQLServer.ExecSQLReturnDT("SELECT DepositPaid FROM GroupAllocation WHERE GroupAllocationID = 4", "GroupAllocation").Rows(0)(0)))

        ' The group screen's rooming list tab (mode 0).
        Using frm As New frmFroGroRoo(4, 0)
            frm.Show()
            Application.DoEvents()
            Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRoomList")
            Assert.Equal(3, grd.Rows.Count)
            Assert.Equal("Lee", grd(1, 8))
            Assert.Equal("Berg", grd(2, 8))
            Assert.True(grd.Cols("DNM").Visible)
            Assert.Equal({True, False}, {CBool(grd(1, "DNM")), CBool(grd(2, "DNM"))})
        End Using
        Assert.Empty(mMessages)
    End Sub

    <Fact>
    Public Sub TwoEditedRoomingListRowsAreSavedEachWithItsOwnComments()
        Using frm As New frmFroGroRoo(4, 0)
            frm.Show()
            Application.DoEvents()
            ' A comment typed for Lee and a new last name typed for Berg, who has no comment; both saved together.
            Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdRoomList")
            grd(1, 13) = "Late arrival" : grd(1, 20) = True
            grd(2, 8) = "Bergh" : grd(2, 20) = True
            GetType(frmFroGroRoo).GetMethod("UpdateTables", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, Nothing)
        End Using
        Assert.Empty(mMessages)
        Dim dt = SQLServer.ExecSQLReturnDT("SELECT ResID, Comments FROM Reservation ORDER BY ResID", "Reservation")
        Assert.Equal({"5 Late arrival", "6 "}, dt.Rows.Cast(Of System.Data.DataRow)().Select(Function(r) r(0) & " " & r(1)))
    End Sub

    <Fact>
    Public Sub AdultCountTypedForABookedActivityWithNoChildCountIsSaved()
        ' A kayak tour (20 an adult, 10 a child, ten places) booked for the group with one adult and no child count.
        SQLServer.ExecSQL("INSERT INTO Activity (ActivityID, ActivityCode, Description, AcctCodeID, TotalQty, PerAdultCharge, PerChildCharge) VALUES (1, 'KAYAK', 'Kayak tour', 1, 10, 20, 10)")
        SQLServer.ExecSQL("INSERT INTO ResActivityDetail (ResActivityDetailID, ResID, ActivityID, AcctCodeID, StartDate, EndDate, StartTime, EndTime, Items, Adults, ChargeItem, ChargeAdult, ChargeChild, SubTotal, GroupID) " &
                          "VALUES (1, 0, 1, 1, '2026-12-15', '2026-12-15', '10:00 AM', '11:00 AM', 0, 1, 0, 20, 10, 20, 4)")
        Using frm As New frmFroGro
            frm.Show()
            frm.miGroupHistoryID = 10
            frm.miGroupAllocationID = 4
            frm.LoadGroupAllocationInfo()
            GetType(frmFroGro).Assembly.GetType("BelroVan.modMain").GetField("gGroupID", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, 4)
            frm.LoadResActivityDetails(False)
            ' Two adults typed into the booking's adults cell.
            Dim grd = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "grdResActivityDetail")
            grd.Select(1, 11)
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grd, New Object() {New KeyPressEventArgs("2"c)})
            Assert.True(grd.FinishEditing())
        End Using
        Assert.Empty(mMessages)
        Assert.Equal({"2", "40"}, SQLServer.ExecSQLReturnDT("SELECT Adults, SubTotal FROM ResActivityDetail WHERE ResActivityDetailID = 1", "ResActivityDetail").Rows(0).ItemArray.Select(Function(o) CDec(o).ToString("0")))
    End Sub

End Class
