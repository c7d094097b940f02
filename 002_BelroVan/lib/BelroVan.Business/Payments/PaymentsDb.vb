Imports System.Data.SqlClient
Imports BelroVan.Data

''' <summary>
''' The payment classes' own helpers on the program's database (the queries themselves go
''' through FrontOfficeDb's P, QueryDT, Exec and Scalar).
''' </summary>
Friend Module PaymentsDb

    ''' <summary>Runs an INSERT and returns the key of the new row.</summary>
    Friend Function InsertRow(ByVal sSQL As String, ParamArray oParams() As SqlParameter) As Integer
        SyncLock DataGlobals.SQLServer
            FrontOfficeDb.Exec(sSQL, oParams)
            Return CInt(Scalar("SELECT @@IDENTITY"))
        End SyncLock
    End Function

    ''' <summary>A value of a row as a decimal (0 when NULL).</summary>
    Friend Function Dec(ByVal o As Object) As Decimal
        If o Is Nothing OrElse IsDBNull(o) Then Return 0D
        Return CDec(o)
    End Function

    ''' <summary>The first column of the first row as a decimal (0 when there is none).</summary>
    Friend Function ScalarDec(ByVal sSQL As String, ParamArray oParams() As SqlParameter) As Decimal
        Return Dec(Scalar(sSQL, oParams))
    End Function

    ''' <summary>The WHERE text that picks a folio's rows: 1 guest (ResSubFolioID), 2 group, else house account.</summary>
    Friend Function FolioColumn(ByVal iFolioType As Integer) As String
        Select Case iFolioType
            Case 1 : Return "ResSubFolioID"
            Case 2 : Return "GroupSubFolioID"
            Case Else : Return "HouseAcctID"
        End Select
    End Function

End Module
