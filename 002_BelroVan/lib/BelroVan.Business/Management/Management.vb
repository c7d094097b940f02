Imports System.Data.SqlClient
Imports BelroVan.Business.Globals
Imports BelroVan.Data

''' <summary>
''' The Management screens' reads and writes: property and system settings, accounting setup
''' tables, seasons, packages, discount codes, room types, device interfaces and the change log.
''' A class of Shared members, reached as Business.Management.X or through
''' Imports BelroVan.Business.Management.
''' </summary>
Public NotInheritable Class Management

    Private Sub New()
    End Sub

    ''' <summary>The result of ValidateRateLimits (the rate screens name the members differently).</summary>
    Public Enum enRateValidResult
        enValid = 0
        enGreaterThanLimit = 1
        enLessThanLimit = 2
        enChangeGreaterLimit = 3
        AmountIsValid = 0
        AmountIsGreater = 1
        AmountIsLess = 2
        AmountHasChanged = 3
        rvrValid = 0
        rvrGreaterThan = 1
        rvrLessThan = 2
        rvrChangeMoreThan = 3
    End Enum

    ' The rate limits of SystemParam, read once; ResetRateLimitParms reads them again.
    Private Shared mbRateLimitsRead As Boolean
    Private Shared mdecRateMax As Decimal
    Private Shared mdecRateMin As Decimal
    Private Shared mdecRateDelta As Decimal

#Region "Database helpers"
    Friend Shared Function Param(ByVal sName As String, ByVal oValue As Object) As SqlParameter
        Return New SqlParameter(sName, If(oValue, DBNull.Value))
    End Function

    Friend Shared Function ReadDT(ByVal sSQL As String, ByVal sTableName As String, ByVal ParamArray oParams() As SqlParameter) As DataTable
        Return DataGlobals.SQLServer.ExecSQLReturnDT(sSQL, oParams, sTableName)
    End Function

    ''' <summary>
    ''' The table's rows with the columns sFirst first, in that order, and its other columns after them:
    ''' the set-up screens' grids read their columns by position. sRest is the WHERE and ORDER BY.
    ''' </summary>
    Friend Shared Function ReadInOrder(ByVal sTable As String, ByVal sFirst() As String, ByVal sRest As String) As DataTable
        Dim sColumns As New List(Of String)(sFirst)
        For Each dc As DataColumn In ReadDT("SELECT * FROM [" & sTable & "] WHERE 1 = 0", sTable).Columns
            If Not sColumns.Contains(dc.ColumnName) Then sColumns.Add(dc.ColumnName)
        Next
        Return ReadDT("SELECT [" & String.Join("], [", sColumns) & "] FROM [" & sTable & "] " & sRest, sTable)
    End Function

    Friend Shared Function ReadDS(ByVal sSQL As String, ByVal sTableName As String, ByVal ParamArray oParams() As SqlParameter) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(ReadDT(sSQL, sTableName, oParams))
        Return ds
    End Function

    Friend Shared Function Exec(ByVal sSQL As String, ByVal ParamArray oParams() As SqlParameter) As Integer
        Return DataGlobals.SQLServer.ExecSQL(sSQL, oParams)
    End Function

    Friend Shared Function Count(ByVal sSQL As String, ByVal ParamArray oParams() As SqlParameter) As Integer
        Return CInt(ReadDT(sSQL, "Count", oParams).Rows(0)(0))
    End Function

    ''' <summary>A day as the database stores it (the program's SQL writes 'yyyy-MM-dd').</summary>
    Friend Shared Function SqlDay(ByVal dDate As Date) As String
        Return VM_Date.ToSql(dDate)
    End Function
#End Region

#Region "Writing back"
    ''' <summary>Writes the table's added, changed and deleted rows to the table of its TableName.</summary>
    Public Shared Function UpdateDataTable(ByVal dt As DataTable) As Integer
        If dt Is Nothing Then Return 0
        Return SQLServer.UpdateByDataTable(dt)
    End Function

    ''' <summary>Writes the changes of the data set's table sTableName to that table.</summary>
    Public Shared Function UpdateDataSet(ByVal ds As DataSet, ByVal sTableName As String) As Integer
        If ds Is Nothing Then Return 0
        Return SQLServer.UpdateDataset(ds, sTableName)
    End Function
#End Region

#Region "Property and system settings"
    Public Shared Function GetPropertyInfo() As DataSet
        Return ReadDS("SELECT * FROM [PropertyInfo] ORDER BY PropertyInfoID", "PropertyInfo")
    End Function

    Public Shared Function GetSystemParam() As DataSet
        Return ReadDS("SELECT * FROM [SystemParam] ORDER BY SystemParamID", "SystemParam")
    End Function

    Public Shared Function GetSystemParamDT() As DataTable
        Return ReadDT("SELECT * FROM [SystemParam] ORDER BY SystemParamID", "SystemParam")
    End Function

    ''' <summary>Reads the rate limits of SystemParam again (after they were saved).</summary>
    Public Shared Sub ResetRateLimitParms()
        Dim dt As DataTable = ReadDT("SELECT FixedDiscountMax, FixedDiscountMin, FixedDiscountDelta FROM [SystemParam] WHERE SystemParamID = 1", "SystemParam")
        mdecRateMax = 0D : mdecRateMin = 0D : mdecRateDelta = 0D
        If dt.Rows.Count > 0 Then
            If Not IsDBNull(dt.Rows(0)("FixedDiscountMax")) Then mdecRateMax = CDec(dt.Rows(0)("FixedDiscountMax"))
            If Not IsDBNull(dt.Rows(0)("FixedDiscountMin")) Then mdecRateMin = CDec(dt.Rows(0)("FixedDiscountMin"))
            If Not IsDBNull(dt.Rows(0)("FixedDiscountDelta")) Then mdecRateDelta = CDec(dt.Rows(0)("FixedDiscountDelta"))
        End If
        mbRateLimitsRead = True
    End Sub

    ''' <summary>
    ''' Checks a rate against the fixed limits of SystemParam: above FixedDiscountMax, below
    ''' FixedDiscountMin, or changed from decPrevRate by more than FixedDiscountDelta. A limit of 0
    ''' is not checked.
    ''' </summary>
    Public Shared Function ValidateRateLimits(ByVal decRate As Decimal, ByVal decPrevRate As Decimal) As enRateValidResult
        If Not mbRateLimitsRead Then ResetRateLimitParms()
        If mdecRateMax > 0D AndAlso decRate > mdecRateMax Then Return enRateValidResult.enGreaterThanLimit
        If mdecRateMin > 0D AndAlso decRate < mdecRateMin Then Return enRateValidResult.enLessThanLimit
        If mdecRateDelta > 0D AndAlso decPrevRate <> 0D AndAlso Math.Abs(decRate - decPrevRate) > mdecRateDelta Then Return enRateValidResult.enChangeGreaterLimit
        Return enRateValidResult.enValid
    End Function
#End Region

#Region "Security and change log"
    ''' <summary>Takes one function (and all its options) of a system area away from an employee; function 0 takes the whole area.</summary>
    Public Shared Sub RemoveScreenPermission(ByVal iEmployeeID As Integer, ByVal iSystemAreaID As Integer, ByVal iFunctionID As Integer)
        Exec("DELETE FROM [SecEmployeePermission] WHERE EmployeeID = @EmployeeID AND SystemAreaID = @SystemAreaID AND (@FunctionID = 0 OR FunctionID = @FunctionID)",
             Param("@EmployeeID", iEmployeeID), Param("@SystemAreaID", iSystemAreaID), Param("@FunctionID", iFunctionID))
    End Sub

    ''' <summary>Writes one field change to the change log.</summary>
    Public Shared Sub SetSysModLog(ByVal iSysModLogID As Integer, ByVal iRecordID As Integer, ByVal sTableName As String, ByVal sFieldName As String,
                                   ByVal sFieldOldValue As String, ByVal sFieldNewValue As String, ByVal iEmployeeID As Integer, ByVal sModifiedBy As String)
        Exec("INSERT INTO [SysModLog] (RecordID, TableName, FieldName, FieldOldValue, FieldNewValue, ModifiedDate, ModifiedByID, ModifiedBy) " &
             "VALUES (@RecordID, @TableName, @FieldName, @FieldOldValue, @FieldNewValue, @ModifiedDate, @ModifiedByID, @ModifiedBy)",
             Param("@RecordID", iRecordID), Param("@TableName", sTableName), Param("@FieldName", sFieldName), Param("@FieldOldValue", sFieldOldValue),
             Param("@FieldNewValue", sFieldNewValue), Param("@ModifiedDate", Utility.ServerTimeStamp()), Param("@ModifiedByID", iEmployeeID), Param("@ModifiedBy", sModifiedBy))
    End Sub

    ''' <summary>
    ''' The change log, newest first. Each filter is left out when it is 0 or Nothing: the log entry,
    ''' the changed record, the table, the field, the day of the change and the employee.
    ''' </summary>
    Public Shared Function GetSysModLog(ByVal iSysModLogID As Integer, ByVal iRecordID As Integer, ByVal sTableName As String, ByVal sFieldName As String,
                                        ByVal oModifiedDate As Object, ByVal iEmployeeID As Integer) As DataTable
        Dim sWhere As New List(Of String)
        Dim oParams As New List(Of SqlParameter)
        If iSysModLogID <> 0 Then sWhere.Add("SysModLogID = @SysModLogID") : oParams.Add(Param("@SysModLogID", iSysModLogID))
        If iRecordID <> 0 Then sWhere.Add("RecordID = @RecordID") : oParams.Add(Param("@RecordID", iRecordID))
        If Not String.IsNullOrEmpty(sTableName) Then sWhere.Add("TableName = @TableName") : oParams.Add(Param("@TableName", sTableName))
        If Not String.IsNullOrEmpty(sFieldName) Then sWhere.Add("FieldName = @FieldName") : oParams.Add(Param("@FieldName", sFieldName))
        If oModifiedDate IsNot Nothing AndAlso Not IsDBNull(oModifiedDate) Then sWhere.Add("CONVERT(date, ModifiedDate) = @ModifiedDate") : oParams.Add(Param("@ModifiedDate", SqlDay(CDate(oModifiedDate))))
        If iEmployeeID <> 0 Then sWhere.Add("ModifiedByID = @ModifiedByID") : oParams.Add(Param("@ModifiedByID", iEmployeeID))
        Dim sSQL As String = "SELECT * FROM [SysModLog]"
        If sWhere.Count > 0 Then sSQL &= " WHERE " & String.Join(" AND ", sWhere)
        Return ReadDT(sSQL & " ORDER BY ModifiedDate DESC, SysModLogID DESC", "SysModLog", oParams.ToArray)
    End Function
#End Region

#Region "Accounting setup"
    Public Shared Function GetAccountingCodes() As DataSet
        Return ReadDS("SELECT * FROM [AccountingCode] ORDER BY AcctCode", "AccountingCode")
    End Function

    ''' <summary>The accounts receivable posting codes (guest ledger codes of account type 1); ComboDesc is "code - description".</summary>
    Public Shared Function GetAcctPostCodes() As DataTable
        Return ReadDT("SELECT *, AcctCode + ' - ' + ISNULL(Description, '') AS ComboDesc FROM [AccountingCode] WHERE GuestLedger = 1 AND AcctTypeID = 1 ORDER BY AcctCode", "AccountingCode")
    End Function

    Public Shared Function GetAccountingPeriod() As DataSet
        Return ReadDS("SELECT * FROM [AccountingPeriod] ORDER BY StartDate", "AccountingPeriod")
    End Function

    Public Shared Function GetAcctPostingType() As DataSet
        Return ReadDS("SELECT * FROM [AcctPostingType] ORDER BY AcctPostingTypeID", "AcctPostingType")
    End Function

    Public Shared Function GetAcctPostingTypeDT() As DataTable
        Return ReadDT("SELECT * FROM [AcctPostingType] ORDER BY AcctPostingTypeID", "AcctPostingType")
    End Function

    ''' <summary>
    ''' Whether each posting type is included in the revenue summary, one row for each row of
    ''' GetAcctPostingTypeDT and in the same order (rows missing are added, not included).
    ''' </summary>
    Public Shared Function IncludeAcctPostingType() As DataTable
        Exec("INSERT INTO [AcctPostingTypeInclude] (AcctPostingTypeID, IncludeInRep) " &
             "SELECT AcctPostingTypeID, 0 FROM [AcctPostingType] WHERE AcctPostingTypeID NOT IN (SELECT AcctPostingTypeID FROM [AcctPostingTypeInclude])")
        Return ReadDT("SELECT i.* FROM [AcctPostingTypeInclude] i JOIN [AcctPostingType] t ON t.AcctPostingTypeID = i.AcctPostingTypeID ORDER BY i.AcctPostingTypeID", "AcctPostingTypeInclude")
    End Function

    ''' <summary>Whether any active accounting code posts to the posting type.</summary>
    Public Shared Function AcctPostingTypeUsed(ByVal sAcctPostingTypeID As String) As Boolean
        Return Count("SELECT COUNT(*) FROM [AccountingCode] WHERE AcctPostingTypeID = @ID AND Active = 1", Param("@ID", CInt(sAcctPostingTypeID))) > 0
    End Function

    Public Shared Function GetAcctRevType() As DataSet
        Return ReadDS("SELECT * FROM [AcctRevType] ORDER BY AcctRevTypeID", "AcctRevType")
    End Function

    Public Shared Function GetAcctType() As DataSet
        Return ReadDS("SELECT * FROM [AcctType] ORDER BY AcctTypeID", "AcctType")
    End Function

    Public Shared Function GetGLAccount() As DataSet
        Return ReadDS("SELECT * FROM [GLAccount] ORDER BY GLAccountID", "GLAccount")
    End Function

    Public Shared Function GetReportCategory() As DataSet
        Return ReadDS("SELECT * FROM [ReportCategory] ORDER BY ReportCatID", "ReportCategory")
    End Function

    Public Shared Function GetReportSubCategory() As DataSet
        Return ReadDS("SELECT * FROM [ReportSubCategory] ORDER BY ReportSubCatID", "ReportSubCategory")
    End Function

    Public Shared Function GetRevTaxReportOrder() As DataSet
        Return ReadDS("SELECT * FROM [RevTaxReportOrder] ORDER BY RTOrderID", "RevTaxReportOrder")
    End Function

    Public Shared Function GetTaxExemptCodes() As DataSet
        Return ReadDS("SELECT * FROM [TaxExemptCode] ORDER BY TaxExemptCodeID", "TaxExemptCode")
    End Function

    Public Shared Function GetTaxExemptNatureCodes() As DataSet
        Return ReadDS("SELECT * FROM [TaxExemptNatureCode] ORDER BY NatureCode", "TaxExemptNatureCode")
    End Function

    Public Shared Function GetCLModDetail() As DataSet
        Return ReadDS("SELECT * FROM [CLModDetail] ORDER BY CLModDetailID", "CLModDetail")
    End Function

    Public Shared Function GetRateDistribution() As DataSet
        Return ReadDS("SELECT * FROM [RateDistribution] ORDER BY RateDistID", "RateDistribution")
    End Function
#End Region

#Region "Device interfaces"
    Public Shared Function GetDeviceInterfaces() As DataSet
        Return ReadDS("SELECT * FROM [DeviceInterfaces] ORDER BY DEVID", "DeviceInterfaces")
    End Function

    Public Shared Function GetDeviceInterfacePostingCodes() As DataSet
        Return ReadDS("SELECT * FROM [DeviceInterfacePostingCodes]", "DeviceInterfacePostingCodes")
    End Function
#End Region

#Region "Room types and qualifiers"
    Public Shared Function GetRoomTypeConfig() As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(GetRoomTypeConfigDT())
        Return ds
    End Function

    ''' <summary>
    ''' The room types in the columns' order of the room type set-up grid: code, description, in the
    ''' occupancy, overbooking, accounting code, the beds (sofa, single, double, queen, king), default
    ''' guests, most guests, report order and active.
    ''' </summary>
    Public Shared Function GetRoomTypeConfigDT() As DataTable
        Return ReadInOrder("RoomTypeConfig", {"RoomTypeID", "RoomType", "Description", "IncludeInOcc", "OverbookCount", "AcctCodeID", "SofaBeds",
                           "SingleBeds", "DoubleBeds", "QueenBeds", "KingBeds", "DefaultGuests", "MaxOccupancy", "SortOrder", "Active"}, "ORDER BY RoomType")
    End Function

    ''' <summary>The room type code of a room type ID ("" when there is none).</summary>
    Public Shared Function GetRoomTypeCon(ByVal sRoomTypeID As String) As String
        Dim iID As Integer
        If Not Integer.TryParse(sRoomTypeID, iID) Then Return ""
        Dim dt As DataTable = ReadDT("SELECT RoomType FROM [RoomTypeConfig] WHERE RoomTypeID = @ID", "RoomTypeConfig", Param("@ID", iID))
        If dt.Rows.Count = 0 Then Return ""
        Return Convert.ToString(dt.Rows(0)(0))
    End Function

    ''' <summary>Whether any room is of the room type.</summary>
    Public Shared Function IsRoomConfigUsed(ByVal iRoomTypeID As Integer) As Boolean
        Return Count("SELECT COUNT(*) FROM [Room] WHERE RoomTypeID = @ID", Param("@ID", iRoomTypeID)) > 0
    End Function

    ''' <summary>Removes the daily statistics kept for a room type that is being deleted.</summary>
    Public Shared Sub RemoveRoomTypeStatistics(ByVal iRoomTypeID As Integer)
        Exec("DELETE FROM [RoomTypeStatistic] WHERE RoomTypeID = @ID", Param("@ID", iRoomTypeID))
    End Sub

    ''' <summary>Whether any room carries the qualifier.</summary>
    Public Shared Function IsQualifierUsed(ByVal iQualifierTypeID As Integer) As Boolean
        Return Count("SELECT COUNT(*) FROM [RoomQualifier] WHERE QualifierTypeID = @ID", Param("@ID", iQualifierTypeID)) > 0
    End Function

    Public Shared Function GetRoomPhoto() As DataTable
        Return ReadDT("SELECT * FROM [RoomPhoto] ORDER BY RoomPhotoID", "RoomPhoto")
    End Function
#End Region

#Region "Seasons, packages and discount codes"
    Public Shared Function GetSeason() As DataSet
        Return ReadDS("SELECT * FROM [Season] ORDER BY StartDate", "Season")
    End Function

    ''' <summary>A season in use (by a package or by its room type rates) cannot be deleted.</summary>
    Public Shared Function CanDeleteSeason(ByVal iSeasonID As Integer) As Boolean
        Return Count("SELECT (SELECT COUNT(*) FROM [Package] WHERE SeasonID = @ID) + (SELECT COUNT(*) FROM [SeasonRate] WHERE SeasonID = @ID)", Param("@ID", iSeasonID)) = 0
    End Function

    ''' <summary>The season that holds the date (0 when none does).</summary>
    Public Shared Function DateInSeason(ByVal dDate As Date) As Integer
        Dim dt As DataTable = ReadDT("SELECT SeasonID FROM [Season] WHERE CONVERT(date, StartDate) <= @Day AND CONVERT(date, EndDate) >= @Day", "Season", Param("@Day", SqlDay(dDate)))
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>
    ''' Makes a new season from dStart to dEnd as a copy of a season, with its room type rates and
    ''' discount code rates (plus the offsets of ForCopyRmSeason) and packages, and the given
    ''' confirmation and cancellation codes for week days and weekends.
    ''' </summary>
    Public Shared Sub CopySeason(ByVal iSourceSeasonID As Integer, ByVal dStart As Date, ByVal dEnd As Date, ByVal sDescription As String,
                                 ByVal iWDConfirmID As Integer, ByVal iWEConfirmID As Integer, ByVal iWDCXLID As Integer, ByVal iWECXLID As Integer)
        Dim dtSeason As DataTable = ReadDT("SELECT * FROM [Season] WHERE SeasonID = @ID", "Season", Param("@ID", iSourceSeasonID))
        If dtSeason.Rows.Count = 0 Then Throw New ArgumentException("No season " & iSourceSeasonID.ToString)
        Dim oCodes As New Dictionary(Of String, Object) From {{"StartDate", SqlDay(dStart)}, {"EndDate", SqlDay(dEnd)}, {"Description", sDescription},
            {"WD_ConfirmCodeID", If(iWDConfirmID > 0, CObj(iWDConfirmID), DBNull.Value)}, {"WE_ConfirmCodeID", If(iWEConfirmID > 0, CObj(iWEConfirmID), DBNull.Value)},
            {"WD_CXLCodeID", If(iWDCXLID > 0, CObj(iWDCXLID), DBNull.Value)}, {"WE_CXLCodeID", If(iWECXLID > 0, CObj(iWECXLID), DBNull.Value)}}
        Dim iNewID As Integer = InsertCopy(dtSeason.Rows(0), "Season", "SeasonID", oCodes)
        For Each sTable As String In New String() {"SeasonRate", "SeasonDiscountRate", "VM_YieldSeasonDisc"}
            For Each dr As DataRow In ReadDT("SELECT * FROM [" & sTable & "] WHERE SeasonID = @ID", sTable, Param("@ID", iSourceSeasonID)).Rows
                InsertCopy(dr, sTable, sTable & "ID", New Dictionary(Of String, Object) From {{"SeasonID", iNewID}})
            Next
        Next
        ' The offsets typed on the Copy Season screen (ForCopyRmSeason) are added to the rates copied: the weekday one to the
        ' room type rates (SeasonRate, every night) and to the discount codes' weekday rates, the weekend one to their weekend
        ' rates (VM_YieldSeasonDisc); a rate of 0 or none stays, as on the rate tier offset screen.
        For Each dr As DataRow In ReadDT("SELECT RoomTypeID, Weekday_OFFSET, Weekend_OFFSET FROM [ForCopyRmSeason]", "ForCopyRmSeason").Rows
            For Each sRates As String() In {New String() {"SeasonRate", "", "Weekday_OFFSET"}, New String() {"VM_YieldSeasonDisc", "_WD", "Weekday_OFFSET"}, New String() {"VM_YieldSeasonDisc", "_WE", "Weekend_OFFSET"}}
                Dim sSet As New List(Of String)
                For Each sPersons As String In New String() {"One", "Two", "Three", "Four", "Five", "Six"}
                    Dim sColumn As String = "RatePer" & sPersons & sRates(1)
                    sSet.Add(sColumn & " = CASE WHEN " & sColumn & " <> 0 THEN " & sColumn & " + @Offset ELSE " & sColumn & " END")
                Next
                Exec("UPDATE [" & sRates(0) & "] SET " & String.Join(", ", sSet) & " WHERE SeasonID = @ID AND RoomTypeID = @RoomTypeID",
                     Param("@Offset", dr(sRates(2))), Param("@ID", iNewID), Param("@RoomTypeID", dr("RoomTypeID")))
            Next
        Next
        For Each dr As DataRow In ReadDT("SELECT PackageID FROM [Package] WHERE SeasonID = @ID", "Package", Param("@ID", iSourceSeasonID)).Rows
            CopyPackage(CInt(dr(0)), iSourceSeasonID, iNewID)
        Next
    End Sub

    Public Shared Function GetPackage() As DataSet
        Return ReadDS("SELECT * FROM [Package] ORDER BY PackageID", "Package")
    End Function

    Public Shared Function GetPackageDetail() As DataSet
        Return ReadDS("SELECT * FROM [PackageDetail] ORDER BY PackageDetailID", "PackageDetail")
    End Function

    ''' <summary>
    ''' Deletes a package and its details unless a reservation holds it. Returns True when the
    ''' package is on a reservation (nothing is deleted).
    ''' </summary>
    Public Shared Function DeletePackage(ByVal iPackageID As Integer) As Boolean
        If Count("SELECT COUNT(*) FROM [ReservationPackage] WHERE PackageID = @ID", Param("@ID", iPackageID)) > 0 Then Return True
        Exec("DELETE FROM [PackageDetail] WHERE PackageID = @ID", Param("@ID", iPackageID))
        Exec("DELETE FROM [Package] WHERE PackageID = @ID", Param("@ID", iPackageID))
        Return False
    End Function

    ''' <summary>Copies a package and its details from one season into another.</summary>
    Public Shared Sub CopyPackage(ByVal iPackageID As Integer, ByVal iSourceSeasonID As Integer, ByVal iDestSeasonID As Integer)
        Dim dtPkg As DataTable = ReadDT("SELECT * FROM [Package] WHERE PackageID = @ID AND SeasonID = @SeasonID", "Package", Param("@ID", iPackageID), Param("@SeasonID", iSourceSeasonID))
        If dtPkg.Rows.Count = 0 Then Throw New ArgumentException("Package " & iPackageID.ToString & " is not in season " & iSourceSeasonID.ToString)
        Dim iNewID As Integer = InsertCopy(dtPkg.Rows(0), "Package", "PackageID", New Dictionary(Of String, Object) From {{"SeasonID", iDestSeasonID}})
        For Each dr As DataRow In ReadDT("SELECT * FROM [PackageDetail] WHERE PackageID = @ID", "PackageDetail", Param("@ID", iPackageID)).Rows
            InsertCopy(dr, "PackageDetail", "PackageDetailID", New Dictionary(Of String, Object) From {{"PackageID", iNewID}})
        Next
    End Sub

    ''' <summary>
    ''' Copies the rates of a room type in one season to a room type in another season: the
    ''' room type's own rates (bRoomTypeRates) or its discount code rates. Rates already held by
    ''' the destination are replaced.
    ''' </summary>
    Public Shared Sub CopyRoomType(ByVal iSourceSeasonID As Integer, ByVal iSourceRoomTypeID As Integer, ByVal iDestSeasonID As Integer, ByVal iDestRoomTypeID As Integer, ByVal bRoomTypeRates As Boolean)
        Dim sTable As String = If(bRoomTypeRates, "SeasonRate", "SeasonDiscountRate")
        Dim sKey As String = If(bRoomTypeRates, "SeasonRateID", "SeasonDiscountRateID")
        Exec("DELETE FROM [" & sTable & "] WHERE SeasonID = @SeasonID AND RoomTypeID = @RoomTypeID", Param("@SeasonID", iDestSeasonID), Param("@RoomTypeID", iDestRoomTypeID))
        For Each dr As DataRow In ReadDT("SELECT * FROM [" & sTable & "] WHERE SeasonID = @SeasonID AND RoomTypeID = @RoomTypeID", sTable,
                                         Param("@SeasonID", iSourceSeasonID), Param("@RoomTypeID", iSourceRoomTypeID)).Rows
            InsertCopy(dr, sTable, sKey, New Dictionary(Of String, Object) From {{"SeasonID", iDestSeasonID}, {"RoomTypeID", iDestRoomTypeID}})
        Next
    End Sub

    ''' <summary>Inserts a copy of a row (without its key, with the given columns changed); returns the new key.</summary>
    Friend Shared Function InsertCopy(ByVal dr As DataRow, ByVal sTable As String, ByVal sKey As String, ByVal oChanges As Dictionary(Of String, Object)) As Integer
        Dim sCols As New List(Of String)
        Dim oParams As New List(Of SqlParameter)
        For Each dc As DataColumn In dr.Table.Columns
            If String.Compare(dc.ColumnName, sKey, True) = 0 Then Continue For
            sCols.Add(dc.ColumnName)
            Dim oValue As Object = If(oChanges.ContainsKey(dc.ColumnName), oChanges(dc.ColumnName), dr(dc))
            oParams.Add(Param("@p" & oParams.Count.ToString, oValue))
        Next
        Dim sNames As New List(Of String)
        For Each p As SqlParameter In oParams
            sNames.Add(p.ParameterName)
        Next
        Exec("INSERT INTO [" & sTable & "] ([" & String.Join("], [", sCols) & "]) VALUES (" & String.Join(", ", sNames) & ")", oParams.ToArray)
        Return CInt(ReadDT("SELECT @@IDENTITY", "Key").Rows(0)(0))
    End Function

    ''' <summary>The discount codes, with the caller's ORDER BY (or WHERE) text.</summary>
    Public Shared Function DiscountCodeSetup(ByVal sOrderBy As String) As DataTable
        Return ReadInOrder("DiscountCode", {"DiscountCodeID", "DiscountCode", "Description", "DiscountType", "DiscountPercentage", "DiscountAmount",
                           "AllowWeekDay", "AllowWeekEnd", "RateTierID", "AcctCodeID", "PostSeparately", "ShowAvail", "Active", "WD_ConfirmCodeID",
                           "WE_ConfirmCodeID", "WD_CXLCodeID", "WE_CXLCodeID", "RatePrivate", "RateLevelID", "Priority", "BW"}, sOrderBy)
    End Function

    ''' <summary>Deletes a discount code with its blockout days; fails while a reservation uses it.</summary>
    Public Shared Sub DeleteDiscount(ByVal sDiscountCodeID As String)
        Dim iID As Integer = CInt(sDiscountCodeID)
        If Count("SELECT COUNT(*) FROM [Reservation] WHERE (DiscountCodeDayID = @ID OR DiscountCodeWkndID = @ID) AND ResStatusID <> 5", Param("@ID", iID)) > 0 Then
            Throw New InvalidOperationException("The discount code is used by a reservation and cannot be deleted.")
        End If
        Exec("DELETE FROM [DiscountBlockOut] WHERE DiscountCodeID = @ID", Param("@ID", iID))
        Exec("DELETE FROM [DiscountCode] WHERE DiscountCodeID = @ID", Param("@ID", iID))
    End Sub

    ''' <summary>
    ''' After a discount code changed its type: its seasonal rates no longer fit, so they are
    ''' removed (the user enters them again), as the screen's warning says.
    ''' </summary>
    Public Shared Sub UpdateRateChangeDiscountCode(ByVal iDiscountCodeID As Integer)
        Exec("DELETE FROM [SeasonDiscountRate] WHERE DiscountCodeID = @ID", Param("@ID", iDiscountCodeID))
    End Sub
#End Region

#Region "Peak dates (rate changes of one day)"
    ''' <summary>
    ''' Copies the rate changes of dFromDate (one room type or all with -1, one discount code or all
    ''' with -1) to dAvailDate with the new description. A day that already has the row is
    ''' replaced only with bOverwrite.
    ''' </summary>
    Public Shared Sub CopyPeakDate(ByVal dFromDate As Date, ByVal iRoomTypeID As Integer, ByVal iDiscountCodeID As Integer, ByVal sDescription As String,
                                   ByVal dAvailDate As Date, ByVal bOverwrite As Boolean)
        For Each dr As DataRow In PeakRows(dFromDate, iRoomTypeID, iDiscountCodeID).Rows
            Dim oDiscount As Object = dr("DiscountCodeID")
            Dim sSame As String = "CONVERT(date, AvailDate) = @Day AND RoomTypeID = @RoomTypeID AND " & If(IsDBNull(oDiscount), "DiscountCodeID IS NULL", "DiscountCodeID = @DiscountCodeID")
            If Count("SELECT COUNT(*) FROM [TWRateChange] WHERE " & sSame, SameDayParams(dAvailDate, dr)) > 0 Then
                If Not bOverwrite Then Continue For
                Exec("DELETE FROM [TWRateChange] WHERE " & sSame, SameDayParams(dAvailDate, dr))
            End If
            InsertCopy(dr, "TWRateChange", "TW_RateChangeID", New Dictionary(Of String, Object) From {{"AvailDate", SqlDay(dAvailDate)}, {"Description", sDescription}})
        Next
    End Sub

    Private Shared Function SameDayParams(ByVal dDay As Date, ByVal dr As DataRow) As SqlParameter()
        Dim oParams As New List(Of SqlParameter) From {Param("@Day", SqlDay(dDay)), Param("@RoomTypeID", dr("RoomTypeID"))}
        If Not IsDBNull(dr("DiscountCodeID")) Then oParams.Add(Param("@DiscountCodeID", dr("DiscountCodeID")))
        Return oParams.ToArray
    End Function

    ''' <summary>The rate changes of one day (room type and discount code -1 for all).</summary>
    Public Shared Function GetPeakDates(ByVal dAvailDate As Date, ByVal iRoomTypeID As Integer, ByVal iDiscountCodeID As Integer) As DataTable
        Return PeakRows(dAvailDate, iRoomTypeID, iDiscountCodeID)
    End Function

    Private Shared Function PeakRows(ByVal dDate As Date, ByVal iRoomTypeID As Integer, ByVal iDiscountCodeID As Integer) As DataTable
        Dim sSQL As String = "SELECT * FROM [TWRateChange] WHERE CONVERT(date, AvailDate) = @Day"
        Dim oParams As New List(Of SqlParameter) From {Param("@Day", SqlDay(dDate))}
        If iRoomTypeID <> -1 Then sSQL &= " AND RoomTypeID = @RoomTypeID" : oParams.Add(Param("@RoomTypeID", iRoomTypeID))
        If iDiscountCodeID <> -1 Then sSQL &= " AND DiscountCodeID = @DiscountCodeID" : oParams.Add(Param("@DiscountCodeID", iDiscountCodeID))
        Return ReadDT(sSQL & " ORDER BY RoomTypeID, DiscountCodeID", "TWRateChange", oParams.ToArray)
    End Function
#End Region

End Class
