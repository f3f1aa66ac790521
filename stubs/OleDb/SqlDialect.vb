' Part of the stand-in for System.Data.OleDb: turns the SQL the programs write for Jet 4.0 (ANSI-92 through OLE DB)
' or SQL Server into SQLite's dialect. The program's SQL text stays as it is; only what SQLite reads differently is
' rewritten: IDENTITY/COUNTER keys, TOP n, @@IDENTITY, ? parameters, #date# and date-looking text literals, Jet's
' True/False/Yes/No and "&" (and "+" beside a text literal), DELETE * / DELETE t.* FROM ..., and the Jet/SQL Server functions in CallOf.
Imports System.Text.RegularExpressions

Namespace System.Data.OleDb

    Friend Enum TokKind
        Space
        Word
        Str
        DateLit
        Bracket
        DQuote
        Num
        Param
        Op
    End Enum

    Friend NotInheritable Class Tok
        Public Kind As TokKind
        Public Text As String
        Public ParamIndex As Integer = -1

        Public Sub New(ByVal ae_Kind As TokKind, ByVal as_Text As String)
            Kind = ae_Kind
            Text = as_Text
        End Sub

        Public Function Is_(ByVal as_Word As String) As Boolean
            Return Kind = TokKind.Word AndAlso String.Equals(Text, as_Word, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Function IsOp(ByVal as_Op As String) As Boolean
            Return Kind = TokKind.Op AndAlso Text = as_Op
        End Function

        ''' <summary>A name as written: word, [bracketed] or "quoted", without the quotes.</summary>
        Public ReadOnly Property Name As String
            Get
                Select Case Kind
                    Case TokKind.Bracket : Return Text.Substring(1, Text.Length - 2).Replace("]]", "]")
                    Case TokKind.DQuote : Return Text.Substring(1, Text.Length - 2).Replace("""""", """")
                    Case TokKind.Str : Return Text.Substring(1, Text.Length - 2).Replace("''", "'")
                End Select
                Return Text
            End Get
        End Property
    End Class

    ''' <summary>One statement of a command, translated, with the parameters (by position) it uses.</summary>
    Friend NotInheritable Class SqlStatement
        Public Sql As String
        Public Verb As String = ""
        Public ParamIndexes As New List(Of Integer)
        ''' <summary>Statements run straight after this one (triggers of a new table, ...).</summary>
        Public AfterSql As New List(Of String)
        ''' <summary>Table whose fixed-width text and Yes/No triggers are rebuilt after this statement.</summary>
        Public RefreshTable As String
        ''' <summary>ALTER TABLE ... ALTER COLUMN: table, column and the new definition.</summary>
        Public AlterTable As String
        Public AlterColumn As String
        Public AlterDefinition As String
        ''' <summary>The original tokens (server-level statements are read from them).</summary>
        Public Tokens As List(Of Tok)
    End Class

    Friend NotInheritable Class SqlDialect

        Private ReadOnly me_Kind As ProviderKind
        Private mi_NextParam As Integer

        Public Sub New(ByVal ae_Kind As ProviderKind)
            me_Kind = ae_Kind
        End Sub

        Private ReadOnly Property TrueText As String
            Get
                Return If(me_Kind = ProviderKind.Jet, "-1", "1")
            End Get
        End Property

        ' ------------------------------------------------------------------------------------------------ tokens

        Public Shared Function Tokenize(ByVal as_Sql As String) As List(Of Tok)
            Dim lo_Toks As New List(Of Tok)
            Dim li As Integer = 0
            Dim n As Integer = as_Sql.Length
            While li < n
                Dim c As Char = as_Sql(li)
                Dim li_Start As Integer = li
                If Char.IsWhiteSpace(c) Then
                    While li < n AndAlso Char.IsWhiteSpace(as_Sql(li))
                        li += 1
                    End While
                    lo_Toks.Add(New Tok(TokKind.Space, as_Sql.Substring(li_Start, li - li_Start)))
                ElseIf c = "-"c AndAlso li + 1 < n AndAlso as_Sql(li + 1) = "-"c Then
                    While li < n AndAlso as_Sql(li) <> vbLf
                        li += 1
                    End While
                    lo_Toks.Add(New Tok(TokKind.Space, " "))
                ElseIf c = "/"c AndAlso li + 1 < n AndAlso as_Sql(li + 1) = "*"c Then
                    Dim li_End As Integer = as_Sql.IndexOf("*/", li + 2, StringComparison.Ordinal)
                    li = If(li_End < 0, n, li_End + 2)
                    lo_Toks.Add(New Tok(TokKind.Space, " "))
                ElseIf c = "'"c OrElse c = """"c OrElse c = "["c Then
                    Dim lc_Close As Char = If(c = "["c, "]"c, c)
                    li += 1
                    While li < n
                        If as_Sql(li) = lc_Close Then
                            If li + 1 < n AndAlso as_Sql(li + 1) = lc_Close Then
                                li += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        li += 1
                    End While
                    li = Math.Min(li + 1, n)
                    Dim le_Kind As TokKind = If(c = "'"c, TokKind.Str, If(c = """"c, TokKind.DQuote, TokKind.Bracket))
                    lo_Toks.Add(New Tok(le_Kind, as_Sql.Substring(li_Start, li - li_Start)))
                ElseIf c = "#"c AndAlso as_Sql.IndexOf("#"c, li + 1) > li AndAlso
                       Regex.IsMatch(as_Sql.Substring(li + 1, as_Sql.IndexOf("#"c, li + 1) - li - 1), "^[0-9/\-:., A-Za-z]+$") Then
                    li = as_Sql.IndexOf("#"c, li + 1) + 1
                    lo_Toks.Add(New Tok(TokKind.DateLit, as_Sql.Substring(li_Start, li - li_Start)))
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "$"c Then
                    li += 1
                    While li < n AndAlso (Char.IsLetterOrDigit(as_Sql(li)) OrElse as_Sql(li) = "_"c OrElse as_Sql(li) = "@"c OrElse as_Sql(li) = "$"c)
                        li += 1
                    End While
                    lo_Toks.Add(New Tok(TokKind.Word, as_Sql.Substring(li_Start, li - li_Start)))
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso li + 1 < n AndAlso Char.IsDigit(as_Sql(li + 1))) Then
                    li += 1
                    While li < n AndAlso (Char.IsDigit(as_Sql(li)) OrElse as_Sql(li) = "."c)
                        li += 1
                    End While
                    If li < n AndAlso (as_Sql(li) = "e"c OrElse as_Sql(li) = "E"c) AndAlso li + 1 < n AndAlso
                       (Char.IsDigit(as_Sql(li + 1)) OrElse ((as_Sql(li + 1) = "+"c OrElse as_Sql(li + 1) = "-"c) AndAlso li + 2 < n AndAlso Char.IsDigit(as_Sql(li + 2)))) Then
                        li += 2
                        While li < n AndAlso Char.IsDigit(as_Sql(li))
                            li += 1
                        End While
                    End If
                    lo_Toks.Add(New Tok(TokKind.Num, as_Sql.Substring(li_Start, li - li_Start)))
                ElseIf c = "?"c Then
                    li += 1
                    lo_Toks.Add(New Tok(TokKind.Param, "?"))
                Else
                    li += 1
                    If li < n Then
                        Dim ls_Two As String = as_Sql.Substring(li_Start, 2)
                        If ls_Two = "<>" OrElse ls_Two = "<=" OrElse ls_Two = ">=" OrElse ls_Two = "!=" OrElse ls_Two = "||" OrElse ls_Two = "==" Then li += 1
                    End If
                    lo_Toks.Add(New Tok(TokKind.Op, as_Sql.Substring(li_Start, li - li_Start)))
                End If
            End While
            Return lo_Toks
        End Function

        ''' <summary>Indexes of the non-space tokens.</summary>
        Private Shared Function Sig(ByVal ao_Toks As List(Of Tok)) As List(Of Integer)
            Dim lo As New List(Of Integer)
            For li As Integer = 0 To ao_Toks.Count - 1
                If ao_Toks(li).Kind <> TokKind.Space Then lo.Add(li)
            Next
            Return lo
        End Function

        Private Shared Function MatchingParen(ByVal ao_Toks As List(Of Tok), ByVal ai_Open As Integer) As Integer
            Dim li_Depth As Integer = 0
            For li As Integer = ai_Open To ao_Toks.Count - 1
                If ao_Toks(li).IsOp("(") Then li_Depth += 1
                If ao_Toks(li).IsOp(")") Then
                    li_Depth -= 1
                    If li_Depth = 0 Then Return li
                End If
            Next
            Return ao_Toks.Count
        End Function

        ''' <summary>Splits tokens at a separator that stands outside parentheses.</summary>
        Private Shared Function SplitTop(ByVal ao_Toks As List(Of Tok), ByVal as_Sep As String) As List(Of List(Of Tok))
            Dim lo_Parts As New List(Of List(Of Tok))
            Dim lo_Cur As New List(Of Tok)
            Dim li_Depth As Integer = 0
            For Each lo_T As Tok In ao_Toks
                If lo_T.IsOp("(") Then li_Depth += 1
                If lo_T.IsOp(")") Then li_Depth -= 1
                If li_Depth = 0 AndAlso lo_T.IsOp(as_Sep) Then
                    lo_Parts.Add(lo_Cur)
                    lo_Cur = New List(Of Tok)
                Else
                    lo_Cur.Add(lo_T)
                End If
            Next
            lo_Parts.Add(lo_Cur)
            Return lo_Parts
        End Function

        Private Shared Function Trimmed(ByVal ao_Toks As List(Of Tok)) As List(Of Tok)
            Dim li_A As Integer = 0
            Dim li_B As Integer = ao_Toks.Count - 1
            While li_A <= li_B AndAlso ao_Toks(li_A).Kind = TokKind.Space
                li_A += 1
            End While
            While li_B >= li_A AndAlso ao_Toks(li_B).Kind = TokKind.Space
                li_B -= 1
            End While
            Return ao_Toks.GetRange(li_A, li_B - li_A + 1)
        End Function

        Public Shared Function Quote(ByVal as_Name As String) As String
            Return "[" & as_Name.Replace("]", "]]") & "]"
        End Function

        Public Shared Function Literal(ByVal as_Text As String) As String
            Return "'" & as_Text.Replace("'", "''") & "'"
        End Function

        ' ---------------------------------------------------------------------------------------------- commands

        ''' <summary>Splits a command into statements and translates each.</summary>
        Public Function Translate(ByVal as_Sql As String) As List(Of SqlStatement)
            Dim lo_Result As New List(Of SqlStatement)
            mi_NextParam = 0
            Dim lo_All As List(Of Tok) = Tokenize(as_Sql)
            ' Number the ? markers by position over the whole command.
            For Each lo_T As Tok In lo_All
                If lo_T.Kind = TokKind.Param Then
                    lo_T.ParamIndex = mi_NextParam
                    mi_NextParam += 1
                End If
            Next
            For Each lo_Part As List(Of Tok) In SplitTop(lo_All, ";")
                Dim lo_Toks As List(Of Tok) = Trimmed(lo_Part)
                If lo_Toks.Count = 0 Then Continue For
                lo_Result.Add(TranslateStatement(lo_Toks))
            Next
            Return lo_Result
        End Function

        Private Function TranslateStatement(ByVal ao_Toks As List(Of Tok)) As SqlStatement
            Dim lo_St As New SqlStatement With {.Tokens = ao_Toks}
            Dim lo_Sig As List(Of Integer) = Sig(ao_Toks)
            Dim W As Func(Of Integer, Tok) = Function(k) If(k < lo_Sig.Count, ao_Toks(lo_Sig(k)), New Tok(TokKind.Space, ""))
            lo_St.Verb = If(W(0).Kind = TokKind.Word, W(0).Text.ToUpperInvariant(), "")
            For Each lo_T As Tok In ao_Toks
                If lo_T.ParamIndex >= 0 Then lo_St.ParamIndexes.Add(lo_T.ParamIndex)
            Next

            If W(0).Is_("CREATE") AndAlso W(1).Is_("TABLE") Then
                lo_St.Sql = CreateTable(ao_Toks, lo_St)
            ElseIf W(0).Is_("ALTER") AndAlso W(1).Is_("TABLE") Then
                lo_St.Sql = AlterTable(ao_Toks, lo_St)
            ElseIf W(0).Is_("CREATE") AndAlso (W(1).Is_("INDEX") OrElse W(1).Is_("UNIQUE") OrElse W(1).Is_("CLUSTERED") OrElse W(1).Is_("NONCLUSTERED")) Then
                lo_St.Sql = CreateIndex(ao_Toks)
            ElseIf W(0).Is_("DROP") AndAlso W(1).Is_("INDEX") Then
                lo_St.Sql = DropIndex(ao_Toks)
            ElseIf W(0).Is_("SELECT") AndAlso W(1).Is_("@@IDENTITY") Then
                ' SELECT @@IDENTITY [AS x] [FROM t]: the last identity of this connection, one row whatever the table.
                Dim lo_Kept As New List(Of Tok)
                For li As Integer = 0 To ao_Toks.Count - 1
                    If ao_Toks(li).Is_("FROM") Then Exit For
                    lo_Kept.Add(ao_Toks(li))
                Next
                lo_St.Sql = Emit(lo_Kept, 0, lo_Kept.Count)
            ElseIf W(0).Is_("DELETE") AndAlso (W(1).IsOp("*") OrElse (W(2).IsOp(".") AndAlso W(3).IsOp("*"))) Then
                lo_St.Sql = JetDelete(ao_Toks, lo_Sig)
            Else
                lo_St.Sql = Emit(ao_Toks, 0, ao_Toks.Count)
            End If
            Return lo_St
        End Function

        ''' <summary>Jet's DELETE * FROM t ... and DELETE t.* FROM a INNER JOIN t ON ... WHERE ...</summary>
        Private Function JetDelete(ByVal ao_Toks As List(Of Tok), ByVal ao_Sig As List(Of Integer)) As String
            Dim li_From As Integer = ao_Toks.FindIndex(Function(t) t.Is_("FROM"))
            If li_From < 0 Then Return Emit(ao_Toks, 0, ao_Toks.Count)
            Dim ls_Target As String = Nothing
            If ao_Toks(ao_Sig(2)).IsOp(".") Then ls_Target = ao_Toks(ao_Sig(1)).Name
            Dim lo_Rest As List(Of Tok) = ao_Toks.GetRange(li_From + 1, ao_Toks.Count - li_From - 1)
            Dim lb_Join As Boolean = lo_Rest.Exists(Function(t) t.Is_("JOIN") OrElse t.IsOp(","))
            If Not lb_Join Then Return "DELETE FROM " & Emit(lo_Rest, 0, lo_Rest.Count)
            If ls_Target Is Nothing Then
                Dim lo_First As Tok = lo_Rest.Find(Function(t) t.Kind = TokKind.Word OrElse t.Kind = TokKind.Bracket)
                ls_Target = lo_First.Name
            End If
            Return "DELETE FROM " & Quote(ls_Target) & " WHERE rowid IN (SELECT " & Quote(ls_Target) & ".rowid FROM " &
                   Emit(lo_Rest, 0, lo_Rest.Count) & ")"
        End Function

        ' ------------------------------------------------------------------------------------------------- DDL

        Private Shared ReadOnly ms_ConstraintWords() As String = {"CONSTRAINT", "PRIMARY", "FOREIGN", "UNIQUE", "CHECK", "INDEX", "KEY"}

        Private Function CreateTable(ByVal ao_Toks As List(Of Tok), ByVal ao_St As SqlStatement) As String
            Dim li_Open As Integer = ao_Toks.FindIndex(Function(t) t.IsOp("("))
            If li_Open < 0 Then Return Emit(ao_Toks, 0, ao_Toks.Count)
            Dim li_Close As Integer = MatchingParen(ao_Toks, li_Open)
            Dim lo_Head As List(Of Tok) = ao_Toks.GetRange(0, li_Open)
            Dim lo_NameTok As Tok = Trimmed(lo_Head).Last()
            ao_St.RefreshTable = lo_NameTok.Name
            Dim lo_Defs As New List(Of String)
            For Each lo_Def As List(Of Tok) In SplitTop(ao_Toks.GetRange(li_Open + 1, li_Close - li_Open - 1), ",")
                Dim lo_D As List(Of Tok) = Trimmed(lo_Def)
                If lo_D.Count = 0 Then Continue For
                If lo_D(0).Kind = TokKind.Word AndAlso Array.IndexOf(ms_ConstraintWords, lo_D(0).Text.ToUpperInvariant()) >= 0 Then
                    lo_Defs.Add(Emit(WithoutWords(lo_D, "CLUSTERED", "NONCLUSTERED"), 0, -1))
                Else
                    lo_Defs.Add(ColumnDef(lo_D, True))
                End If
            Next
            Return Emit(lo_Head, 0, lo_Head.Count) & "(" & String.Join(", ", lo_Defs) & ")"
        End Function

        Private Shared Function WithoutWords(ByVal ao_Toks As List(Of Tok), ParamArray ByVal as_Words() As String) As List(Of Tok)
            Return ao_Toks.FindAll(Function(t) Not (t.Kind = TokKind.Word AndAlso Array.IndexOf(as_Words, t.Text.ToUpperInvariant()) >= 0))
        End Function

        ''' <summary>One column definition: identity columns become SQLite's autoincrement key, text columns compare
        ''' without case (as Jet and SQL Server do); the declared type is kept, since the values are typed from it.</summary>
        Private Function ColumnDef(ByVal ao_D As List(Of Tok), ByVal ab_AllowKey As Boolean) As String
            Dim ls_Name As String = ao_D(0).Text
            Dim lo_Rest As List(Of Tok) = ao_D.GetRange(1, ao_D.Count - 1)
            Dim lo_Sig As List(Of Integer) = Sig(lo_Rest)
            If lo_Sig.Count = 0 Then Return ls_Name
            ' The type: a word, with its (size) if any.
            Dim li_TypeStart As Integer = lo_Sig(0)
            Dim li_TypeEnd As Integer = li_TypeStart + 1
            Dim ls_Type As String = lo_Rest(li_TypeStart).Text
            If lo_Sig.Count > 1 AndAlso lo_Rest(lo_Sig(1)).IsOp("(") Then
                Dim li_Close As Integer = MatchingParen(lo_Rest, lo_Sig(1))
                ls_Type = ls_Type & Emit(lo_Rest, lo_Sig(1), li_Close + 1).Replace(" ", "")
                li_TypeEnd = li_Close + 1
            End If
            Dim ls_TypeWord As String = lo_Rest(li_TypeStart).Text.ToUpperInvariant()
            Dim lb_Identity As Boolean = (ls_TypeWord = "COUNTER" OrElse ls_TypeWord = "AUTOINCREMENT" OrElse ls_TypeWord = "IDENTITY")
            ' The constraints after the type, without IDENTITY(...) / PRIMARY KEY / CLUSTERED (handled here).
            Dim lo_Attr As New List(Of Tok)
            Dim lb_Primary As Boolean = False
            Dim li As Integer = li_TypeEnd
            While li < lo_Rest.Count
                Dim lo_T As Tok = lo_Rest(li)
                If lo_T.Is_("IDENTITY") OrElse lo_T.Is_("AUTOINCREMENT") OrElse lo_T.Is_("COUNTER") Then
                    lb_Identity = True
                    Dim li_Next As Integer = NextSig(lo_Rest, li + 1)
                    If li_Next < lo_Rest.Count AndAlso lo_Rest(li_Next).IsOp("(") Then li = MatchingParen(lo_Rest, li_Next)
                ElseIf lo_T.Is_("PRIMARY") Then
                    lb_Primary = True
                    Dim li_Next As Integer = NextSig(lo_Rest, li + 1)
                    If li_Next < lo_Rest.Count AndAlso lo_Rest(li_Next).Is_("KEY") Then li = li_Next
                ElseIf lo_T.Is_("CLUSTERED") OrElse lo_T.Is_("NONCLUSTERED") Then
                    ' nothing in SQLite
                ElseIf lo_T.Is_("WITH") AndAlso NextSig(lo_Rest, li + 1) < lo_Rest.Count AndAlso
                       (lo_Rest(NextSig(lo_Rest, li + 1)).Is_("COMPRESSION") OrElse lo_Rest(NextSig(lo_Rest, li + 1)).Is_("COMP")) Then
                    li = NextSig(lo_Rest, li + 1)
                Else
                    lo_Attr.Add(lo_T)
                End If
                li += 1
            End While
            Dim ls_Attr As String = Emit(lo_Attr, 0, lo_Attr.Count).Trim()
            If lb_Identity AndAlso ab_AllowKey Then
                Return ls_Name & " INTEGER PRIMARY KEY AUTOINCREMENT" & If(ls_Attr = "", "", " " & ls_Attr)
            End If
            If lb_Identity Then ls_Type = "INTEGER"
            Dim lo_Type As Type = Store.TypeOfDeclared(ls_Type)
            Dim ls_Out As String = ls_Name & " " & ls_Type
            If lb_Primary Then ls_Out &= " PRIMARY KEY"
            If ls_Attr <> "" Then ls_Out &= " " & ls_Attr
            If lo_Type Is GetType(String) AndAlso ls_Attr.IndexOf("COLLATE", StringComparison.OrdinalIgnoreCase) < 0 Then ls_Out &= " COLLATE NOCASE"
            Return ls_Out
        End Function

        Private Shared Function NextSig(ByVal ao_Toks As List(Of Tok), ByVal ai_From As Integer) As Integer
            Dim li As Integer = ai_From
            While li < ao_Toks.Count AndAlso ao_Toks(li).Kind = TokKind.Space
                li += 1
            End While
            Return li
        End Function

        Private Function AlterTable(ByVal ao_Toks As List(Of Tok), ByVal ao_St As SqlStatement) As String
            Dim lo_Sig As List(Of Integer) = Sig(ao_Toks)
            Dim lo_Table As Tok = ao_Toks(lo_Sig(2))
            ao_St.RefreshTable = lo_Table.Name
            Dim ls_Head As String = "ALTER TABLE " & lo_Table.Text & " "
            If lo_Sig.Count < 4 Then Return Emit(ao_Toks, 0, ao_Toks.Count)
            Dim lo_Action As Tok = ao_Toks(lo_Sig(3))
            If lo_Action.Is_("ADD") Then
                Dim li_Start As Integer = lo_Sig(3) + 1
                If lo_Sig.Count > 4 AndAlso ao_Toks(lo_Sig(4)).Is_("COLUMN") Then li_Start = lo_Sig(4) + 1
                If lo_Sig.Count > 4 AndAlso (ao_Toks(lo_Sig(4)).Is_("CONSTRAINT") OrElse ao_Toks(lo_Sig(4)).Is_("PRIMARY") OrElse ao_Toks(lo_Sig(4)).Is_("FOREIGN")) Then
                    ' SQLite can't add constraints to a table; the table keeps working without them.
                    Return ""
                End If
                Dim lo_Parts As List(Of List(Of Tok)) = SplitTop(ao_Toks.GetRange(li_Start, ao_Toks.Count - li_Start), ",")
                For li As Integer = 1 To lo_Parts.Count - 1
                    ao_St.AfterSql.Add(ls_Head & "ADD COLUMN " & ColumnDef(Trimmed(lo_Parts(li)), False))
                Next
                Return ls_Head & "ADD COLUMN " & ColumnDef(Trimmed(lo_Parts(0)), False)
            ElseIf lo_Action.Is_("ALTER") Then
                Dim li_Col As Integer = 4
                If ao_Toks(lo_Sig(4)).Is_("COLUMN") Then li_Col = 5
                Dim lo_Def As List(Of Tok) = Trimmed(ao_Toks.GetRange(lo_Sig(li_Col), ao_Toks.Count - lo_Sig(li_Col)))
                ao_St.AlterTable = lo_Table.Name
                ao_St.AlterColumn = lo_Def(0).Name
                ao_St.AlterDefinition = ColumnDef(lo_Def, False)
                Return ""
            ElseIf lo_Action.Is_("DROP") Then
                If lo_Sig.Count > 4 AndAlso ao_Toks(lo_Sig(4)).Is_("CONSTRAINT") Then Return ""
                Dim li_Start As Integer = lo_Sig(3) + 1
                If ao_Toks(lo_Sig(4)).Is_("COLUMN") Then li_Start = lo_Sig(4) + 1
                Dim lo_Parts As List(Of List(Of Tok)) = SplitTop(ao_Toks.GetRange(li_Start, ao_Toks.Count - li_Start), ",")
                For li As Integer = 1 To lo_Parts.Count - 1
                    ao_St.AfterSql.Add(ls_Head & "DROP COLUMN " & Trimmed(lo_Parts(li))(0).Text)
                Next
                Return ls_Head & "DROP COLUMN " & Trimmed(lo_Parts(0))(0).Text
            End If
            Return Emit(ao_Toks, 0, ao_Toks.Count)
        End Function

        Private Function CreateIndex(ByVal ao_Toks As List(Of Tok)) As String
            Dim lo_Kept As List(Of Tok) = WithoutWords(ao_Toks, "CLUSTERED", "NONCLUSTERED")
            Dim li_Close As Integer = lo_Kept.FindLastIndex(Function(t) t.IsOp(")"))
            If li_Close >= 0 Then lo_Kept = lo_Kept.GetRange(0, li_Close + 1) ' Jet's WITH PRIMARY / DISALLOW NULL / IGNORE NULL
            Return Emit(lo_Kept, 0, lo_Kept.Count)
        End Function

        Private Function DropIndex(ByVal ao_Toks As List(Of Tok)) As String
            Dim lo_Sig As List(Of Integer) = Sig(ao_Toks)
            ' Jet: DROP INDEX i ON t; SQL Server: DROP INDEX t.i
            Dim lo_Name As Tok = ao_Toks(lo_Sig(2))
            If lo_Sig.Count > 4 AndAlso ao_Toks(lo_Sig(3)).IsOp(".") Then lo_Name = ao_Toks(lo_Sig(4))
            Return "DROP INDEX " & Quote(lo_Name.Name)
        End Function

        ' ------------------------------------------------------------------------------------------ expressions

        ''' <summary>Writes tokens ai_From..ai_To-1 in SQLite's dialect (ai_To = -1: to the end).</summary>
        Private Function Emit(ByVal ao_Toks As List(Of Tok), ByVal ai_From As Integer, ByVal ai_To As Integer) As String
            If ai_To < 0 Then ai_To = ao_Toks.Count
            Dim lo_Out As New StringBuilder()
            Dim ls_Limit As String = Nothing
            Dim lo_Prev As Tok = Nothing
            Dim li As Integer = ai_From
            While li < ai_To
                Dim lo_T As Tok = ao_Toks(li)
                Select Case lo_T.Kind
                    Case TokKind.Space
                        lo_Out.Append(lo_T.Text)
                        li += 1
                        Continue While
                    Case TokKind.Param
                        lo_Out.Append("@p").Append(lo_T.ParamIndex)
                    Case TokKind.Str
                        lo_Out.Append(DateOrText(lo_T))
                    Case TokKind.DateLit
                        Dim ld As DateTime
                        Dim ls_Body As String = lo_T.Text.Substring(1, lo_T.Text.Length - 2)
                        If Store.TryParseDate(ls_Body, ld) Then
                            lo_Out.Append(Literal(Store.DateText(ld)))
                        Else
                            lo_Out.Append(Literal(ls_Body))
                        End If
                    Case TokKind.DQuote
                        If me_Kind = ProviderKind.Jet Then
                            lo_Out.Append(DateOrText(New Tok(TokKind.Str, Literal(lo_T.Name))))
                        Else
                            lo_Out.Append(lo_T.Text)
                        End If
                    Case TokKind.Op
                        If lo_T.IsOp("(") Then
                            Dim li_Close As Integer = Math.Min(MatchingParen(ao_Toks, li), ai_To)
                            lo_Out.Append("(").Append(Emit(ao_Toks, li + 1, li_Close)).Append(If(li_Close < ai_To, ")", ""))
                            li = li_Close + 1
                            lo_Prev = lo_T
                            Continue While
                        ElseIf lo_T.IsOp("&") AndAlso me_Kind = ProviderKind.Jet Then
                            lo_Out.Append("||")
                        ElseIf lo_T.IsOp("+") AndAlso ((lo_Prev IsNot Nothing AndAlso lo_Prev.Kind = TokKind.Str) OrElse
                                                       (NextSig(ao_Toks, li + 1) < ai_To AndAlso ao_Toks(NextSig(ao_Toks, li + 1)).Kind = TokKind.Str)) Then
                            ' + next to a text literal joins text (SQL Server, and Jet too).
                            lo_Out.Append("||")
                        ElseIf lo_T.IsOp("==") Then
                            lo_Out.Append("=")
                        Else
                            lo_Out.Append(lo_T.Text)
                        End If
                    Case TokKind.Word
                        Dim ls_U As String = lo_T.Text.ToUpperInvariant()
                        Dim li_Next As Integer = NextSig(ao_Toks, li + 1)
                        Dim lb_Call As Boolean = li_Next < ai_To AndAlso ao_Toks(li_Next).IsOp("(")
                        If ls_U = "TOP" AndAlso lo_Prev IsNot Nothing AndAlso (lo_Prev.Is_("SELECT") OrElse lo_Prev.Is_("DISTINCT") OrElse lo_Prev.Is_("ALL") OrElse lo_Prev.Is_("DISTINCTROW")) AndAlso
                           li_Next < ai_To AndAlso ao_Toks(li_Next).Kind = TokKind.Num Then
                            ' SELECT TOP n ... -> SELECT ... LIMIT n (at the end of this query).
                            ls_Limit = ao_Toks(li_Next).Text
                            li = li_Next + 1
                            Dim li_After As Integer = NextSig(ao_Toks, li)
                            If li_After < ai_To AndAlso ao_Toks(li_After).Is_("PERCENT") Then li = li_After + 1
                            lo_Prev = lo_T
                            Continue While
                        ElseIf lb_Call Then
                            Dim li_Close As Integer = Math.Min(MatchingParen(ao_Toks, li_Next), ai_To)
                            Dim lo_Args As New List(Of String)
                            Dim lo_ArgToks As New List(Of List(Of Tok))
                            If li_Close > li_Next + 1 Then
                                For Each lo_Arg As List(Of Tok) In SplitTop(ao_Toks.GetRange(li_Next + 1, li_Close - li_Next - 1), ",")
                                    lo_ArgToks.Add(Trimmed(lo_Arg))
                                    lo_Args.Add(Emit(lo_Arg, 0, lo_Arg.Count).Trim())
                                Next
                            End If
                            Dim ls_Call As String = CallOf(ls_U, lo_T.Text, lo_Args, lo_ArgToks)
                            lo_Out.Append(ls_Call)
                            li = li_Close + 1
                            lo_Prev = lo_T
                            Continue While
                        ElseIf ls_U = "TRUE" Then
                            lo_Out.Append(TrueText)
                        ElseIf ls_U = "FALSE" Then
                            lo_Out.Append("0")
                        ElseIf (ls_U = "YES" OrElse ls_U = "NO" OrElse ls_U = "ON" OrElse ls_U = "OFF") AndAlso me_Kind = ProviderKind.Jet AndAlso
                               lo_Prev IsNot Nothing AndAlso (lo_Prev.IsOp("=") OrElse lo_Prev.IsOp("<>")) Then
                            lo_Out.Append(If(ls_U = "YES" OrElse ls_U = "ON", TrueText, "0"))
                        ElseIf ls_U = "@@IDENTITY" Then
                            lo_Out.Append("last_insert_rowid()")
                        ElseIf ls_U = "DISTINCTROW" Then
                            lo_Out.Append("DISTINCT")
                        Else
                            lo_Out.Append(lo_T.Text)
                        End If
                    Case Else
                        lo_Out.Append(lo_T.Text)
                End Select
                lo_Prev = lo_T
                li += 1
            End While
            If ls_Limit IsNot Nothing Then lo_Out.Append(" LIMIT ").Append(ls_Limit)
            Return lo_Out.ToString()
        End Function

        ''' <summary>A text literal; one that holds a date (as the programs write dates into SQL) becomes the stored date form.</summary>
        Private Shared Function DateOrText(ByVal ao_T As Tok) As String
            Dim ls_Body As String = ao_T.Name
            If ls_Body.Length >= 6 AndAlso ls_Body.Length <= 30 AndAlso
               Regex.IsMatch(ls_Body, "^\s*(\d{1,2}/\d{1,2}/\d{2,4}|\d{4}-\d{1,2}-\d{1,2})(\s+\d{1,2}:\d{2}(:\d{2}(\.\d+)?)?(\s*[AaPp][Mm])?)?\s*$") Then
                Dim ld As DateTime
                If Store.TryParseDate(ls_Body, ld) Then Return Literal(Store.DateText(ld))
            End If
            Return ao_T.Text
        End Function

        Private Shared Function Part(ByVal as_Interval As String) As String
            Select Case as_Interval.Trim("'"c, """"c, " "c).ToLowerInvariant()
                Case "yyyy", "yy", "year" : Return "year"
                Case "q", "qq", "quarter" : Return "quarter"
                Case "m", "mm", "month" : Return "month"
                Case "y", "dy", "dayofyear" : Return "dayofyear"
                Case "d", "dd", "day" : Return "day"
                Case "w", "dw", "weekday" : Return "weekday"
                Case "ww", "wk", "week" : Return "week"
                Case "h", "hh", "hour" : Return "hour"
                Case "n", "mi", "minute" : Return "minute"
                Case "s", "ss", "second" : Return "second"
            End Select
            Return as_Interval
        End Function

        Private Shared Function DatePartOf(ByVal as_Part As String, ByVal as_X As String) As String
            Select Case as_Part
                Case "year" : Return "CAST(strftime('%Y', " & as_X & ") AS INTEGER)"
                Case "quarter" : Return "((CAST(strftime('%m', " & as_X & ") AS INTEGER) + 2) / 3)"
                Case "month" : Return "CAST(strftime('%m', " & as_X & ") AS INTEGER)"
                Case "dayofyear" : Return "CAST(strftime('%j', " & as_X & ") AS INTEGER)"
                Case "day" : Return "CAST(strftime('%d', " & as_X & ") AS INTEGER)"
                Case "weekday" : Return "(CAST(strftime('%w', " & as_X & ") AS INTEGER) + 1)"
                Case "week" : Return "(CAST(strftime('%W', " & as_X & ") AS INTEGER) + 1)"
                Case "hour" : Return "CAST(strftime('%H', " & as_X & ") AS INTEGER)"
                Case "minute" : Return "CAST(strftime('%M', " & as_X & ") AS INTEGER)"
                Case "second" : Return "CAST(strftime('%S', " & as_X & ") AS INTEGER)"
            End Select
            Return "NULL"
        End Function

        ''' <summary>Jet and SQL Server functions the programs use, written for SQLite.</summary>
        Private Function CallOf(ByVal as_Upper As String, ByVal as_Name As String, ByVal ao_A As List(Of String), ByVal ao_ArgToks As List(Of List(Of Tok))) As String
            Dim n As Integer = ao_A.Count
            Select Case as_Upper
                Case "IIF"
                    If n = 3 Then Return "(CASE WHEN " & ao_A(0) & " THEN " & ao_A(1) & " ELSE " & ao_A(2) & " END)"
                Case "NZ"
                    If n = 1 Then Return "ifnull(" & ao_A(0) & ", 0)"
                    If n = 2 Then Return "ifnull(" & ao_A(0) & ", " & ao_A(1) & ")"
                Case "ISNULL"
                    If n = 1 Then Return "((" & ao_A(0) & ") IS NULL)"
                    If n = 2 Then Return "ifnull(" & ao_A(0) & ", " & ao_A(1) & ")"
                Case "NOW", "GETDATE", "CURRENT_TIMESTAMP", "SYSDATETIME"
                    If n = 0 Then Return "datetime('now', 'localtime')"
                Case "DATE"
                    If n = 0 Then Return "(date('now', 'localtime') || ' 00:00:00')"
                Case "TIME"
                    If n = 0 Then Return "('1899-12-30 ' || time('now', 'localtime'))"
                Case "DATEVALUE"
                    If n = 1 Then Return "(date(" & ao_A(0) & ") || ' 00:00:00')"
                Case "YEAR" : If n = 1 Then Return DatePartOf("year", ao_A(0))
                Case "MONTH" : If n = 1 Then Return DatePartOf("month", ao_A(0))
                Case "DAY" : If n = 1 Then Return DatePartOf("day", ao_A(0))
                Case "HOUR" : If n = 1 Then Return DatePartOf("hour", ao_A(0))
                Case "MINUTE" : If n = 1 Then Return DatePartOf("minute", ao_A(0))
                Case "SECOND" : If n = 1 Then Return DatePartOf("second", ao_A(0))
                Case "WEEKDAY" : If n >= 1 Then Return DatePartOf("weekday", ao_A(0))
                Case "DATEPART"
                    If n >= 2 Then Return DatePartOf(Part(ao_A(0)), ao_A(1))
                Case "DATEADD"
                    If n = 3 Then
                        Dim ls_Unit As String = Nothing
                        Dim ls_N As String = "(" & ao_A(1) & ")"
                        Select Case Part(ao_A(0))
                            Case "year" : ls_Unit = " years"
                            Case "quarter" : ls_Unit = " months" : ls_N = "(" & ls_N & " * 3)"
                            Case "month" : ls_Unit = " months"
                            Case "week" : ls_Unit = " days" : ls_N = "(" & ls_N & " * 7)"
                            Case "day", "dayofyear", "weekday" : ls_Unit = " days"
                            Case "hour" : ls_Unit = " hours"
                            Case "minute" : ls_Unit = " minutes"
                            Case "second" : ls_Unit = " seconds"
                        End Select
                        If ls_Unit IsNot Nothing Then Return "datetime(" & ao_A(2) & ", " & ls_N & " || '" & ls_Unit & "')"
                    End If
                Case "DATEDIFF"
                    If n >= 3 Then
                        Dim ls_A As String = ao_A(1)
                        Dim ls_B As String = ao_A(2)
                        Select Case Part(ao_A(0))
                            Case "year" : Return "(" & DatePartOf("year", ls_B) & " - " & DatePartOf("year", ls_A) & ")"
                            Case "quarter" : Return "((" & DatePartOf("year", ls_B) & " - " & DatePartOf("year", ls_A) & ") * 4 + " & DatePartOf("quarter", ls_B) & " - " & DatePartOf("quarter", ls_A) & ")"
                            Case "month" : Return "((" & DatePartOf("year", ls_B) & " - " & DatePartOf("year", ls_A) & ") * 12 + " & DatePartOf("month", ls_B) & " - " & DatePartOf("month", ls_A) & ")"
                            Case "day", "dayofyear", "weekday" : Return "CAST(julianday(date(" & ls_B & ")) - julianday(date(" & ls_A & ")) AS INTEGER)"
                            Case "week" : Return "(CAST(julianday(date(" & ls_B & ")) - julianday(date(" & ls_A & ")) AS INTEGER) / 7)"
                            Case "hour" : Return "CAST(round((julianday(strftime('%Y-%m-%d %H:00:00', " & ls_B & ")) - julianday(strftime('%Y-%m-%d %H:00:00', " & ls_A & "))) * 24) AS INTEGER)"
                            Case "minute" : Return "CAST(round((julianday(strftime('%Y-%m-%d %H:%M:00', " & ls_B & ")) - julianday(strftime('%Y-%m-%d %H:%M:00', " & ls_A & "))) * 1440) AS INTEGER)"
                            Case "second" : Return "CAST(round((julianday(" & ls_B & ") - julianday(" & ls_A & ")) * 86400) AS INTEGER)"
                        End Select
                    End If
                Case "UCASE" : Return "upper(" & String.Join(", ", ao_A) & ")"
                Case "LCASE" : Return "lower(" & String.Join(", ", ao_A) & ")"
                Case "LEN"
                    If n = 1 Then Return If(me_Kind = ProviderKind.Jet, "length(" & ao_A(0) & ")", "length(rtrim(" & ao_A(0) & "))")
                Case "MID", "SUBSTRING" : Return "substr(" & String.Join(", ", ao_A) & ")"
                Case "LEFT"
                    If n = 2 Then Return "substr(" & ao_A(0) & ", 1, " & ao_A(1) & ")"
                Case "RIGHT"
                    If n = 2 Then Return "(CASE WHEN (" & ao_A(1) & ") <= 0 THEN '' ELSE substr(" & ao_A(0) & ", -(" & ao_A(1) & ")) END)"
                Case "CINT", "CLNG"
                    If n = 1 Then Return "CAST(round(" & ao_A(0) & ") AS INTEGER)"
                Case "INT"
                    If n = 1 Then Return "CAST(floor(" & ao_A(0) & ") AS INTEGER)"
                Case "FIX"
                    If n = 1 Then Return "CAST(" & ao_A(0) & " AS INTEGER)"
                Case "CDBL", "CSNG", "CCUR", "CDEC", "VAL"
                    If n = 1 Then Return "CAST(" & ao_A(0) & " AS REAL)"
                Case "CSTR"
                    If n = 1 Then Return "CAST(" & ao_A(0) & " AS TEXT)"
                Case "CDATE"
                    If n = 1 Then Return "datetime(" & ao_A(0) & ")"
                Case "CBOOL"
                    If n = 1 Then Return "(CASE WHEN (" & ao_A(0) & ") <> 0 THEN " & TrueText & " ELSE 0 END)"
                Case "INSTR"
                    If n = 2 Then Return "instr(" & ao_A(0) & ", " & ao_A(1) & ")"
                Case "SPACE"
                    If n = 1 Then Return "substr(printf('%1000s', ''), 1, " & ao_A(0) & ")"
                Case "SGN"
                    If n = 1 Then Return "sign(" & ao_A(0) & ")"
            End Select
            Return as_Name & "(" & String.Join(", ", ao_A) & ")"
        End Function

    End Class

End Namespace
