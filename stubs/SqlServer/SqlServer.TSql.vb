' Stand-in for SQL Server and its OLE DB / SqlClient providers: this part rewrites the
' Transact-SQL the programs send into MariaDB's dialect, keeping SQL Server's meaning.
' The text is cut into tokens, parentheses become groups, and each group is rewritten from the
' inside out: function calls (GETDATE, DATEADD, DATEDIFF, DATEPART, CONVERT, CAST, FORMAT, IIF,
' LEN, CHARINDEX, SUBSTRING, ISNULL, SCOPE_IDENTITY, AVG ...), TOP n, string "+", integer "/",
' date + days, dd-MM-yyyy literals, [names], dbo., DECLARE/SET @v and CREATE TABLE/VIEW.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Linq
Imports System.Text
Imports MySql.Data.MySqlClient

Namespace Global.System.Data.OleDb

    ' One token or group. Tipo: nome, texto, num, var, op, grupo, caso, sql (already MariaDB text).
    ' Tp is the SQL Server type family of the value: s text, t time text, d date, tm time, i integer, n number.
    Friend NotInheritable Class TSqlNo
        Public Tipo As String
        Public Texto As String = ""
        Public Partes As List(Of String)
        Public Delimitado As List(Of Boolean)
        Public Filhos As List(Of TSqlNo)
        Public Tp As String = ""

        Public Sub New(pTipo As String, pTexto As String, Optional pTp As String = "")
            Tipo = pTipo : Texto = pTexto : Tp = pTp
        End Sub

        Public Function Palavra() As String
            If Tipo = "nome" AndAlso Partes.Count = 1 AndAlso Not Delimitado(0) Then Return Partes(0).ToUpperInvariant()
            Return ""
        End Function
    End Class

    ' Column types of one MariaDB database (table.column and column alone), read once.
    Friend NotInheritable Class TSqlEsquema
        Public TabCol As New Dictionary(Of String, String)
        Public Col As New Dictionary(Of String, String)

        Public Shared Function Ler(pLigacao As MySqlConnection) As TSqlEsquema
            Dim vEsquema As New TSqlEsquema
            Using vCmd As New MySqlCommand("SELECT LOWER(TABLE_NAME), LOWER(COLUMN_NAME), DATA_TYPE, COLUMN_TYPE FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE()", pLigacao)
                Using vRd = vCmd.ExecuteReader()
                    While vRd.Read()
                        Dim vTp = Familia(vRd.GetString(2).ToLowerInvariant())
                        vEsquema.TabCol(vRd.GetString(0) & "." & vRd.GetString(1)) = vTp
                        Dim vAnterior As String = Nothing
                        If vEsquema.Col.TryGetValue(vRd.GetString(1), vAnterior) AndAlso vAnterior <> vTp Then vTp = ""
                        vEsquema.Col(vRd.GetString(1)) = vTp
                    End While
                End Using
            End Using
            Return vEsquema
        End Function

        Private Shared Function Familia(pTipo As String) As String
            Select Case pTipo
                Case "int", "bigint", "smallint", "mediumint", "tinyint", "bit" : Return "i"
                Case "decimal", "double", "float" : Return "n"
                Case "char", "varchar", "text", "tinytext", "mediumtext", "longtext", "enum", "set" : Return "s"
                Case "date", "datetime", "timestamp" : Return "d"
                Case "time" : Return "tm"
            End Select
            Return ""
        End Function
    End Class

    Friend NotInheritable Class TSql
        Private ReadOnly mEsquema As Func(Of TSqlEsquema)
        Private mVarTipo As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private mAlias As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public AlteraEsquema As Boolean

        Private Shared ReadOnly mNaoOperandos As New HashSet(Of String)(("SELECT FROM WHERE AND OR NOT AS ON IN IS BETWEEN LIKE CASE WHEN THEN ELSE END JOIN INNER LEFT RIGHT OUTER FULL CROSS GROUP ORDER BY HAVING UNION ALL DISTINCT TOP SET VALUES INTO INSERT UPDATE DELETE EXISTS ASC DESC ESCAPE EXCEPT INTERSECT LIMIT DIV").Split(" "c))
        ' Words MariaDB reserves that Transact-SQL does not: as names they are quoted.
        Private Shared ReadOnly mReservadas As New HashSet(Of String)(("ACCESSIBLE ANALYZE BEFORE BOTH CHANGE CONDITION DATABASES DELAYED DESCRIBE DIV DUAL EACH ELSEIF ENCLOSED ESCAPED EXPLAIN FORCE FULLTEXT GENERAL IGNORE INFILE INTERVAL ITERATE KEYS LEADING LEAVE LIMIT LINEAR LINES LOAD LOCALTIME LOCALTIMESTAMP LOCK LONG LOOP MATCH MAXVALUE MOD MODIFIES OPTIMIZE OUT OUTFILE POSITION PURGE RANGE READ READS RECURSIVE REGEXP RELEASE RENAME REPEAT REQUIRE RETURNING RLIKE ROWS SCHEMAS SENSITIVE SEPARATOR SHOW SIGNAL SLOW SPATIAL SPECIFIC SQL SSL STARTING TERMINATED TRAILING UNDO UNLOCK UNSIGNED USAGE WRITE XOR ZEROFILL").Split(" "c))
        ' Functions whose result family is known and that pass through unchanged.
        Private Shared ReadOnly mFuncoesTp As New Dictionary(Of String, String) From {
            {"COUNT", "i"}, {"LEFT", "s"}, {"RIGHT", "s"}, {"LTRIM", "s"}, {"RTRIM", "s"}, {"UPPER", "s"},
            {"LOWER", "s"}, {"REPLACE", "s"},
            {"SUM", "*"}, {"MAX", "*"}, {"MIN", "*"}, {"ABS", "*"}, {"ROUND", "*"}, {"FLOOR", "*"}}

        Public Sub New(pEsquema As Func(Of TSqlEsquema))
            mEsquema = pEsquema
        End Sub

        ' Entry point: Transact-SQL text and its parameters (positional "?" or named "@p") to MariaDB text.
        Public Function Converter(pSQL As String, pPosicionais As IList(Of Object), pNomeados As IDictionary(Of String, Object)) As String
            Dim vArvore = Arvore(Tokenizar(pSQL, pPosicionais, pNomeados))
            Dim vSaida As New List(Of String)
            For Each vInstrucao In Instrucoes(vArvore)
                Dim vTexto = Instrucao(vInstrucao)
                If vTexto <> "" Then vSaida.Add(vTexto)
            Next
            Return String.Join(";" & vbLf, vSaida)
        End Function

#Region "Tokens"
        Private Shared Function Tokenizar(s As String, pPos As IList(Of Object), pNom As IDictionary(Of String, Object)) As List(Of TSqlNo)
            Dim vLista As New List(Of TSqlNo)
            Dim i As Integer = 0
            Dim n As Integer = s.Length
            Dim vPar As Integer = 0
            While i < n
                Dim c As Char = s(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "-"c AndAlso i + 1 < n AndAlso s(i + 1) = "-"c Then
                    While i < n AndAlso s(i) <> ChrW(10) : i += 1 : End While
                ElseIf c = "/"c AndAlso i + 1 < n AndAlso s(i + 1) = "*"c Then
                    Dim f = s.IndexOf("*/", i + 2, StringComparison.Ordinal)
                    i = If(f < 0, n, f + 2)
                ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso s(i + 1) = "'"c) Then
                    If c <> "'"c Then i += 1
                    i += 1
                    Dim vSb As New StringBuilder
                    While i < n
                        If s(i) = "'"c Then
                            If i + 1 < n AndAlso s(i + 1) = "'"c Then
                                vSb.Append("'"c) : i += 2 : Continue While
                            End If
                            Exit While
                        End If
                        vSb.Append(s(i)) : i += 1
                    End While
                    i += 1
                    vLista.Add(New TSqlNo("texto", vSb.ToString(), "s"))
                ElseIf c = "["c OrElse c = """"c OrElse Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                    Dim vNo As New TSqlNo("nome", "") With {.Partes = New List(Of String), .Delimitado = New List(Of Boolean)}
                    Do
                        If s(i) = "["c OrElse s(i) = """"c Then
                            Dim vFecho As Char = If(s(i) = "["c, "]"c, """"c)
                            Dim vSb As New StringBuilder
                            i += 1
                            While i < n
                                If s(i) = vFecho Then
                                    If i + 1 < n AndAlso s(i + 1) = vFecho Then
                                        vSb.Append(vFecho) : i += 2 : Continue While
                                    End If
                                    Exit While
                                End If
                                vSb.Append(s(i)) : i += 1
                            End While
                            i += 1
                            vNo.Partes.Add(vSb.ToString()) : vNo.Delimitado.Add(True)
                        ElseIf s(i) = "*"c Then
                            vNo.Partes.Add("*") : vNo.Delimitado.Add(False) : i += 1
                        Else
                            Dim vIni = i
                            While i < n AndAlso (Char.IsLetterOrDigit(s(i)) OrElse s(i) = "_"c OrElse s(i) = "#"c OrElse s(i) = "$"c)
                                i += 1
                            End While
                            vNo.Partes.Add(s.Substring(vIni, i - vIni)) : vNo.Delimitado.Add(False)
                        End If
                        If i + 1 < n AndAlso s(i) = "."c AndAlso (Char.IsLetter(s(i + 1)) OrElse "[""_*#".IndexOf(s(i + 1)) >= 0) Then
                            i += 1
                        Else
                            Exit Do
                        End If
                    Loop
                    ' The dbo. schema prefix (also in db.dbo.table and dbo.table.column) goes away.
                    For k = vNo.Partes.Count - 2 To 0 Step -1
                        If String.Equals(vNo.Partes(k), "dbo", StringComparison.OrdinalIgnoreCase) Then
                            vNo.Partes.RemoveAt(k) : vNo.Delimitado.RemoveAt(k)
                            If k = 1 AndAlso vNo.Partes.Count >= 3 Then vNo.Partes.RemoveAt(0) : vNo.Delimitado.RemoveAt(0)
                        End If
                    Next
                    vLista.Add(vNo)
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(s(i + 1))) Then
                    Dim vIni = i
                    If c = "0"c AndAlso i + 1 < n AndAlso (s(i + 1) = "x"c OrElse s(i + 1) = "X"c) Then
                        i += 2
                        While i < n AndAlso Uri.IsHexDigit(s(i)) : i += 1 : End While
                    Else
                        While i < n AndAlso (Char.IsDigit(s(i)) OrElse s(i) = "."c) : i += 1 : End While
                        If i < n AndAlso (s(i) = "e"c OrElse s(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(s(i + 1)) OrElse s(i + 1) = "-"c OrElse s(i + 1) = "+"c) Then
                            i += 2
                            While i < n AndAlso Char.IsDigit(s(i)) : i += 1 : End While
                        End If
                    End If
                    Dim vNum = s.Substring(vIni, i - vIni)
                    vLista.Add(New TSqlNo("num", vNum, If(vNum.IndexOfAny(".eE".ToCharArray()) >= 0, "n", "i")))
                ElseIf c = "."c AndAlso i + 1 < n AndAlso (Char.IsLetter(s(i + 1)) OrElse s(i + 1) = "["c OrElse s(i + 1) = "_"c) Then
                    ' A leading dot leaves out the schema: ".Marc.Cliente" is Marc.Cliente.
                    i += 1
                ElseIf c = "@"c Then
                    Dim vIni = i
                    i += 1
                    If i < n AndAlso s(i) = "@"c Then i += 1
                    While i < n AndAlso (Char.IsLetterOrDigit(s(i)) OrElse s(i) = "_"c OrElse s(i) = "#"c OrElse s(i) = "$"c) : i += 1 : End While
                    Dim vVar = s.Substring(vIni, i - vIni)
                    If pNom IsNot Nothing AndAlso pNom.ContainsKey(vVar.ToLowerInvariant()) Then
                        vLista.Add(Valor(pNom(vVar.ToLowerInvariant())))
                    Else
                        vLista.Add(New TSqlNo("var", vVar))
                    End If
                ElseIf c = "?"c AndAlso pPos IsNot Nothing Then
                    If vPar >= pPos.Count Then Throw New InvalidOperationException("No value given for one or more required parameters.")
                    vLista.Add(Valor(pPos(vPar)))
                    vPar += 1 : i += 1
                Else
                    Dim vOp As String = c.ToString()
                    Dim vTam = 1
                    If i + 1 < n Then
                        Select Case s.Substring(i, 2)
                            Case "<>", "<=", ">=", "!=" : vOp = s.Substring(i, 2) : vTam = 2
                            Case "!<" : vOp = ">=" : vTam = 2
                            Case "!>" : vOp = "<=" : vTam = 2
                        End Select
                    End If
                    i += vTam
                    vLista.Add(New TSqlNo("op", vOp))
                End If
            End While
            Return vLista
        End Function

        ' A parameter value as a literal token.
        Private Shared Function Valor(v As Object) As TSqlNo
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nome("NULL")
            If TypeOf v Is Boolean Then Return New TSqlNo("num", If(CBool(v), "1", "0"), "i")
            If TypeOf v Is Date Then Return New TSqlNo("texto", CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture), "s")
            ' Only hours, minutes and seconds are kept, so days and fractions of a second are
            ' lost. A SqlClient time parameter carries both.
            If TypeOf v Is TimeSpan Then Return New TSqlNo("texto", CType(v, TimeSpan).ToString("hh\:mm\:ss", CultureInfo.InvariantCulture), "s")
            If TypeOf v Is Byte() Then Return New TSqlNo("sql", "X'" & BitConverter.ToString(CType(v, Byte())).Replace("-", "") & "'", "s")
            If TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return New TSqlNo("num", Convert.ToString(v, CultureInfo.InvariantCulture), "i")
            If TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single Then Return New TSqlNo("num", Convert.ToString(v, CultureInfo.InvariantCulture), "n")
            Return New TSqlNo("texto", Convert.ToString(v, CultureInfo.InvariantCulture), "s")
        End Function

        Private Shared Function Nome(pNome As String) As TSqlNo
            Return New TSqlNo("nome", "") With {.Partes = New List(Of String) From {pNome}, .Delimitado = New List(Of Boolean) From {False}}
        End Function

        Private Shared Function Arvore(pLista As List(Of TSqlNo)) As List(Of TSqlNo)
            Dim vPilha As New Stack(Of List(Of TSqlNo))
            Dim vAtual As New List(Of TSqlNo)
            For Each vNo In pLista
                If vNo.Tipo = "op" AndAlso vNo.Texto = "(" Then
                    Dim vGrupo As New TSqlNo("grupo", "") With {.Filhos = New List(Of TSqlNo)}
                    vAtual.Add(vGrupo)
                    vPilha.Push(vAtual)
                    vAtual = vGrupo.Filhos
                ElseIf vNo.Tipo = "op" AndAlso vNo.Texto = ")" AndAlso vPilha.Count > 0 Then
                    vAtual = vPilha.Pop()
                Else
                    vAtual.Add(vNo)
                End If
            Next
            While vPilha.Count > 0 : vAtual = vPilha.Pop() : End While
            Return vAtual
        End Function

        ' Splits a batch into statements at ";" and where a new statement starts without one
        ' ("set dateformat dmy select ...", "SET @a = x SELECT ...").
        Private Shared Function Instrucoes(pLista As List(Of TSqlNo)) As List(Of List(Of TSqlNo))
            Dim vRes As New List(Of List(Of TSqlNo))
            Dim vAtual As New List(Of TSqlNo)
            For Each vNo In pLista
                If vNo.Tipo = "op" AndAlso vNo.Texto = ";" Then
                    If vAtual.Count > 0 Then vRes.Add(vAtual)
                    vAtual = New List(Of TSqlNo)
                    Continue For
                End If
                If vAtual.Count > 0 AndAlso NovaInstrucao(vAtual, vNo) Then
                    vRes.Add(vAtual)
                    vAtual = New List(Of TSqlNo)
                End If
                vAtual.Add(vNo)
            Next
            If vAtual.Count > 0 Then vRes.Add(vAtual)
            Return vRes
        End Function

        Private Shared Function NovaInstrucao(pAtual As List(Of TSqlNo), pNo As TSqlNo) As Boolean
            Dim vPal = pNo.Palavra()
            Dim vPrimeira = pAtual(0).Palavra()
            Dim vAnterior = pAtual(pAtual.Count - 1).Palavra()
            Select Case vPal
                Case "INSERT", "UPDATE", "DELETE", "DECLARE", "CREATE", "DROP", "ALTER", "TRUNCATE", "USE", "EXEC", "EXECUTE"
                    Return True
                Case "SET"
                    Return Not (vPrimeira = "UPDATE" AndAlso Not pAtual.Exists(Function(x) x.Palavra() = "SET"))
                Case "SELECT"
                    If vAnterior = "UNION" OrElse vAnterior = "ALL" OrElse vAnterior = "EXCEPT" OrElse vAnterior = "INTERSECT" OrElse vAnterior = "AS" Then Return False
                    If vPrimeira = "INSERT" Then Return pAtual.Exists(Function(x) x.Palavra() = "VALUES")
                    If vPrimeira = "CREATE" OrElse vPrimeira = "ALTER" Then Return False
                    Return True
            End Select
            Return False
        End Function
#End Region

#Region "Statements"
        Private Function Instrucao(pI As List(Of TSqlNo)) As String
            Dim vPrimeira = pI(0).Palavra()
            Dim vSegunda = If(pI.Count > 1, pI(1).Palavra(), "")
            Select Case vPrimeira
                Case "GO" : Return ""
                Case "SET"
                    If pI.Count > 1 AndAlso pI(1).Tipo = "var" Then
                        Dim vResto = Reescrever(pI.GetRange(2, pI.Count - 2))
                        If vResto.Count > 0 AndAlso vResto(0).Tipo = "op" AndAlso vResto(0).Texto = "=" Then vResto.RemoveAt(0)
                        Return "SET " & pI(1).Texto & " = " & Atribuir(pI(1).Texto, vResto)
                    End If
                    ' SET DATEFORMAT, NOCOUNT, LANGUAGE, IDENTITY_INSERT ... hold no data: the literals are read as dd-MM-yyyy anyway.
                    Return ""
                Case "DECLARE" : Return Declarar(pI)
                Case "CREATE", "ALTER", "DROP"
                    AlteraEsquema = True
                    If vPrimeira = "CREATE" AndAlso vSegunda = "TABLE" Then Return CriarTabela(pI)
                    If vSegunda = "OR" AndAlso pI.Count > 2 AndAlso pI(2).Palavra() = "ALTER" Then pI(2) = Nome("REPLACE")
                    pI.RemoveAll(Function(x) x.Palavra() = "CLUSTERED" OrElse x.Palavra() = "NONCLUSTERED")
                    Return Emitir(Reescrever(pI))
                Case "DELETE"
                    If vSegunda <> "FROM" Then pI.Insert(1, Nome("FROM"))
                    Return Emitir(Reescrever(pI))
                Case "INSERT"
                    Dim vRes = Reescrever(pI)
                    DatasInsert(vRes)
                    Return Emitir(vRes)
            End Select
            Return Emitir(Reescrever(pI))
        End Function

        ' DECLARE @a [AS] type [= x] [, @b type ...] -> SET @a = CAST(x AS type) (or NULL).
        Private Function Declarar(pI As List(Of TSqlNo)) As String
            ' Each @a becomes a MariaDB user variable, which keeps its value for the rest of the
            ' session, while a Transact-SQL variable lasts only for its batch. A DECLARE @t TABLE
            ' is skipped, so no table is made for it.
            Dim vSets As New List(Of String)
            For Each vParte In Argumentos(pI.GetRange(1, pI.Count - 1))
                If vParte.Count = 0 OrElse vParte(0).Tipo <> "var" Then Continue For
                Dim vVar = vParte(0).Texto
                Dim k = 1
                If k < vParte.Count AndAlso vParte(k).Palavra() = "AS" Then k += 1
                Dim vTipo As New List(Of TSqlNo)
                While k < vParte.Count AndAlso Not (vParte(k).Tipo = "op" AndAlso vParte(k).Texto = "=")
                    vTipo.Add(vParte(k)) : k += 1
                End While
                If vTipo.Count > 0 AndAlso vTipo(0).Palavra() = "TABLE" Then Continue For
                mVarTipo(vVar) = TipoCast(vTipo)(0) & "|" & TipoCast(vTipo)(1)
                If k < vParte.Count Then
                    vSets.Add(vVar & " = " & Atribuir(vVar, Reescrever(vParte.GetRange(k + 1, vParte.Count - k - 1))))
                Else
                    vSets.Add(vVar & " = NULL")
                End If
            Next
            If vSets.Count = 0 Then Return ""
            Return "SET " & String.Join(", ", vSets)
        End Function

        Private Function Atribuir(pVar As String, pExpr As List(Of TSqlNo)) As String
            Dim vTipo As String = Nothing
            If Not mVarTipo.TryGetValue(pVar, vTipo) Then Return Emitir(pExpr)
            Dim vPartes = vTipo.Split("|"c)
            Return Converte(Emitir(pExpr), TipoExpr(pExpr), vPartes(0), vPartes(1))
        End Function

        ' INSERT INTO t (cols) VALUES (...): a time-only literal going into a datetime column is
        ' that time on 1900-01-01, as SQL Server stores it.
        Private Sub DatasInsert(pI As List(Of TSqlNo))
            Dim k = 1
            If k < pI.Count AndAlso pI(k).Palavra() = "INTO" Then k += 1
            If k + 1 >= pI.Count OrElse pI(k).Tipo <> "nome" OrElse pI(k + 1).Tipo <> "grupo" Then Exit Sub
            Dim vTabela = pI(k).Partes(pI(k).Partes.Count - 1).ToLowerInvariant()
            Dim vColunas = Argumentos(pI(k + 1).Filhos)
            For j = k + 2 To pI.Count - 1
                If pI(j).Tipo <> "grupo" Then Continue For
                Dim vValores = Argumentos(pI(j).Filhos)
                For c = 0 To Math.Min(vColunas.Count, vValores.Count) - 1
                    If vColunas(c).Count = 1 AndAlso vValores(c).Count = 1 AndAlso vValores(c)(0).Tipo = "texto" AndAlso vColunas(c)(0).Tipo = "nome" Then
                        If TipoColuna(vTabela, vColunas(c)(0)) = "d" Then DataTexto(vValores(c)(0), True)
                    End If
                Next
            Next
        End Sub

        Private Function TipoColuna(pTabela As String, pCol As TSqlNo) As String
            Dim vEsq = mEsquema()
            If vEsq Is Nothing Then Return ""
            Dim vTp As String = Nothing
            If vEsq.TabCol.TryGetValue(pTabela & "." & pCol.Partes(pCol.Partes.Count - 1).ToLowerInvariant(), vTp) Then Return vTp
            Return ""
        End Function

        ' CREATE TABLE with SQL Server column types, IDENTITY, DEFAULT and PRIMARY KEY.
        Private Function CriarTabela(pI As List(Of TSqlNo)) As String
            Dim vGrupo = pI.Find(Function(x) x.Tipo = "grupo")
            Dim vNome = pI(2)
            Dim vDefs As New List(Of String)
            Dim vIdentidade As String = ""
            Dim vChaves As New List(Of String)
            Dim vTemPK As Boolean = False
            Dim vTextos As New List(Of Integer)
            Dim vTamanhos As New List(Of Integer)
            For Each vItem In Argumentos(vGrupo.Filhos)
                If vItem.Count = 0 Then Continue For
                If vItem(0).Palavra() = "CONSTRAINT" Then vItem.RemoveRange(0, 2)
                vItem.RemoveAll(Function(x) x.Palavra() = "CLUSTERED" OrElse x.Palavra() = "NONCLUSTERED")
                Dim vPal = vItem(0).Palavra()
                If vPal = "PRIMARY" OrElse vPal = "UNIQUE" OrElse vPal = "FOREIGN" OrElse vPal = "CHECK" OrElse vPal = "INDEX" OrElse vPal = "KEY" Then
                    If vPal = "PRIMARY" Then
                        vTemPK = True
                        For Each vC In Argumentos(vItem.Find(Function(x) x.Tipo = "grupo").Filhos)
                            vChaves.Add(vC(0).Partes(0).ToLowerInvariant())
                        Next
                    End If
                    vDefs.Add(Emitir(Reescrever(vItem)))
                    Continue For
                End If
                Dim vCol = vItem(0).Partes(0)
                Dim k = 1
                Dim vTipo As New List(Of TSqlNo) From {vItem(k)}
                k += 1
                If k < vItem.Count AndAlso vItem(k).Tipo = "grupo" Then vTipo.Add(vItem(k)) : k += 1
                Dim vTipoMaria = TipoColunaMaria(vTipo)
                Dim vDef As New StringBuilder("`" & vCol & "` " & vTipoMaria)
                If vTipoMaria.StartsWith("VARCHAR(") Then
                    vTextos.Add(vDefs.Count) : vTamanhos.Add(CInt(vTipoMaria.Substring(8).TrimEnd(")"c)))
                End If
                While k < vItem.Count
                    Dim vP = vItem(k).Palavra()
                    Select Case vP
                        Case "IDENTITY"
                            vDef.Append(" AUTO_INCREMENT") : vIdentidade = vCol
                            If k + 1 < vItem.Count AndAlso vItem(k + 1).Tipo = "grupo" Then k += 1
                        Case "NOT" : vDef.Append(" NOT")
                        Case "NULL" : vDef.Append(" NULL")
                        Case "PRIMARY"
                            vDef.Append(" PRIMARY KEY") : vTemPK = True : vChaves.Add(vCol.ToLowerInvariant())
                            If k + 1 < vItem.Count AndAlso vItem(k + 1).Palavra() = "KEY" Then k += 1
                        Case "UNIQUE" : vDef.Append(" UNIQUE")
                        Case "CONSTRAINT", "COLLATE" : k += 1
                        Case "DEFAULT"
                            Dim vExpr As New List(Of TSqlNo)
                            k += 1
                            While k < vItem.Count AndAlso Array.IndexOf({"NOT", "NULL", "PRIMARY", "UNIQUE", "CONSTRAINT", "IDENTITY", "CHECK", "REFERENCES", "COLLATE"}, vItem(k).Palavra()) < 0
                                vExpr.Add(vItem(k)) : k += 1
                            End While
                            k -= 1
                            vDef.Append(" DEFAULT " & ValorDefeito(Reescrever(vExpr), vTipoMaria))
                        Case "CHECK", "REFERENCES"
                            vDef.Append(" " & Emitir(Reescrever(vItem.GetRange(k, vItem.Count - k))))
                            k = vItem.Count
                    End Select
                    k += 1
                End While
                vDefs.Add(vDef.ToString())
            Next
            ' MariaDB keeps a row within 65535 bytes (4 per character): long varchar columns become TEXT when needed.
            Dim vTotal = 0
            For Each t In vTamanhos : vTotal += t * 4 : Next
            If vTotal > 60000 Then
                For j = 0 To vTextos.Count - 1
                    If vTamanhos(j) > 64 Then vDefs(vTextos(j)) = vDefs(vTextos(j)).Replace("VARCHAR(" & vTamanhos(j) & ")", "TEXT")
                Next
            End If
            ' MariaDB wants the AUTO_INCREMENT column to be a key.
            If vIdentidade <> "" AndAlso Not vChaves.Contains(vIdentidade.ToLowerInvariant()) Then
                vDefs.Add(If(vTemPK, "KEY", "PRIMARY KEY") & " (`" & vIdentidade & "`)")
            End If
            Return "CREATE TABLE " & Emitir(New List(Of TSqlNo) From {vNome}) & " (" & vbLf & "  " & String.Join("," & vbLf & "  ", vDefs) & vbLf & ")"
        End Function

        Private Shared Function ValorDefeito(pExpr As List(Of TSqlNo), pTipo As String) As String
            Dim vNos = pExpr
            While vNos.Count = 1 AndAlso vNos(0).Tipo = "grupo"
                vNos = vNos(0).Filhos
            End While
            If vNos.Count = 1 AndAlso (vNos(0).Tipo = "texto" OrElse vNos(0).Tipo = "num" OrElse vNos(0).Palavra() = "NULL") Then Return Emitir(vNos)
            If vNos.Count = 2 AndAlso vNos(0).Tipo = "op" AndAlso vNos(1).Tipo = "num" Then Return Emitir(vNos)
            Dim vTexto = Emitir(vNos)
            If vTexto = "NOW(3)" AndAlso pTipo = "DATE" Then vTexto = "CURDATE()"
            If vTexto = "NOW(3)" AndAlso pTipo = "TIME" Then vTexto = "CURTIME()"
            Return "(" & vTexto & ")"
        End Function

        Private Shared Function TipoColunaMaria(pTipo As List(Of TSqlNo)) As String
            Dim vNome = pTipo(0).Partes(pTipo(0).Partes.Count - 1).ToLowerInvariant()
            Dim vArgs = If(pTipo.Count > 1, Emitir(pTipo(1).Filhos).Replace(" ", ""), "")
            Select Case vNome
                Case "int", "integer" : Return "INT"
                Case "bigint" : Return "BIGINT"
                Case "smallint" : Return "SMALLINT"
                Case "tinyint" : Return "TINYINT UNSIGNED"
                ' MariaDB keeps 2 as 2 in TINYINT(1), while a SQL Server bit column stores any
                ' nonzero value as 1.
                Case "bit" : Return "TINYINT(1)"
                Case "decimal", "numeric" : Return "DECIMAL(" & If(vArgs = "", "18,0", vArgs) & ")"
                Case "money" : Return "DECIMAL(19,4)"
                Case "smallmoney" : Return "DECIMAL(10,4)"
                Case "float" : Return "DOUBLE"
                Case "real" : Return "FLOAT"
                Case "char", "nchar" : Return "CHAR(" & If(vArgs = "", "1", vArgs) & ")"
                Case "varchar", "nvarchar"
                    If vArgs.ToLowerInvariant() = "max" Then Return "LONGTEXT"
                    If vArgs = "" Then vArgs = "1"
                    If CInt(vArgs) > 4000 Then Return "TEXT"
                    Return "VARCHAR(" & vArgs & ")"
                Case "text", "ntext", "xml", "sysname" : Return "LONGTEXT"
                Case "date" : Return "DATE"
                ' DATETIME(3) keeps exact milliseconds and has no offset. SQL Server's datetime
                ' rounds to steps of about 3 ms, smalldatetime keeps only minutes, datetime2 can
                ' hold up to 7 fractional digits, and datetimeoffset keeps the offset.
                Case "datetime", "datetime2", "smalldatetime", "datetimeoffset" : Return "DATETIME(3)"
                Case "time" : Return "TIME"
                Case "uniqueidentifier" : Return "CHAR(36)"
                Case "varbinary", "binary"
                    If vArgs.ToLowerInvariant() = "max" OrElse vArgs = "" Then Return "LONGBLOB"
                    Return vNome.ToUpperInvariant() & "(" & vArgs & ")"
                ' A LONGBLOB column gets no value of its own, while SQL Server fills
                ' timestamp/rowversion on each insert and update.
                Case "image", "timestamp", "rowversion" : Return "LONGBLOB"
            End Select
            Return Emitir(pTipo)
        End Function
#End Region

#Region "Expressions"
        ' Rewrites one level (and, first, the groups inside it).
        Private Function Reescrever(pSeq As List(Of TSqlNo)) As List(Of TSqlNo)
            Dim vSeq As New List(Of TSqlNo)(pSeq)
            ' CASE ... END becomes one node so it can be an operand.
            Dim i = 0
            While i < vSeq.Count
                If vSeq(i).Palavra() = "CASE" Then
                    Dim vNivel = 0
                    For j = i + 1 To vSeq.Count - 1
                        Dim vP = vSeq(j).Palavra()
                        If vP = "CASE" Then vNivel += 1
                        If vP = "END" Then
                            If vNivel = 0 Then
                                Dim vCaso As New TSqlNo("caso", "") With {.Filhos = vSeq.GetRange(i + 1, j - i - 1)}
                                vSeq.RemoveRange(i, j - i + 1)
                                vSeq.Insert(i, vCaso)
                                Exit For
                            End If
                            vNivel -= 1
                        End If
                    Next
                End If
                i += 1
            End While
            ' Groups from the last one back, so a derived table (after FROM) is read before the select list that uses its columns.
            For j = vSeq.Count - 1 To 0 Step -1
                Dim vNo = vSeq(j)
                If vNo.Tipo = "grupo" Then
                    vNo.Filhos = Reescrever(vNo.Filhos)
                    vNo.Tp = TipoExpr(vNo.Filhos)
                ElseIf vNo.Tipo = "caso" Then
                    vNo.Filhos = Reescrever(vNo.Filhos)
                    Dim vThen = vNo.Filhos.FindIndex(Function(x) x.Palavra() = "THEN")
                    If vThen >= 0 AndAlso vThen + 1 < vNo.Filhos.Count Then vNo.Tp = vNo.Filhos(vThen + 1).Tp
                End If
            Next
            For Each vNo In vSeq
                Select Case vNo.Tipo
                    Case "nome" : vNo.Tp = TipoNome(vNo)
                    Case "var"
                        Dim vTipo As String = Nothing
                        If vNo.Texto.ToUpperInvariant() = "@@IDENTITY" Then
                            ' LAST_INSERT_ID() gives 0 on a connection where no AUTO_INCREMENT row
                            ' has been inserted, where SQL Server's @@IDENTITY gives NULL.
                            vNo.Tipo = "sql" : vNo.Texto = "CAST(LAST_INSERT_ID() AS DECIMAL(38,0))" : vNo.Tp = "n"
                        ElseIf vNo.Texto.ToUpperInvariant() = "@@ROWCOUNT" Then
                            ' After a SELECT, MariaDB's ROW_COUNT() gives -1, while @@ROWCOUNT
                            ' gives the number of rows the SELECT returned.
                            vNo.Tipo = "sql" : vNo.Texto = "ROW_COUNT()" : vNo.Tp = "i"
                        ElseIf mVarTipo.TryGetValue(vNo.Texto, vTipo) Then
                            vNo.Tp = vTipo.Split("|"c)(1)
                        End If
                End Select
            Next
            ' Function calls.
            i = 0
            While i < vSeq.Count - 1
                If vSeq(i).Tipo = "nome" AndAlso vSeq(i).Partes.Count = 1 AndAlso Not vSeq(i).Delimitado(0) AndAlso vSeq(i + 1).Tipo = "grupo" Then
                    Dim vNovo = Funcao(vSeq(i).Partes(0).ToUpperInvariant(), Argumentos(vSeq(i + 1).Filhos), vSeq(i + 1).Filhos)
                    If vNovo IsNot Nothing Then
                        vSeq.RemoveRange(i, 2)
                        vSeq.Insert(i, vNovo)
                    End If
                End If
                i += 1
            End While
            Top(vSeq)
            ' Literals: dd-MM-yyyy dates are read day first (Portuguese login, SET DATEFORMAT dmy);
            ' a time alone compared with a datetime is that time on 1900-01-01.
            For k = 0 To vSeq.Count - 1
                If vSeq(k).Tipo <> "texto" Then Continue For
                Dim vData = (k >= 2 AndAlso Comparacao(vSeq(k - 1)) AndAlso vSeq(k - 2).Tp = "d") OrElse
                            (k + 2 < vSeq.Count AndAlso Comparacao(vSeq(k + 1)) AndAlso vSeq(k + 2).Tp = "d")
                DataTexto(vSeq(k), vData)
            Next
            Divisao(vSeq)
            Somas(vSeq)
            Aliases(vSeq)
            Return vSeq
        End Function

        Private Shared Function Comparacao(pNo As TSqlNo) As Boolean
            Return pNo.Tipo = "op" AndAlso Array.IndexOf({"=", "<>", "!=", "<", ">", "<=", ">="}, pNo.Texto) >= 0
        End Function

        Private Shared Sub DataTexto(pNo As TSqlNo, pHoraTambem As Boolean)
            Dim vIso = LiteralDMY(pNo.Texto)
            If vIso = "" AndAlso pHoraTambem Then vIso = LiteralHora(pNo.Texto)
            If vIso <> "" Then pNo.Texto = vIso
        End Sub

        Private Shared ReadOnly mFormatosDMY As String() = {"d-M-yyyy", "d/M/yyyy", "d.M.yyyy"}
        Private Shared ReadOnly mFormatosHora As String() = {"", " H:m", " H:m:s", " H:m:s.fff", " H:m:s.ff", " H:m:s.f"}

        Private Shared Function LiteralDMY(pTexto As String) As String
            Dim vData As Date
            For Each vF In mFormatosDMY
                For Each vH In mFormatosHora
                    If Date.TryParseExact(pTexto.Trim(), vF & vH, CultureInfo.InvariantCulture, DateTimeStyles.None, vData) Then Return Iso(vData)
                Next
            Next
            Return ""
        End Function

        Private Shared Function LiteralHora(pTexto As String) As String
            Dim vData As Date
            For Each vH In mFormatosHora
                If vH <> "" AndAlso Date.TryParseExact(pTexto.Trim(), vH.Trim(), CultureInfo.InvariantCulture, DateTimeStyles.NoCurrentDateDefault, vData) Then Return Iso(New Date(1900, 1, 1).Add(vData.TimeOfDay))
            Next
            Return ""
        End Function

        ' Any date literal SQL Server reads (dd-MM-yyyy, ISO, yyyyMMdd, time alone), as ISO text.
        Private Shared Function LiteralData(pTexto As String) As String
            Dim vIso = LiteralDMY(pTexto)
            If vIso = "" Then vIso = LiteralHora(pTexto)
            If vIso <> "" Then Return vIso
            Dim vData As Date
            For Each vF In {"yyyy-M-d", "yyyyMMdd", "yyyy-M-dTH:m:s", "yyyy-M-dTH:m:s.fff", "yyyy/M/d"}
                For Each vH In If(vF.Contains("T"), {""}, mFormatosHora)
                    If Date.TryParseExact(pTexto.Trim(), vF & vH, CultureInfo.InvariantCulture, DateTimeStyles.None, vData) Then Return Iso(vData)
                Next
            Next
            Return ""
        End Function

        Private Shared Function Iso(pData As Date) As String
            Return pData.ToString(If(pData.Millisecond = 0, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff"), CultureInfo.InvariantCulture)
        End Function

        ' SELECT TOP n / TOP (n): LIMIT n at the end of the same SELECT. TOP 100 PERCENT goes away.
        Private Sub Top(pSeq As List(Of TSqlNo))
            Dim t = 1
            While t < pSeq.Count - 1
                Dim vAnt = pSeq(t - 1).Palavra()
                If pSeq(t).Palavra() = "TOP" AndAlso (vAnt = "SELECT" OrElse vAnt = "DISTINCT" OrElse vAnt = "ALL") Then
                    Dim vN = If(pSeq(t + 1).Tipo = "grupo", Emitir(pSeq(t + 1).Filhos), Emitir(New List(Of TSqlNo) From {pSeq(t + 1)}))
                    If t + 2 < pSeq.Count AndAlso pSeq(t + 2).Palavra() = "PERCENT" Then
                        ' Any TOP n PERCENT is dropped, not only TOP 100 PERCENT. For example, TOP
                        ' 10 PERCENT returns every row here, while SQL Server returns a tenth of
                        ' them.
                        pSeq.RemoveRange(t, 3)
                    Else
                        pSeq.RemoveRange(t, 2)
                        Dim vFim = pSeq.Count
                        For j = t To pSeq.Count - 1
                            Dim vP = pSeq(j).Palavra()
                            If vP = "UNION" OrElse vP = "EXCEPT" OrElse vP = "INTERSECT" Then vFim = j : Exit For
                        Next
                        pSeq.Insert(vFim, New TSqlNo("sql", "LIMIT " & vN))
                    End If
                End If
                t += 1
            End While
        End Sub

        ' int / int truncates in SQL Server: DIV when both sides are integer.
        Private Shared Sub Divisao(pSeq As List(Of TSqlNo))
            ' MariaDB gives NULL for a zero divisor, with "/" as with DIV, where SQL Server raises
            ' a divide-by-zero error.
            For k = 1 To pSeq.Count - 2
                If Not (pSeq(k).Tipo = "op" AndAlso pSeq(k).Texto = "/") Then Continue For
                If pSeq(k + 1).Tp <> "i" OrElse Not Operando(pSeq(k + 1)) Then Continue For
                Dim j = k - 1
                Dim vInteiro = True
                Do
                    If pSeq(j).Tp <> "i" OrElse Not Operando(pSeq(j)) Then vInteiro = False : Exit Do
                    If j >= 2 AndAlso pSeq(j - 1).Tipo = "op" AndAlso (pSeq(j - 1).Texto = "*" OrElse pSeq(j - 1).Texto = "/" OrElse pSeq(j - 1).Texto = "%" OrElse pSeq(j - 1).Texto = "DIV") Then
                        j -= 2
                    Else
                        Exit Do
                    End If
                Loop
                If vInteiro Then pSeq(k).Texto = "DIV"
            Next
        End Sub

        ' a + b + ...: CONCAT when the operands are text, date + n days when the first is a date.
        Private Shared Sub Somas(pSeq As List(Of TSqlNo))
            Dim k = 0
            While k < pSeq.Count - 2
                If Operando(pSeq(k)) AndAlso MaisMenos(pSeq(k + 1)) AndAlso Operando(pSeq(k + 2)) AndAlso
                   Not (k > 0 AndAlso pSeq(k - 1).Tipo = "op" AndAlso "*/%".Contains(pSeq(k - 1).Texto)) AndAlso
                   Not (k > 0 AndAlso pSeq(k - 1).Tipo = "op" AndAlso pSeq(k - 1).Texto = "DIV") Then
                    Dim vFim = k + 2
                    While vFim + 2 < pSeq.Count AndAlso MaisMenos(pSeq(vFim + 1)) AndAlso Operando(pSeq(vFim + 2))
                        vFim += 2
                    End While
                    Dim vProduto = vFim + 1 < pSeq.Count AndAlso pSeq(vFim + 1).Tipo = "op" AndAlso ("*/%".Contains(pSeq(vFim + 1).Texto) OrElse pSeq(vFim + 1).Texto = "DIV")
                    Dim vTps As New List(Of String)
                    Dim vSoMais = True
                    For j = k To vFim Step 2
                        vTps.Add(pSeq(j).Tp)
                        If j > k AndAlso pSeq(j - 1).Texto <> "+" Then vSoMais = False
                    Next
                    Dim vNovo As TSqlNo = Nothing
                    If Not vProduto AndAlso vSoMais AndAlso (vTps.Contains("s") OrElse vTps.Contains("t")) AndAlso Not (vTps.Contains("i") OrElse vTps.Contains("n") OrElse vTps.Contains("d")) Then
                        Dim vPartes As New List(Of String)
                        For j = k To vFim Step 2
                            vPartes.Add(Emitir(New List(Of TSqlNo) From {pSeq(j)}))
                        Next
                        vNovo = New TSqlNo("sql", "CONCAT(" & String.Join(", ", vPartes) & ")", "s")
                    ElseIf Not vProduto AndAlso vTps(0) = "d" AndAlso vTps.Skip(1).All(Function(x) x = "i" OrElse x = "n" OrElse x = "") Then
                        Dim vSb As New StringBuilder("(" & Emitir(New List(Of TSqlNo) From {pSeq(k)}))
                        For j = k + 2 To vFim Step 2
                            vSb.Append(" " & pSeq(j - 1).Texto & " INTERVAL (" & Emitir(New List(Of TSqlNo) From {pSeq(j)}) & ") DAY")
                        Next
                        vNovo = New TSqlNo("sql", vSb.ToString() & ")", "d")
                    End If
                    If vNovo IsNot Nothing Then
                        pSeq.RemoveRange(k, vFim - k + 1)
                        pSeq.Insert(k, vNovo)
                    Else
                        k = vFim
                    End If
                End If
                k += 1
            End While
        End Sub

        Private Shared Function MaisMenos(pNo As TSqlNo) As Boolean
            Return pNo.Tipo = "op" AndAlso (pNo.Texto = "+" OrElse pNo.Texto = "-")
        End Function

        Private Shared Function Operando(pNo As TSqlNo) As Boolean
            Select Case pNo.Tipo
                Case "texto", "num", "var", "grupo", "caso", "sql" : Return True
                Case "nome" : Return Not mNaoOperandos.Contains(pNo.Palavra())
            End Select
            Return False
        End Function

        ' "expr AS name" in a select list: the family of name, for the queries around a derived table.
        Private Sub Aliases(pSeq As List(Of TSqlNo))
            For j = 1 To pSeq.Count - 2
                If pSeq(j).Palavra() <> "AS" OrElse pSeq(j + 1).Tipo <> "nome" Then Continue For
                Dim vIni = j - 1
                While vIni > 0 AndAlso Not (pSeq(vIni - 1).Tipo = "op" AndAlso pSeq(vIni - 1).Texto = ",") AndAlso pSeq(vIni - 1).Palavra() <> "SELECT" AndAlso pSeq(vIni - 1).Palavra() <> "DISTINCT"
                    vIni -= 1
                End While
                Dim vTp = TipoExpr(pSeq.GetRange(vIni, j - vIni))
                If vTp <> "" Then mAlias(pSeq(j + 1).Partes(0)) = vTp
            Next
        End Sub

        Private Shared Function TipoExpr(pSeq As List(Of TSqlNo)) As String
            If pSeq.Count = 0 Then Return ""
            If pSeq.Count = 1 Then Return pSeq(0).Tp
            Dim vIni = If(pSeq(0).Tipo = "op" AndAlso pSeq(0).Texto = "-", 1, 0)
            Dim vTps As New List(Of String)
            Dim vDivide = False
            For j = vIni To pSeq.Count - 1
                If (j - vIni) Mod 2 = 0 Then
                    If Not Operando(pSeq(j)) Then Return ""
                    vTps.Add(pSeq(j).Tp)
                Else
                    If pSeq(j).Tipo <> "op" OrElse Array.IndexOf({"+", "-", "*", "/", "%", "DIV"}, pSeq(j).Texto) < 0 Then Return ""
                    If pSeq(j).Texto = "/" Then vDivide = True
                End If
            Next
            If vTps.Count = 1 Then Return vTps(0)
            If vTps.All(Function(x) x = "i") AndAlso Not vDivide Then Return "i"
            If vTps.All(Function(x) x = "i" OrElse x = "n") Then Return "n"
            If vTps(0) = "d" AndAlso vTps.Skip(1).All(Function(x) x = "i" OrElse x = "n") Then Return "d"
            Return ""
        End Function

        Private Function TipoNome(pNo As TSqlNo) As String
            Dim vPal = pNo.Palavra()
            If vPal = "NULL" OrElse mNaoOperandos.Contains(vPal) Then Return ""
            Dim vCol = pNo.Partes(pNo.Partes.Count - 1).ToLowerInvariant()
            Dim vTp As String = Nothing
            Dim vEsq As TSqlEsquema = Nothing
            If pNo.Partes.Count >= 2 Then
                vEsq = mEsquema()
                If vEsq IsNot Nothing AndAlso vEsq.TabCol.TryGetValue(pNo.Partes(pNo.Partes.Count - 2).ToLowerInvariant() & "." & vCol, vTp) Then Return vTp
            End If
            If mAlias.TryGetValue(vCol, vTp) Then Return vTp
            If vEsq Is Nothing Then vEsq = mEsquema()
            If vEsq IsNot Nothing AndAlso vEsq.Col.TryGetValue(vCol, vTp) Then Return vTp
            Return ""
        End Function

        Private Shared Function Argumentos(pSeq As List(Of TSqlNo)) As List(Of List(Of TSqlNo))
            Dim vRes As New List(Of List(Of TSqlNo))
            Dim vAtual As New List(Of TSqlNo)
            For Each vNo In pSeq
                If vNo.Tipo = "op" AndAlso vNo.Texto = "," Then
                    vRes.Add(vAtual) : vAtual = New List(Of TSqlNo)
                Else
                    vAtual.Add(vNo)
                End If
            Next
            vRes.Add(vAtual)
            Return vRes
        End Function
#End Region

#Region "Functions"
        Private Function Funcao(pNome As String, a As List(Of List(Of TSqlNo)), pFilhos As List(Of TSqlNo)) As TSqlNo
            Select Case pNome
                Case "GETDATE" : Return Sql("NOW(3)", "d")
                ' Like @@IDENTITY above, this gives 0 where no AUTO_INCREMENT row has been
                ' inserted, while SQL Server's SCOPE_IDENTITY() gives NULL.
                Case "SCOPE_IDENTITY" : Return Sql("CAST(LAST_INSERT_ID() AS DECIMAL(38,0))", "n")
                Case "DATEADD"
                    Dim vUnidade = Unidade(a(0))
                    Dim vN = Emitir(a(1))
                    If vUnidade = "WEEKDAY" OrElse vUnidade = "DAYOFYEAR" Then vUnidade = "DAY"
                    Return Sql("DATE_ADD(" & ArgData(a(2)) & ", INTERVAL (" & vN & ") " & vUnidade & ")", "d")
                Case "DATEDIFF"
                    Dim x = ArgData(a(1))
                    Dim y = ArgData(a(2))
                    Select Case Unidade(a(0))
                        Case "YEAR" : Return Sql("(YEAR(" & y & ") - YEAR(" & x & "))", "i")
                        Case "QUARTER" : Return Sql("((YEAR(" & y & ")*4 + QUARTER(" & y & ")) - (YEAR(" & x & ")*4 + QUARTER(" & x & ")))", "i")
                        Case "MONTH" : Return Sql("PERIOD_DIFF(EXTRACT(YEAR_MONTH FROM " & y & "), EXTRACT(YEAR_MONTH FROM " & x & "))", "i")
                        Case "WEEK" : Return Sql("(((TO_DAYS(" & y & ") - DAYOFWEEK(" & y & ")) - (TO_DAYS(" & x & ") - DAYOFWEEK(" & x & "))) DIV 7)", "i")
                        Case "HOUR" : Return Sql("TIMESTAMPDIFF(HOUR, DATE_FORMAT(" & x & ", '%Y-%m-%d %H:00:00'), DATE_FORMAT(" & y & ", '%Y-%m-%d %H:00:00'))", "i")
                        Case "MINUTE" : Return Sql("TIMESTAMPDIFF(MINUTE, DATE_FORMAT(" & x & ", '%Y-%m-%d %H:%i:00'), DATE_FORMAT(" & y & ", '%Y-%m-%d %H:%i:00'))", "i")
                        Case "SECOND" : Return Sql("TIMESTAMPDIFF(SECOND, DATE_FORMAT(" & x & ", '%Y-%m-%d %H:%i:%s'), DATE_FORMAT(" & y & ", '%Y-%m-%d %H:%i:%s'))", "i")
                        Case Else : Return Sql("DATEDIFF(" & y & ", " & x & ")", "i")
                    End Select
                Case "DATEPART"
                    Dim d = ArgData(a(1))
                    Select Case Unidade(a(0))
                        ' DAYOFWEEK always counts Sunday as 1. SQL Server's weekday number follows
                        ' SET DATEFIRST, and that setting is dropped with the other SET options.
                        Case "WEEKDAY" : Return Sql("DAYOFWEEK(" & d & ")", "i")
                        Case "WEEK" : Return Sql("((DAYOFYEAR(" & d & ") + DAYOFWEEK(MAKEDATE(YEAR(" & d & "), 1)) - 2) DIV 7 + 1)", "i")
                        Case Else : Return Sql(Unidade(a(0)) & "(" & d & ")", "i")
                    End Select
                Case "YEAR", "MONTH", "DAY" : Return Sql(pNome & "(" & ArgData(a(0)) & ")", "i")
                Case "CONVERT"
                    Dim vTipo = TipoCast(a(0))
                    Dim vEstilo = If(a.Count > 2, Emitir(a(2)).Trim(), "")
                    Dim vTpRes = If(vTipo(1) = "s" AndAlso (vEstilo = "8" OrElse vEstilo = "108"), "t", vTipo(1))
                    Return Sql(Converte(Emitir(a(1)), TipoExpr(a(1)), vTipo(0), vTipo(1), vEstilo, a(1), vTipo(2)), vTpRes)
                Case "CAST"
                    Dim vAs = pFilhos.FindLastIndex(Function(x) x.Palavra() = "AS")
                    If vAs < 0 Then Return Nothing
                    Dim vExpr = pFilhos.GetRange(0, vAs)
                    Dim vTipo = TipoCast(pFilhos.GetRange(vAs + 1, pFilhos.Count - vAs - 1))
                    Return Sql(Converte(Emitir(vExpr), TipoExpr(vExpr), vTipo(0), vTipo(1)), vTipo(1))
                Case "FORMAT"
                    Dim vFormato = If(a(1).Count = 1 AndAlso a(1)(0).Tipo = "texto", a(1)(0).Texto, "")
                    ' Format strings with none of these letters, such as "N2" or "0.00", are not
                    ' applied: the value is only cast to text, while SQL Server's FORMAT formats
                    ' it.
                    If vFormato.IndexOfAny("dMyHhms".ToCharArray()) < 0 Then Return Sql("CAST(" & Emitir(a(0)) & " AS CHAR)", "s")
                    ' Any culture argument a(2) is ignored. Month and day names come from
                    ' MariaDB's lc_time_names, not from the culture or session language that SQL
                    ' Server's FORMAT uses.
                    Return Sql("DATE_FORMAT(" & ArgData(a(0)) & ", '" & FormatoNet(vFormato) & "')", "s")
                Case "IIF" : Return Sql("IF(" & Emitir(a(0)) & ", " & Emitir(a(1)) & ", " & Emitir(a(2)) & ")", If(TipoExpr(a(1)) <> "", TipoExpr(a(1)), TipoExpr(a(2))))
                ' IFNULL does not cut the replacement to the first argument's length, as ISNULL
                ' does in SQL Server. For example, ISNULL on a varchar(2) column with 'xyz' gives
                ' 'xy' there and 'xyz' here.
                Case "ISNULL" : Return Sql("IFNULL(" & Emitir(a(0)) & ", " & Emitir(a(1)) & ")", TipoExpr(a(0)))
                Case "LEN" : Return Sql("CHAR_LENGTH(RTRIM(" & Emitir(a(0)) & "))", "i")
                Case "CHARINDEX" : Return Sql("LOCATE(" & Emitir(pFilhos) & ")", "i")
                Case "SUBSTRING"
                    ' SQL Server counts a start below 1 as positions before the text: SUBSTRING(s, 0, 5) is the first 4 characters.
                    Dim vIni = Emitir(a(1))
                    If a(1).Count = 1 AndAlso a(1)(0).Tipo = "num" AndAlso Double.Parse(vIni, CultureInfo.InvariantCulture) >= 1 Then Return Sql("SUBSTRING(" & Emitir(pFilhos) & ")", "s")
                    Return Sql("SUBSTRING(" & Emitir(a(0)) & ", GREATEST(" & vIni & ", 1), (" & Emitir(a(2)) & ") - GREATEST(1 - (" & vIni & "), 0))", "s")
                Case "AVG"
                    ' AVG of integers is an integer in SQL Server.
                    If TipoExpr(pFilhos) = "i" Then Return Sql("TRUNCATE(AVG(" & Emitir(pFilhos) & "), 0)", "i")
                    Return Sql("AVG(" & Emitir(pFilhos) & ")", TipoExpr(pFilhos))
            End Select
            Dim vTp As String = Nothing
            If mFuncoesTp.TryGetValue(pNome, vTp) Then
                If vTp = "*" Then vTp = TipoExpr(a(0))
                Return Sql(pNome & "(" & Emitir(pFilhos) & ")", vTp)
            End If
            Return Nothing
        End Function

        Private Shared Function Sql(pTexto As String, pTp As String) As TSqlNo
            Return New TSqlNo("sql", pTexto, pTp)
        End Function

        Private Shared Function Unidade(pArg As List(Of TSqlNo)) As String
            Select Case Emitir(pArg).Trim("'"c).ToLowerInvariant()
                Case "year", "yy", "yyyy" : Return "YEAR"
                Case "quarter", "qq", "q" : Return "QUARTER"
                Case "month", "mm", "m" : Return "MONTH"
                Case "dayofyear", "dy", "y" : Return "DAYOFYEAR"
                Case "week", "wk", "ww" : Return "WEEK"
                Case "weekday", "dw", "w" : Return "WEEKDAY"
                Case "hour", "hh" : Return "HOUR"
                Case "minute", "mi", "n" : Return "MINUTE"
                Case "second", "ss", "s" : Return "SECOND"
            End Select
            ' Any unit not listed above, such as millisecond or microsecond, is taken as DAY here,
            ' while SQL Server uses that unit.
            Return "DAY"
        End Function

        ' A date argument: a literal is read as SQL Server reads it, a number n is 1900-01-01 + n
        ' days, a time (or time text) is that time on 1900-01-01.
        Private Shared Function ArgData(pArg As List(Of TSqlNo)) As String
            If pArg.Count = 1 AndAlso pArg(0).Tipo = "texto" Then
                Dim vIso = LiteralData(pArg(0).Texto)
                If vIso <> "" Then Return "CAST('" & vIso & "' AS DATETIME(3))"
            End If
            If pArg.Count = 1 AndAlso pArg(0).Tipo = "num" Then
                Return "CAST('" & New Date(1900, 1, 1).AddDays(Double.Parse(pArg(0).Texto, CultureInfo.InvariantCulture)).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "' AS DATETIME(3))"
            End If
            Dim vTp = TipoExpr(pArg)
            If vTp = "t" OrElse vTp = "tm" Then Return "TIMESTAMP('1900-01-01', " & Emitir(pArg) & ")"
            Return Emitir(pArg)
        End Function

        ' A Transact-SQL type: MariaDB CAST type, family, length (for varchar(n)).
        Private Shared Function TipoCast(pTipo As List(Of TSqlNo)) As String()
            If pTipo.Count = 0 OrElse pTipo(0).Tipo <> "nome" Then Return {"CHAR", "s", ""}
            Dim vNome = pTipo(0).Partes(pTipo(0).Partes.Count - 1).ToLowerInvariant()
            Dim vArgs = If(pTipo.Count > 1 AndAlso pTipo(1).Tipo = "grupo", Emitir(pTipo(1).Filhos).Replace(" ", ""), "")
            Select Case vNome
                Case "int", "integer", "bigint", "smallint", "tinyint", "bit" : Return {"SIGNED", "i", ""}
                Case "decimal", "numeric" : Return {"DECIMAL(" & If(vArgs = "", "18,0", vArgs) & ")", "n", ""}
                Case "money", "smallmoney" : Return {"DECIMAL(19,4)", "n", ""}
                Case "float", "real" : Return {"DOUBLE", "n", ""}
                Case "date" : Return {"DATE", "d", ""}
                Case "datetime", "datetime2", "smalldatetime", "datetimeoffset" : Return {"DATETIME(3)", "d", ""}
                Case "time" : Return {"TIME", "tm", ""}
            End Select
            If vArgs.ToLowerInvariant() = "max" Then vArgs = ""
            ' A varchar with no length gives a plain CHAR, so the text is not cut. SQL Server uses
            ' length 30 in CAST/CONVERT and length 1 in DECLARE.
            Return {If(vArgs = "", "CHAR", "CHAR(" & vArgs & ")"), "s", vArgs}
        End Function

        ' CONVERT(type, x[, style]) / CAST(x AS type).
        Private Shared Function Converte(x As String, pTpX As String, pTipo As String, pTp As String, Optional pEstilo As String = "", Optional pArg As List(Of TSqlNo) = Nothing, Optional pTam As String = "") As String
            Dim vFormato = FormatoEstilo(pEstilo)
            Select Case pTp
                Case "s"
                    If vFormato <> "" AndAlso pTpX <> "s" AndAlso pTpX <> "i" AndAlso pTpX <> "n" Then
                        Dim vTexto = "DATE_FORMAT(" & If(pArg IsNot Nothing, ArgData(pArg), x) & ", '" & vFormato & "')"
                        Return If(pTam <> "", "LEFT(" & vTexto & ", " & pTam & ")", vTexto)
                    End If
                    ' A date cast to text this way gives MariaDB's ISO-like form, such as
                    ' "2020-01-01 00:00:00.000". SQL Server's default style gives "Jan  1 2020
                    ' 12:00AM".
                    Return "CAST(" & x & " AS " & pTipo & ")"
                Case "d"
                    If pArg IsNot Nothing AndAlso pArg.Count = 1 AndAlso pArg(0).Tipo = "texto" Then
                        Dim vIso = LiteralData(pArg(0).Texto)
                        If vIso <> "" Then Return "CAST('" & vIso & "' AS " & pTipo & ")"
                    End If
                    If vFormato <> "" AndAlso pTpX <> "d" Then
                        Return "CAST(COALESCE(STR_TO_DATE(" & x & ", '" & vFormato & "'), " & x & ") AS " & pTipo & ")"
                    End If
                    Return "CAST(" & x & " AS " & pTipo & ")"
                Case "i"
                    If pTpX = "n" Then Return "CAST(TRUNCATE(" & x & ", 0) AS SIGNED)"
                    Return "CAST(" & x & " AS SIGNED)"
            End Select
            Return "CAST(" & x & " AS " & pTipo & ")"
        End Function

        Private Shared Function FormatoEstilo(pEstilo As String) As String
            ' Styles not listed here, such as 106 or 113, give "", so the value is cast without
            ' the layout SQL Server gives for that style.
            Select Case pEstilo
                Case "101" : Return "%m/%d/%Y"
                Case "103" : Return "%d/%m/%Y"
                Case "104" : Return "%d.%m.%Y"
                Case "105" : Return "%d-%m-%Y"
                Case "8", "108" : Return "%H:%i:%s"
                Case "112" : Return "%Y%m%d"
                Case "120" : Return "%Y-%m-%d %H:%i:%s"
                Case "23" : Return "%Y-%m-%d"
            End Select
            Return ""
        End Function

        ' .NET date format (FORMAT) to DATE_FORMAT.
        Private Shared Function FormatoNet(pFormato As String) As String
            Dim vMapa = {"yyyy", "%Y", "yy", "%y", "MMMM", "%M", "MMM", "%b", "MM", "%m", "M", "%c", "dddd", "%W", "ddd", "%a", "dd", "%d", "d", "%e",
                         "HH", "%H", "H", "%k", "hh", "%h", "h", "%l", "mm", "%i", "m", "%i", "ss", "%s", "s", "%s", "tt", "%p"}
            Dim vSb As New StringBuilder
            Dim i = 0
            While i < pFormato.Length
                Dim vAchou = False
                For j = 0 To vMapa.Length - 1 Step 2
                    If String.CompareOrdinal(pFormato, i, vMapa(j), 0, vMapa(j).Length) = 0 Then
                        vSb.Append(vMapa(j + 1)) : i += vMapa(j).Length : vAchou = True : Exit For
                    End If
                Next
                If Not vAchou Then
                    vSb.Append(If(pFormato(i) = "%"c, "%%", pFormato(i).ToString().Replace("'", "''")))
                    i += 1
                End If
            End While
            Return vSb.ToString()
        End Function
#End Region

        Friend Shared Function Emitir(pSeq As List(Of TSqlNo)) As String
            Dim vSb As New StringBuilder
            For k = 0 To pSeq.Count - 1
                Dim vNo = pSeq(k)
                If k > 0 AndAlso Not (vNo.Tipo = "grupo" AndAlso (pSeq(k - 1).Tipo = "nome" OrElse pSeq(k - 1).Tipo = "sql")) AndAlso Not (vNo.Tipo = "op" AndAlso vNo.Texto = ",") Then vSb.Append(" "c)
                Select Case vNo.Tipo
                    Case "nome"
                        For p = 0 To vNo.Partes.Count - 1
                            If p > 0 Then vSb.Append("."c)
                            Dim vParte = vNo.Partes(p)
                            Dim vSeguido = k + 1 < pSeq.Count AndAlso pSeq(k + 1).Tipo = "grupo"
                            If vNo.Delimitado(p) OrElse (mReservadas.Contains(vParte.ToUpperInvariant()) AndAlso Not vSeguido) Then
                                vSb.Append("`" & vParte.Replace("`", "``") & "`")
                            Else
                                vSb.Append(vParte)
                            End If
                        Next
                    Case "texto" : vSb.Append("'" & vNo.Texto.Replace("\", "\\").Replace("'", "''") & "'")
                    Case "grupo" : vSb.Append("(" & Emitir(vNo.Filhos) & ")")
                    Case "caso" : vSb.Append("CASE " & Emitir(vNo.Filhos) & " END")
                    Case Else : vSb.Append(vNo.Texto)
                End Select
            Next
            Return vSb.ToString()
        End Function
    End Class

End Namespace
