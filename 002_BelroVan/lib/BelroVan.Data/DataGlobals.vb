''' <summary>
''' The program's shared database connection, and the reads of whole tables and views (vw_VM_...,
''' in Schema.sql) that the program makes through it.
''' </summary>
Public NotInheritable Class DataGlobals

    ''' <summary>The connection BelroVan.Business.Globals.SQLServer hands on to.</summary>
    Public Shared ReadOnly SQLServer As New SQLServerDatabase

    ''' <summary>
    ''' The private constructor means no instances can be made; every member is shared.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Builds SELECT * FROM [table] followed by sWhere exactly as given, so sWhere must be empty or
    ''' a complete clause such as "WHERE PropertyID = 1", which gives SELECT * FROM [PropertyInfo]
    ''' WHERE PropertyID = 1. The text goes into the SQL as it stands rather than as a parameter,
    ''' and the table name is passed along as the second argument.
    ''' </summary>
    Private Shared Function SelectFrom(ByVal sTable As String, ByVal sWhere As String) As DataTable
        Return SQLServer.ExecSQLReturnDT("SELECT * FROM [" & sTable & "] " & sWhere, sTable)
    End Function

    ''' <summary>
    ''' Reads of base tables, each one a single call to SelectFrom with the table name fixed.
    ''' </summary>
    Public NotInheritable Class Tables
        Private Sub New()
        End Sub

        Public Shared Function PropertyInfo(ByVal sWhere As String) As DataTable
            Return SelectFrom("PropertyInfo", sWhere)
        End Function

        Public Shared Function MaintWorkOrder(ByVal sWhere As String) As DataTable
            Return SelectFrom("MaintWorkOrder", sWhere)
        End Function

        ''' <summary>Writes the table's changes back to the table of its TableName.</summary>
        Public Shared Function Update(ByVal dt As DataTable) As Integer
            Return SQLServer.UpdateByDataTable(dt)
        End Function
    End Class

    ''' <summary>
    ''' Follows the same SelectFrom path as Tables, for a table read kept in a group of its own.
    ''' </summary>
    Public NotInheritable Class Tables2011
        Private Sub New()
        End Sub

        Public Shared Function WebRoomTypeQualifiers(ByVal sWhere As String) As DataTable
            Return SelectFrom("WebRoomTypeQualifiers", sWhere)
        End Function
    End Class

    ''' <summary>
    ''' Reads of the vw_VM_ views: some return the DataTable and some return its DefaultView.
    ''' </summary>
    Public NotInheritable Class Views
        Private Sub New()
        End Sub

        ''' <summary>An export reads every row, or only the first with bShowOnlyOneRecord.</summary>
        Private Shared Function Export(ByVal sView As String, ByVal sWhere As String, ByVal bShowOnlyOneRecord As Boolean) As DataTable
            ' TOP 1 goes straight after SELECT, so with bShowOnlyOneRecord the result has at most
            ' one row. Which row that is depends on any ORDER BY in sWhere; for example, passing
            ' "ORDER BY 1" with True runs SELECT TOP 1 * FROM [view] ORDER BY 1.
            Return SQLServer.ExecSQLReturnDT("SELECT " & If(bShowOnlyOneRecord, "TOP 1 ", "") & "* FROM [" & sView & "] " & sWhere, sView)
        End Function

        Public Shared Function vw_VM_SAMGuest(ByVal sWhere As String) As DataTable
            Return SelectFrom("vw_VM_SAMGuest", sWhere)
        End Function

        Public Shared Function vw_VM_SAMGuestFinancials(ByVal sWhere As String) As DataTable
            Return SelectFrom("vw_VM_SAMGuestFinancials", sWhere)
        End Function

        Public Shared Function vw_VM_SAMAgent(ByVal sWhere As String) As DataTable
            Return SelectFrom("vw_VM_SAMAgent", sWhere)
        End Function

        Public Shared Function vw_VM_SAMCLAcct(ByVal sWhere As String) As DataTable
            Return SelectFrom("vw_VM_SAMCLAcct", sWhere)
        End Function

        Public Shared Function vw_VM_SAMSource(ByVal sWhere As String) As DataTable
            Return SelectFrom("vw_VM_SAMSource", sWhere)
        End Function

        Public Shared Function vw_VM_ReservationStats(ByVal sWhere As String) As DataTable
            Return SelectFrom("vw_VM_ReservationStats", sWhere)
        End Function

        Public Shared Function vw_VM_RoomTypeOfSeason(ByVal sWhere As String) As DataTable
            Return SelectFrom("vw_VM_RoomTypeOfSeason", sWhere)
        End Function

        Public Shared Function vw_VM_SetAccAcc(ByVal sWhere As String) As DataView
            ' Returns the table's DefaultView, so callers can sort or filter in memory without
            ' another query; the underlying DataTable stays reachable through the view's Table
            ' property.
            Return SelectFrom("vw_VM_SetAccAcc", sWhere).DefaultView
        End Function

        Public Shared Function vw_VM_SetAccAccDisplay(ByVal sWhere As String) As DataView
            Return SelectFrom("vw_VM_SetAccAccDisplay", sWhere).DefaultView
        End Function

        Public Shared Function vw_VM_GuestHistoryLU(ByVal sWhere As String) As DataView
            Return SelectFrom("vw_VM_GuestHistoryLU", sWhere).DefaultView
        End Function

        ''' <summary>
        ''' The export reads differ from the other view reads only by the optional TOP 1 limit.
        ''' </summary>
        Public Shared Function vw_VM_SAMGuestExport(ByVal sWhere As String, ByVal bShowOnlyOneRecord As Boolean) As DataTable
            Return Export("vw_VM_SAMGuestExport", sWhere, bShowOnlyOneRecord)
        End Function

        Public Shared Function vw_VM_SAMAgentExport(ByVal sWhere As String, ByVal bShowOnlyOneRecord As Boolean) As DataTable
            Return Export("vw_VM_SAMAgentExport", sWhere, bShowOnlyOneRecord)
        End Function

        Public Shared Function vw_VM_SAMCLAcctExport(ByVal sWhere As String, ByVal bShowOnlyOneRecord As Boolean) As DataTable
            Return Export("vw_VM_SAMCLAcctExport", sWhere, bShowOnlyOneRecord)
        End Function

        Public Shared Function vw_VM_SAMSourceExport(ByVal sWhere As String, ByVal bShowOnlyOneRecord As Boolean) As DataTable
            Return Export("vw_VM_SAMSourceExport", sWhere, bShowOnlyOneRecord)
        End Function
    End Class
End Class
