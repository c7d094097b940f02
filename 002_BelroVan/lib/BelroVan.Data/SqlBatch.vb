' Runs a T-SQL batch in stages. Run tokenizes the batch and Split cuts it into statements. RunUnit
' walks those statements recursively, handling blocks, IF, WHILE and TRY/CATCH, and passes single
' statements to RunStatement. RunStatement handles variables and control words itself and sends
' the rest through SqlDialect.Rewrite to Command, which binds every variable the rewritten text
' names from mVars. mVars, mTypes and mCtx carry variable values, declared types, value classes,
' date order and column classes across statements. Only the first result set or value is kept,
' changed rows are summed, and RETURN stops every later statement from running. ColumnClasses
' caches column classes per connection string for all instances.
Imports System.Globalization
Imports Mono.Data.Sqlite

''' <summary>
''' Runs a T-SQL batch on a SQLite connection as SQL Server would: the batch is split into its
''' statements (T-SQL needs no semicolons between them), each statement is rewritten by
''' SqlDialect and run with the batch's variables bound as parameters. The statements SQLite has
''' no form for are carried out here: DECLARE and SET of variables, SELECT @v = ..., IF/ELSE,
''' WHILE, BEGIN/END, TRY/CATCH, RETURN, SET DATEFORMAT, BEGIN TRAN/COMMIT/ROLLBACK; SET options
''' and PRINT are accepted; USE and the server's procedures (sp_password) go to the
''' SQLServerDatabase that runs the batch. The caller's parameters are the batch's first variables.
''' </summary>
Friend NotInheritable Class SqlBatch

    ''' <summary>
    ''' Run picks its return value by this mode, and RunSql and Exec capture a result only when the
    ''' mode is not NonQuery.
    ''' </summary>
    Public Enum RunMode
        ''' <summary>Counts the rows the INSERT, UPDATE and DELETE statements changed.</summary>
        NonQuery
        ''' <summary>Fills a table with the first result.</summary>
        Table
        ''' <summary>Gives the first column of the first row of the first result.</summary>
        Scalar
    End Enum

    ''' <summary>
    ''' Not ReadOnly because USE replaces it with the server's current connection, and every command
    ''' built after that uses the new one.
    ''' </summary>
    Private mConn As SqliteConnection
    ''' <summary>
    ''' The caller's transaction. Every command is enlisted in it, and while it is set the batch's
    ''' BEGIN TRAN, COMMIT and ROLLBACK are skipped.
    ''' </summary>
    Private ReadOnly mTrans As SqliteTransaction
    Private ReadOnly mServer As SQLServerDatabase
    Private ReadOnly mMode As RunMode
    ''' <summary>
    ''' Variable values keyed by name with its @, matched case-insensitively. NULL is held as
    ''' DBNull.Value, so a declared variable is always found by Command.
    ''' </summary>
    Private ReadOnly mVars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' Declared types, filled only by DECLARE. The caller's parameters have no entry here, so
    ''' Assign stores their values unconverted.
    ''' </summary>
    Private ReadOnly mTypes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' Shared with SqlDialect.Rewrite: the class of each variable, the DATEFORMAT order, the column
    ''' classes source, the object lookup and the Stale flag set after schema changes.
    ''' </summary>
    Private ReadOnly mCtx As New SqlContext
    ''' <summary>
    ''' The caller's table in Table mode. mHasResult turns True once the first result is taken, and
    ''' later result sets are then run without being read.
    ''' </summary>
    Private mResult As DataTable
    Private mScalar As Object
    Private mHasResult As Boolean
    ''' <summary>
    ''' Sum of the rows changed by INSERT, UPDATE, DELETE, REPLACE and MERGE, plus positive counts
    ''' returned by procedures. It is the NonQuery result.
    ''' </summary>
    Private mChanges As Integer
    ''' <summary>
    ''' Set by RETURN. RunUnit still walks the remaining statements to find their ends but runs none
    ''' of them.
    ''' </summary>
    Private mReturned As Boolean

    Private Sub New(ByVal oConn As SqliteConnection, ByVal oTrans As SqliteTransaction, ByVal oServer As SQLServerDatabase, ByVal mode As RunMode)
        mConn = oConn
        mTrans = oTrans
        mServer = oServer
        mMode = mode
        ' The lambda reads mConn when it is called, not when it is built, so after USE the column
        ' classes come from the new catalog.
        mCtx.ColumnSource = Function() ColumnClasses(mConn, mTrans)
        mCtx.ObjectExists = AddressOf ObjectExists
    End Sub

    ''' <summary>
    ''' Runs sSQL with the parameters (name with its @, value). NonQuery returns the rows changed,
    ''' Scalar the first value (Nothing when there is no row), Table fills dtResult and returns it.
    ''' </summary>
    Public Shared Function Run(ByVal oConn As SqliteConnection, ByVal oTrans As SqliteTransaction, ByVal sSQL As String,
                               ByVal params As IEnumerable(Of KeyValuePair(Of String, Object)), ByVal mode As RunMode,
                               ByVal oServer As SQLServerDatabase, Optional ByVal dtResult As DataTable = Nothing) As Object
        SqlServerFunctions.Register()
        Dim b As New SqlBatch(oConn, oTrans, oServer, mode)
        b.mResult = dtResult
        If params IsNot Nothing Then
            For Each p As KeyValuePair(Of String, Object) In params
                ' A parameter named "id" becomes "@id", so callers may pass names with or without
                ' the @.
                Dim sName As String = If(p.Key.StartsWith("@"), p.Key, "@" & p.Key)
                ' Nothing becomes DBNull.Value, so the variable exists and binds as NULL.
                b.mVars(sName) = If(p.Value, DBNull.Value)
                ' The value's class tells the rewriter how to treat the variable. For example, a
                ' String is Text and an Integer is Number.
                b.mCtx.Variables(sName) = ValueClass(p.Value)
            Next
        End If
        Dim stmts As List(Of List(Of SqlToken)) = Split(SqlDialect.Tokenize(sSQL))
        Dim i As Integer = 0
        ' RunUnit returns the index after the unit it consumed, so a block or an IF with its ELSE
        ' advances several statements at once.
        While i < stmts.Count
            i = b.RunUnit(stmts, i, True)
        End While
        Select Case mode
            ' A DBNull result is returned as Nothing, and so is a batch that produced no value.
            Case RunMode.Scalar : Return If(b.mScalar Is DBNull.Value, Nothing, b.mScalar)
            Case RunMode.Table : Return dtResult
            Case Else : Return b.mChanges
        End Select
    End Function

    ''' <summary>The text SQLite runs for one statement (the adapters' SELECT of UpdateByDataTable).</summary>
    Public Shared Function Translate(ByVal oConn As SqliteConnection, ByVal sSQL As String) As String
        SqlServerFunctions.Register()
        Dim ctx As New SqlContext With {.ColumnSource = Function() ColumnClasses(oConn, Nothing)}
        ' Each statement is rewritten on its own, with no variables bound and no transaction, and
        ' the results are joined with "; ".
        Return String.Join("; ", Split(SqlDialect.Tokenize(sSQL)).Select(Function(s) SqlDialect.Rewrite(s, ctx)))
    End Function

    Private Shared Function ValueClass(ByVal v As Object) As SqlClass
        ' NULL and byte arrays get no class. Every type not listed here, including Boolean and the
        ' numeric types, counts as Number.
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return SqlClass.Unknown
        If TypeOf v Is String OrElse TypeOf v Is Char OrElse TypeOf v Is Guid Then Return SqlClass.Text
        If TypeOf v Is Date OrElse TypeOf v Is DateTimeOffset Then Return SqlClass.DateTime
        If TypeOf v Is Byte() Then Return SqlClass.Unknown
        Return SqlClass.Number
    End Function

#Region "Statements"
    ''' <summary>
    ''' Drops only whitespace tokens, so index positions in the result refer to meaningful tokens.
    ''' </summary>
    Private Shared Function Sig(ByVal tokens As List(Of SqlToken)) As List(Of SqlToken)
        Return tokens.Where(Function(t) t.Kind <> SqlTokenKind.Space).ToList()
    End Function

    Private Shared Function WordOf(ByVal sig As List(Of SqlToken), ByVal i As Integer) As String
        ' Gives "" past the end, so checks such as WordOf(g, 1) = "TRY" are safe on one-word
        ' statements.
        Return If(i < sig.Count, sig(i).Word, "")
    End Function

    ''' <summary>
    ''' One of these words can start a new statement only at the top level, outside parentheses,
    ''' CASE and trigger bodies. The Select in Split decides each word against the statement so far.
    ''' </summary>
    Private Shared ReadOnly Starters As New HashSet(Of String) From {
        "DECLARE", "PRINT", "RETURN", "USE", "DROP", "TRUNCATE", "WHILE", "COMMIT", "ROLLBACK", "RAISERROR", "THROW",
        "BREAK", "CONTINUE", "RESTORE", "BACKUP", "GRANT", "REVOKE", "DENY", "DBCC", "WAITFOR", "CHECKPOINT", "ALTER", "CREATE",
        "INSERT", "UPDATE", "DELETE", "MERGE", "EXEC", "EXECUTE", "SET", "SELECT", "IF", "ELSE", "BEGIN", "END", "GO", "WITH", "SAVE"}

    ''' <summary>Splits a batch into its statements; BEGIN, END and ELSE stand as statements of their own.</summary>
    Public Shared Function Split(ByVal tokens As List(Of SqlToken)) As List(Of List(Of SqlToken))
        Dim stmts As New List(Of List(Of SqlToken))
        Dim cur As New List(Of SqlToken)
        Dim depth As Integer = 0, caseDepth As Integer = 0, bodyDepth As Integer = 0
        Dim first As String = "", prev As String = ""
        Dim insertBody As Boolean = False, forceSplit As Boolean = False
        ' Keeps the gathered tokens unless they are empty or a lone GO, then resets the state kept
        ' per statement. forceSplit is reset by the callers, not here.
        Dim flush = Sub()
                        Dim s As List(Of SqlToken) = Sig(cur)
                        If s.Count > 0 AndAlso Not (s.Count = 1 AndAlso s(0).Word = "GO") Then stmts.Add(cur)
                        cur = New List(Of SqlToken)
                        first = ""
                        prev = ""
                        insertBody = False
                    End Sub
        For i As Integer = 0 To tokens.Count - 1
            Dim t As SqlToken = tokens(i)
            If t.Kind = SqlTokenKind.Space Then
                ' Leading whitespace is dropped so a statement's first token is meaningful.
                If cur.Count > 0 Then cur.Add(t)
                Continue For
            End If
            ' A semicolon ends a statement only at the top level. Inside parentheses or a trigger
            ' body it stays in the text.
            If t.Kind = SqlTokenKind.Op AndAlso t.Text = ";" AndAlso depth = 0 AndAlso bodyDepth = 0 Then
                flush()
                forceSplit = False
                Continue For
            End If
            Dim w As String = t.Word
            ' Looks ahead to the next meaningful token: its Word for words, its text otherwise, so
            ' "(" or "TRAN" can be tested.
            Dim nextWord As String = ""
            For k As Integer = i + 1 To tokens.Count - 1
                If tokens(k).Kind <> SqlTokenKind.Space Then
                    nextWord = If(tokens(k).Kind = SqlTokenKind.Word, tokens(k).Word, tokens(k).Text)
                    Exit For
                End If
            Next
            Dim startNew As Boolean = False
            ' Nothing splits until the statement has begun or while inside parentheses, a CASE or
            ' a trigger body.
            If first <> "" AndAlso depth = 0 AndAlso caseDepth = 0 AndAlso bodyDepth = 0 Then
                If forceSplit Then
                    ' Set by the token before (lone BEGIN, END, ELSE or GO, or BEGIN TRY/CATCH),
                    ' so whatever follows starts a new statement.
                    startNew = True
                ElseIf Starters.Contains(w) AndAlso prev <> "OR" Then
                    ' Inside a view, trigger or procedure the statement words belong to its definition.
                    Dim inDefinition As Boolean = (first = "CREATE" OrElse first = "ALTER") AndAlso
                        cur.Exists(Function(x) x.Word = "VIEW" OrElse x.Word = "TRIGGER" OrElse x.Word = "PROCEDURE" OrElse x.Word = "PROC" OrElse x.Word = "FUNCTION")
                    ' The check on prev above keeps CREATE OR ALTER together. In INSERT INTO t
                    ' SELECT 1 the SELECT stays, but in INSERT INTO t VALUES (1) SELECT 2 it
                    ' splits, because VALUES already set insertBody.
                    Select Case w
                        Case "SELECT"
                            ' SELECT continues a statement in these cases: after
                            ' UNION/ALL/EXCEPT/INTERSECT, before an INSERT's body, inside a
                            ' definition or a CTE, after AS, and in DECLARE c CURSOR FOR SELECT.
                            startNew = Not (prev = "UNION" OrElse prev = "ALL" OrElse prev = "EXCEPT" OrElse prev = "INTERSECT" OrElse
                                            (first = "INSERT" AndAlso Not insertBody) OrElse inDefinition OrElse first = "WITH" OrElse prev = "AS" OrElse
                                            (first = "DECLARE" AndAlso prev = "FOR"))
                        Case "INSERT", "UPDATE", "DELETE", "MERGE"
                            ' Keeps WITH x AS (...) DELETE FROM ... as one statement.
                            startNew = Not (inDefinition OrElse first = "WITH")
                        Case "EXEC", "EXECUTE"
                            ' Keeps INSERT INTO t EXEC p as one statement.
                            startNew = Not (first = "INSERT" AndAlso Not insertBody)
                        Case "SET"
                            ' SET belongs to UPDATE t SET ... and to MERGE ... UPDATE SET.
                            startNew = Not (first = "UPDATE" OrElse first = "MERGE" OrElse inDefinition)
                        Case "IF"
                            ' Keeps forms such as DROP TABLE IF EXISTS in one statement.
                            startNew = Not (prev = "TABLE" OrElse prev = "VIEW" OrElse prev = "INDEX" OrElse prev = "TRIGGER" OrElse prev = "PROCEDURE" OrElse prev = "FUNCTION" OrElse (inDefinition AndAlso prev = "AS"))
                        Case "WITH"
                            ' WITH starts a statement unless it is a hint or clause: WITH
                            ' (NOLOCK), TOP n WITH TIES, WITH CHECK OPTION or WITH SCHEMABINDING.
                            startNew = Not inDefinition AndAlso nextWord <> "(" AndAlso nextWord <> "TIES" AndAlso nextWord <> "CHECK" AndAlso nextWord <> "SCHEMABINDING"
                        Case "DROP"
                            ' Keeps ALTER TABLE t DROP COLUMN c together.
                            startNew = Not (inDefinition OrElse first = "ALTER")
                        Case "ALTER", "RETURN", "BEGIN"
                            startNew = Not inDefinition
                        Case Else
                            ' DECLARE, PRINT, USE, TRUNCATE and the other remaining starters
                            ' always open a new statement.
                            startNew = True
                    End Select
                End If
            End If
            If startNew Then
                flush()
                forceSplit = False
            End If
            ' forceSplit affects only the single token after the one that set it.
            forceSplit = False
            If first = "" Then first = If(t.Kind = SqlTokenKind.Word, w, t.Text)
            cur.Add(t)
            If t.Kind = SqlTokenKind.Op AndAlso t.Text = "(" Then depth += 1
            ' Depth never goes below zero, so a stray ")" cannot stop later splitting.
            If t.Kind = SqlTokenKind.Op AndAlso t.Text = ")" Then depth = Math.Max(0, depth - 1)
            ' CASE is tested first, so the END of a CASE closes the CASE and not a block or
            ' trigger body.
            If w = "CASE" Then
                caseDepth += 1
            ElseIf w = "END" AndAlso caseDepth > 0 Then
                caseDepth -= 1
            ElseIf w = "BEGIN" AndAlso first = "CREATE" AndAlso cur.Exists(Function(x) x.Word = "TRIGGER") Then
                ' From the BEGIN of a CREATE TRIGGER, the statements inside stay in the trigger's
                ' text until the matching END.
                bodyDepth += 1
            ElseIf w = "END" AndAlso bodyDepth > 0 Then
                bodyDepth -= 1
            ElseIf depth = 0 AndAlso caseDepth = 0 AndAlso bodyDepth = 0 AndAlso Sig(cur).Count = 1 Then
                ' BEGIN (a block), END and ELSE are statements of their own; BEGIN TRAN, END TRY stay one.
                If (w = "BEGIN" OrElse w = "END") AndAlso Not (nextWord = "TRAN" OrElse nextWord = "TRANSACTION" OrElse nextWord = "TRY" OrElse nextWord = "CATCH" OrElse nextWord = "DISTRIBUTED") Then forceSplit = True
                ' ELSE and GO at the start of a statement stand alone. GO is then dropped by
                ' flush.
                If w = "ELSE" OrElse w = "GO" Then forceSplit = True
            ElseIf depth = 0 AndAlso (first = "BEGIN" OrElse first = "END") AndAlso Sig(cur).Count = 2 AndAlso (w = "TRY" OrElse w = "CATCH") Then
                ' BEGIN TRY, BEGIN CATCH, END TRY and END CATCH each become a two-token statement.
                forceSplit = True
            End If
            ' Once VALUES, SELECT, DEFAULT or EXEC appears at the top level, the INSERT's body has
            ' begun, so a later SELECT or EXEC starts a new statement.
            If first = "INSERT" AndAlso depth = 0 AndAlso (w = "VALUES" OrElse w = "SELECT" OrElse w = "DEFAULT" OrElse w = "EXEC" OrElse w = "EXECUTE") Then insertBody = True
            prev = If(t.Kind = SqlTokenKind.Word, w, t.Text)
        Next
        flush()
        For Each s As List(Of SqlToken) In stmts
            ' Trailing whitespace is trimmed from each statement.
            While s.Count > 0 AndAlso s(s.Count - 1).Kind = SqlTokenKind.Space
                s.RemoveAt(s.Count - 1)
            End While
        Next
        Return stmts
    End Function

    ''' <summary>
    ''' A lone BEGIN, BEGIN TRY or BEGIN CATCH. BEGIN TRAN is an ordinary statement.
    ''' </summary>
    Private Shared Function IsBlockStart(ByVal s As List(Of SqlToken)) As Boolean
        Dim g As List(Of SqlToken) = Sig(s)
        Return WordOf(g, 0) = "BEGIN" AndAlso (g.Count = 1 OrElse WordOf(g, 1) = "TRY" OrElse WordOf(g, 1) = "CATCH")
    End Function

    Private Shared Function IsBlockEnd(ByVal s As List(Of SqlToken)) As Boolean
        Dim g As List(Of SqlToken) = Sig(s)
        Return WordOf(g, 0) = "END" AndAlso (g.Count = 1 OrElse WordOf(g, 1) = "TRY" OrElse WordOf(g, 1) = "CATCH")
    End Function

    ''' <summary>Runs (or, with bRun False, only walks) the statement or block at i; returns the index after it.</summary>
    Private Function RunUnit(ByVal stmts As List(Of List(Of SqlToken)), ByVal i As Integer, ByVal bRun As Boolean) As Integer
        ' Past the end it returns i, so an IF or WHILE at the end of the batch has an empty body.
        If i >= stmts.Count Then Return i
        Dim s As List(Of SqlToken) = stmts(i)
        Dim g As List(Of SqlToken) = Sig(s)
        Dim w As String = WordOf(g, 0)
        If IsBlockStart(s) Then
            Dim bTry As Boolean = WordOf(g, 1) = "TRY"
            Dim failed As Boolean = False
            Dim j As Integer = i + 1
            While j < stmts.Count AndAlso Not IsBlockEnd(stmts(j))
                ' Each inner unit is first walked without running to find where it ends, then run.
                ' That keeps nested IFs and blocks aligned whether or not they run.
                Dim after As Integer = RunUnit(stmts, j, False)
                If bRun AndAlso Not failed Then
                    ' In a TRY block the first error is swallowed. The rest of the TRY block is
                    ' then only walked, and failed decides whether CATCH runs.
                    If bTry Then
                        Try
                            RunUnit(stmts, j, True)
                        Catch ex As Exception
                            failed = True
                        End Try
                    Else
                        ' Outside TRY an error passes to the caller and ends the batch.
                        RunUnit(stmts, j, True)
                    End If
                End If
                j = after
            End While
            ' Steps over the END of the block.
            j += 1
            If bTry AndAlso j < stmts.Count AndAlso IsBlockStart(stmts(j)) AndAlso WordOf(Sig(stmts(j)), 1) = "CATCH" Then
                ' A CATCH right after the TRY runs only when the TRY failed. Otherwise it is only
                ' walked.
                j = RunUnit(stmts, j, bRun AndAlso failed)
            End If
            Return j
        End If
        Select Case w
            Case "IF"
                ' The condition is the tokens after IF. It is evaluated only when the IF runs, so
                ' a skipped branch never touches the database.
                Dim b As Boolean = bRun AndAlso Not mReturned AndAlso Condition(s.Skip(s.IndexOf(g(0)) + 1).ToList())
                ' The next unit, a statement or a block, is the THEN branch.
                Dim j As Integer = RunUnit(stmts, i + 1, b)
                ' The ELSE branch runs only when the IF itself runs and its condition was false.
                If j < stmts.Count AndAlso WordOf(Sig(stmts(j)), 0) = "ELSE" Then j = RunUnit(stmts, j + 1, bRun AndAlso Not b)
                Return j
            Case "WHILE"
                Dim cond As List(Of SqlToken) = s.Skip(s.IndexOf(g(0)) + 1).ToList()
                Dim n As Integer = 0
                ' The condition is re-evaluated before each pass. The body is a single unit, and
                ' RETURN inside it ends the loop.
                While bRun AndAlso Not mReturned AndAlso Condition(cond)
                    RunUnit(stmts, i + 1, True)
                    n += 1
                    If n > 1000000 Then Throw New SqliteException("WHILE ran more than a million times.")
                End While
                ' A final walk of the body gives the index after it.
                Return RunUnit(stmts, i + 1, False)
            Case "ELSE", "END"
                ' An ELSE or END met here has already been handled, or belongs to nothing, and is
                ' skipped.
                Return i + 1
        End Select
        If bRun AndAlso Not mReturned Then RunStatement(s, g)
        Return i + 1
    End Function

    Private Sub RunStatement(ByVal s As List(Of SqlToken), ByVal g As List(Of SqlToken))
        Select Case WordOf(g, 0)
            Case "DECLARE"
                DeclareVariables(s)
            Case "SET"
                ' SET @v = expr, or a compound form: SET @n += 2 is evaluated as SELECT @n + ( 2
                ' ), and the result is stored in @n.
                If g.Count > 2 AndAlso g(1).Kind = SqlTokenKind.Param Then
                    Dim name As String = g(1).Text
                    Dim op As String = If(g.Count > 2, g(2).Text, "")
                    Dim expr As List(Of SqlToken) = s.Skip(s.IndexOf(g(2)) + 1).ToList()
                    If op.Length = 2 AndAlso op.EndsWith("=") Then
                        expr.InsertRange(0, {g(1), New SqlToken(SqlTokenKind.Space, " "), New SqlToken(SqlTokenKind.Op, op.Substring(0, 1)), New SqlToken(SqlTokenKind.Space, " "), New SqlToken(SqlTokenKind.Op, "(")})
                        expr.Add(New SqlToken(SqlTokenKind.Op, ")"))
                    End If
                    Assign(name, Scalar(expr))
                ElseIf WordOf(g, 1) = "DATEFORMAT" AndAlso g.Count > 2 Then
                    ' DATEFORMAT dmy or 'dmy' sets day-first dates. Any order not starting with d,
                    ' such as mdy, sets month-first.
                    mCtx.DayFirst = g(2).NameValue.Trim("'"c).StartsWith("d", StringComparison.OrdinalIgnoreCase)
                End If
                ' SET NOCOUNT, ANSI_NULLS, XACT_ABORT, IDENTITY_INSERT, ... change nothing here.
            Case "PRINT", "GRANT", "DENY", "REVOKE", "DBCC", "CHECKPOINT", "WAITFOR", "SAVE"
            Case "RETURN"
                ' Any value after RETURN is ignored. The remaining statements are walked but not
                ' run.
                mReturned = True
            Case "RAISERROR", "THROW"
                ' The message is the first string literal in the statement. RAISERROR with only a
                ' message number gives the generic text.
                Dim msg As SqlToken = g.FirstOrDefault(Function(t) t.Kind = SqlTokenKind.Str)
                Throw New SqliteException(If(msg Is Nothing, "Error raised by the batch.", msg.StrValue))
            Case "USE"
                If mServer Is Nothing Then Throw New SqliteException("USE needs the program's connection.")
                mServer.UseCatalog(If(g.Count > 1, g(1).NameValue, ""))
                ' mConn is refreshed because UseCatalog opens a new connection. Stale makes the
                ' rewriter read the column classes again.
                mConn = mServer.CurrentConnection
                mCtx.Stale = True
            Case "EXEC", "EXECUTE"
                Exec(s, g)
            Case "BEGIN", "COMMIT", "ROLLBACK"
                ' BEGIN TRAN, COMMIT TRAN, ROLLBACK TRAN: SQLite's BEGIN, COMMIT and ROLLBACK, unless the
                ' caller already holds a transaction.
                If mTrans Is Nothing Then RunText(If(WordOf(g, 0) = "BEGIN", "BEGIN", WordOf(g, 0)))
            Case "SELECT"
                ' SELECT @a = ... stores values in variables and yields no result. Any other
                ' SELECT runs as a query.
                If Not SelectAssign(s) Then RunSql(s, g)
            Case "CREATE"
                ' Only the form CREATE TRIGGER name ON table is rewritten. Any other CREATE goes
                ' to SQLite as rewritten.
                If WordOf(g, 1) = "TRIGGER" AndAlso WordOf(g, 3) = "ON" Then CreateTrigger(s, g) Else RunSql(s, g)
            Case Else
                RunSql(s, g)
        End Select
    End Sub

    ''' <summary>DECLARE @a int = 1, @b varchar(10): each variable with its type and value (NULL when none is given).</summary>
    Private Sub DeclareVariables(ByVal s As List(Of SqlToken))
        ' The statement's first node, DECLARE, is removed, and the rest is split at commas into
        ' one part per variable.
        Dim nodes As List(Of SqlNode) = SqlDialect.Nest(s)
        Dim d As Integer = SqlDialect.NextSig(nodes, 0)
        nodes.RemoveRange(0, d + 1)
        For Each part As List(Of SqlNode) In SqlDialect.SplitCommas(nodes)
            Dim a As Integer = SqlDialect.NextSig(part, 0)
            ' A part that does not start with @name is skipped.
            If a >= part.Count OrElse part(a).Kind <> SqlTokenKind.Param Then Continue For
            Dim name As String = part(a).Token.Text
            Dim eq As Integer = part.FindIndex(Function(x) x.IsOp("="))
            ' The type is everything between the name and "=", or up to the end of the part. For
            ' example, @b varchar(10) gives "varchar(10)".
            Dim typeNodes As List(Of SqlNode) = part.GetRange(a + 1, If(eq < 0, part.Count, eq) - a - 1)
            Dim sType As String = SqlDialect.Flatten(typeNodes).Trim()
            ' Accepts DECLARE @a AS int.
            If sType.StartsWith("AS ", StringComparison.OrdinalIgnoreCase) Then sType = sType.Substring(3).Trim()
            If sType.StartsWith("TABLE", StringComparison.OrdinalIgnoreCase) Then Throw New SqliteException("Table variables are not supported here (" & name & ").")
            mTypes(name) = sType
            mCtx.Variables(name) = SqlContext.TypeClass(sType)
            ' The variable is declared as NULL before its initial value is evaluated. The value is
            ' evaluated as a query, so it can use variables declared earlier.
            mVars(name) = DBNull.Value
            If eq >= 0 Then Assign(name, Scalar(SqlDialect.Tokenize(SqlDialect.Flatten(part.GetRange(eq + 1, part.Count - eq - 1)))))
        Next
    End Sub

    ''' <summary>A value given to a variable, converted to its declared type.</summary>
    Private Sub Assign(ByVal name As String, ByVal value As Object)
        If value Is Nothing Then value = DBNull.Value
        Dim sType As String = Nothing
        ' NULL stays NULL, and a variable with no declared type keeps its value as it is.
        If mTypes.TryGetValue(name, sType) AndAlso Not TypeOf value Is DBNull Then
            Select Case SqlContext.TypeClass(sType)
                Case SqlClass.Text
                    ' Non-string values become text in the invariant culture. For example, 1.5
                    ' becomes "1.5" whatever the locale.
                    If Not TypeOf value Is String Then value = Convert.ToString(value, CultureInfo.InvariantCulture)
                Case SqlClass.Number, SqlClass.DateTime
                    value = SqlServerFunctions.ConvertTo(sType, value, 0)
            End Select
        End If
        mVars(name) = value
        ' An undeclared variable's class follows its latest value.
        If Not mTypes.ContainsKey(name) Then mCtx.Variables(name) = ValueClass(value)
    End Sub

    ''' <summary>SELECT @a = x, @b = y FROM ...: the variables take the values of the last row.</summary>
    Private Function SelectAssign(ByVal s As List(Of SqlToken)) As Boolean
        Dim nodes As List(Of SqlNode) = SqlDialect.Nest(s)
        Dim sel As Integer = SqlDialect.NextSig(nodes, 0)
        Dim i As Integer = SqlDialect.NextSig(nodes, sel + 1)
        ' Skips TOP and its count, so SELECT TOP 1 @a = x FROM t is also taken.
        If i < nodes.Count AndAlso nodes(i).Word = "TOP" Then i = SqlDialect.NextSig(nodes, SqlDialect.NextSig(nodes, i + 1) + 1)
        ' A SELECT that does not start with @name = is an ordinary query, and False sends it to
        ' RunSql.
        If i >= nodes.Count OrElse nodes(i).Kind <> SqlTokenKind.Param Then Return False
        Dim eq As Integer = SqlDialect.NextSig(nodes, i + 1)
        If eq >= nodes.Count OrElse Not nodes(eq).IsOp("=") Then Return False
        Dim e As Integer = nodes.FindIndex(i, Function(x) x.Word = "FROM")
        If e < 0 Then e = nodes.Count
        Dim names As New List(Of String)
        Dim items As New List(Of String)
        ' Each item @name = expr keeps its name and expression. SELECT @a = x, @b = y FROM t WHERE
        ' k = 1 is run as SELECT x, y FROM t WHERE k = 1.
        For Each part As List(Of SqlNode) In SqlDialect.SplitCommas(nodes.GetRange(i, e - i))
            Dim a As Integer = SqlDialect.NextSig(part, 0)
            Dim q As Integer = SqlDialect.NextSig(part, a + 1)
            names.Add(part(a).Token.Text)
            items.Add(SqlDialect.Flatten(part.GetRange(q + 1, part.Count - q - 1)))
        Next
        Dim sql As String = SqlDialect.Flatten(nodes.GetRange(0, i)) & String.Join(", ", items) & " " & SqlDialect.Flatten(nodes.GetRange(e, nodes.Count - e))
        Dim dt As DataTable = Query(SqlDialect.Tokenize(sql))
        ' With no rows the variables keep their earlier values, as in SQL Server.
        If dt.Rows.Count > 0 Then
            Dim r As DataRow = dt.Rows(dt.Rows.Count - 1)
            For k As Integer = 0 To names.Count - 1
                Assign(names(k), r(k))
            Next
        End If
        Return True
    End Function

    ''' <summary>EXEC procedure args: the server's own procedures; the others are not in this database.</summary>
    Private Sub Exec(ByVal s As List(Of SqlToken), ByVal g As List(Of SqlToken))
        Dim k As Integer = 1
        ' EXEC @rc = proc: the name starts after the return variable, and the returned value is
        ' not stored in @rc.
        If g.Count > 2 AndAlso g(1).Kind = SqlTokenKind.Param AndAlso g(2).Text = "=" Then k = 3
        If k >= g.Count Then Throw New SqliteException("EXEC needs a procedure name.")
        ' master.dbo.sp_password, [dbo].[usp_x]: the last part is the name.
        Dim sName As String = g(k).NameValue
        Dim after As Integer = s.IndexOf(g(k)) + 1
        ' Follows dots so that master.dbo.sp_password resolves to sp_password.
        While after < s.Count AndAlso s(after).Text = "."
            after += 1
            If after < s.Count AndAlso s(after).Text <> "." AndAlso s(after).Kind <> SqlTokenKind.Space Then
                sName = s(after).NameValue
                after += 1
            End If
        End While
        Dim named As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Dim positional As New List(Of Object)
        Dim rest As List(Of SqlNode) = SqlDialect.Nest(s.Skip(after).ToList())
        If SqlDialect.Flatten(rest).Trim() <> "" Then
            For Each part As List(Of SqlNode) In SqlDialect.SplitCommas(rest)
                ' OUTPUT and OUT are dropped. Arguments are passed by value, and no value comes
                ' back.
                part.RemoveAll(Function(x) x.Word = "OUTPUT" OrElse x.Word = "OUT")
                Dim a As Integer = SqlDialect.NextSig(part, 0)
                Dim q As Integer = SqlDialect.NextSig(part, a + 1)
                ' @p = expr gives a named argument. Anything else is positional. Each argument is
                ' evaluated as a query, so variables and expressions are allowed.
                If a < part.Count AndAlso part(a).Kind = SqlTokenKind.Param AndAlso q < part.Count AndAlso part(q).IsOp("=") Then
                    named(part(a).Token.Text) = Scalar(SqlDialect.Tokenize(SqlDialect.Flatten(part.GetRange(q + 1, part.Count - q - 1))))
                Else
                    positional.Add(Scalar(SqlDialect.Tokenize(SqlDialect.Flatten(part))))
                End If
            Next
        End If
        Dim result As Object = If(mServer Is Nothing, Nothing, mServer.RunServerProcedure(sName, named, positional))
        ' Nothing means the server does not know the name, or there is no server.
        If result Is Nothing Then Throw New SqliteException("Could not find stored procedure '" & sName & "'.")
        If TypeOf result Is DataTable Then
            Dim dt As DataTable = CType(result, DataTable)
            ' A procedure's rows become the batch's result only if no result was taken yet. They
            ' are merged into the caller's table under its own table name.
            If Not mHasResult AndAlso mMode = RunMode.Table Then
                dt.TableName = mResult.TableName
                mResult.Merge(dt, False, MissingSchemaAction.Add)
                mHasResult = True
            ElseIf Not mHasResult AndAlso mMode = RunMode.Scalar Then
                mScalar = If(dt.Rows.Count > 0 AndAlso dt.Columns.Count > 0, dt.Rows(0)(0), Nothing)
                mHasResult = True
            End If
        ElseIf TypeOf result Is Integer AndAlso CInt(result) > 0 Then
            mChanges += CInt(result)
        ElseIf Not mHasResult AndAlso mMode = RunMode.Scalar Then
            mScalar = result
            mHasResult = True
        End If
    End Sub
#End Region

#Region "Running"
    Private Function Condition(ByVal cond As List(Of SqlToken)) As Boolean
        ' The condition becomes SELECT CASE WHEN cond THEN 1 ELSE 0 END. For example, with @x
        ' NULL, IF @x > 1 gives 0 and is false, like SQL Server's unknown.
        Dim t As List(Of SqlToken) = SqlDialect.Tokenize("SELECT CASE WHEN ")
        t.AddRange(cond)
        t.AddRange(SqlDialect.Tokenize(" THEN 1 ELSE 0 END"))
        ' No SELECT is prefixed because the text already starts with one.
        Dim v As Object = Scalar(t, False)
        Return v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso Convert.ToInt64(v) = 1
    End Function

    ''' <summary>The value of an expression (bPrefix adds the SELECT).</summary>
    Private Function Scalar(ByVal expr As List(Of SqlToken), Optional ByVal bPrefix As Boolean = True) As Object
        Dim t As New List(Of SqlToken)
        If bPrefix Then t.AddRange(SqlDialect.Tokenize("SELECT "))
        t.AddRange(expr)
        Using oCmd As SqliteCommand = Command(SqlDialect.Rewrite(t, mCtx))
            Dim v As Object = oCmd.ExecuteScalar()
            ' A query with no row gives DBNull.Value rather than Nothing, so Assign stores NULL.
            Return If(v, DBNull.Value)
        End Using
    End Function

    Private Function Query(ByVal tokens As List(Of SqlToken)) As DataTable
        Dim dt As New DataTable
        Using oCmd As SqliteCommand = Command(SqlDialect.Rewrite(tokens, mCtx))
            Using da As New SqliteDataAdapter(oCmd)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>A command for the rewritten text, with the variables it names bound.</summary>
    Private Function Command(ByVal sText As String) As SqliteCommand
        Dim oCmd As New SqliteCommand(sText, mConn, mTrans)
        Dim bound As New HashSet(Of String)(StringComparer.Ordinal)
        ' Scans the rewritten text, because rewriting may add or move variables. Each distinct
        ' name is bound once.
        For Each t As SqlToken In SqlDialect.Tokenize(sText)
            If t.Kind <> SqlTokenKind.Param OrElse Not bound.Add(t.Text) Then Continue For
            Dim v As Object = Nothing
            If Not mVars.TryGetValue(t.Text, v) Then
                ' An undeclared variable ends the batch with SQL Server's message. The command is
                ' disposed first.
                oCmd.Dispose()
                Throw New SqliteException("Must declare the scalar variable """ & t.Text & """.")
            End If
            ' SqlServerDates.ParameterValue prepares each value before binding.
            oCmd.Parameters.Add(New SqliteParameter(t.Text, SqlServerDates.ParameterValue(v)))
        Next
        Return oCmd
    End Function

    ''' <summary>
    ''' CREATE TRIGGER t ON table {AFTER|FOR|INSTEAD OF} event AS [IF UPDATE(c) [OR UPDATE(c) ...]] statement, SQL
    ''' Server's form, as SQLite's row trigger (AFTER|INSTEAD OF event [OF c, ...]): inserted and deleted are the row's
    ''' NEW and OLD values.
    ''' </summary>
    Private Sub CreateTrigger(ByVal s As List(Of SqlToken), ByVal g As List(Of SqlToken))
        ' Sig positions: 0 CREATE, 1 TRIGGER, 2 name, 3 ON, 4 table, 5 AFTER, FOR or INSTEAD.
        ' INSTEAD OF takes two words, and FOR becomes AFTER.
        Dim sTable As String = g(4).NameValue
        Dim k As Integer = 5
        Dim bInstead As Boolean = WordOf(g, k) = "INSTEAD"
        k += If(bInstead, 2, 1)
        Dim sEvent As String = WordOf(g, k)
        ' Exactly one event word must come before AS, so AFTER INSERT, UPDATE is refused.
        If WordOf(g, k + 1) <> "AS" Then Throw New SqliteException("A trigger of one event (INSERT, UPDATE or DELETE) is expected.")
        k += 2
        Dim cols As New List(Of String)
        ' Each IF UPDATE(c) or OR UPDATE(c) is five tokens, with the column at the fourth. The
        ' columns become SQLite's OF list, and the test itself is dropped from the body.
        While (WordOf(g, k) = "IF" OrElse WordOf(g, k) = "OR") AndAlso WordOf(g, k + 1) = "UPDATE"
            cols.Add("[" & g(k + 3).NameValue & "]")
            k += 5
        End While
        Dim names As New List(Of String)
        ' The table's column names, so inserted and deleted can be built from the row.
        Using oCmd As New SqliteCommand("PRAGMA table_info([" & sTable & "])", mConn, mTrans)
            Using r As IDataReader = oCmd.ExecuteReader()
                While r.Read()
                    names.Add(r.GetString(1))
                End While
            End Using
        End Using
        ' For columns a and b, row("NEW") gives (SELECT NEW.[a] AS [a], NEW.[b] AS [b]), a one-row
        ' table standing for inserted.
        Dim row = Function(sWhich As String) "(SELECT " & String.Join(", ", names.Select(Function(n) sWhich & ".[" & n & "] AS [" & n & "]")) & ")"
        Dim body As New System.Text.StringBuilder
        For Each t As SqlToken In SqlDialect.Tokenize(SqlDialect.Rewrite(s.Skip(s.IndexOf(g(k))).ToList(), mCtx))
            Dim w As String = If(t.Kind = SqlTokenKind.Word OrElse t.Kind = SqlTokenKind.Name, t.NameValue.ToLowerInvariant(), "")
            ' Every word or name inserted or deleted in the rewritten body, in any case, becomes
            ' the NEW or OLD row. All other tokens are copied as they are.
            body.Append(If(w = "inserted", row("NEW"), If(w = "deleted", row("OLD"), t.Text)))
        Next
        RunText("CREATE TRIGGER [" & g(2).NameValue & "] " & If(bInstead, "INSTEAD OF ", "AFTER ") & sEvent &
                If(cols.Count > 0, " OF " & String.Join(", ", cols), "") & " ON [" & sTable & "] FOR EACH ROW BEGIN " & body.ToString() & "; END")
        ' The schema changed, so the column classes are read again.
        mCtx.Stale = True
    End Sub

    Private Sub RunText(ByVal sText As String)
        ' Goes through Command, so any variable in the text is bound too.
        Using oCmd As SqliteCommand = Command(sText)
            oCmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Tested against the first word of the rewritten text. Only these statements add to mChanges.
    ''' </summary>
    Private Shared ReadOnly ChangingStatements As New HashSet(Of String) From {"INSERT", "UPDATE", "DELETE", "REPLACE", "MERGE"}

    ''' <summary>The SQL Server type of a variable of the batch: its declared type, else its value's.</summary>
    Private Function VariableType(ByVal sName As String) As String
        Dim sType As String = Nothing
        If mTypes.TryGetValue(sName, sType) Then Return SqlServerTypes.Normal(sType)
        Dim v As Object = Nothing
        ' With no declared type, the type comes from the current value. Nothing is returned for an
        ' unknown name.
        If mVars.TryGetValue(sName, v) Then Return SqlServerTypes.TypeOfValue(v)
        Return Nothing
    End Function

    ''' <summary>Runs one statement; the first result of the batch is kept for the caller.</summary>
    Private Sub RunSql(ByVal s As List(Of SqlToken), ByVal g As List(Of SqlToken))
        Dim sText As String = SqlDialect.Rewrite(s, mCtx)
        Dim first As String = WordOf(Sig(SqlDialect.Tokenize(sText)), 0)
        ' The first word of the rewritten text decides what is a query. WITH counts only when the
        ' statement also started with WITH and contains none of the changing words.
        Dim bQuery As Boolean = first = "SELECT" OrElse first = "VALUES" OrElse first = "PRAGMA" OrElse (first = "WITH" AndAlso WordOf(g, 0) = "WITH" AndAlso Not g.Exists(Function(t) ChangingStatements.Contains(t.Word)))
        Using oCmd As SqliteCommand = Command(sText)
            ' Only the first query of a batch is read, and only outside NonQuery mode. Later
            ' queries run through ExecuteNonQuery and their rows are discarded.
            If bQuery AndAlso Not mHasResult AndAlso mMode <> RunMode.NonQuery Then
                ' The columns in the types SQL Server's provider gives them (SqlServerTypes).
                Dim r As SqlServerTypes.Result = SqlServerTypes.Read(oCmd, mMode = RunMode.Scalar)
                ' Column types are inferred from the text, with variables typed by VariableType,
                ' as the provider requests them.
                Dim infer As Func(Of Integer, String()) = Function(n) SqlServerTypes.Infer(sText, n, mConn, mTrans, AddressOf VariableType)
                If mMode = RunMode.Table Then
                    SqlServerTypes.Fill(r, mResult, infer)
                Else
                    mScalar = SqlServerTypes.FirstValue(r, infer)
                End If
                mHasResult = True
            Else
                Dim n As Integer = oCmd.ExecuteNonQuery()
                ' Counts only rows changed by changing statements, so a CREATE or a skipped query
                ' adds nothing.
                If n > 0 AndAlso ChangingStatements.Contains(first) Then mChanges += n
            End If
        End Using
        ' CREATE, DROP and ALTER change the schema, so the rewriter must read the column classes
        ' again.
        If first = "CREATE" OrElse first = "DROP" OrElse first = "ALTER" Then mCtx.Stale = True
    End Sub

    Private Function ObjectExists(ByVal sName As String) As Boolean
        ' Looks in both the main and temporary schemas, ignoring case. sqlite_master holds tables,
        ' views, indexes and triggers, so any of them counts.
        Using oCmd As New SqliteCommand("SELECT COUNT(*) FROM (SELECT name FROM sqlite_master UNION ALL SELECT name FROM sqlite_temp_master) WHERE name = @n COLLATE NOCASE", mConn, mTrans)
            oCmd.Parameters.Add(New SqliteParameter("@n", sName))
            Return Convert.ToInt64(oCmd.ExecuteScalar()) > 0
        End Using
    End Function
#End Region

#Region "Column classes"
    ''' <summary>
    ''' Shared by all batches and keyed by connection string. The lock guards only the dictionary,
    ''' and the queries run outside it.
    ''' </summary>
    Private Shared ReadOnly mColumnCache As New Dictionary(Of String, Tuple(Of Long, IDictionary(Of String, SqlClass)))
    Private Shared ReadOnly mCacheLock As New Object

    ''' <summary>
    ''' The class of each column name of the database's tables (text, number, date), for
    ''' the rewriting of + and of dates; a name with different classes in different tables is not
    ''' known. Kept by database file while its tables do not change (their count and declarations).
    ''' </summary>
    Public Shared Function ColumnClasses(ByVal oConn As SqliteConnection, ByVal oTrans As SqliteTransaction) As IDictionary(Of String, SqlClass)
        Dim version As Long
        ' The version is the number of tables times 1000000000 plus the total length of their
        ' CREATE text. For example, 3 tables with 450 characters in all give 3000000450.
        Using oCmd As New SqliteCommand("SELECT COUNT(*) * 1000000000 + IFNULL(SUM(LENGTH(sql)), 0) FROM sqlite_master WHERE type = 'table'", oConn, oTrans)
            version = Convert.ToInt64(oCmd.ExecuteScalar())
        End Using
        ' Two connection strings for the same file are cached separately.
        Dim key As String = oConn.ConnectionString
        SyncLock mCacheLock
            Dim cached As Tuple(Of Long, IDictionary(Of String, SqlClass)) = Nothing
            If mColumnCache.TryGetValue(key, cached) AndAlso cached.Item1 = version Then Return cached.Item2
        End SyncLock
        Dim classes As New Dictionary(Of String, SqlClass)(StringComparer.OrdinalIgnoreCase)
        Dim conflicts As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim names As New List(Of String)
        ' SQLite's own tables, whose names begin with sqlite, are left out.
        Using oCmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%'", oConn, oTrans)
            Using r As SqliteDataReader = oCmd.ExecuteReader()
                While r.Read()
                    names.Add(r.GetString(0))
                End While
            End Using
        End Using
        For Each sTable As String In names
            Try
                ' A "]" in a table name is doubled so the bracketed name stays one identifier.
                Using oCmd As New SqliteCommand("PRAGMA table_info([" & sTable.Replace("]", "]]") & "])", oConn, oTrans)
                    Using r As SqliteDataReader = oCmd.ExecuteReader()
                        While r.Read()
                            Dim sType As String = Convert.ToString(r("type"))
                            Dim c As SqlClass = SqlContext.TypeClass(sType)
                            ' SQLite's own TEXT, INTEGER and REAL are mapped when TypeClass does
                            ' not know them. Columns of any other type are skipped.
                            If c = SqlClass.Unknown Then
                                Select Case sType.ToUpperInvariant()
                                    Case "TEXT" : c = SqlClass.Text
                                    Case "INTEGER", "REAL" : c = SqlClass.Number
                                    Case Else : Continue While
                                End Select
                            End If
                            Dim sName As String = Convert.ToString(r("name"))
                            Dim old As SqlClass
                            ' A name seen with two classes is marked. For example, Code TEXT in
                            ' one table and Code INTEGER in another end as Unknown.
                            If classes.TryGetValue(sName, old) AndAlso old <> c Then conflicts.Add(sName)
                            classes(sName) = c
                        End While
                    End Using
                End Using
            Catch ex As SqliteException
                ' A table whose declaration names a collation or function this connection lacks gives none.
            End Try
        Next
        For Each sName As String In conflicts
            classes(sName) = SqlClass.Unknown
        Next
        SyncLock mCacheLock
            ' Two callers may build the same entry at once. The last one stored stays, and both
            ' entries carry the same version.
            mColumnCache(key) = Tuple.Create(version, CType(classes, IDictionary(Of String, SqlClass)))
        End SyncLock
        Return classes
    End Function
#End Region
End Class
