Partial Public Module Globals

    ''' <summary>Constants shared by the screens.</summary>
    Public Class Constants
        Public Const vbCrLf As String = Microsoft.VisualBasic.ControlChars.CrLf

        ''' <summary>ResWaitListStatus.ResWaitStatusID of a waiting-list entry.</summary>
        Public Enum ResWaitStatus
            Pending = 1
            Avail = 2
            Filled = 3
            Canceled = 4
            Expired = 5
        End Enum

        ''' <summary>Table names.</summary>
        Public Class TblName
            Public Const ResWaitList As String = "ResWaitList"
            Public Const ResWaitListStatus As String = "ResWaitListStatus"
        End Class
    End Class

    ''' <summary>ReservationSubFolio.SubFolioTypeID.</summary>
    Public Enum FolioTypes
        REGULAR_FOLIO = 1
        ROOMLESS_FOLIO = 2
        NAME_ONLY_FOLIO = 3
        INCIDENTAL_FOLIO = 4
    End Enum

    ''' <summary>GroupAllocation.GuaranteeType, in the order of the guarantee combo (RM &amp; TAX, ALL CHARGES, NONE).</summary>
    Public Enum GuaranteeTypes
        RM_TAX = 0
        ALL_CHARGES = 1
        NO_BILL = 2
    End Enum

    ''' <summary>The property's country setting (SystemParam): Italian or Mexican local rules.</summary>
    Public Class Country

        Private Shared Function SystemFlag(ByVal sColumn As String) As Boolean
            Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT * FROM SystemParam", "SystemParam")
            If dt.Rows.Count = 0 OrElse Not dt.Columns.Contains(sColumn) OrElse IsDBNull(dt.Rows(0)(sColumn)) Then Return False
            Return CBool(dt.Rows(0)(sColumn))
        End Function

        ''' <summary>SystemParam.ItalyLocal: the Italian fiscal rules apply.</summary>
        Public Shared Function IsItalyLocal() As Boolean
            Return SystemFlag("ItalyLocal")
        End Function

        ''' <summary>SystemParam.IsMexTax: the Mexican tax rules apply.</summary>
        Public Shared Function IsMexicoLocal() As Boolean
            Return SystemFlag("IsMexTax")
        End Function

        ''' <summary>Mexican rules with DataExpress as the invoice provider (MexTaxConfig.ProviderID 1).</summary>
        Public Shared Function IsDataExpress() As Boolean
            Return IsMexicoLocal() AndAlso New BelroVan.Data.Mexico.MexTaxConfigRepository().Retrieve().ProviderID = 1
        End Function

        ''' <summary>The property's country (PropertyInfo.Country, a Country's ID) is France, its name compared without case.</summary>
        Public Shared Function IsFranceLocal() As Boolean
            Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT C.CountryName AS [Country] FROM PropertyInfo P INNER JOIN Country C ON C.CountryID = P.Country", "PropertyInfo")
            Return dt.Rows.Count > 0 AndAlso String.Equals(Trim(dt.Rows(0)("Country") & ""), "France", StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

End Module
