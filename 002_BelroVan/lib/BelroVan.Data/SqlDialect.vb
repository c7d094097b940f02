' Rewrites one T-SQL statement for SQLite: Tokenize splits the text, Nest turns ( ... ) and CASE
' ... END into group nodes, RewriteStatement edits that tree in place, and Flatten writes it back.
' RewriteStatement runs CreateTable for CREATE or ALTER, then RewriteLevel from the innermost
' groups outward, and then SelectInto for SELECT. RewriteLevel runs LocalPass for names, hints and
' calls, ExpressionPass for + chains and date literals, and TopPass for TOP and OFFSET.
' ExpressionPass classifies operands through SqlContext, which caches column classes until Stale
' is set and also holds variable classes, the day order of text dates and the OBJECT_ID lookup.
' The passes edit the lists they walk, so indices are recomputed after each edit.
Imports System.Globalization
Imports System.Text

''' <summary>The kinds of token of a T-SQL text.</summary>
Friend Enum SqlTokenKind
    ''' <summary>White space and comments.</summary>
    Space
    ''' <summary>A keyword or plain name, a #temp name or an @@function.</summary>
    Word
    ''' <summary>A [bracketed] or "quoted" name.</summary>
    Name
    ''' <summary>A 'text' literal (N'text' too).</summary>
    Str
    ''' <summary>
    ''' A number as Tokenize reads it: digits and dots with an optional exponent such as 1.5e-3, or
    ''' a 0x hex literal.
    ''' </summary>
    Num
    ''' <summary>An @variable or @parameter.</summary>
    Param
    ''' <summary>
    ''' An operator or punctuation sign: one character, or one of the two-character pairs Tokenize
    ''' recognises, such as &lt;=, &lt;&gt; or ||.
    ''' </summary>
    Op
End Enum

''' <summary>
''' One lexical token. The passes compare its Kind and Word, but Flatten writes Text back exactly,
''' so a token that is not replaced keeps its original spelling and case.
''' </summary>
Friend NotInheritable Class SqlToken
    Public Kind As SqlTokenKind
    Public Text As String

    Public Sub New(ByVal kind As SqlTokenKind, ByVal text As String)
        Me.Kind = kind
        Me.Text = text
    End Sub

    ''' <summary>The keyword in upper case ("" for any other token).</summary>
    Public ReadOnly Property Word As String
        Get
            ' Upper-casing with the invariant culture lets every keyword test compare against
            ' fixed upper-case text: select and Select both give SELECT, while a [Select] name
            ' token gives "" and so never matches a keyword.
            Return If(Kind = SqlTokenKind.Word, Text.ToUpperInvariant(), "")
        End Get
    End Property

    ''' <summary>A name without its brackets or quotes, and a word as it is.</summary>
    Public ReadOnly Property NameValue As String
        Get
            ' Assumes Text still has its opening and closing delimiter. The doubled closing
            ' character inside is undone, so [a]]b] gives a]b and "x""y" gives x"y.
            If Kind = SqlTokenKind.Name Then
                Dim c As Char = Text(0)
                Dim close As String = If(c = "["c, "]", c.ToString())
                Return Text.Substring(1, Text.Length - 2).Replace(close & close, close)
            End If
            Return Text
        End Get
    End Property

    ''' <summary>The value of a 'text' literal.</summary>
    Public ReadOnly Property StrValue As String
        Get
            ' Drops an N or n prefix, then the outer quotes, then un-doubles the inner quotes:
            ' N'it''s' gives it's.
            Dim s As String = If(Text.StartsWith("N", StringComparison.OrdinalIgnoreCase), Text.Substring(1), Text)
            Return s.Substring(1, s.Length - 2).Replace("''", "'")
        End Get
    End Property

    ''' <summary>
    ''' The inverse of StrValue without the prefix: it's becomes 'it''s'. The passes use it to turn
    ''' a type name or a date key into a literal.
    ''' </summary>
    Public Shared Function Quote(ByVal s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class

''' <summary>A token, or a group: ( ... ) or CASE ... END with the nodes between.</summary>
Friend NotInheritable Class SqlNode
    ''' <summary>
    ''' A leaf sets only Token. A group sets Open, Children and Close and leaves Token Nothing, so
    ''' code must test IsGroup before reading Token.
    ''' </summary>
    Public Token As SqlToken
    Public Open As SqlToken
    ''' <summary>
    ''' Nothing when Nest reached the end of the statement with the group still open.
    ''' </summary>
    Public Close As SqlToken
    Public Children As List(Of SqlNode)

    Public Sub New(ByVal token As SqlToken)
        Me.Token = token
    End Sub

    Public Sub New(ByVal open As SqlToken, ByVal children As List(Of SqlNode), ByVal close As SqlToken)
        Me.Open = open
        Me.Children = children
        Me.Close = close
    End Sub

    Public ReadOnly Property IsGroup As Boolean
        Get
            ' Whether a node is a group is decided by Children alone, so a group with an empty
            ' list, such as the arguments of GETDATE(), is still a group.
            Return Children IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property IsParen As Boolean
        Get
            Return IsGroup AndAlso Open.Text = "("
        End Get
    End Property

    Public ReadOnly Property IsCase As Boolean
        Get
            ' Nest opens groups only on ( and CASE, so any group whose opener is not ( is a CASE
            ' ... END group.
            Return IsGroup AndAlso Open.Text <> "("
        End Get
    End Property

    Public ReadOnly Property IsSpace As Boolean
        Get
            ' Only leaves can be space. Tokenize has already turned comments into Space tokens, so
            ' this skips them too.
            Return Not IsGroup AndAlso Token.Kind = SqlTokenKind.Space
        End Get
    End Property

    Public ReadOnly Property Kind As SqlTokenKind
        Get
            ' A group reports -1, a value outside SqlTokenKind, so comparing a group's Kind with
            ' any token kind is false without first testing IsGroup.
            Return If(IsGroup, CType(-1, SqlTokenKind), Token.Kind)
        End Get
    End Property

    ''' <summary>The keyword in upper case ("" for a group or any other token).</summary>
    Public ReadOnly Property Word As String
        Get
            Return If(IsGroup, "", Token.Word)
        End Get
    End Property

    Public Function IsOp(ByVal s As String) As Boolean
        ' Is false for any group, so callers can test for an operator without checking IsGroup
        ' first.
        Return Not IsGroup AndAlso Token.Kind = SqlTokenKind.Op AndAlso Token.Text = s
    End Function

    Public Shared Function Leaf(ByVal kind As SqlTokenKind, ByVal text As String) As SqlNode
        Return New SqlNode(New SqlToken(kind, text))
    End Function

    Public Shared Function Paren(ByVal children As List(Of SqlNode)) As SqlNode
        ' Builds a group with fresh ( and ) tokens; the rewrites use it for the brackets they add.
        Return New SqlNode(New SqlToken(SqlTokenKind.Op, "("), children, New SqlToken(SqlTokenKind.Op, ")"))
    End Function

    ''' <summary>
    ''' Writes the node back as SQL text, recursing through groups in order. Tokenize has already
    ''' reduced each comment to one blank, so the output matches the input apart from comments and
    ''' rewritten nodes.
    ''' </summary>
    Public Sub AppendTo(ByVal sb As StringBuilder)
        If IsGroup Then
            sb.Append(Open.Text)
            For Each n As SqlNode In Children
                n.AppendTo(sb)
            Next
            ' An unclosed group writes no closing token, as its input had none.
            If Close IsNot Nothing Then sb.Append(Close.Text)
        ElseIf Token.Kind = SqlTokenKind.Str AndAlso (Token.Text(0) = "N"c OrElse Token.Text(0) = "n"c) Then
            ' SQLite takes no N'...' literal, so the prefix is dropped on output: N'abc' is
            ' written 'abc'. Str tokens always begin with a quote or N/n, so the first character
            ' decides.
            sb.Append(Token.Text.Substring(1))
        Else
            sb.Append(Token.Text)
        End If
    End Sub

    Public Overrides Function ToString() As String
        Dim sb As New StringBuilder
        AppendTo(sb)
        Return sb.ToString()
    End Function
End Class

''' <summary>What a T-SQL expression gives: text, a number, a date, or not known.</summary>
Friend Enum SqlClass
    ''' <summary>
    ''' Unknown means the class could not be worked out. Chain needs Text, Number or DateTime before
    ''' it rewrites a chain, while LiteralFor still tries a date literal against Unknown.
    ''' </summary>
    Unknown
    Text
    Number
    DateTime
End Enum

''' <summary>
''' What the rewriting needs to know besides the text: the classes of the database's columns and
''' of the batch's variables, the day order of dates written as text (SET DATEFORMAT), and the
''' connection for OBJECT_ID.
''' </summary>
Friend NotInheritable Class SqlContext
    ''' <summary>Reads the column classes; read again after Stale is set (a CREATE, DROP or USE).</summary>
    Public ColumnSource As Func(Of IDictionary(Of String, SqlClass))
    ''' <summary>
    ''' Starts True so that the first ColumnClass call loads the column map.
    ''' </summary>
    Public Stale As Boolean = True
    ''' <summary>
    ''' Cache of ColumnSource's result, replaced as a whole on each reload.
    ''' </summary>
    Private mColumns As IDictionary(Of String, SqlClass)
    ''' <summary>
    ''' Classes of variables, keyed by the full name including @ and compared without regard to
    ''' case. VariableClass is called with the Param token's text as written.
    ''' </summary>
    Public Variables As New Dictionary(Of String, SqlClass)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' Whether dates written as text read the day before the month. It defaults from the current
    ''' culture, and LiteralFor hands it to SqlServerDates.TryParseText.
    ''' </summary>
    Public DayFirst As Boolean = SqlServerDates.CultureDayFirst()
    ''' <summary>
    ''' Used only for OBJECT_ID('name') calls; when it is Nothing, those calls are left in the
    ''' statement.
    ''' </summary>
    Public ObjectExists As Func(Of String, Boolean)

    Public Function ColumnClass(ByVal sName As String) As SqlClass
        ' Without a ColumnSource every column is Unknown and no map is read. Lookups use the bare
        ' column name, without its table, so equal names in two tables share one class; the map's
        ' own comparer decides case handling.
        If ColumnSource Is Nothing Then Return SqlClass.Unknown
        If Stale OrElse mColumns Is Nothing Then
            mColumns = ColumnSource()
            Stale = False
        End If
        Dim c As SqlClass
        If mColumns.TryGetValue(sName, c) Then Return c
        Return SqlClass.Unknown
    End Function

    Public Function VariableClass(ByVal sName As String) As SqlClass
        Dim c As SqlClass
        ' A variable that is missing from Variables is Unknown.
        If Variables.TryGetValue(sName, c) Then Return c
        Return SqlClass.Unknown
    End Function

    ''' <summary>The class of a declared type (varchar(10), datetime, int, ...).</summary>
    Public Shared Function TypeClass(ByVal sType As String) As SqlClass
        ' Normalises before matching: blanks and any outer quotes or brackets go and the case is
        ' lowered, so 'varchar(10)' becomes varchar(10) before the length is cut.
        Dim t As String = sType.Trim().Trim("'"c, "["c, "]"c).ToLowerInvariant()
        Dim p As Integer = t.IndexOf("("c)
        ' p > 0 keeps a text that starts with ( whole. Otherwise the length or precision is cut
        ' off, so decimal(10,2) is matched as decimal.
        If p > 0 Then t = t.Substring(0, p).Trim()
        Select Case t
            Case "varchar", "nvarchar", "char", "nchar", "text", "ntext", "sysname", "uniqueidentifier", "xml"
                Return SqlClass.Text
            Case "int", "integer", "bigint", "smallint", "tinyint", "decimal", "numeric", "money", "smallmoney", "float", "real", "bit"
                Return SqlClass.Number
            ' time is classed as Text here, before the date test is reached.
            Case "time"
                Return SqlClass.Text
        End Select
        ' Any remaining name is a date type only if SqlServerDates.IsDateType accepts it; every
        ' other name is Unknown.
        If SqlServerDates.IsDateType(t) Then Return SqlClass.DateTime
        Return SqlClass.Unknown
    End Function
End Class

''' <summary>
''' The least rewriting of a T-SQL statement that SQLite needs to run it as SQL Server would,
''' done at run time on the statement's tokens (the program's files keep their SQL):
''' <list type="bullet">
''' <item>dbo. and database names before a name, table hints (WITH (NOLOCK)), N'…' literals;</item>
''' <item>#temp tables as temporary tables, SELECT … INTO as CREATE TABLE … AS SELECT;</item>
''' <item>TOP n as LIMIT n; + between texts as ||; a date plus days as DATEADD;</item>
''' <item>functions SQLite's grammar does not take: ISNULL as IFNULL, LEFT/RIGHT quoted,
''' CONVERT's type, CAST to SQL Server's types and DATEADD's part as text arguments of the
''' registered functions (SqlServerFunctions); CURRENT_TIMESTAMP, SCOPE_IDENTITY(), @@IDENTITY,
''' @@ROWCOUNT, OBJECT_ID;</item>
''' <item>a date written as text in a comparison, in whatever form the code wrote it, in the
''' stored form (SqlServerDates);</item>
''' <item>CREATE TABLE: text columns compared without regard to case, as SQL Server's default
''' collation does; IDENTITY keys; (max) lengths.</item>
''' </list>
''' Statements that are SQLite's own already (IFNULL, ||, LIMIT, date()) are left as they are.
''' </summary>
Friend NotInheritable Class SqlDialect
    ''' <summary>
    ''' The class has only shared members, and the private constructor keeps it from being
    ''' instantiated.
    ''' </summary>
    Private Sub New()
    End Sub

#Region "Tokens and groups"
    ''' <summary>
    ''' Scans the text once from left to right. Every branch consumes at least one character and
    ''' emits one token, so joining the token texts gives back the input, except that each comment
    ''' becomes a single blank.
    ''' </summary>
    Public Shared Function Tokenize(ByVal sql As String) As List(Of SqlToken)
        Dim list As New List(Of SqlToken)
        Dim i As Integer = 0
        Dim n As Integer = sql.Length
        While i < n
            Dim c As Char = sql(i)
            Dim start As Integer = i
            If Char.IsWhiteSpace(c) Then
                While i < n AndAlso Char.IsWhiteSpace(sql(i))
                    i += 1
                End While
                ' A run of white space becomes one Space token, kept as written so that the output
                ' keeps its layout.
                list.Add(New SqlToken(SqlTokenKind.Space, sql.Substring(start, i - start)))
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                ' A line comment stops before its line feed, which then becomes an ordinary
                ' white-space token. Putting one blank in place of the comment keeps the words on
                ' either side apart.
                While i < n AndAlso sql(i) <> ControlChars.Lf
                    i += 1
                End While
                list.Add(New SqlToken(SqlTokenKind.Space, " "))
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim e As Integer = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                ' An unclosed block comment swallows the rest of the text.
                i = If(e < 0, n, e + 2)
                list.Add(New SqlToken(SqlTokenKind.Space, " "))
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                ' The scan starts after the quote, skipping the N prefix when there is one. A
                ' doubled quote inside is part of the text, and an unclosed literal runs to the
                ' end of the input.
                i = If(c = "'"c, i + 1, i + 2)
                While i < n
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then
                            i += 2
                            Continue While
                        End If
                        i += 1
                        Exit While
                    End If
                    i += 1
                End While
                list.Add(New SqlToken(SqlTokenKind.Str, sql.Substring(start, i - start)))
            ElseIf c = "["c OrElse c = """"c OrElse c = "`"c Then
                ' A bracket closes with ], and double quotes and backticks close with themselves.
                ' A doubled closing character stays inside the name, as in [a]]b].
                Dim close As Char = If(c = "["c, "]"c, c)
                i += 1
                While i < n
                    If sql(i) = close Then
                        If i + 1 < n AndAlso sql(i + 1) = close Then
                            i += 2
                            Continue While
                        End If
                        i += 1
                        Exit While
                    End If
                    i += 1
                End While
                list.Add(New SqlToken(SqlTokenKind.Name, sql.Substring(start, i - start)))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                ' 0x starts a hex literal, read as one Num token through its hex digits.
                If c = "0"c AndAlso i + 1 < n AndAlso (sql(i + 1) = "x"c OrElse sql(i + 1) = "X"c) Then
                    i += 2
                    While i < n AndAlso Uri.IsHexDigit(sql(i))
                        i += 1
                    End While
                Else
                    ' Digits and dots run together, so 1.5 and even 1.2.3 are one token. The
                    ' exponent is taken only when a digit follows e or its sign, so 2e5 and 1.5E-3
                    ' are whole numbers, while in 2e the e becomes a separate word.
                    While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c)
                        i += 1
                    End While
                    If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(sql(i + 1)) OrElse ((sql(i + 1) = "+"c OrElse sql(i + 1) = "-"c) AndAlso i + 2 < n AndAlso Char.IsDigit(sql(i + 2)))) Then
                        i += 2
                        While i < n AndAlso Char.IsDigit(sql(i))
                            i += 1
                        End While
                    End If
                End If
                list.Add(New SqlToken(SqlTokenKind.Num, sql.Substring(start, i - start)))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c OrElse c = "@"c OrElse (c = "$"c AndAlso i + 1 < n AndAlso Char.IsLetter(sql(i + 1))) OrElse (c = ":"c AndAlso i + 1 < n AndAlso Char.IsLetter(sql(i + 1)) AndAlso (i = 0 OrElse sql(i - 1) <> ":"c)) Then
                i += 1
                ' After the first character, letters, digits, _, #, @ and $ continue the word, so
                ' #temp, @@ROWCOUNT and a$b are single tokens.
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "#"c OrElse sql(i) = "@"c OrElse sql(i) = "$"c)
                    i += 1
                End While
                Dim s As String = sql.Substring(start, i - start)
                Dim kind As SqlTokenKind = SqlTokenKind.Word
                ' @name, $name and :name are parameters. @@name stays a Word so that LocalPass can
                ' match @@IDENTITY and @@ROWCOUNT by their upper-case text.
                If (c = "@"c AndAlso Not s.StartsWith("@@")) OrElse c = "$"c OrElse c = ":"c Then kind = SqlTokenKind.Param
                list.Add(New SqlToken(kind, s))
            Else
                ' The next two characters, or "" at the last character, are matched against the
                ' two-character operators below.
                Dim two As String = If(i + 1 < n, sql.Substring(i, 2), "")
                ' SQL Server also reads "> =", "< =" and "! =" with blanks between the two signs.
                Dim j As Integer = i + 1
                While (c = "<"c OrElse c = ">"c OrElse c = "!"c) AndAlso j < n AndAlso Char.IsWhiteSpace(sql(j))
                    j += 1
                End While
                ' Example: for > followed by two blanks and =, j stops on the =, two becomes >=,
                ' and i is set to the blank before the =, so the i += 2 below lands just after it.
                If j > i + 1 AndAlso j < n AndAlso sql(j) = "="c Then
                    two = c & "="
                    i = j - 1
                End If
                Select Case two
                    Case "<=", ">=", "<>", "!=", "!<", "!>", "||", "::", "+=", "-=", "*=", "/="
                        i += 2
                        list.Add(New SqlToken(SqlTokenKind.Op, two))
                    Case Else
                        ' Any other character, including ( ) , . ; and a lone + or -, becomes a
                        ' one-character operator.
                        i += 1
                        list.Add(New SqlToken(SqlTokenKind.Op, c.ToString()))
                End Select
            End If
        End While
        Return list
    End Function

    ''' <summary>Nests the tokens of one statement: ( ... ) and CASE ... END become groups.</summary>
    Public Shared Function Nest(ByVal tokens As IList(Of SqlToken)) As List(Of SqlNode)
        Dim root As New List(Of SqlNode)
        ' Each entry keeps the opening token and the list that was current when the group opened,
        ' so closing the group hands its children to the right parent.
        Dim stack As New Stack(Of Tuple(Of SqlToken, List(Of SqlNode)))
        Dim cur As List(Of SqlNode) = root
        For Each t As SqlToken In tokens
            ' VB's AndAlso binds tighter than OrElse, so this reads as: an ( operator, or the word
            ' CASE.
            If t.Kind = SqlTokenKind.Op AndAlso t.Text = "(" OrElse t.Word = "CASE" Then
                stack.Push(Tuple.Create(t, cur))
                cur = New List(Of SqlNode)
            ElseIf stack.Count > 0 AndAlso ((t.Kind = SqlTokenKind.Op AndAlso t.Text = ")" AndAlso stack.Peek().Item1.Text = "(") OrElse (t.Word = "END" AndAlso stack.Peek().Item1.Word = "CASE")) Then
                Dim top As Tuple(Of SqlToken, List(Of SqlNode)) = stack.Pop()
                Dim g As New SqlNode(top.Item1, cur, t)
                cur = top.Item2
                cur.Add(g)
            Else
                cur.Add(New SqlNode(t))
            End If
        Next
        ' Groups still open at the end are closed without a Close token, innermost first, so no
        ' token is lost when the statement is cut short.
        While stack.Count > 0
            Dim top As Tuple(Of SqlToken, List(Of SqlNode)) = stack.Pop()
            Dim g As New SqlNode(top.Item1, cur, Nothing)
            cur = top.Item2
            cur.Add(g)
        End While
        Return root
    End Function

    ''' <summary>
    ''' The inverse of Nest: writing the nodes back in order gives the statement's SQL text.
    ''' </summary>
    Public Shared Function Flatten(ByVal nodes As IEnumerable(Of SqlNode)) As String
        Dim sb As New StringBuilder
        For Each n As SqlNode In nodes
            n.AppendTo(sb)
        Next
        Return sb.ToString()
    End Function

    ''' <summary>The index of the first node at or after i that is not space (nodes.Count when none).</summary>
    Public Shared Function NextSig(ByVal nodes As IList(Of SqlNode), ByVal i As Integer) As Integer
        While i < nodes.Count AndAlso nodes(i).IsSpace
            i += 1
        End While
        Return i
    End Function

    ''' <summary>The index of the last node at or before i that is not space (-1 when none).</summary>
    Public Shared Function PrevSig(ByVal nodes As IList(Of SqlNode), ByVal i As Integer) As Integer
        While i >= 0 AndAlso nodes(i).IsSpace
            i -= 1
        End While
        Return i
    End Function

    ''' <summary>
    ''' Returns "" for an index out of range or for a node that is not a word, so callers can test
    ''' the word at NextSig's result without a bounds check.
    ''' </summary>
    Private Shared Function WordAt(ByVal nodes As IList(Of SqlNode), ByVal i As Integer) As String
        If i < 0 OrElse i >= nodes.Count Then Return ""
        Return nodes(i).Word
    End Function

    ''' <summary>The nodes of a group split at its top-level commas.</summary>
    Public Shared Function SplitCommas(ByVal nodes As List(Of SqlNode)) As List(Of List(Of SqlNode))
        ' Commas inside nested groups sit inside single group nodes and so never split anything. n
        ' commas give n+1 parts, an empty list gives one empty part, and blanks stay in the part
        ' they fall in.
        Dim parts As New List(Of List(Of SqlNode))
        Dim cur As New List(Of SqlNode)
        For Each n As SqlNode In nodes
            If n.IsOp(",") Then
                parts.Add(cur)
                cur = New List(Of SqlNode)
            Else
                cur.Add(n)
            End If
        Next
        parts.Add(cur)
        Return parts
    End Function

    Private Shared Function Sp() As SqlNode
        ' A fresh single-blank node, so that inserted words stay apart in the flattened text.
        Return SqlNode.Leaf(SqlTokenKind.Space, " ")
    End Function
#End Region

#Region "Rewriting"
    ''' <summary>Rewrites one statement (its tokens) for SQLite and returns its text.</summary>
    Public Shared Function Rewrite(ByVal tokens As IList(Of SqlToken), ByVal ctx As SqlContext) As String
        ' The caller passes the tokens of one statement as Tokenize produced them.
        ' RewriteStatement changes the node tree in place, and Flatten turns the result back into
        ' text.
        Dim nodes As List(Of SqlNode) = Nest(tokens)
        RewriteStatement(nodes, ctx)
        Return Flatten(nodes)
    End Function

    ''' <summary>Rewrites a statement's nodes in place.</summary>
    Public Shared Sub RewriteStatement(ByVal nodes As List(Of SqlNode), ByVal ctx As SqlContext)
        ' The first significant word picks the statement-level rewrites. CreateTable runs before
        ' the level passes. SelectInto runs last so that the passes never see its multi-word
        ' leaves such as CREATE TEMP TABLE, which IsOperandStart would not know as keywords.
        Dim first As String = WordAt(nodes, NextSig(nodes, 0))
        If first = "CREATE" OrElse first = "ALTER" Then CreateTable(nodes)
        RewriteLevel(nodes, ctx)
        If first = "SELECT" Then SelectInto(nodes)
    End Sub

    Private Shared Sub RewriteLevel(ByVal nodes As List(Of SqlNode), ByVal ctx As SqlContext)
        ' Children are rewritten before their parent level, so when ExpressionPass classifies a
        ' group or a call, its contents are already in SQLite's form.
        For Each n As SqlNode In nodes
            If n.IsGroup Then RewriteLevel(n.Children, ctx)
        Next
        ' LocalPass runs before ExpressionPass so that CAST has become CONVERT('type', ...) and
        ' ISNULL has become IFNULL by the time FunctionClass reads them. TopPass goes last because
        ' it appends LIMIT at the end of the level.
        LocalPass(nodes, ctx)
        ExpressionPass(nodes, ctx)
        TopPass(nodes)
    End Sub

    Private Shared ReadOnly TableHints As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "NOLOCK", "READUNCOMMITTED", "UPDLOCK", "ROWLOCK", "HOLDLOCK", "NOWAIT", "READPAST", "TABLOCK", "TABLOCKX",
        "PAGLOCK", "XLOCK", "SERIALIZABLE", "REPEATABLEREAD", "READCOMMITTED", "INDEX", "FORCESEEK", "NOEXPAND"}

    ''' <summary>Whether a group holds table hints only: WITH (NOLOCK, INDEX(...)); without WITH only the locking hints.</summary>
    Private Shared Function IsHintGroup(ByVal g As SqlNode, ByVal bWith As Boolean) As Boolean
        If Not g.IsParen Then Return False
        Dim any As Boolean = False
        For Each c As SqlNode In g.Children
            ' Blanks and commas are skipped. With WITH, a nested group such as the arguments of
            ' INDEX(...) is skipped too. Any other node that is not a listed hint word rejects the
            ' whole group.
            If c.IsSpace OrElse c.IsOp(",") OrElse (bWith AndAlso c.IsGroup) Then Continue For
            If c.Kind <> SqlTokenKind.Word OrElse Not TableHints.Contains(c.Token.Text) Then Return False
            ' Without WITH, a group holding INDEX or SERIALIZABLE is not taken as hints, so only
            ' locking words qualify for the older form after a table name.
            If Not bWith AndAlso (c.Word = "INDEX" OrElse c.Word = "SERIALIZABLE") Then Return False
            any = True
        Next
        ' An empty group, or one holding only blanks and commas, is not a hint group.
        Return any
    End Function

    ''' <summary>
    ''' CAST to one of these is left as SQLite's own CAST; any other type goes to CONVERT with the
    ''' type as text.
    ''' </summary>
    Private Shared ReadOnly SqliteOwnTypes As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"TEXT", "INTEGER", "REAL", "NUMERIC", "BLOB", "INT", "BIGINT", "FLOAT"}

    ''' <summary>SQL Server's catalog views of the tables and columns, as SQLite reads its own catalog.</summary>
    Private Shared ReadOnly InformationSchema As New Dictionary(Of String, String) From {
        {"TABLES", "(SELECT name AS TABLE_NAME, CASE type WHEN 'view' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE FROM sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%')"},
        {"COLUMNS", "(SELECT m.name AS TABLE_NAME, p.name AS COLUMN_NAME, p.cid + 1 AS ORDINAL_POSITION, p.type AS DATA_TYPE, " &
                    "CASE p.""notnull"" WHEN 0 THEN 'YES' ELSE 'NO' END AS IS_NULLABLE, p.dflt_value AS COLUMN_DEFAULT " &
                    "FROM sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type IN ('table', 'view') AND m.name NOT LIKE 'sqlite%')"},
        {"KEY_COLUMN_USAGE", "(SELECT 'PK_' || m.name AS CONSTRAINT_NAME, m.name AS TABLE_NAME, p.name AS COLUMN_NAME, p.pk AS ORDINAL_POSITION " &
                             "FROM sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type = 'table' AND p.pk > 0)"}}

    ''' <summary>
    ''' Functions whose first argument is a bare date-part word. CallPass turns that word into a
    ''' text literal, so DATEADD(day, 1, d) becomes DATEADD('day', 1, d).
    ''' </summary>
    Private Shared ReadOnly DatePartFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"DATEADD", "DATEDIFF", "DATEPART", "DATENAME", "DATEDIFF_BIG"}

    ''' <summary>Names, hints and functions, each where it stands.</summary>
    Private Shared Sub LocalPass(ByVal nodes As List(Of SqlNode), ByVal ctx As SqlContext)
        ' The index moves by hand because nodes are removed and inserted while walking. After a
        ' removal, Continue While looks at the same index again, which now holds the next node.
        Dim i As Integer = 0
        While i < nodes.Count
            Dim n As SqlNode = nodes(i)
            If n.IsGroup OrElse n.IsSpace Then
                i += 1
                Continue While
            End If
            Dim t As SqlToken = n.Token
            Dim j As Integer = NextSig(nodes, i + 1)
            Dim nextNode As SqlNode = If(j < nodes.Count, nodes(j), Nothing)
            ' A word or name followed by a parenthesised group, even across blanks, is treated as
            ' a call.
            Dim isCall As Boolean = nextNode IsNot Nothing AndAlso nextNode.IsParen
            ' db..name and db.dbo.name: the database and owner go, the name stays.
            If (t.Kind = SqlTokenKind.Word OrElse t.Kind = SqlTokenKind.Name) AndAlso nextNode IsNot Nothing AndAlso nextNode.IsOp(".") Then
                ' For dbo . Orders, everything from dbo up to Orders goes. A database name and dot
                ' directly before it go too, so Sales.dbo.Orders becomes Orders, and the walk
                ' resumes at the database name's old position.
                Dim k As Integer = NextSig(nodes, j + 1)
                If String.Equals(t.NameValue, "dbo", StringComparison.OrdinalIgnoreCase) AndAlso k < nodes.Count AndAlso (nodes(k).Kind = SqlTokenKind.Word OrElse nodes(k).Kind = SqlTokenKind.Name) Then
                    nodes.RemoveRange(i, k - i)
                    Dim p As Integer = PrevSig(nodes, i - 1)
                    If p >= 1 AndAlso nodes(p).IsOp(".") AndAlso (nodes(p - 1).Kind = SqlTokenKind.Word OrElse nodes(p - 1).Kind = SqlTokenKind.Name) Then
                        nodes.RemoveRange(p - 1, 2)
                        i = p - 1
                    End If
                    Continue While
                End If
                ' For Sales..Orders, the database name and both dots go, leaving Orders at i.
                If k < nodes.Count AndAlso nodes(k).IsOp(".") Then
                    nodes.RemoveRange(i, k - i + 1)
                    Continue While
                End If
            End If
            Select Case t.Kind
                Case SqlTokenKind.Word
                    Dim w As String = t.Word
                    ' INFORMATION_SCHEMA.TABLES, .COLUMNS or .KEY_COLUMN_USAGE is replaced by the
                    ' matching subquery over sqlite_master, parsed into one parenthesised group.
                    ' The group is inserted after the recursion into this level's groups has run,
                    ' so its contents are not rewritten.
                    If w = "INFORMATION_SCHEMA" AndAlso nextNode IsNot Nothing AndAlso nextNode.IsOp(".") AndAlso InformationSchema.ContainsKey(WordAt(nodes, NextSig(nodes, j + 1))) Then
                        Dim k As Integer = NextSig(nodes, j + 1)
                        Dim view As List(Of SqlNode) = Nest(Tokenize(InformationSchema(nodes(k).Word)))
                        nodes.RemoveRange(i, k - i + 1)
                        nodes.InsertRange(i, view)
                    ElseIf w.StartsWith("#") Then
                        ' A #temp written as a plain word becomes a bracketed name, kept as one
                        ' identifier: #t becomes [#t].
                        nodes(i) = SqlNode.Leaf(SqlTokenKind.Name, "[" & t.Text & "]")
                    ElseIf w = "WITH" AndAlso nextNode IsNot Nothing AndAlso IsHintGroup(nextNode, True) Then
                        ' WITH (NOLOCK) goes together with the blanks before the group. The WITH
                        ' of a common table expression is followed by a name, not by a hint group,
                        ' so it stays.
                        nodes.RemoveRange(i, j - i + 1)
                        Continue While
                    ElseIf isCall Then
                        CallPass(nodes, i, j, w, ctx)
                    ElseIf w = "CURRENT_TIMESTAMP" Then
                        ' The replacement is one word leaf whose text holds the call, so
                        ' OperandClass looks it up as a column name rather than through
                        ' DateFunctions.
                        nodes(i) = SqlNode.Leaf(SqlTokenKind.Word, "GETDATE()")
                    ElseIf w = "@@IDENTITY" Then
                        nodes(i) = SqlNode.Leaf(SqlTokenKind.Word, "last_insert_rowid()")
                    ElseIf w = "@@ROWCOUNT" Then
                        nodes(i) = SqlNode.Leaf(SqlTokenKind.Word, "changes()")
                    ElseIf w = "@@ERROR" OrElse w = "@@TRANCOUNT" Then
                        ' @@ERROR and @@TRANCOUNT become the constant 0.
                        nodes(i) = SqlNode.Leaf(SqlTokenKind.Num, "0")
                    End If
                Case SqlTokenKind.Name
                    ' A bracketed [LEFT] or [RIGHT] in front of arguments gets the same
                    ' double-quoted form that CallPass gives the bare word.
                    If isCall AndAlso (t.NameValue.Equals("LEFT", StringComparison.OrdinalIgnoreCase) OrElse t.NameValue.Equals("RIGHT", StringComparison.OrdinalIgnoreCase)) Then
                        nodes(i) = SqlNode.Leaf(SqlTokenKind.Name, """" & t.NameValue.ToUpperInvariant() & """")
                    ElseIf t.NameValue.StartsWith("#") Then
                        ' A # name in double quotes becomes bracketed, so every temp name reaches
                        ' SQLite in the form [#t].
                        nodes(i) = SqlNode.Leaf(SqlTokenKind.Name, "[" & t.NameValue & "]")
                    End If
            End Select
            ' The older form of a hint: FROM Reservation (NOLOCK).
            If (n.Kind = SqlTokenKind.Name OrElse n.Kind = SqlTokenKind.Word) AndAlso nextNode IsNot Nothing AndAlso IsHintGroup(nextNode, False) Then
                ' Removes the blanks and the group after the name. n is the node as it was before
                ' any replacement above, so a rewritten # name still qualifies.
                nodes.RemoveRange(i + 1, j - i)
            End If
            i += 1
        End While
    End Sub

    ''' <summary>A function call: nodes(i) is its name, nodes(j) its arguments.</summary>
    Private Shared Sub CallPass(ByVal nodes As List(Of SqlNode), ByVal i As Integer, ByVal j As Integer, ByVal w As String, ByVal ctx As SqlContext)
        ' args is the parenthesised group. Edits to its Children change the statement directly,
        ' while name replacements go into nodes(i).
        Dim args As SqlNode = nodes(j)
        Select Case w
            Case "ISNULL"
                nodes(i) = SqlNode.Leaf(SqlTokenKind.Word, "IFNULL")
            Case "LEFT", "RIGHT"
                ' LEFT and RIGHT are join keywords in SQLite's grammar, so the name is
                ' double-quoted to be read as a function name.
                nodes(i) = SqlNode.Leaf(SqlTokenKind.Name, """" & w & """")
            Case "STRING_AGG"
                nodes(i) = SqlNode.Leaf(SqlTokenKind.Word, "group_concat")
            Case "COUNT_BIG"
                nodes(i) = SqlNode.Leaf(SqlTokenKind.Word, "COUNT")
            Case "SCOPE_IDENTITY"
                ' SCOPE_IDENTITY() keeps its empty group and becomes last_insert_rowid().
                nodes(i) = SqlNode.Leaf(SqlTokenKind.Word, "last_insert_rowid")
            Case "CONVERT", "TRY_CONVERT"
                ' CONVERT(varchar(8), x, 112): the type becomes the text 'varchar(8)'.
                Dim a As Integer = NextSig(args.Children, 0)
                ' a is the first significant argument node, and e is the first top-level comma
                ' after it, or the end. All nodes between, a length group included, are flattened
                ' and trimmed.
                Dim e As Integer = a
                While e < args.Children.Count AndAlso Not args.Children(e).IsOp(",")
                    e += 1
                End While
                ' The rewrite is skipped when the first argument is already a text literal, so a
                ' call written in that form, or one already rewritten, stays as it is.
                If a < e AndAlso args.Children(a).Kind <> SqlTokenKind.Str Then
                    Dim sType As String = Flatten(args.Children.GetRange(a, e - a)).Trim()
                    args.Children.RemoveRange(a, e - a)
                    args.Children.Insert(a, SqlNode.Leaf(SqlTokenKind.Str, SqlToken.Quote(sType)))
                End If
            Case "CAST", "TRY_CAST"
                ' CAST(x AS datetime) becomes CONVERT('datetime', x); SQLite's own types stay.
                Dim k As Integer = -1
                ' The loop leaves k on the last top-level AS, so an AS inside a nested group of
                ' the value cannot be taken as the one before the type.
                For m As Integer = 0 To args.Children.Count - 1
                    If args.Children(m).Word = "AS" Then k = m
                Next
                If k < 0 Then Exit Select
                Dim sType As String = Flatten(args.Children.GetRange(k + 1, args.Children.Count - k - 1)).Trim()
                ' The test is on the whole type text, so INT stays a CAST, but INT(4) or
                ' varchar(10) goes to CONVERT.
                If SqliteOwnTypes.Contains(sType) Then Exit Select
                Dim value As List(Of SqlNode) = args.Children.GetRange(0, k)
                ' The value's nodes keep their blanks, so the blank before AS stays before the
                ' closing parenthesis. The name leaf is swapped for CONVERT or TRY_CONVERT to
                ' match.
                Dim newArgs As New List(Of SqlNode) From {SqlNode.Leaf(SqlTokenKind.Str, SqlToken.Quote(sType)), SqlNode.Leaf(SqlTokenKind.Op, ","), Sp()}
                newArgs.AddRange(value)
                nodes(i) = SqlNode.Leaf(SqlTokenKind.Word, If(w = "CAST", "CONVERT", "TRY_CONVERT"))
                nodes(j) = SqlNode.Paren(newArgs)
            Case "OBJECT_ID"
                ' Only a literal argument is resolved, and only when ObjectExists is set. The last
                ' dotted part, with brackets trimmed, is looked up, so 'dbo.[Orders]' asks for
                ' Orders.
                Dim a As Integer = NextSig(args.Children, 0)
                If a < args.Children.Count AndAlso args.Children(a).Kind = SqlTokenKind.Str AndAlso ctx.ObjectExists IsNot Nothing Then
                    Dim sName As String = args.Children(a).Token.StrValue
                    sName = sName.Substring(sName.LastIndexOf("."c) + 1).Trim("["c, "]"c)
                    ' The whole call becomes 1 or NULL, so a test such as OBJECT_ID('t') IS NOT
                    ' NULL keeps its meaning. RemoveRange drops the blanks and the argument group.
                    nodes(i) = SqlNode.Leaf(SqlTokenKind.Word, If(ctx.ObjectExists(sName), "1", "NULL"))
                    nodes.RemoveRange(i + 1, j - i)
                End If
            Case Else
                If DatePartFunctions.Contains(w) Then
                    Dim a As Integer = NextSig(args.Children, 0)
                    ' Only a bare word is quoted, and it keeps its case: DATEDIFF(month, a, b)
                    ' becomes DATEDIFF('month', a, b). A part given as a literal or a parameter
                    ' stays.
                    If a < args.Children.Count AndAlso args.Children(a).Kind = SqlTokenKind.Word Then
                        args.Children(a) = SqlNode.Leaf(SqlTokenKind.Str, SqlToken.Quote(args.Children(a).Token.Text))
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' CREATE TABLE in SQL Server's form: text columns compare without regard to case (SQL Server's
    ''' default collation), an IDENTITY primary key is SQLite's INTEGER PRIMARY KEY AUTOINCREMENT,
    ''' (max) lengths, CLUSTERED and ON [PRIMARY] go.
    ''' </summary>
    Private Shared Sub CreateTable(ByVal nodes As List(Of SqlNode))
        ' i is CREATE or ALTER, and k is the next word, stepping over TEMP or TEMPORARY. Anything
        ' but TABLE there ends the method.
        Dim i As Integer = NextSig(nodes, 0)
        Dim k As Integer = NextSig(nodes, i + 1)
        If WordAt(nodes, k) = "TEMP" OrElse WordAt(nodes, k) = "TEMPORARY" Then k = NextSig(nodes, k + 1)
        If WordAt(nodes, k) <> "TABLE" Then Return
        Dim g As Integer = k + 1
        ' g is the first parenthesised group after TABLE. An AS before it means CREATE TABLE ...
        ' AS SELECT, which has no column list to change.
        While g < nodes.Count AndAlso Not nodes(g).IsParen
            If nodes(g).Word = "AS" Then Return
            g += 1
        End While
        If g >= nodes.Count Then Return
        ' ON [PRIMARY] after the columns.
        Dim o As Integer = NextSig(nodes, g + 1)
        ' An ON after the column group removes everything from ON to the end of the statement.
        If WordAt(nodes, o) = "ON" Then nodes.RemoveRange(o, nodes.Count - o)
        Dim cols As List(Of SqlNode) = nodes(g).Children
        Dim parts As List(Of List(Of SqlNode)) = SplitCommas(cols)
        Dim result As New List(Of SqlNode)
        Dim identityName As String = Nothing
        For p As Integer = 0 To parts.Count - 1
            Dim part As List(Of SqlNode) = parts(p)
            ' CLUSTERED and NONCLUSTERED are dropped wherever they stand in a part, as in PRIMARY
            ' KEY CLUSTERED.
            part.RemoveAll(Function(x) x.Word = "CLUSTERED" OrElse x.Word = "NONCLUSTERED")
            Dim a As Integer = NextSig(part, 0)
            Dim b As Integer = NextSig(part, a + 1)
            Dim firstWord As String = WordAt(part, a)
            ' a is the column name and b its type. A part that starts with CONSTRAINT, PRIMARY,
            ' UNIQUE, FOREIGN or CHECK is a table constraint and keeps its form, apart from the
            ' dropped words.
            If b < part.Count AndAlso firstWord <> "CONSTRAINT" AndAlso firstWord <> "PRIMARY" AndAlso firstWord <> "UNIQUE" AndAlso firstWord <> "FOREIGN" AndAlso firstWord <> "CHECK" Then
                Dim c As Integer = NextSig(part, b + 1)
                ' A (max) right after the type is removed: nvarchar(max) becomes nvarchar.
                If c < part.Count AndAlso part(c).IsParen Then
                    Dim inner As String = Flatten(part(c).Children).Trim()
                    If inner.Equals("max", StringComparison.OrdinalIgnoreCase) Then part.RemoveAt(c)
                End If
                ' The part from the type onward in upper case, used only to see whether a COLLATE
                ' is already written.
                Dim rest As String = Flatten(part.GetRange(b, part.Count - b)).ToUpperInvariant()
                If part.Exists(Function(x) x.Word = "IDENTITY") Then
                    ' The IDENTITY column is the key; a PRIMARY KEY constraint on it alone goes below.
                    identityName = part(a).Token.NameValue
                    ' Only the nodes up to the name are kept, so the type, IDENTITY(1,1), NOT NULL
                    ' and any column-level key all go: Id int IDENTITY(1,1) NOT NULL becomes Id
                    ' INTEGER PRIMARY KEY AUTOINCREMENT. With several IDENTITY columns, the last
                    ' name is kept.
                    Dim keep As New List(Of SqlNode)(part.GetRange(0, a + 1))
                    keep.AddRange({Sp(), SqlNode.Leaf(SqlTokenKind.Word, "INTEGER PRIMARY KEY AUTOINCREMENT")})
                    part.Clear()
                    part.AddRange(keep)
                ElseIf SqlContext.TypeClass(part(b).ToString()) = SqlClass.Text AndAlso Not rest.Contains("COLLATE") Then
                    Dim at As Integer = b + 1
                    Dim c2 As Integer = NextSig(part, at)
                    If c2 < part.Count AndAlso part(c2).IsParen Then at = c2 + 1
                    part.InsertRange(at, {Sp(), SqlNode.Leaf(SqlTokenKind.Word, "COLLATE NOCASE")})
                End If
            End If
        Next
        ' The parts are rejoined with commas, leaving out a PRIMARY KEY constraint whose first
        ' group names the IDENTITY column alone. SQLite allows one primary key per table, and the
        ' column already carries it.
        For p As Integer = 0 To parts.Count - 1
            Dim part As List(Of SqlNode) = parts(p)
            Dim sPart As String = Flatten(part).ToUpperInvariant()
            If identityName IsNot Nothing AndAlso sPart.Contains("PRIMARY KEY") AndAlso Not sPart.Contains("AUTOINCREMENT") Then
                Dim g2 As SqlNode = part.Find(Function(x) x.IsParen)
                ' CONSTRAINT PK_T PRIMARY KEY (Id) is dropped when Id is the identity column. A
                ' key over (Id, Other) flattens to more than the name and stays.
                If g2 IsNot Nothing AndAlso String.Equals(Flatten(g2.Children).Trim().Trim("["c, "]"c), identityName, StringComparison.OrdinalIgnoreCase) Then Continue For
            End If
            ' Commas are written without a blank; the blanks each part kept from the original
            ' separate the items.
            If result.Count > 0 Then result.Add(SqlNode.Leaf(SqlTokenKind.Op, ","))
            result.AddRange(part)
        Next
        ' The group's list is refilled in place, so the group node and its parentheses stay where
        ' they were in nodes.
        nodes(g).Children.Clear()
        nodes(g).Children.AddRange(result)
    End Sub

    ''' <summary>SELECT ... INTO t FROM ... becomes CREATE [TEMP] TABLE t AS SELECT ... FROM ....</summary>
    Private Shared Sub SelectInto(ByVal nodes As List(Of SqlNode))
        ' Finds the first INTO at this level; an INTO inside a subquery is inside a group and is
        ' not found.
        Dim into As Integer = nodes.FindIndex(Function(x) x.Word = "INTO")
        If into < 0 Then Return
        Dim t As Integer = NextSig(nodes, into + 1)
        If t >= nodes.Count Then Return
        Dim target As SqlNode = nodes(t)
        ' LocalPass has already bracketed a # target, so NameValue is checked: [#t] gives #t and
        ' makes the table temporary.
        Dim bTemp As Boolean = target.Token IsNot Nothing AndAlso target.Token.NameValue.StartsWith("#")
        nodes.RemoveRange(into, t - into + 1)
        Dim s As Integer = NextSig(nodes, 0)
        ' Example: SELECT a INTO #t FROM x becomes CREATE TEMP TABLE [#t] AS SELECT a  FROM x,
        ' with the prefix put before the first significant node.
        nodes.InsertRange(s, {SqlNode.Leaf(SqlTokenKind.Word, If(bTemp, "CREATE TEMP TABLE", "CREATE TABLE")), Sp(), target, Sp(), SqlNode.Leaf(SqlTokenKind.Word, "AS"), Sp()})
    End Sub

    ''' <summary>
    ''' SELECT TOP n ... becomes SELECT ... LIMIT n, at the end of the SELECT's level; ORDER BY ...
    ''' OFFSET n ROWS [FETCH NEXT m ROWS ONLY] becomes LIMIT m (-1: all) OFFSET n.
    ''' </summary>
    Private Shared Sub TopPass(ByVal nodes As List(Of SqlNode))
        ' For OFFSET n ROWS, skip holds the nodes between OFFSET and ROWS. take starts at -1,
        ' which SQLite's LIMIT reads as no limit.
        Dim o As Integer = nodes.FindIndex(Function(x) x.Word = "OFFSET")
        If o >= 0 Then
            Dim r As Integer = nodes.FindIndex(o, Function(x) x.Word = "ROWS" OrElse x.Word = "ROW")
            If r > o Then
                Dim skip As List(Of SqlNode) = nodes.GetRange(o + 1, r - o - 1)
                Dim take As New List(Of SqlNode) From {SqlNode.Leaf(SqlTokenKind.Num, "-1")}
                Dim e As Integer = r
                Dim f As Integer = NextSig(nodes, r + 1)
                If WordAt(nodes, f) = "FETCH" Then
                    ' n1 is the count after FETCH and its NEXT or FIRST word. The FETCH clause is
                    ' taken only when it ends in ROWS ONLY, and then the removal runs through
                    ' ONLY.
                    Dim n1 As Integer = NextSig(nodes, NextSig(nodes, f + 1) + 1)
                    Dim r2 As Integer = nodes.FindIndex(n1, Function(x) x.Word = "ROWS" OrElse x.Word = "ROW")
                    Dim only As Integer = NextSig(nodes, r2 + 1)
                    If r2 > n1 AndAlso WordAt(nodes, only) = "ONLY" Then
                        take = nodes.GetRange(n1, r2 - n1)
                        e = only
                    End If
                End If
                ' Example: ORDER BY d OFFSET 10 ROWS FETCH NEXT 5 ROWS ONLY becomes ORDER BY d
                ' LIMIT 5 OFFSET 10, in the same place.
                nodes.RemoveRange(o, e - o + 1)
                Dim ins As New List(Of SqlNode) From {SqlNode.Leaf(SqlTokenKind.Word, "LIMIT"), Sp()}
                ins.AddRange(take)
                ins.AddRange({Sp(), SqlNode.Leaf(SqlTokenKind.Word, "OFFSET"), Sp()})
                ins.AddRange(skip)
                nodes.InsertRange(o, ins)
            End If
        End If
        For i As Integer = 0 To nodes.Count - 1
            ' Only the first SELECT with TOP at this level is rewritten. A subquery's SELECT sits
            ' inside a group and was handled when its own level ran.
            If nodes(i).Word <> "SELECT" Then Continue For
            Dim k As Integer = NextSig(nodes, i + 1)
            If WordAt(nodes, k) = "DISTINCT" OrElse WordAt(nodes, k) = "ALL" Then k = NextSig(nodes, k + 1)
            If WordAt(nodes, k) <> "TOP" Then Continue For
            Dim c As Integer = NextSig(nodes, k + 1)
            If c >= nodes.Count Then Return
            ' The count is one node: a number, a parameter, or a parenthesised group such as (@n).
            Dim count As SqlNode = nodes(c)
            Dim e As Integer = c
            Dim bPercent As Boolean = False
            Dim p As Integer = NextSig(nodes, e + 1)
            ' TOP n PERCENT is no row count, so TOP and its count are removed without adding a
            ' LIMIT. WITH TIES is removed as well.
            If WordAt(nodes, p) = "PERCENT" Then
                bPercent = True
                e = p
                p = NextSig(nodes, e + 1)
            End If
            If WordAt(nodes, p) = "WITH" AndAlso WordAt(nodes, NextSig(nodes, p + 1)) = "TIES" Then e = NextSig(nodes, p + 1)
            nodes.RemoveRange(k, e - k + 1)
            If Not bPercent Then
                ' LIMIT goes after the last significant node of this level, so SELECT TOP 5 * FROM
                ' t ORDER BY d becomes SELECT * FROM t ORDER BY d LIMIT 5. Inside a group, that is
                ' just before its closing parenthesis.
                Dim last As Integer = PrevSig(nodes, nodes.Count - 1)
                nodes.InsertRange(last + 1, {Sp(), SqlNode.Leaf(SqlTokenKind.Word, "LIMIT"), Sp(), count})
            End If
            Return
        Next
    End Sub
#End Region

#Region "Expressions"
    ''' <summary>
    ''' Words that can neither start nor form an operand; IsOperandStart and ParsePrimary stop at
    ''' them. LEFT and RIGHT are here as join words, so calls to them parse only in the
    ''' double-quoted form LocalPass gives them.
    ''' </summary>
    Friend Shared ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "AS", "ON", "JOIN", "INNER", "LEFT", "RIGHT", "OUTER", "CROSS", "FULL",
        "GROUP", "ORDER", "BY", "HAVING", "UNION", "ALL", "EXCEPT", "INTERSECT", "WHEN", "THEN", "ELSE", "END", "IS", "IN",
        "LIKE", "BETWEEN", "ESCAPE", "SET", "VALUES", "INTO", "TOP", "DISTINCT", "UPDATE", "DELETE", "INSERT", "ASC", "DESC",
        "LIMIT", "OFFSET", "EXISTS", "COLLATE", "CASE", "WITH", "USING", "NATURAL", "PERCENT", "TIES", "OVER", "PARTITION",
        "GLOB", "REGEXP", "MATCH", "INDEXED", "OUTPUT", "DEFAULT", "CREATE", "TABLE", "VIEW", "PRIMARY", "KEY", "REFERENCES",
        "CONSTRAINT", "UNIQUE", "CHECK", "FOREIGN", "IF", "EXEC", "EXECUTE", "DECLARE", "RETURN", "BEGIN", "WHILE", "PRINT",
        "TEMP", "TEMPORARY", "DROP", "ALTER", "ADD", "COLUMN", "RENAME", "TO", "REPLACE", "IGNORE", "ABORT", "FAIL", "ROLLBACK",
        "CONFLICT", "DO", "NOTHING", "RETURNING", "WINDOW", "ROWS", "RANGE", "FILTER"}

    ''' <summary>
    ''' Result classes of calls by name, checked by FunctionClass after its special cases. Names are
    ''' compared without their brackets or quotes, so the quoted "LEFT" of a rewritten call still
    ''' counts as text.
    ''' </summary>
    Private Shared ReadOnly TextFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "RTRIM", "LTRIM", "TRIM", "LEFT", "RIGHT", "SUBSTRING", "SUBSTR", "UPPER", "LOWER", "REPLACE", "CHAR", "NCHAR", "SPACE",
        "REPLICATE", "STR", "DATENAME", "FORMAT", "CONCAT", "STUFF", "REVERSE", "QUOTENAME", "NEWID", "GROUP_CONCAT", "STRING_AGG", "PRINTF"}

    Private Shared ReadOnly NumberFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "LEN", "LENGTH", "DATALENGTH", "CHARINDEX", "PATINDEX", "INSTR", "DATEDIFF", "DATEPART", "YEAR", "MONTH", "DAY", "ROUND",
        "ABS", "FLOOR", "CEILING", "CEIL", "COUNT", "SUM", "AVG", "TOTAL", "ISNUMERIC", "ISDATE", "ASCII", "UNICODE", "POWER",
        "SQRT", "SIGN", "SQUARE", "JULIANDAY", "LAST_INSERT_ROWID", "CHANGES", "ROW_NUMBER", "RANK", "DENSE_RANK"}

    ''' <summary>
    ''' Calls classed as DateTime, SQLite's date() and datetime() included.
    ''' </summary>
    Private Shared ReadOnly DateFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "GETDATE", "GETUTCDATE", "SYSDATETIME", "DATEADD", "EOMONTH", "DATEFROMPARTS", "DATE", "DATETIME"}

    ''' <summary>One operand of a + or - chain: nodes From..To (indices of significant nodes) at one level.</summary>
    Private Structure Operand
        ''' <summary>
        ''' Indices point into the level's node list and hold only until that list is edited.
        ''' </summary>
        Public From As Integer
        Public [To] As Integer
    End Structure

    ''' <summary>An expression at one level: its operands and the indices of its binary + and - signs.</summary>
    Private NotInheritable Class Expr
        Public From As Integer
        Public [To] As Integer
        Public Operands As New List(Of Operand)
        ''' <summary>
        ''' Signs(k) is the index of the sign between Operands(k) and Operands(k+1), so a finished
        ''' chain has one sign fewer than it has operands.
        ''' </summary>
        Public Signs As New List(Of Integer)
    End Class

    ''' <summary>
    ''' A possible start of an expression: a group, literal, parameter, name, non-keyword word, or a
    ''' unary +, - or ~.
    ''' </summary>
    Private Shared Function IsOperandStart(ByVal n As SqlNode) As Boolean
        If n.IsGroup Then Return True
        Select Case n.Token.Kind
            Case SqlTokenKind.Str, SqlTokenKind.Num, SqlTokenKind.Param, SqlTokenKind.Name
                Return True
            Case SqlTokenKind.Word
                Return Not Keywords.Contains(n.Token.Text)
            Case SqlTokenKind.Op
                Return n.Token.Text = "-" OrElse n.Token.Text = "+" OrElse n.Token.Text = "~"
        End Select
        Return False
    End Function

    ''' <summary>Parses a primary (a literal, a name, a call, a group) at i; returns the index of its last node, or -1.</summary>
    Private Shared Function ParsePrimary(ByVal nodes As List(Of SqlNode), ByVal i As Integer) As Integer
        If i >= nodes.Count Then Return -1
        Dim n As SqlNode = nodes(i)
        ' A group is one primary by itself: a subquery, a parenthesised expression or a CASE ...
        ' END.
        If n.IsGroup Then Return i
        Select Case n.Token.Kind
            Case SqlTokenKind.Str, SqlTokenKind.Num, SqlTokenKind.Param
                Return i
            Case SqlTokenKind.Word, SqlTokenKind.Name
                If n.Token.Kind = SqlTokenKind.Word AndAlso Keywords.Contains(n.Token.Text) Then Return -1
                Dim e As Integer = i
                ' Follows a dotted chain such as o.Total or t.*. A parenthesised group after the
                ' last part makes it a call, so dbo_f(x) and COUNT (x) each end at their argument
                ' group.
                Do
                    Dim j As Integer = NextSig(nodes, e + 1)
                    ' The group joins when it comes directly after the word, or after blanks when
                    ' the word is not a keyword.
                    If j < nodes.Count AndAlso nodes(j).IsParen AndAlso (j = e + 1 OrElse nodes(e).Token Is Nothing OrElse Not Keywords.Contains(nodes(e).Token.Text)) Then
                        Return j
                    End If
                    If j < nodes.Count AndAlso nodes(j).IsOp(".") Then
                        Dim k As Integer = NextSig(nodes, j + 1)
                        If k < nodes.Count AndAlso Not nodes(k).IsGroup AndAlso (nodes(k).Kind = SqlTokenKind.Word OrElse nodes(k).Kind = SqlTokenKind.Name OrElse nodes(k).IsOp("*")) Then
                            e = k
                            Continue Do
                        End If
                    End If
                    Return e
                Loop
        End Select
        Return -1
    End Function

    Private Shared Function IsMulOp(ByVal n As SqlNode) As Boolean
        Return n.IsOp("*") OrElse n.IsOp("/") OrElse n.IsOp("%") OrElse n.IsOp("&") OrElse n.IsOp("|") OrElse n.IsOp("^")
    End Function

    ''' <summary>Parses an expression of + and - at i; Nothing when none starts there.</summary>
    Private Shared Function ParseExpr(ByVal nodes As List(Of SqlNode), ByVal i As Integer) As Expr
        Dim ex As New Expr With {.From = i}
        Do
            ' opFrom is taken before the unary signs, so an operand's range includes them and
            ' OperandClass sees the sign first.
            Dim opFrom As Integer = i
            While i < nodes.Count AndAlso (nodes(i).IsOp("-") OrElse nodes(i).IsOp("+") OrElse nodes(i).IsOp("~"))
                i = NextSig(nodes, i + 1)
            End While
            Dim e As Integer = ParsePrimary(nodes, i)
            If e < 0 Then
                ' When no operand has been parsed yet, nothing starts here and the caller moves
                ' on.
                If ex.Operands.Count = 0 Then Return Nothing
                ' A sign with nothing after it ends the expression before it.
                ex.Signs.RemoveAt(ex.Signs.Count - 1)
                Exit Do
            End If
            ' *, /, %, &, | and ^ bind tighter than + and -, so a run such as b * 2 / c stays
            ' inside one operand. Unary signs after such an operator are skipped.
            Do
                Dim m As Integer = NextSig(nodes, e + 1)
                If m < nodes.Count AndAlso IsMulOp(nodes(m)) Then
                    Dim m2 As Integer = NextSig(nodes, m + 1)
                    While m2 < nodes.Count AndAlso (nodes(m2).IsOp("-") OrElse nodes(m2).IsOp("+"))
                        m2 = NextSig(nodes, m2 + 1)
                    End While
                    Dim e2 As Integer = ParsePrimary(nodes, m2)
                    ' When no primary follows the operator, the operand ends before it. Since that
                    ' operator is no + or -, the expression ends there too.
                    If e2 < 0 Then Exit Do
                    e = e2
                Else
                    Exit Do
                End If
            Loop
            ' Example: a + b * 2 - 'x' yields the operands a, b * 2 and 'x', plus the indices of
            ' the + and the -.
            ex.Operands.Add(New Operand With {.From = opFrom, .To = e})
            ex.To = e
            Dim s As Integer = NextSig(nodes, e + 1)
            If s < nodes.Count AndAlso (nodes(s).IsOp("+") OrElse nodes(s).IsOp("-")) Then
                ex.Signs.Add(s)
                i = NextSig(nodes, s + 1)
            Else
                Exit Do
            End If
        Loop
        Return ex
    End Function

    ''' <summary>The class of the nodes From..To at one level, read as one operand.</summary>
    Private Shared Function OperandClass(ByVal nodes As List(Of SqlNode), ByVal op As Operand, ByVal ctx As SqlContext) As SqlClass
        Dim i As Integer = op.From
        ' A leading unary sign, or any multiplicative operator in the operand, makes it a Number
        ' whatever its parts are.
        If nodes(i).IsOp("-") OrElse nodes(i).IsOp("+") OrElse nodes(i).IsOp("~") Then Return SqlClass.Number
        For k As Integer = i To op.To
            If IsMulOp(nodes(k)) Then Return SqlClass.Number
        Next
        Dim n As SqlNode = nodes(i)
        ' A parenthesised operand takes the class of its content, and a CASE takes the class of
        ' the expression after its first THEN.
        If n.IsParen Then Return GroupClass(n.Children, ctx)
        If n.IsCase Then
            Dim t As Integer = n.Children.FindIndex(Function(x) x.Word = "THEN")
            If t < 0 Then Return SqlClass.Unknown
            Dim ex As Expr = ParseExpr(n.Children, NextSig(n.Children, t + 1))
            Return If(ex Is Nothing, SqlClass.Unknown, ExprClass(n.Children, ex, ctx))
        End If
        Select Case n.Token.Kind
            Case SqlTokenKind.Str : Return SqlClass.Text
            Case SqlTokenKind.Num : Return SqlClass.Number
            ' A parameter takes the class recorded in ctx.Variables, or Unknown.
            Case SqlTokenKind.Param : Return ctx.VariableClass(n.Token.Text)
        End Select
        If n.Word = "NULL" Then Return SqlClass.Unknown
        Dim last As SqlNode = nodes(op.To)
        ' A call ends in its argument group and is classed by the name in its first node.
        ' Otherwise the last name of a dotted chain is looked up as a column, so o.OrderDate asks
        ' for OrderDate.
        If last.IsParen Then Return FunctionClass(n.Token.NameValue, last.Children, ctx)
        If last.Token IsNot Nothing AndAlso (last.Token.Kind = SqlTokenKind.Word OrElse last.Token.Kind = SqlTokenKind.Name) Then
            Return ctx.ColumnClass(last.Token.NameValue)
        End If
        Return SqlClass.Unknown
    End Function

    Private Shared Function ExprClass(ByVal nodes As List(Of SqlNode), ByVal ex As Expr, ByVal ctx As SqlContext) As SqlClass
        Dim classes As New List(Of SqlClass)
        For Each op As Operand In ex.Operands
            classes.Add(OperandClass(nodes, op, ctx))
        Next
        ' A chain with any text operand is Text. A single operand keeps its class, a date among
        ' other operands makes the chain a date, and all numbers give Number. Example: [DateTime,
        ' Number] gives DateTime, and [Number, Unknown] gives Unknown.
        If classes.Contains(SqlClass.Text) Then Return SqlClass.Text
        If classes.Count = 1 Then Return classes(0)
        If classes.Contains(SqlClass.DateTime) Then Return SqlClass.DateTime
        If classes.TrueForAll(Function(c) c = SqlClass.Number) Then Return SqlClass.Number
        Return SqlClass.Unknown
    End Function

    ''' <summary>The class of a group's content: an expression, or the first column of a SELECT.</summary>
    Private Shared Function GroupClass(ByVal children As List(Of SqlNode), ByVal ctx As SqlContext) As SqlClass
        ' SELECT, DISTINCT and TOP with its count are stepped over to reach the first column, so
        ' (SELECT TOP 1 OrderDate FROM o) has the class of the OrderDate column.
        Dim i As Integer = NextSig(children, 0)
        If WordAt(children, i) = "SELECT" Then
            i = NextSig(children, i + 1)
            If WordAt(children, i) = "DISTINCT" Then i = NextSig(children, i + 1)
            If WordAt(children, i) = "TOP" Then i = NextSig(children, NextSig(children, i + 1) + 1)
        End If
        If i >= children.Count Then Return SqlClass.Unknown
        Dim ex As Expr = ParseExpr(children, i)
        Return If(ex Is Nothing, SqlClass.Unknown, ExprClass(children, ex, ctx))
    End Function

    Private Shared Function FunctionClass(ByVal sName As String, ByVal args As List(Of SqlNode), ByVal ctx As SqlContext) As SqlClass
        Dim name As String = sName.ToUpperInvariant()
        Select Case name
            Case "CONVERT", "TRY_CONVERT"
                ' LocalPass has already turned CONVERT's type into a text literal, so its value is
                ' the type name: CONVERT('varchar(8)', d, 112) is Text.
                Dim a As Integer = NextSig(args, 0)
                If a < args.Count AndAlso args(a).Kind = SqlTokenKind.Str Then Return SqlContext.TypeClass(args(a).Token.StrValue)
                Return SqlClass.Unknown
            Case "CAST", "TRY_CAST"
                ' Only SQLite's own types still reach here as CAST. TEXT, INTEGER and REAL are
                ' decided first, and the rest go through TypeClass.
                Dim k As Integer = args.FindLastIndex(Function(x) x.Word = "AS")
                If k < 0 Then Return SqlClass.Unknown
                Dim sType As String = Flatten(args.GetRange(k + 1, args.Count - k - 1))
                If sType.Trim().Equals("TEXT", StringComparison.OrdinalIgnoreCase) Then Return SqlClass.Text
                If sType.Trim().Equals("INTEGER", StringComparison.OrdinalIgnoreCase) OrElse sType.Trim().Equals("REAL", StringComparison.OrdinalIgnoreCase) Then Return SqlClass.Number
                Return SqlContext.TypeClass(sType)
            Case "IFNULL", "ISNULL", "COALESCE", "NULLIF", "MIN", "MAX", "IIF"
                ' These return one of their arguments, so the first argument part with a known
                ' class decides. IIF's first part, its condition, is skipped.
                Dim parts As List(Of List(Of SqlNode)) = SplitCommas(args)
                For p As Integer = If(name = "IIF", 1, 0) To parts.Count - 1
                    Dim part As List(Of SqlNode) = parts(p)
                    Dim ex As Expr = ParseExpr(part, NextSig(part, 0))
                    If ex Is Nothing Then Continue For
                    Dim c As SqlClass = ExprClass(part, ex, ctx)
                    If c <> SqlClass.Unknown Then Return c
                Next
                Return SqlClass.Unknown
        End Select
        If TextFunctions.Contains(name) Then Return SqlClass.Text
        If NumberFunctions.Contains(name) Then Return SqlClass.Number
        If DateFunctions.Contains(name) Then Return SqlClass.DateTime
        Return SqlClass.Unknown
    End Function

    Private Shared ReadOnly Comparisons As New HashSet(Of String) From {"=", "<>", "!=", "<", ">", "<=", ">=", "!<", "!>"}

    ''' <summary>
    ''' + between texts becomes ||, a date plus or minus a number of days becomes DATEADD, and a
    ''' date written as text in a comparison with a date takes the stored form.
    ''' </summary>
    Private Shared Sub ExpressionPass(ByVal nodes As List(Of SqlNode), ByVal ctx As SqlContext)
        ' All expressions at this level are collected first, left to right, without editing the
        ' list. Nodes that cannot start one, such as keywords and comparison signs, are stepped
        ' over.
        Dim exprs As New List(Of Expr)
        Dim i As Integer = NextSig(nodes, 0)
        While i < nodes.Count
            If IsOperandStart(nodes(i)) Then
                Dim ex As Expr = ParseExpr(nodes, i)
                If ex IsNot Nothing Then
                    exprs.Add(ex)
                    i = NextSig(nodes, ex.To + 1)
                    Continue While
                End If
            End If
            i = NextSig(nodes, i + 1)
        End While
        ' Comparisons first (they read the expressions as parsed), then the chains, from the last.
        For k As Integer = 0 To exprs.Count - 1
            Dim ex As Expr = exprs(k)
            Dim o As Integer = NextSig(nodes, ex.To + 1)
            If o >= nodes.Count Then Continue For
            Dim opNode As SqlNode = nodes(o)
            ' A comparison pairs this expression with the next only when that one starts right
            ' after the operator. Each side's literal is read against the other side's class, and
            ' DateLiteral replaces one node with one node, so the collected indices stay valid.
            If Not opNode.IsGroup AndAlso opNode.Token.Kind = SqlTokenKind.Op AndAlso Comparisons.Contains(opNode.Token.Text) AndAlso k + 1 < exprs.Count AndAlso exprs(k + 1).From = NextSig(nodes, o + 1) Then
                DateLiteral(nodes, exprs(k + 1), ExprClass(nodes, ex, ctx), ctx)
                DateLiteral(nodes, ex, ExprClass(nodes, exprs(k + 1), ctx), ctx)
            ElseIf opNode.Word = "BETWEEN" AndAlso k + 2 < exprs.Count Then
                ' For x BETWEEN a AND b, the next two expressions are taken as the bounds, AND
                ' being a keyword between them, and both are read against x's class.
                Dim c As SqlClass = ExprClass(nodes, ex, ctx)
                DateLiteral(nodes, exprs(k + 1), c, ctx)
                DateLiteral(nodes, exprs(k + 2), c, ctx)
            ElseIf opNode.Word = "IN" OrElse (opNode.Word = "NOT" AndAlso WordAt(nodes, NextSig(nodes, o + 1)) = "IN") Then
                ' For IN and NOT IN, each text literal directly inside the list group is read
                ' against the left side's class. Literals nested deeper in the list are not
                ' reached.
                Dim g As Integer = NextSig(nodes, If(opNode.Word = "IN", o + 1, NextSig(nodes, o + 1) + 1))
                If g < nodes.Count AndAlso nodes(g).IsParen Then
                    Dim c As SqlClass = ExprClass(nodes, ex, ctx)
                    Dim ch As List(Of SqlNode) = nodes(g).Children
                    For m As Integer = 0 To ch.Count - 1
                        If ch(m).Kind = SqlTokenKind.Str Then ch(m) = LiteralFor(ch(m), c, ctx)
                    Next
                End If
            End If
        Next
        ' Chain may put fewer or more nodes in place of a range, shifting every later index.
        ' Running from the last expression keeps the earlier ones' indices valid.
        For k As Integer = exprs.Count - 1 To 0 Step -1
            Chain(nodes, exprs(k), ctx)
        Next
    End Sub

    ''' <summary>When the expression is one text literal that is a date, and the other side of the comparison is no text, the literal takes the stored form.</summary>
    Private Shared Sub DateLiteral(ByVal nodes As List(Of SqlNode), ByVal ex As Expr, ByVal other As SqlClass, ByVal ctx As SqlContext)
        ' Only an expression made of one node, a lone text literal, qualifies; 'a' + 'b' or a
        ' signed literal does not.
        If ex.Operands.Count <> 1 OrElse ex.From <> ex.To Then Return
        Dim n As SqlNode = nodes(ex.From)
        If n.Kind <> SqlTokenKind.Str Then Return
        nodes(ex.From) = LiteralFor(n, other, ctx)
    End Sub

    Private Shared Function LiteralFor(ByVal n As SqlNode, ByVal other As SqlClass, ByVal ctx As SqlContext) As SqlNode
        ' Against text or a number, the literal stays. Against a date or an unknown class, it is
        ' tried as a date.
        If other = SqlClass.Text OrElse other = SqlClass.Number Then Return n
        ' '' compared with a date is SQL Server's day zero.
        If other = SqlClass.DateTime AndAlso n.Token.StrValue.Trim() = "" Then Return SqlNode.Leaf(SqlTokenKind.Str, SqlToken.Quote(SqlServerDates.Key(SqlServerDates.DayZero)))
        Dim d As Date
        ' The last argument tells TryParseText whether the other side is known to be a date. A
        ' literal that does not parse stays unchanged, and one that does becomes the quoted text
        ' of SqlServerDates.Key.
        If Not SqlServerDates.TryParseText(n.Token.StrValue, ctx.DayFirst, other = SqlClass.DateTime, d) Then Return n
        Return SqlNode.Leaf(SqlTokenKind.Str, SqlToken.Quote(SqlServerDates.Key(d)))
    End Function

    ''' <summary>
    ''' Any operator sign other than the dot of a dotted name, such as a unary sign or *, counts.
    ''' Signs inside groups do not, as each group is a single node here.
    ''' </summary>
    Private Shared Function HasOperator(ByVal nodes As List(Of SqlNode), ByVal op As Operand) As Boolean
        For k As Integer = op.From To op.To
            If Not nodes(k).IsGroup AndAlso nodes(k).Token.Kind = SqlTokenKind.Op AndAlso Not nodes(k).IsOp(".") Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' An operand that is already one parenthesised group is reused, not wrapped again. Otherwise
    ''' its nodes are put into a new group.
    ''' </summary>
    Private Shared Function Wrapped(ByVal nodes As List(Of SqlNode), ByVal op As Operand) As SqlNode
        Dim inner As List(Of SqlNode) = nodes.GetRange(op.From, op.To - op.From + 1)
        If inner.Count = 1 AndAlso inner(0).IsParen Then Return inner(0)
        Return SqlNode.Paren(inner)
    End Function

    Private Shared Sub Chain(ByVal nodes As List(Of SqlNode), ByVal ex As Expr, ByVal ctx As SqlContext)
        ' A single operand needs no rewriting.
        If ex.Signs.Count = 0 Then Return
        Dim classes As New List(Of SqlClass)
        For Each op As Operand In ex.Operands
            classes.Add(OperandClass(nodes, op, ctx))
        Next
        If classes.Contains(SqlClass.Text) Then
            ' Text joined with +: each + becomes ||, operands with operators of their own in brackets.
            For k As Integer = ex.Operands.Count - 1 To 0 Step -1
                ' Runs from the last operand back, so wrapping an operand, which shrinks its range
                ' to one node, never moves indices still to be visited. Signs(k - 1) is the sign
                ' before operand k, and only + becomes ||, so FirstName + ' ' + LastName becomes
                ' FirstName || ' ' || LastName.
                If k > 0 AndAlso nodes(ex.Signs(k - 1)).IsOp("+") Then nodes(ex.Signs(k - 1)) = SqlNode.Leaf(SqlTokenKind.Op, "||")
                Dim op As Operand = ex.Operands(k)
                ' || binds tighter than * and / in SQLite, so an operand with operators of its own
                ' is bracketed: 'n' + x * 2 becomes 'n' || (x * 2).
                If HasOperator(nodes, op) Then
                    Dim w As SqlNode = Wrapped(nodes, op)
                    nodes.RemoveRange(op.From, op.To - op.From + 1)
                    nodes.Insert(op.From, w)
                End If
            Next
        ElseIf ex.Operands.Count = 2 AndAlso classes(0) = SqlClass.DateTime AndAlso classes(1) = SqlClass.Number Then
            ' A date plus or minus days: DATEADD('day', n, date).
            Dim minus As Boolean = nodes(ex.Signs(0)).IsOp("-")
            Dim days As SqlNode = Wrapped(nodes, ex.Operands(1))
            Dim d As SqlNode = Wrapped(nodes, ex.Operands(0))
            Dim args As New List(Of SqlNode) From {SqlNode.Leaf(SqlTokenKind.Str, "'day'"), SqlNode.Leaf(SqlTokenKind.Op, ",")}
            ' A minus becomes a negated day count, and both operands are bracketed, so d - 1
            ' becomes DATEADD('day',-(1),(d)) with no blanks after the commas.
            If minus Then args.Add(SqlNode.Leaf(SqlTokenKind.Op, "-"))
            args.AddRange({days, SqlNode.Leaf(SqlTokenKind.Op, ","), d})
            nodes.RemoveRange(ex.From, ex.To - ex.From + 1)
            nodes.InsertRange(ex.From, {SqlNode.Leaf(SqlTokenKind.Word, "DATEADD"), SqlNode.Paren(args)})
        ElseIf ex.Operands.Count = 2 AndAlso classes(0) = SqlClass.Number AndAlso classes(1) = SqlClass.DateTime AndAlso nodes(ex.Signs(0)).IsOp("+") Then
            Dim days As SqlNode = Wrapped(nodes, ex.Operands(0))
            Dim d As SqlNode = Wrapped(nodes, ex.Operands(1))
            nodes.RemoveRange(ex.From, ex.To - ex.From + 1)
            nodes.InsertRange(ex.From, {SqlNode.Leaf(SqlTokenKind.Word, "DATEADD"), SqlNode.Paren(New List(Of SqlNode) From {SqlNode.Leaf(SqlTokenKind.Str, "'day'"), SqlNode.Leaf(SqlTokenKind.Op, ","), days, SqlNode.Leaf(SqlTokenKind.Op, ","), d})})
        End If
    End Sub
#End Region
End Class
