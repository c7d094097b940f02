Imports BelroVan.Business.Globals

''' <summary>
''' The tax kind of an account code (AccountingCode.TaxableTypeID, kept by the accounting setup as
''' 0 NO, 1 REVENUE, 2 SALES): a revenue-taxed code posts the revenue taxes, a sales-taxed one the
''' sales tax of its SalesTaxID.
''' </summary>
Public Enum VM_RevTypes
    Inclusive = 1
    Exclusive = 2
End Enum

Partial Public Module Utility

    ''' <summary>The last day of an accounting period.</summary>
    Public Function PeriodEndDate(ByVal iPeriodID As Integer) As Date
        Dim dt As DataTable = QueryDT("SELECT EndDate FROM AccountingPeriod WHERE AcctPeriodID = @ID", "AccountingPeriod", P("@ID", iPeriodID))
        If dt.Rows.Count = 0 Then Throw New ArgumentException("No accounting period " & iPeriodID.ToString)
        Return CDate(dt.Rows(0)(0)).Date
    End Function

    ''' <summary>The number of accounting periods a year set in the system parameters.</summary>
    Public Function SysParamPeriodCount() As Integer
        Return ScalarInt("SELECT TOP 1 NumberAcctPeriods FROM SystemParam")
    End Function

End Module

Partial Public Module Reports

    ''' <summary>
    ''' Records the owner checks just printed: sUpdateChk holds one column per paid detail (from 0):
    ''' row 1 the kind (WO, PWO, F), row 2 the detail (CatID), 3 the check number, 4 the clerk and
    ''' 5 the date. Each detail gets its check number in CheckLog, where GetCheckNumberOwner reads it,
    ''' and its statement line is paid (OwnerHistoryDetail.CheckNumber).
    ''' </summary>
    Public Sub AssignCheckNumToOwner(ByVal sUpdateChk(,) As String)
        For c As Integer = 0 To sUpdateChk.GetUpperBound(1)
            If String.IsNullOrEmpty(sUpdateChk(2, c)) Then Continue For
            Dim iDetailID As Integer = CInt(sUpdateChk(2, c))
            FrontOfficeDb.Exec("DELETE FROM CheckLog WHERE PayeeType = 'OWNER' AND DetailID = @Detail", P("@Detail", iDetailID))
            FrontOfficeDb.Exec("INSERT INTO CheckLog (PayeeType, DetailID, CheckNumber, ClerkID, UpdateTime) VALUES ('OWNER', @Detail, @Num, @Clerk, @Time)",
                               P("@Detail", iDetailID), P("@Num", CInt(sUpdateChk(3, c))), P("@Clerk", CInt(sUpdateChk(4, c))), P("@Time", CDate(sUpdateChk(5, c))))
            ' The statement line is paid with the check: a work order's (WO), a preventive work
            ' order's (PWO) or the line itself (F).
            Dim sKey As String = If(sUpdateChk(1, c) = "WO", "MaintWorkOrderID", If(sUpdateChk(1, c) = "PWO", "PWorkOrderID", "OwnerHistoryDetailID"))
            FrontOfficeDb.Exec("UPDATE OwnerHistoryDetail SET CheckNumber = @Num, CheckDate = @Time WHERE CheckNumber IS NULL AND " & sKey & " = @Detail",
                               P("@Detail", iDetailID), P("@Num", sUpdateChk(3, c)), P("@Time", CDate(sUpdateChk(5, c))))
        Next
    End Sub

End Module

Partial Public NotInheritable Class Catering

    ''' <summary>
    ''' Night audit: the banquet charges of the catering events of the audit date, fetched from the
    ''' catering server (HotelSalesPro.Charges), are recorded as the groups' activities and posted
    ''' to the groups' folios with their taxes. Returns the warnings (charges of an event tied to
    ''' no group, or of a banquet code mapped to no account code), empty when there is none.
    ''' </summary>
    Public Shared Function PostBanquetCharges(ByVal dAuditDate As Date) As String
        Dim lstGroups As New List(Of Integer)
        Dim sWarnings As String = RecordBanquetCharges("", dAuditDate.Date, dAuditDate.Date, lstGroups)
        For Each iGroupID As Integer In lstGroups
            Dim iTaxStatus As Integer = ScalarInt("SELECT TaxStatus FROM GroupAllocation WHERE GroupAllocationID = @ID", P("@ID", iGroupID))
            Cashiering.PostResActivities(0, VM_EmpLogIn.EmployeeID, iTaxStatus, dAuditDate.Date, iGroupID, Cashiering.GetRevenueTaxes())
        Next
        Return sWarnings
    End Function

    ''' <summary>
    ''' Records the banquet charges of one group's catering event (GroupAllocation.HSP_GroupID)
    ''' between its arrival and departure as the group's activities, for its folio to post.
    ''' Returns the warnings as above; nothing is fetched for a group tied to no event.
    ''' </summary>
    Public Shared Function PostBanquetCharges(ByVal iGroupID As Integer, ByVal dArrival As Date, ByVal dDeparture As Date) As String
        Dim iHSPGroupID As Integer = ScalarInt("SELECT HSP_GroupID FROM GroupAllocation WHERE GroupAllocationID = @ID", P("@ID", iGroupID))
        If iHSPGroupID = 0 Then Return ""
        Return RecordBanquetCharges(CStr(iHSPGroupID), dArrival.Date, dDeparture.Date, New List(Of Integer))
    End Function

    ''' <summary>
    ''' Fetches the charges (of the event sHSPGroupID, or of all with "") from dFrom to dTo and adds
    ''' each one not recorded yet (ResActivity.HSPChargeID) to its group's activities, under the
    ''' account code its banquet code maps to (DeviceInterface_BC_AcctCode). lstGroups gets the
    ''' groups charged.
    ''' </summary>
    Private Shared Function RecordBanquetCharges(ByVal sHSPGroupID As String, ByVal dFrom As Date, ByVal dTo As Date, ByVal lstGroups As List(Of Integer)) As String
        Dim dtBC As DataTable = DeviceInterface_BC("WHERE is_used = 1")
        If dtBC.Rows.Count = 0 Then Throw New InvalidOperationException("The banquet and catering interface is not set up.")
        Dim drBC As DataRow = dtBC.Rows(0)
        Dim lstWarnings As New List(Of String)
        For Each oCharge As Xml.XmlNode In New HotelSalesPro().Charges(drBC("Keycode") & "", drBC("PC") & "", drBC("Opt") & "", sHSPGroupID, dFrom, dTo)
            Dim sID As String = ChargeValue(oCharge, "id")
            Dim sEvent As String = ChargeValue(oCharge, "group_id")
            Dim sCode As String = ChargeValue(oCharge, "code")
            Dim decAmount As Decimal = Decimal.Parse(ChargeValue(oCharge, "amount"), Globalization.CultureInfo.InvariantCulture)
            If ScalarInt("SELECT COUNT(*) FROM ResActivity WHERE HSPChargeID = @ID", P("@ID", sID)) > 0 Then Continue For
            Dim iGroupID As Integer = ScalarInt("SELECT GroupAllocationID FROM GroupAllocation WHERE HSP_GroupID = @Event", P("@Event", CInt(sEvent)))
            Dim iAcctCodeID As Integer = ScalarInt("SELECT AcctCodeID FROM DeviceInterface_BC_AcctCode WHERE INTID = @Int AND AcctCodeBC = @Code", P("@Int", drBC("INTID")), P("@Code", sCode))
            If iGroupID = 0 Then
                lstWarnings.Add("Charge " & sID & " (" & Format(decAmount, "0.00") & "): catering event " & sEvent & " is tied to no group.")
            ElseIf iAcctCodeID = 0 Then
                lstWarnings.Add("Charge " & sID & " (" & Format(decAmount, "0.00") & "): banquet code " & sCode & " is mapped to no account code.")
            Else
                FrontOfficeDb.Exec("INSERT INTO ResActivity (GroupID, ActivityDate, AcctCodeID, Description, Amount, Posted, HSPChargeID) VALUES (@G, @D, @C, @Desc, @Amt, 0, @ID)",
                                   P("@G", iGroupID), P("@D", Date.ParseExact(ChargeValue(oCharge, "date"), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)),
                                   P("@C", iAcctCodeID), P("@Desc", ChargeValue(oCharge, "description")), P("@Amt", decAmount), P("@ID", sID))
                If Not lstGroups.Contains(iGroupID) Then lstGroups.Add(iGroupID)
            End If
        Next
        Return String.Join(vbCrLf, lstWarnings)
    End Function

    Private Shared Function ChargeValue(ByVal oCharge As Xml.XmlNode, ByVal sName As String) As String
        Dim o As Xml.XmlNode = oCharge.SelectSingleNode(sName)
        Return If(o Is Nothing, "", o.InnerText.Trim())
    End Function

End Class
