' Parte do substituto do serviço central da retaguarda: traduz o T-SQL que o programa envia para o SQLite.
' Só as formas que as consultas do login e da carga usam (ver Traduzir); um lote que não dá para rodar
' (DECLARE, IF, @@ROWCOUNT, EXEC) é recusado com LoteNaoSuportado, que o serviço devolve como falha, menos os
' procedimentos que Procedimentos troca por consultas e os lotes que Procedimentos.Lote roda comando a comando.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Public Module TSQL

    ''' <summary>As bases da retaguarda; cada conexão tem uma delas como main e as outras anexadas com estes nomes.</summary>
    Public ReadOnly Bases As String() = {"GERAL", "CRP0001", "POCKET", "CUPOMSMART", "DIVERSOS", "LMC0001", "DOCE", "NFE"}

    Public Class LoteNaoSuportado
        Inherits Exception
        Public Sub New(byMensagem As String)
            MyBase.New(byMensagem)
        End Sub
    End Class

    Private Const Opcoes As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant

    ''' <summary>
    ''' T-SQL -> SQLite para rodar numa conexão cuja base principal (main) é byBase. Os literais são mascarados
    ''' antes (nenhuma troca mexe no texto deles) e os comentários saem.
    ''' </summary>
    Public Function Traduzir(ByVal bySql As String, ByVal byBase As String, Optional ByVal byUsuarioSql As String = "DranolixAPP") As String
        Dim vLiterais As New List(Of String)
        ' EXEC Exclusao 'base', 'tabela', 'WHERE ...', operador: a procedure que apaga as linhas do filtro -> DELETE.
        bySql = Regex.Replace(bySql, "\bEXEC\s+Exclusao\s+'\w+'\s*,\s*'(\w+)'\s*,\s*'((?:[^']|'')*)'\s*,\s*\d+",
                              Function(m) "; DELETE FROM " & m.Groups(1).Value & " " & m.Groups(2).Value.Replace("''", "'"), Opcoes)
        Dim s As String = Mascarar(bySql, vLiterais)
        Dim Lit = Function(t As String) Literal(vLiterais, t)

        s = Procedimentos(s)
        Dim vRecusa = Regex.Match(s, "\bDECLARE\s+@\w+|@@\w+|^\s*IF\b|\bEXEC(UTE)?\s+[\w.\[\]]+|\bBEGIN\s+TRAN\w*", Opcoes Or RegexOptions.Multiline)
        If vRecusa.Success Then Throw New LoteNaoSuportado("Lote T-SQL não suportado pelo substituto do serviço central: '" & vRecusa.Value.Trim & "'")

        ' '@Controle' entre aspas vira o parâmetro @Controle (ExecuteClientID).
        For i = 0 To vLiterais.Count - 1
            If String.Equals(vLiterais(i), "'@Controle'", StringComparison.OrdinalIgnoreCase) Then s = s.Replace(Marca(i), "@Controle")
        Next

        ' Comparações como o SQL Server as converte: col = 'yyyy/MM/dd' acha também a meia-noite gravada num datetime, e um
        ' inteiro com zeros à esquerda (bico = 01) vai como texto, que o SQLite compara como texto numa coluna de texto.
        Dim vComparacao = "(\b(?:WHERE|AND|OR|ON)\s+[\w.\[\]]+\s*"
        s = Regex.Replace(s, vComparacao & ")=\s*(" & Marca(-1).Replace("-1", "(\d+)") & ")", Function(m) If(Regex.IsMatch(vLiterais(CInt(m.Groups(3).Value)), "^'\d{4}/\d{2}/\d{2}'$"),
            m.Groups(1).Value & " IN (" & m.Groups(2).Value & ", " & Lit(vLiterais(CInt(m.Groups(3).Value)).Insert(11, " 00:00:00.000")) & ")", m.Value), Opcoes)
        s = Regex.Replace(s, vComparacao & "(?:=|<>)\s*)(0\d+)(?![\w.])", Function(m) m.Groups(1).Value & Lit("'" & m.Groups(2).Value & "'"), Opcoes)

        ' Catálogo: [db.]sys.tables / [db.]sys.columns / [db..]SYSOBJECTS -> sqlite_master e pragma_table_info da base.
        s = Regex.Replace(s, "(?:\[?(\w+)\]?\.)?\bsys\.(tables|columns)\b", Function(m)
                                                                               Dim e = Esquema(m.Groups(1).Value, byBase)
                                                                               If m.Groups(2).Value.ToLowerInvariant = "tables" Then
                                                                                   Return "(SELECT name COLLATE NOCASE AS Name, name AS object_id FROM " & e & ".sqlite_master WHERE type = " & Lit("'table'") & ")"
                                                                               End If
                                                                               Return "(SELECT m.name AS object_id, c.name COLLATE NOCASE AS Name, c.type AS type FROM " & e & ".sqlite_master AS m JOIN pragma_table_info(m.name, " & Lit("'" & e & "'") & ") AS c WHERE m.type = " & Lit("'table'") & ")"
                                                                           End Function, Opcoes)
        s = Regex.Replace(s, "(?:\[?(\w+)\]?\.(?:\[?dbo\]?)?\.)?\bSYSOBJECTS\b", Function(m) "(SELECT name COLLATE NOCASE AS name, name AS id, " & Lit("'U'") & " AS xtype FROM " &
                                                                                     Esquema(m.Groups(1).Value, byBase) & ".sqlite_master WHERE type = " & Lit("'table'") & ")", Opcoes)
        ' COL_LENGTH('db.dbo.Tabela', 'Coluna'): tamanho declarado (ou 8) se a coluna existe, senão NULL.
        s = TrocarFuncao(s, "COL_LENGTH", Function(a)
                                              Dim vNome = Desmascarar(a(0), vLiterais).Trim("'"c).Split("."c)
                                              Return "(SELECT CASE WHEN instr(type, " & Lit("'('") & ") > 0 THEN CAST(substr(type, instr(type, " & Lit("'('") & ") + 1) AS INTEGER) ELSE 8 END " &
                                                     "FROM pragma_table_info(" & Lit("'" & vNome.Last & "'") & ", " & Lit("'" & Esquema(If(vNome.Length > 1, vNome(0), ""), byBase) & "'") & ") WHERE name = " & a(1) & " COLLATE NOCASE)"
                                          End Function)
        ' TabelaListaPreco(lista, 'yyyy/MM/dd', x, y): os preços da lista válidos na data, um por produto e unidade
        ' (o promocional, ListaOrigem 'Promocao', antes do da lista), das tabelas de preço da POCKET.
        s = TrocarFuncao(s, "(?:\[?\w+\]?\.)?(?:\[?dbo\]?\.)?TabelaListaPreco", Function(a)
                                                                                    Dim e = Esquema("POCKET", byBase), d = a(1)
                                                                                    Dim vValido = Function(t As String) d & " BETWEEN IFNULL(" & t & ".InicioValidade, " & Lit("'0000'") & ") AND IFNULL(" & t & ".FimValidade, " & Lit("'9999'") & ")"
                                                                                    Return "(SELECT t.Produto AS Produto, t.UN AS UN, t.Preco AS Preco, t.Lista AS Lista, t.ListaOrigem AS ListaOrigem, t.FimValidade AS FimValidade " &
                                                                                           "FROM " & e & ".TabelaPreco AS t WHERE t.Lista = (" & a(0) & ") AND " & vValido("t") &
                                                                                           " AND t.rowid = (SELECT p.rowid FROM " & e & ".TabelaPreco AS p WHERE p.Lista = t.Lista AND p.Produto = t.Produto AND p.UN = t.UN AND " & vValido("p") &
                                                                                           " ORDER BY (p.ListaOrigem = " & Lit("'Promocao'") & ") DESC, p.rowid LIMIT 1))"
                                                                                End Function)
        s = TrocarApply(s)

        ' CONVERT(varchar(n), x) -> CAST(x AS TEXT), CONVERT(numeric, x) -> CAST(x AS NUMERIC): sem estilo; com o 103, a data em dd/mm/yyyy; com o 112, em yyyymmdd; TRY_CAST -> CAST.
        s = TrocarFuncao(s, "CONVERT", Function(a)
                                           If a.Count = 3 AndAlso (a(2) = "103" OrElse a(2) = "112") AndAlso Regex.IsMatch(a(0), "^n?(var)?char\b", Opcoes) Then Return "strftime(" & Lit(If(a(2) = "103", "'%d/%m/%Y'", "'%Y%m%d'")) & ", replace(" & a(1) & ", " & Lit("'/'") & ", " & Lit("'-'") & "))"
                                           If a.Count <> 2 OrElse Not Regex.IsMatch(a(0), "^(n?(var)?char|numeric)\b", Opcoes) Then Throw New LoteNaoSuportado("CONVERT só é suportado para texto ou numeric, sem estilo.")
                                           Return "CAST(" & a(1) & If(Regex.IsMatch(a(0), "^numeric", Opcoes), " AS NUMERIC)", " AS TEXT)")
                                       End Function)
        s = Regex.Replace(s, "\bTRY_CAST\s*\(", "CAST(", Opcoes)
        ' O + junto de um literal de texto (não numérico) concatena: ||.
        Dim vTexto = Function(i As String) Not Double.TryParse(vLiterais(CInt(i)).Trim("'"c), NumberStyles.Float, CultureInfo.InvariantCulture, Nothing)
        s = Regex.Replace(s, Marca(-1).Replace("-1", "(\d+)") & "\s*\+", Function(m) If(vTexto(m.Groups(1).Value), m.Value.TrimEnd("+"c) & "||", m.Value))
        s = Regex.Replace(s, "\+(\s*" & Marca(-1).Replace("-1", "(\d+)") & ")", Function(m) If(vTexto(m.Groups(2).Value), "||" & m.Groups(1).Value, m.Value))

        ' db.dbo.t, db..t, [db].[dbo].[t] -> db.t (main.t na base da conexão); dbo.t -> t.
        s = Regex.Replace(s, "\[?\b(\w+)\]?\.(?:\[?dbo\]?)?\.\[?(\w+)\]?", Function(m) Esquema(m.Groups(1).Value, byBase) & "." & m.Groups(2).Value, Opcoes)
        s = Regex.Replace(s, "(?<![\w\].])\[?\bdbo\]?\.", "", Opcoes)

        ' Funções.
        s = Regex.Replace(s, "\bISNULL\s*\(", "IFNULL(", Opcoes)
        s = Regex.Replace(s, "\bLEN\s*\(", "LENGTH(", Opcoes)
        s = Regex.Replace(s, "\bSUBSTRING\s*\(", "SUBSTR(", Opcoes)
        s = Regex.Replace(s, "\bGETDATE\s*\(\s*\)", Function(m) Lit("'" & Now.ToString("yyyy/MM/dd HH:mm:ss.fff", CultureInfo.InvariantCulture) & "'"), Opcoes)
        s = Regex.Replace(s, "\bHOST_NAME\s*\(\s*\)", Function(m) Lit("'" & Environment.MachineName.Replace("'", "''") & "'"), Opcoes)
        s = Regex.Replace(s, "\bSYSTEM_USER\b", Function(m) Lit("'" & byUsuarioSql.Replace("'", "''") & "'"), Opcoes)
        s = Regex.Replace(s, "\s+COLLATE\s+(?!NOCASE\b)\w+", "", Opcoes)
        s = TrocarFuncao(s, "LEFT", Function(a) "SUBSTR(" & a(0) & ", 1, " & a(1) & ")")
        s = TrocarFuncao(s, "DATEADD", Function(a)
                                           Dim vUnidade = Unidade(a(0).Trim)
                                           Return "strftime(" & Lit("'%Y/%m/%d %H:%M:%f'") & ", replace(" & a(2) & ", " & Lit("'/'") & ", " & Lit("'-'") & "), (" &
                                                  If(vUnidade = "weeks", "7 * (" & a(1) & ")", a(1)) & ") || " & Lit("' " & If(vUnidade = "weeks", "days", vUnidade) & "'") & ")"
                                       End Function)
        s = TrocarTop(s)
        Return Desmascarar(s, vLiterais)
    End Function

    ''' <summary>
    ''' Os procedimentos da retaguarda que o programa chama, cada lote trocado pela consulta que faz o trabalho deles:
    ''' DECLARE @p ... EXEC SindEmDia sócio, ..., @p OUTPUT, n SELECT @p AS nome: o PercentualDesconto dos valores do
    ''' sindicato mais recentes (DIVERSOS..SindValores) ao sócio ativo com desconto social (ForcliAux), senão 0.
    ''' </summary>
    Private Function Procedimentos(ByVal s As String) As String
        Dim m = Regex.Match(s, "^\s*DECLARE\s+@(\w+)\s+\w+\s+EXEC\s+(?:\w+\.\w*\.)?SindEmDia\s+(\d+)\s*,[^;]*?@\1\s+OUTPUT[^;]*?\bSELECT\s+@\1\s+AS\s+(\w+)\s*$", Opcoes Or RegexOptions.Singleline)
        If m.Success Then
            Return "SELECT CASE WHEN EXISTS (SELECT 1 FROM GERAL..Forcli INNER JOIN GERAL..ForcliAux ON ForcliAux.Forcli = Forcli.Codigo" &
                   " WHERE Forcli.Codigo = " & m.Groups(2).Value & " AND Forcli.Inativo = 0 AND ForcliAux.TipoDescontoSocial = 1)" &
                   " THEN IFNULL((SELECT PercentualDesconto FROM DIVERSOS..SindValores WHERE ValorParaSeAssociar = 1 ORDER BY Data DESC LIMIT 1), 0) ELSE 0 END AS " & m.Groups(3).Value
        End If
        Return s
    End Function

    ''' <summary>Nome do esquema SQLite de uma base na conexão de byAtual (vazio = a própria).</summary>
    Public Function Esquema(ByVal byBase As String, ByVal byAtual As String) As String
        If byBase = "" OrElse String.Equals(byBase, byAtual, StringComparison.OrdinalIgnoreCase) Then Return "main"
        Return byBase
    End Function

    Private Function Unidade(ByVal byParte As String) As String
        Select Case byParte.ToLowerInvariant
            Case "year", "yy", "yyyy" : Return "years"
            Case "month", "mm", "m" : Return "months"
            Case "day", "dd", "d", "dayofyear", "dy", "y", "weekday", "dw" : Return "days"
            Case "week", "wk", "ww" : Return "weeks"
            Case "hour", "hh" : Return "hours"
            Case "minute", "mi", "n" : Return "minutes"
            Case "second", "ss", "s" : Return "seconds"
        End Select
        Throw New LoteNaoSuportado("DATEADD com a unidade '" & byParte & "' não é suportado.")
    End Function

    ' ---- literais e comentários ----

    Private Function Marca(ByVal byIndice As Integer) As String
        Return ChrW(&HA7) & byIndice.ToString(CultureInfo.InvariantCulture) & ChrW(&HA7)
    End Function

    Private Function Literal(ByVal byLiterais As List(Of String), ByVal byTexto As String) As String
        byLiterais.Add(byTexto)
        Return Marca(byLiterais.Count - 1)
    End Function

    Friend Function Desmascarar(ByVal byTexto As String, ByVal byLiterais As List(Of String)) As String
        Return Regex.Replace(byTexto, ChrW(&HA7) & "(\d+)" & ChrW(&HA7), Function(m) byLiterais(CInt(m.Groups(1).Value)))
    End Function

    ''' <summary>Troca cada literal '...' (N'...' perde o N) por uma marca e tira os comentários -- e /* */.</summary>
    Friend Function Mascarar(ByVal bySql As String, ByVal byLiterais As List(Of String)) As String
        Dim sb As New StringBuilder, i = 0, n = bySql.Length
        While i < n
            Dim c = bySql(i)
            If c = "'"c Then
                Dim j = i + 1
                While j < n
                    If bySql(j) = "'"c Then
                        If j + 1 < n AndAlso bySql(j + 1) = "'"c Then j += 2 : Continue While
                        Exit While
                    End If
                    j += 1
                End While
                If j >= n Then Throw New LoteNaoSuportado("Literal sem fim no SQL.")
                sb.Append(Literal(byLiterais, bySql.Substring(i, j - i + 1)))
                i = j + 1
            ElseIf (c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso bySql(i + 1) = "'"c AndAlso (i = 0 OrElse Not (Char.IsLetterOrDigit(bySql(i - 1)) OrElse bySql(i - 1) = "_"c)) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso bySql(i + 1) = "-"c Then
                While i < n AndAlso bySql(i) <> ControlChars.Lf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso bySql(i + 1) = "*"c Then
                Dim j = bySql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(j < 0, n, j + 2)
                sb.Append(" "c)
            ElseIf c = "["c OrElse c = """"c Then
                Dim j = bySql.IndexOf(If(c = "["c, "]"c, """"c), i + 1)
                If j < 0 Then j = n - 1
                sb.Append(bySql, i, j - i + 1)
                i = j + 1
            Else
                sb.Append(c)
                i += 1
            End If
        End While
        Return sb.ToString
    End Function

    ' ---- parênteses e argumentos (o texto já está sem literais) ----

    Private Function FecharParenteses(ByVal s As String, ByVal byAbre As Integer) As Integer
        Dim nivel = 0
        For i = byAbre To s.Length - 1
            If s(i) = "("c Then
                nivel += 1
            ElseIf s(i) = ")"c Then
                nivel -= 1
                If nivel = 0 Then Return i
            End If
        Next
        Throw New LoteNaoSuportado("Parênteses sem fechamento no SQL.")
    End Function

    Friend Function DividirArgumentos(ByVal s As String) As List(Of String)
        Dim vLista As New List(Of String), nivel = 0, ini = 0
        For i = 0 To s.Length - 1
            If s(i) = "("c Then nivel += 1
            If s(i) = ")"c Then nivel -= 1
            If s(i) = ","c AndAlso nivel = 0 Then vLista.Add(s.Substring(ini, i - ini).Trim) : ini = i + 1
        Next
        vLista.Add(s.Substring(ini).Trim)
        Return vLista
    End Function

    Private Function Nivel(ByVal s As String, ByVal byPosicao As Integer) As Integer
        Dim n = 0
        For i = 0 To byPosicao - 1
            If s(i) = "("c Then n += 1
            If s(i) = ")"c Then n -= 1
        Next
        Return n
    End Function

    ''' <summary>Primeira ocorrência de byPadrao em nível 0 de parênteses a partir de byInicio, ou -1.</summary>
    Private Function AcharNoNivel0(ByVal s As String, ByVal byPadrao As String, Optional ByVal byInicio As Integer = 0) As Match
        For Each m As Match In New Regex(byPadrao, Opcoes).Matches(s, byInicio)
            If Nivel(s, m.Index) = 0 Then Return m
        Next
        Return Nothing
    End Function

    ''' <summary>Troca cada chamada byNome(args) pelo texto que byTroca monta dos argumentos (de fora para dentro).</summary>
    Private Function TrocarFuncao(ByVal s As String, ByVal byNome As String, ByVal byTroca As Func(Of List(Of String), String)) As String
        Dim rx As New Regex("(?<![\w.\]])" & byNome & "\s*\(", Opcoes)
        Dim m = rx.Match(s)
        While m.Success
            Dim vAbre = m.Index + m.Length - 1, vFecha = FecharParenteses(s, vAbre)
            s = s.Substring(0, m.Index) & byTroca(DividirArgumentos(s.Substring(vAbre + 1, vFecha - vAbre - 1))) & s.Substring(vFecha + 1)
            m = rx.Match(s, m.Index)
        End While
        Return s
    End Function

    ''' <summary>SELECT [DISTINCT] TOP n ... -> SELECT [DISTINCT] ... LIMIT n, no fim do mesmo SELECT.</summary>
    Private Function TrocarTop(ByVal s As String) As String
        Dim rx As New Regex("\bSELECT\s+(DISTINCT\s+)?TOP\s*(?:\(\s*(\d+)\s*\)|(\d+))\s+", Opcoes)
        Dim m = rx.Match(s)
        While m.Success
            Dim n = m.Groups(2).Value & m.Groups(3).Value
            s = s.Substring(0, m.Index) & "SELECT " & m.Groups(1).Value & s.Substring(m.Index + m.Length)
            Dim vFim = s.Length, nivel = 0
            For i = m.Index To s.Length - 1
                If s(i) = "("c Then nivel += 1
                If s(i) = ")"c Then
                    If nivel = 0 Then vFim = i : Exit For
                    nivel -= 1
                End If
                If s(i) = ";"c AndAlso nivel = 0 Then vFim = i : Exit For
            Next
            While vFim > m.Index AndAlso Char.IsWhiteSpace(s(vFim - 1)) : vFim -= 1 : End While
            s = s.Substring(0, vFim) & " LIMIT " & n & s.Substring(vFim)
            m = rx.Match(s)
        End While
        Return s
    End Function

    ''' <summary>
    ''' OUTER|CROSS APPLY (SELECT TOP 1 cols FROM origem WHERE w ORDER BY o) AS x ->
    ''' LEFT JOIN|JOIN (SELECT cols, t.rowid AS __r0.. FROM origem) AS x ON (x.__r0..) = (SELECT t.rowid.. FROM origem WHERE w ORDER BY o LIMIT 1):
    ''' a linha escolhida pela subconsulta correlacionada, identificada pelos rowid das tabelas da origem.
    ''' </summary>
    Private Function TrocarApply(ByVal s As String) As String
        Dim rx As New Regex("\b(OUTER|CROSS)\s+APPLY\s*\(", Opcoes)
        Dim m = rx.Match(s)
        While m.Success
            Dim vAbre = m.Index + m.Length - 1, vFecha = FecharParenteses(s, vAbre)
            Dim vCorpo = s.Substring(vAbre + 1, vFecha - vAbre - 1)
            Dim mAlias = Regex.Match(s.Substring(vFecha + 1), "^\s*(?:AS\s+)?(\w+)", Opcoes)
            Dim mTop = Regex.Match(vCorpo, "^\s*SELECT\s+TOP\s*\(?\s*1\s*\)?\s+", Opcoes)
            If Not mAlias.Success OrElse Not mTop.Success Then Throw New LoteNaoSuportado("APPLY só é suportado na forma (SELECT TOP 1 ...) AS apelido.")
            Dim vResto = vCorpo.Substring(mTop.Length)
            Dim mFrom = AcharNoNivel0(vResto, "\bFROM\b"), mWhere = AcharNoNivel0(vResto, "\bWHERE\b"), mOrder = AcharNoNivel0(vResto, "\bORDER\s+BY\b")
            If mFrom Is Nothing OrElse AcharNoNivel0(vResto, "\bGROUP\s+BY\b") IsNot Nothing Then Throw New LoteNaoSuportado("APPLY sem FROM ou com GROUP BY não é suportado.")
            Dim vFimFrom = If(mWhere IsNot Nothing, mWhere.Index, If(mOrder IsNot Nothing, mOrder.Index, vResto.Length))
            Dim vColunas = vResto.Substring(0, mFrom.Index)
            Dim vOrigem = vResto.Substring(mFrom.Index + mFrom.Length, vFimFrom - mFrom.Index - mFrom.Length)
            Dim vCauda = vResto.Substring(vFimFrom)
            Dim vTabelas As New List(Of String)
            For Each t As Match In Regex.Matches(vOrigem, "(?:^|\bJOIN\b)\s*([\w.\[\]]+)(?:\s+(?:AS\s+)?(?!(?:ON|INNER|LEFT|RIGHT|FULL|CROSS|OUTER|JOIN|WITH)\b)(\w+))?", Opcoes)
                vTabelas.Add(If(t.Groups(2).Success, t.Groups(2).Value, t.Groups(1).Value.Split("."c).Last.Trim("["c, "]"c)))
            Next
            Dim a = mAlias.Groups(1).Value
            Dim vChaves = String.Join(", ", vTabelas.Select(Function(t, i) a & ".__r" & i))
            Dim vRowids = String.Join(", ", vTabelas.Select(Function(t) t & ".rowid"))
            Dim vNovo = If(m.Groups(1).Value.ToUpperInvariant = "OUTER", "LEFT JOIN", "JOIN") &
                        " (SELECT " & vColunas.Trim & ", " & String.Join(", ", vTabelas.Select(Function(t, i) t & ".rowid AS __r" & i)) & " FROM " & vOrigem & ") AS " & a &
                        " ON (" & vChaves & ") = (SELECT " & vRowids & " FROM " & vOrigem & vCauda & " LIMIT 1)"
            s = s.Substring(0, m.Index) & vNovo & s.Substring(vFecha + 1 + mAlias.Length)
            m = rx.Match(s, m.Index)
        End While
        Return s
    End Function

End Module
