Imports BelroVan.Business.Globals

''' <summary>The companies (sales source codes, SalesSourceCode) a reservation is booked for.</summary>
Partial Public NotInheritable Class Reservation

    ''' <summary>Whether a company with this code exists.</summary>
    Public Shared Function SalesSourceCodeExists(ByVal sCode As String) As Boolean
        Return ScalarInt("SELECT COUNT(*) FROM SalesSourceCode WHERE SourceCode = @Code", P("@Code", Trim(sCode & ""))) > 0
    End Function

    ''' <summary>The SourceCodeID of the company with this code (0 when there is none).</summary>
    Public Shared Function GetSourceCodeIDByCompanyCode(ByVal sCode As String) As Integer
        Return ScalarInt("SELECT SourceCodeID FROM SalesSourceCode WHERE SourceCode = @Code", P("@Code", Trim(sCode & "")))
    End Function

    ''' <summary>The company's code ("" when there is none).</summary>
    Public Shared Function GetSalesSourceCode(ByVal iSourceCodeID As Integer) As String
        Return ScalarStr("SELECT SourceCode FROM SalesSourceCode WHERE SourceCodeID = @ID", P("@ID", iSourceCodeID))
    End Function

    ''' <summary>
    ''' The next free company code of iLength digits: one more than the highest code of that many
    ''' digits, with leading zeros ("00000001" for the first).
    ''' </summary>
    Public Shared Function GetNewCompanyCode(ByVal iLength As Integer) As String
        Dim lMax As Long = 0
        For Each r As DataRow In QueryDT("SELECT SourceCode FROM SalesSourceCode WHERE LEN(SourceCode) = @Len", "SalesSourceCode", P("@Len", iLength)).Rows
            Dim l As Long
            If Long.TryParse(CStr(r("SourceCode")), l) Then lMax = Math.Max(lMax, l)
        Next
        Return (lMax + 1).ToString().PadLeft(iLength, "0"c)
    End Function

End Class
