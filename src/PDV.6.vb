' Rebuilds the TempFechamentoCaixa table in the local SQLite cupom database with one row per
' cash-closing category for a date range, the terminal's branch, and an optional terminal and
' operator. The categories include SUPRIMENTO and SANGRIA, each payment condition, TROCO, VALE
' TROCO, installment receipts and payments, CANCELADO, DESCONTO, ACRESCIMO, INUTILIZADO, RECARGA
' CELULAR and PIX TROCO/SAQUE. Each category is its own aggregate SQL string, mostly run against
' dbCupomLite. The ValeTroco and TituloParcelas totals go through OpenService only when
' VerificaConexaoONLINE succeeds. Every written row carries the computed Valor, an Informado
' amount from RetornaValorInformado, and one-character Operacao and OperacaoVenda signs looked up
' by label in two global configuration strings. The vale-troco control list built first is reused
' later to keep those sales out of the TROCO total, so the sections must run in this order.
Imports CentralCompumate, System.Runtime.InteropServices, CentralCompumate.API.User32, CentralCompumate.Base.UtilAPI, CentralCompumate.Base, CentralPix.Net, CentralCompumate.Net.Modelos.PagarMe, RestSharp, CentralCompumate.Net, SQLiteData.RecordsetSQLite, System.IO
Imports CorvinaPony.SQLite
Imports System.Data.SQLite
Imports PAFNFCe

Partial Module PDV


    ''' <summary>
    ''' byDataI and byDataF must pass IsDate or nothing is built. byHoraI and byHoraF are optional:
    ''' only when both parse does every section switch from day columns to timestamp columns. A
    ''' byTerminal of 0 drops the terminal filter, and a byOperador of 0 or less drops the operator
    ''' filter. bySomarInutilizadosNasFormasPgto narrows the status exclusion from (1,4,11,14) to
    ''' (1,11), so movements with status 4 or 14 also count in the per-form, TROCO, DESCONTO and
    ''' ACRESCIMO totals. The method returns nothing; its only output is the rows left in
    ''' TempFechamentoCaixa.
    ''' </summary>
    Public Sub FechamentoCaixaTempCarrega(ByVal byDataI As String, ByVal byHoraI As String, ByVal byDataF As String, ByVal byHoraF As String, ByVal byTerminal As Integer, ByVal byOperador As Integer, ByVal bySomarInutilizadosNasFormasPgto As Boolean)

        ' YtbRecNow is opened again for every local query below, and each section finishes reading
        ' its rows before the next Open replaces them.
        Dim YtbRecNow As New SQLiteData.RecordsetSQLite
        Dim YtbRecNow2 As New SQLiteData.RecordsetSQLite
        Dim YtbRecNow3 As New SQLiteData.RecordsetSQLite
        ' RsFatura holds the rows fetched through OpenService. RsFatura2 is the row builder whose
        ' Insert text follows every INSERT INTO TempFechamentoCaixa.
        Dim RsFatura As New CentralCompumate.Net.Recordset
        Dim RsFatura2 As New CentralCompumate.Net.Recordset
        Dim byCmd As String = ""
        Dim byDesc As String = ""

        ' The table is emptied before the date checks, so a rejected date leaves it empty rather
        ' than still holding an earlier result.
        dbCupomLite.Execute("DELETE FROM TempFechamentoCaixa")

        ' Only the dates are validated here. An hour that fails IsDate is not rejected; it just
        ' makes every section fall back to whole-day filtering.
        If Not IsDate(byDataI) Then
            MsgBox("Data inicial inválida!", MsgBoxStyle.Critical, "Mensagem")
            Exit Sub
        End If

        If Not IsDate(byDataF) Then
            MsgBox("Data final inválida!", MsgBoxStyle.Critical, "Mensagem")
            Exit Sub
        End If

        ' This is a module-level flag, so zeroing it when no operator code is set affects every
        ' later reader, not only this call.
        If glCodigoOperador = 0 Then glOcultarValoresGridConferencia = 0

        ' Every query below filters on this branch taken from the terminal row. CLng raises an
        ' exception if the field cannot be converted to a number.
        Dim byFilial As Long = CLng(glTblPDVTerminal("Filial"))
        ' This becomes a comma-separated list of single-quoted Controle keys, ready to be placed
        ' inside an SQL IN (...).
        Dim byControlesVale As String = ""

        ' This collects the movements paid with a condition whose IndiceFormaPgto is 6 or 7, using
        ' the same period, terminal, branch, status and operator filters as the totals below.
        ' There is no GROUP BY, so a movement with two such payment lines is listed twice. That is
        ' harmless inside an IN list.
        byCmd = "SELECT Movimento.Controle"
        byCmd &= " FROM Movimento"
        byCmd &= " INNER JOIN MovimentoCondicaoPgto ON Movimento.Controle = MovimentoCondicaoPgto.ItemControle"
        ' The PDV. prefix reads CondicoesPgto from a database attached to this SQLite connection
        ' under the name PDV. Every query joining it relies on that attachment.
        byCmd &= " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON MovimentoCondicaoPgto.CondicaoPgto = CondicoesPgto.Codigo"
        ' In timed mode the end bound gets ":59.999" appended, so the whole final minute is
        ' included. For example, 10/05 with 08:00 and 10/05 with 18:30 covers 08:00 up to
        ' 18:30:59.999. Otherwise the Data column is compared to the two dates alone.
        If IsDate(byHoraI) And IsDate(byHoraF) Then
            byCmd &= " WHERE Movimento.DataAlt BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
        Else
            byCmd &= " WHERE Movimento.Data BETWEEN " & glCommander.DataPesquisaHora(byDataI) & " AND " & glCommander.DataPesquisaHora(byDataF)
        End If
        If byTerminal <> 0 Then byCmd &= " And Movimento.Terminal = " & byTerminal
        byCmd &= " AND Movimento.Filial = " & byFilial
        ' This same pair of status lists appears in every movement-based total, so the per-form,
        ' TROCO, DESCONTO and ACRESCIMO figures always agree on which movements count.
        If bySomarInutilizadosNasFormasPgto Then
            byCmd &= " AND Movimento.ECFStatus NOT IN(1,11)"
        Else
            byCmd &= " AND Movimento.ECFStatus NOT IN(1,4,11,14)"
        End If
        ' glConferenciaFiltrarOperadorRealizouVenda = 1 matches the operator against
        ' Movimento.Operador. Any other value matches against OperadorAlt. Each movement-based
        ' section repeats this choice.
        If byOperador > 0 Then
            If glConferenciaFiltrarOperadorRealizouVenda = 1 Then
                byCmd &= " And Movimento.Operador = " & byOperador
            Else
                byCmd &= " And Movimento.OperadorAlt = " & byOperador
            End If
        End If
        byCmd &= " AND CondicoesPgto.IndiceFormaPgto IN (6,7)"
        YtbRecNow.Open(byCmd, dbCupomLite, True, 0, 10, 0)
        While YtbRecNow.EOF = False
            If byControlesVale <> "" Then byControlesVale &= ","
            ' Embedded single quotes are doubled before the key is quoted. For example, keys A1
            ' and B'2 give 'A1','B''2'.
            byControlesVale &= "'" & Replace(YtbRecNow("Controle").ToString, "'", "''") & "'"
            YtbRecNow.MoveNext()
        End While

        ' When offline, the list keeps every local control found above. When online, it is
        ' replaced by only the controls that actually have a ValeTroco record on the service.
        If byControlesVale <> "" Then
            If VerificaConexaoONLINE() Then
                byCmd = "SELECT DISTINCT(GuidNotaEmissao) AS GuidNotaEmissao"
                byCmd &= " FROM ValeTroco"
                byCmd &= " WHERE GuidNotaEmissao IN (" & byControlesVale & ")"
                RsFatura.OpenService(byCmd, "ValeTroco", "GERAL", True, True, 0)
                ' The list is cleared before being refilled from the service. If the service
                ' returns no rows, the list ends empty, and both the TROCO exclusion and the VALE
                ' TROCO row below are skipped.
                byControlesVale = ""
                While RsFatura.EOF = False
                    If byControlesVale <> "" Then byControlesVale &= ","
                    byControlesVale &= "'" & Replace(RsFatura.Fields("GuidNotaEmissao").ToString, "'", "''") & "'"
                    RsFatura.MoveNext()
                End While
            End If
        End If

        ' Autenticacao rows with Indice 1 are summed and counted as SUPRIMENTO. Grouping is by
        ' Tipo alone, or by Descricao and Tipo when glConferenciaExibirTextoSuprimentoSangria is
        ' set, so each distinct description then gets its own row.
        byCmd = "SELECT SUM(Autenticacao.Valor) AS Valor, COUNT(0) AS Contador"
        If glConferenciaExibirTextoSuprimentoSangria > 0 Then byCmd &= ", Autenticacao.Descricao"
        byCmd &= ", Autenticacao.Tipo"
        byCmd &= " FROM Autenticacao"
        byCmd &= " WHERE Autenticacao.Indice = 1"

        ' Autenticacao filters on its Hora column in timed mode and on its Data column otherwise.
        ' Movimento instead uses DataAlt and Data.
        If IsDate(byHoraI) And IsDate(byHoraF) Then
            byCmd &= " AND Autenticacao.Hora BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
        Else
            byCmd &= " AND Autenticacao.Data BETWEEN " & glCommander.DataPesquisaHora(byDataI) & " AND " & glCommander.DataPesquisaHora(byDataF)
        End If
        If byTerminal <> 0 Then byCmd &= " AND Autenticacao.Terminal = " & byTerminal
        byCmd &= " AND Autenticacao.Filial = " & byFilial
        ' Unlike the movement sections, this filter always uses OperadorAlt and ignores
        ' glConferenciaFiltrarOperadorRealizouVenda.
        If byOperador > 0 Then byCmd &= " AND Autenticacao.OperadorAlt = " & byOperador
        If glConferenciaExibirTextoSuprimentoSangria > 0 Then
            byCmd &= " GROUP BY Autenticacao.Descricao, Autenticacao.Tipo"
        Else
            byCmd &= " GROUP BY Autenticacao.Tipo"
        End If

        YtbRecNow.Open(byCmd, dbCupomLite, True, 0, 10, 0)
        While YtbRecNow.EOF = False
            ' Only groups whose ValNull-wrapped sum is above zero become rows. Groups that sum to
            ' zero or less are dropped silently.
            If glCommander.ValNull(YtbRecNow("Valor"), "**") > 0 Then
                If glConferenciaExibirTextoSuprimentoSangria > 0 Then
                    ' With the text option set, the stored description becomes the label.
                    ' Otherwise every group is labelled SUPRIMENTO and differs only by its Tipo
                    ' suffix.
                    byDesc = YtbRecNow("Descricao")
                Else
                    byDesc = "SUPRIMENTO"
                End If
                ' A non-empty Tipo is appended after " - ", giving labels such as "SUPRIMENTO -
                ' X". This full label is the FormaPgto and the Informado key, but the sign lookups
                ' below always use the fixed key SUPRIMENTO.
                If glCommander.ValNull(YtbRecNow("Tipo"), "") <> "" Then byDesc &= " - " & YtbRecNow("Tipo")
                ' Every row in this method starts with this empty-name Add before its named fields
                ' are added and it is inserted.
                RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("FormaPgto", byDesc, CentralCompumate.Net.Recordset.TP.cLChar)
                RsFatura2.Add("FormaPgtoContador", YtbRecNow("Contador"), CentralCompumate.Net.Recordset.TP.cLInteger)

                ' The sign is the single character right after the key. For example, with
                ' ",DINHEIRO=+,SUPRIMENTO=-", InStr finds ",SUPRIMENTO=" at 12, adds its length 12
                ' to get 24, and Mid takes "-". A key is found only when a comma precedes it, so
                ' the first entry in the string also needs a leading comma. A missing key leaves
                ' Operacao empty.
                If InStr(glConfiguracoesFechamentoCaixaPDV, ",SUPRIMENTO=") > 0 Then
                    RsFatura2.Add("Operacao", Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, ",SUPRIMENTO=") + Len(",SUPRIMENTO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If
                ' OperacaoVenda follows the same one-character rule, but reads
                ' glConfiguracoesFechamentoCaixaPDVVenda, so the two signs of a category can
                ' differ.
                If InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",SUPRIMENTO=") > 0 Then
                    RsFatura2.Add("OperacaoVenda", Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",SUPRIMENTO=") + Len(",SUPRIMENTO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If

                RsFatura2.Add("Valor", YtbRecNow("Valor"), CentralCompumate.Net.Recordset.TP.cLFloat)
                ' The Informado column gets whatever RetornaValorInformado returns for the label
                ' plus " INFORMADO", with the branch, terminal, dates and operator. The hours are
                ' not passed, so that lookup is not narrowed to the time window.
                RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, byDesc & " INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)
                ' The Observacao column is added only when glObsNoConferenciaQuandoValorNaoFechar
                ' is 1. Otherwise the inserted row has no such field.
                If glObsNoConferenciaQuandoValorNaoFechar = 1 Then RsFatura2.Add("Observacao", RetornaObservacaoInformada(byFilial, byTerminal, byDataI, byDataF, byDesc, byOperador), CentralCompumate.Net.Recordset.TP.cLChar)

                dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
            End If
            YtbRecNow.MoveNext()
        End While

        ' The SANGRIA section is built exactly like the SUPRIMENTO one, but reads Autenticacao
        ' rows with Indice 2.
        byCmd = "SELECT SUM(Autenticacao.Valor) AS Valor, COUNT(0) AS Contador"
        If glConferenciaExibirTextoSuprimentoSangria > 0 Then byCmd &= ", Autenticacao.Descricao"
        byCmd &= ", Autenticacao.Tipo"
        byCmd &= " FROM Autenticacao"
        byCmd &= " WHERE Autenticacao.Indice = 2"
        If IsDate(byHoraI) And IsDate(byHoraF) Then
            byCmd &= " AND Autenticacao.Hora BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
        Else
            byCmd &= " AND Autenticacao.Data BETWEEN " & glCommander.DataPesquisaHora(byDataI) & " AND " & glCommander.DataPesquisaHora(byDataF)
        End If
        If byTerminal <> 0 Then byCmd &= " And Autenticacao.Terminal = " & byTerminal
        byCmd &= " And Autenticacao.Filial = " & byFilial
        If byOperador > 0 Then byCmd &= " And Autenticacao.OperadorAlt = " & byOperador
        If glConferenciaExibirTextoSuprimentoSangria > 0 Then
            byCmd &= " GROUP BY Autenticacao.Descricao, Autenticacao.Tipo"
        Else
            byCmd &= " GROUP BY Autenticacao.Tipo"
        End If
        YtbRecNow.Open(byCmd, dbCupomLite, True, 0, 10, 0)
        While YtbRecNow.EOF = False
            If glCommander.ValNull(YtbRecNow("Valor"), "**") > 0 Then
                If glConferenciaExibirTextoSuprimentoSangria > 0 Then
                    byDesc = YtbRecNow("Descricao")
                Else
                    ' Without the text option every group is labelled SANGRIA plus its Tipo
                    ' suffix. The sign lookups still use the fixed key SANGRIA.
                    byDesc = "SANGRIA"
                End If
                If glCommander.ValNull(YtbRecNow("Tipo"), "") <> "" Then byDesc &= " - " & YtbRecNow("Tipo")

                RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("FormaPgto", byDesc, CentralCompumate.Net.Recordset.TP.cLChar)
                RsFatura2.Add("FormaPgtoContador", YtbRecNow("Contador"), CentralCompumate.Net.Recordset.TP.cLInteger)

                If InStr(glConfiguracoesFechamentoCaixaPDV, ",SANGRIA=") > 0 Then
                    RsFatura2.Add("Operacao", Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, ",SANGRIA=") + Len(",SANGRIA="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If
                If InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",SANGRIA=") > 0 Then
                    RsFatura2.Add("OperacaoVenda", Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",SANGRIA=") + Len(",SANGRIA="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If

                RsFatura2.Add("Valor", YtbRecNow("Valor"), CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, byDesc & " INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)
                If glObsNoConferenciaQuandoValorNaoFechar = 1 Then RsFatura2.Add("Observacao", RetornaObservacaoInformada(byFilial, byTerminal, byDataI, byDataF, byDesc, byOperador), CentralCompumate.Net.Recordset.TP.cLChar)

                dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
            End If
            YtbRecNow.MoveNext()
        End While

        ' This gives one row per payment condition used in the period, grouped by code, name and
        ' IndiceFormaPgto and ordered by name. Contador is the number of payment lines, not the
        ' number of sales.
        byCmd = "SELECT CondicaoPgto.IndiceFormaPgto, CondicaoPgto.Codigo, CondicaoPgto.Nome, COUNT(0) AS Contador,"
        ' For IndiceFormaPgto 1 and 3 the change is netted inside this total; every other form
        ' keeps its gross value. For example, 50.00 paid with 7.00 change counts as 43.00 under
        ' index 1 but 50.00 under index 2. The 7.00 then goes to the TROCO row only in the second
        ' case.
        byCmd &= " CASE CondicaoPgto.IndiceFormaPgto WHEN 1 THEN SUM(MovimentoCondicaoPgto.Valor - MovimentoCondicaoPgto.Troco) WHEN 3 THEN SUM(MovimentoCondicaoPgto.Valor - MovimentoCondicaoPgto.Troco) ELSE SUM(MovimentoCondicaoPgto.Valor) END AS Valor"
        byCmd &= " FROM MovimentoCondicaoPgto"
        byCmd &= " INNER JOIN PDV.CondicoesPgto AS CondicaoPgto ON CondicaoPgto.Codigo = MovimentoCondicaoPgto.CondicaoPgto"
        byCmd &= " INNER JOIN Movimento ON Movimento.Controle = MovimentoCondicaoPgto.ItemControle"
        If IsDate(byHoraI) And IsDate(byHoraF) Then
            byCmd &= " WHERE Movimento.DataAlt BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
        Else
            byCmd &= " WHERE Movimento.Data BETWEEN " & glCommander.DataPesquisaHora(byDataI) & " AND " & glCommander.DataPesquisaHora(byDataF)
        End If
        If byTerminal <> 0 Then byCmd &= " And Movimento.Terminal = " & byTerminal
        byCmd &= " AND Movimento.Filial = " & byFilial
        If bySomarInutilizadosNasFormasPgto Then
            byCmd &= " AND Movimento.ECFStatus NOT IN(1,11)"
        Else
            byCmd &= " AND Movimento.ECFStatus NOT IN(1,4,11,14)"
        End If
        If byOperador > 0 Then
            If glConferenciaFiltrarOperadorRealizouVenda = 1 Then
                byCmd &= " And Movimento.Operador = " & byOperador
            Else
                byCmd &= " And Movimento.OperadorAlt = " & byOperador
            End If
        End If
        ' The Natureza '5949X' exclusion appears only in this per-form query. The TROCO, DESCONTO,
        ' ACRESCIMO and CANCELADO sums do not apply it.
        byCmd &= " AND Movimento.Natureza <> '5949X'"
        ' With glConferenciaIncluirNaoImpressos = 0, only movements with Nota > 0 count. The same
        ' switch recurs in the TROCO, CANCELADO, DESCONTO and ACRESCIMO queries.
        If glConferenciaIncluirNaoImpressos = 0 Then byCmd &= " AND Movimento.Nota > 0"
        byCmd &= " GROUP BY CondicaoPgto.Codigo, CondicaoPgto.Nome, CondicaoPgto.IndiceFormaPgto"
        byCmd &= " ORDER BY CondicaoPgto.Nome"
        YtbRecNow.Open(byCmd, dbCupomLite, True, 0, 10, 0)
        While YtbRecNow.EOF = False
            If glCommander.ValNull(YtbRecNow("Valor"), "**") > 0 Then
                RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("FormaPgtoCodigo", YtbRecNow("Codigo"), CentralCompumate.Net.Recordset.TP.cLInteger)
                RsFatura2.Add("FormaPgto", YtbRecNow("Nome"), CentralCompumate.Net.Recordset.TP.cLChar)

                ' FormaPgtoContador is written only for IndiceFormaPgto 2, 4, 6, 7, 8 and 10. Rows
                ' for other indices, such as 1 and 3, are inserted without a count field.
                If YtbRecNow("IndiceFormaPgto") = 8 Or YtbRecNow("IndiceFormaPgto") = 4 Or YtbRecNow("IndiceFormaPgto") = 6 Or YtbRecNow("IndiceFormaPgto") = 7 Or YtbRecNow("IndiceFormaPgto") = 2 Or YtbRecNow("IndiceFormaPgto") = 10 Then
                    RsFatura2.Add("FormaPgtoContador", YtbRecNow("Contador"), CentralCompumate.Net.Recordset.TP.cLInteger)
                End If

                ' The condition name is trimmed for the config key, so a stored "DINHEIRO " still
                ' matches ",DINHEIRO=". The FormaPgto field and the Informado key below use the
                ' name as read, untrimmed.
                If InStr(glConfiguracoesFechamentoCaixaPDV, "," & Trim(YtbRecNow("Nome")) & "=") > 0 Then
                    RsFatura2.Add("Operacao", Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, "," & Trim(YtbRecNow("Nome")) & "=") + Len("," & Trim(YtbRecNow("Nome")) & "="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If
                If InStr(glConfiguracoesFechamentoCaixaPDVVenda, "," & Trim(YtbRecNow("Nome")) & "=") > 0 Then
                    RsFatura2.Add("OperacaoVenda", Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, "," & Trim(YtbRecNow("Nome")) & "=") + Len("," & Trim(YtbRecNow("Nome")) & "="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If

                RsFatura2.Add("Valor", YtbRecNow("Valor"), CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, YtbRecNow("Nome") & " INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)
                If glObsNoConferenciaQuandoValorNaoFechar = 1 Then RsFatura2.Add("Observacao", RetornaObservacaoInformada(byFilial, byTerminal, byDataI, byDataF, YtbRecNow("Nome"), byOperador), CentralCompumate.Net.Recordset.TP.cLChar)

                dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
            End If
            YtbRecNow.MoveNext()
        End While

        ' This single aggregate adds the change of every form except indices 1 and 3, whose change
        ' was already subtracted in their per-form totals. The result is that each amount of
        ' change is reported exactly once across the two sections.
        byCmd = "SELECT SUM(CASE CondicoesPgto.IndiceFormaPgto WHEN 1 THEN 0 WHEN 3 THEN 0 ELSE MovimentoCondicaoPgto.Troco END) AS Troco"
        byCmd &= " FROM MovimentoCondicaoPgto"
        byCmd &= " INNER JOIN Movimento ON Movimento.Controle = MovimentoCondicaoPgto.ItemControle"
        byCmd &= " INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON CondicoesPgto.Codigo = MovimentoCondicaoPgto.CondicaoPgto"
        ' Rows with IndiceFormaPgto 6 are left out entirely. The WHERE clause therefore starts
        ' here, and the period filter below is joined with AND.
        byCmd &= " WHERE CondicoesPgto.IndiceFormaPgto <> 6"
        If IsDate(byHoraI) And IsDate(byHoraF) Then
            byCmd &= " AND Movimento.DataAlt BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
        Else
            byCmd &= " AND Movimento.Data BETWEEN " & glCommander.DataPesquisaHora(byDataI) & " AND " & glCommander.DataPesquisaHora(byDataF)
        End If
        If byTerminal <> 0 Then byCmd &= " And Movimento.Terminal = " & byTerminal
        byCmd &= " AND Filial = " & byFilial
        If bySomarInutilizadosNasFormasPgto Then
            byCmd &= " AND Movimento.ECFStatus NOT IN(1,11)"
        Else
            byCmd &= " AND Movimento.ECFStatus NOT IN(1,4,11,14)"
        End If
        If byOperador > 0 Then
            If glConferenciaFiltrarOperadorRealizouVenda = 1 Then
                byCmd &= " And Movimento.Operador = " & byOperador
            Else
                byCmd &= " And Movimento.OperadorAlt = " & byOperador
            End If
        End If
        ' Sales whose control ended up in the vale list are removed, so change issued as a voucher
        ' shows under VALE TROCO and not under TROCO.
        If Trim(byControlesVale) <> "" Then
            byCmd &= " AND Movimento.Controle NOT IN (" & byControlesVale & ")"
        End If
        If glConferenciaIncluirNaoImpressos = 0 Then byCmd &= " AND Movimento.Nota > 0"
        YtbRecNow.Open(byCmd, dbCupomLite, True, 0, 10, 0)
        While YtbRecNow.EOF = False
            ' Without a GROUP BY this returns at most one row. SUM over no matching rows yields
            ' NULL, and the ValNull-wrapped test decides whether a TROCO row is written.
            If glCommander.ValNull(YtbRecNow("Troco"), "**") > 0 Then
                RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("FormaPgto", "TROCO", CentralCompumate.Net.Recordset.TP.cLChar)

                If InStr(glConfiguracoesFechamentoCaixaPDV, ",TROCO=") > 0 Then
                    RsFatura2.Add("Operacao", Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, ",TROCO=") + Len(",TROCO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If
                If InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",TROCO=") > 0 Then
                    RsFatura2.Add("OperacaoVenda", Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",TROCO=") + Len(",TROCO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If

                RsFatura2.Add("Valor", glCommander.ValNull(YtbRecNow("Troco"), "**"), CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, "TROCO INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)

                dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
            End If
            YtbRecNow.MoveNext()
        End While

        ' The vale total is fetched only when the list is non-empty and the service is reachable.
        ' Offline, no VALE TROCO row appears at all.
        If byControlesVale <> "" Then
            If VerificaConexaoONLINE() Then
                ' This sums the ValeTroco values and counts the records for the listed controls as
                ' one aggregate row from the GERAL service.
                byCmd = "SELECT SUM(ValeTroco.Valor) AS ValorValeTroco, COUNT(0) AS Contador"
                byCmd &= " FROM ValeTroco"
                byCmd &= " WHERE GuidNotaEmissao IN (" & byControlesVale & ")"
                RsFatura.OpenService(byCmd, "ValeTroco", "GERAL", True, True, 0)
                While RsFatura.EOF = False
                    If glCommander.ValNull(RsFatura.Fields("ValorValeTroco"), "**") > 0 Then
                        RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
                        RsFatura2.Add("FormaPgto", "VALE TROCO", CentralCompumate.Net.Recordset.TP.cLChar)
                        RsFatura2.Add("FormaPgtoContador", RsFatura.Fields("Contador"), CentralCompumate.Net.Recordset.TP.cLInteger)

                        If InStr(glConfiguracoesFechamentoCaixaPDV, ",VALE TROCO=") > 0 Then
                            RsFatura2.Add("Operacao", Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, ",VALE TROCO=") + Len(",VALE TROCO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                        Else
                            RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
                        End If
                        If InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",VALE TROCO=") > 0 Then
                            RsFatura2.Add("OperacaoVenda", Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",VALE TROCO=") + Len(",VALE TROCO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                        Else
                            RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
                        End If

                        RsFatura2.Add("Valor", glCommander.ValNull(RsFatura.Fields("ValorValeTroco"), "**"), CentralCompumate.Net.Recordset.TP.cLFloat)
                        RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, "VALE TROCO INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)

                        dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
                    End If
                    RsFatura.MoveNext()
                End While
            End If
        End If

        ' Installment totals are produced only when glUtilizaExtratoCliente is 1 and the service
        ' is online. They are read through the CRP0001 service, not the local database.
        If glUtilizaExtratoCliente = 1 Then
            If VerificaConexaoONLINE() Then
                ' With glConferenciaExibirTipoPgtoParcelas = 1 the receipts are split by
                ' TipoContas name. Otherwise a single total is returned.
                If glConferenciaExibirTipoPgtoParcelas = 1 Then
                    byCmd = "SELECT TipoContas.Nome AS TipoContasNome, ISNULL(SUM(TituloParcelas.Valor),0) AS ValorPago, COUNT(0) AS Contador"
                Else
                    byCmd = "SELECT ISNULL(SUM(TituloParcelas.Valor),0) AS ValorPago, COUNT(0) AS Contador"
                End If
                byCmd &= " FROM Titulo"
                byCmd &= " INNER JOIN TituloParcelas ON Titulo.Controle = TituloParcelas.ControleTitulo"
                byCmd &= " INNER JOIN TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo"
                If IsDate(byHoraI) And IsDate(byHoraF) Then
                    byCmd &= " WHERE TituloParcelas.DataAlt BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
                Else
                    ' In day mode this branch uses DataPesquisa rather than DataPesquisaHora,
                    ' unlike the local queries.
                    byCmd &= " WHERE TituloParcelas.Data BETWEEN " & glCommander.DataPesquisa(byDataI) & " AND " & glCommander.DataPesquisa(byDataF)
                End If
                If byTerminal <> 0 Then byCmd &= " AND TituloParcelas.Terminal = " & byTerminal
                ' Only account types in Grupo 2 are included, and RecPag 0 selects the receivable
                ' side. The payable pass below differs only in RecPag 1.
                byCmd &= " AND TipoContas.Grupo = 2 "
                byCmd &= " AND RecPag = 0"
                If byOperador > 0 Then byCmd &= " AND TituloParcelas.OperadorAlt = " & byOperador
                byCmd &= " AND TituloParcelas.FilialOrigem = " & byFilial
                If glConferenciaExibirTipoPgtoParcelas = 1 Then byCmd &= " GROUP by TipoContas.Nome"
                RsFatura.OpenService(byCmd, "TituloParcelas", "CRP0001", True, True, 0)
                While RsFatura.EOF = False
                    If glCommander.ValNull(RsFatura.Fields("ValorPago"), "**") > 0 Then
                        ' byCmd is reused as the row label once the query has been sent. Each
                        ' section reassigns it before building its next query.
                        If glConferenciaExibirTipoPgtoParcelas = 1 Then
                            byCmd = "PARCELAS " & RsFatura.Fields("TipoContasNome")
                        Else
                            byCmd = "PGTO PARCELAS"
                        End If
                        RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
                        ' " (R)" is appended to FormaPgto and to the Informado key, but not to the
                        ' config key. For example, "PGTO PARCELAS (R)" takes its signs from ",PGTO
                        ' PARCELAS=".
                        RsFatura2.Add("FormaPgto", byCmd & " (R)", CentralCompumate.Net.Recordset.TP.cLChar)
                        RsFatura2.Add("FormaPgtoContador", RsFatura.Fields("Contador"), CentralCompumate.Net.Recordset.TP.cLInteger)

                        If InStr(glConfiguracoesFechamentoCaixaPDV, "," & byCmd & "=") > 0 Then
                            RsFatura2.Add("Operacao", Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, "," & byCmd & "=") + Len("," & byCmd & "="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                        Else
                            RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
                        End If
                        If InStr(glConfiguracoesFechamentoCaixaPDVVenda, "," & byCmd & "=") > 0 Then
                            RsFatura2.Add("OperacaoVenda", Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, "," & byCmd & "=") + Len("," & byCmd & "="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                        Else
                            RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
                        End If

                        RsFatura2.Add("Valor", RsFatura.Fields("ValorPago"), CentralCompumate.Net.Recordset.TP.cLFloat)
                        RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, byCmd & " (R) INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)

                        dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
                    End If
                    RsFatura.MoveNext()
                End While

                ' Payable installments are listed only when the default entry
                ' TerminalPDVConferenciaSubtrairContasPagar in dbGeralLite reads as 1.
                If glCommander.ValNull(glCommander.BuscaEntradaPadraoSQLite("TerminalPDVConferenciaSubtrairContasPagar", dbGeralLite), "**") = 1 Then
                    If glConferenciaExibirTipoPgtoParcelas = 1 Then
                        byCmd = "SELECT TipoContas.Nome AS TipoContasNome, ISNULL(SUM(TituloParcelas.Valor),0) AS ValorPago, COUNT(0) AS Contador"
                    Else
                        byCmd = "SELECT ISNULL(SUM(TituloParcelas.Valor),0) AS ValorPago, COUNT(0) AS Contador"
                    End If
                    byCmd &= " FROM Titulo"
                    byCmd &= " INNER JOIN TituloParcelas ON Titulo.Controle = TituloParcelas.ControleTitulo"
                    byCmd &= " INNER JOIN TipoContas ON TituloParcelas.Tipo = TipoContas.Codigo"
                    If IsDate(byHoraI) And IsDate(byHoraF) Then
                        byCmd &= " WHERE TituloParcelas.DataAlt BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
                    Else
                        byCmd &= " WHERE TituloParcelas.Data BETWEEN " & glCommander.DataPesquisa(byDataI) & " AND " & glCommander.DataPesquisa(byDataF)
                    End If
                    If byTerminal <> 0 Then byCmd &= " AND TituloParcelas.Terminal = " & byTerminal
                    byCmd &= " AND TipoContas.Grupo = 2 "
                    byCmd &= " AND RecPag = 1"
                    If byOperador > 0 Then byCmd &= " AND TituloParcelas.OperadorAlt = " & byOperador
                    byCmd &= " AND TituloParcelas.FilialOrigem = " & byFilial
                    If glConferenciaExibirTipoPgtoParcelas = 1 Then byCmd &= " GROUP by TipoContas.Nome"
                    RsFatura.OpenService(byCmd, "TituloParcelas", "CRP0001", True, True, 0)
                    While RsFatura.EOF = False
                        If glCommander.ValNull(RsFatura.Fields("ValorPago"), "**") > 0 Then
                            If glConferenciaExibirTipoPgtoParcelas = 1 Then
                                byCmd = "PARCELAS " & RsFatura.Fields("TipoContasNome")
                            Else
                                byCmd = "PGTO PARCELAS"
                            End If
                            RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
                            ' " (P)" marks the payable row. Its sign lookup uses the same
                            ' unsuffixed key as the receivable row.
                            RsFatura2.Add("FormaPgto", byCmd & " (P)", CentralCompumate.Net.Recordset.TP.cLChar)
                            RsFatura2.Add("FormaPgtoContador", RsFatura.Fields("Contador"), CentralCompumate.Net.Recordset.TP.cLInteger)

                            ' The configured sign is inverted for payments. For example, ",PGTO
                            ' PARCELAS=+" gives "+" for the (R) row and "-" for the (P) row. Any
                            ' other character, "-" included, gives "+". A missing key still leaves
                            ' the sign empty.
                            If InStr(glConfiguracoesFechamentoCaixaPDV, "," & byCmd & "=") > 0 Then
                                If Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, "," & byCmd & "=") + Len("," & byCmd & "="), 1) = "+" Then
                                    RsFatura2.Add("Operacao", "-", CentralCompumate.Net.Recordset.TP.cLChar)
                                Else
                                    RsFatura2.Add("Operacao", "+", CentralCompumate.Net.Recordset.TP.cLChar)
                                End If
                            Else
                                RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
                            End If
                            If InStr(glConfiguracoesFechamentoCaixaPDVVenda, "," & byCmd & "=") > 0 Then

                                If Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, "," & byCmd & "=") + Len("," & byCmd & "="), 1) = "+" Then
                                    RsFatura2.Add("OperacaoVenda", "-", CentralCompumate.Net.Recordset.TP.cLChar)
                                Else
                                    RsFatura2.Add("OperacaoVenda", "+", CentralCompumate.Net.Recordset.TP.cLChar)
                                End If
                            Else
                                RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
                            End If

                            RsFatura2.Add("Valor", RsFatura.Fields("ValorPago"), CentralCompumate.Net.Recordset.TP.cLFloat)
                            RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, byCmd & " (P) INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)

                            dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
                        End If
                        RsFatura.MoveNext()
                    End While
                End If
            End If
        End If
        ' The cancellation rows are built only when glConferenciaCXOcultarCancelados is 0.
        If glConferenciaCXOcultarCancelados = 0 Then
            Dim byCancelados As Double = 0
            Dim byCanceladosItem As Double = 0

            ' Unlike the per-form query, change is subtracted here for every form. Canceled sales
            ' are therefore counted net of change, whatever payment was used.
            byCmd = "SELECT SUM(MovimentoCondicaoPgto.Valor - MovimentoCondicaoPgto.Troco) AS Valor"
            byCmd &= " FROM MovimentoCondicaoPgto"
            byCmd &= " INNER JOIN PDV.CondicoesPgto AS CondicaoPgto ON CondicaoPgto.Codigo = MovimentoCondicaoPgto.CondicaoPgto"
            byCmd &= " INNER JOIN Movimento ON Movimento.Controle = MovimentoCondicaoPgto.ItemControle"
            If IsDate(byHoraI) And IsDate(byHoraF) Then
                byCmd &= " WHERE Movimento.DataAlt BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
            Else
                byCmd &= " WHERE Movimento.Data BETWEEN " & glCommander.DataPesquisaHora(byDataI) & " AND " & glCommander.DataPesquisaHora(byDataF)
            End If
            If byTerminal <> 0 Then byCmd &= " And Movimento.Terminal = " & byTerminal
            byCmd &= " AND Filial = " & byFilial
            ' Statuses 1 and 11 are exactly the ones every other movement total excludes, so a
            ' sale lands either here or in the payment totals, never in both.
            byCmd &= " AND Movimento.ECFStatus IN(1,11)"
            If byOperador > 0 Then
                If glConferenciaFiltrarOperadorRealizouVenda = 1 Then
                    byCmd &= " And Movimento.Operador = " & byOperador
                Else
                    byCmd &= " And Movimento.OperadorAlt = " & byOperador
                End If
            End If
            If glConferenciaIncluirNaoImpressos = 0 Then byCmd &= " AND Movimento.Nota > 0"
            YtbRecNow.Open(byCmd, dbCupomLite, True, 0, 10, 0)
            ' This is a single aggregate row, so it is read with If instead of While.
            If YtbRecNow.EOF = False Then
                If glCommander.ValNull(YtbRecNow("Valor"), "**") > 0 Then byCancelados += YtbRecNow("Valor")
                YtbRecNow.MoveNext()
            End If

            ' Deleted items are summed only when their ControleOrigem has no Movimento row. Items
            ' removed from a sale that still exists are not counted here.
            byCmd = "SELECT SUM(MovimentoItemExcluido.TotalItem) AS Valor"
            byCmd &= " FROM MovimentoItemExcluido"
            If IsDate(byHoraI) And IsDate(byHoraF) Then
                byCmd &= " WHERE MovimentoItemExcluido.DataAlt BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
            Else
                byCmd &= " WHERE MovimentoItemExcluido.Data BETWEEN " & glCommander.DataPesquisaHora(byDataI) & " AND " & glCommander.DataPesquisaHora(byDataF)
            End If
            If byTerminal > 0 Then
                byCmd &= " And MovimentoItemExcluido.Terminal = " & byTerminal
            End If
            byCmd &= " AND MovimentoItemExcluido.Filial = " & byFilial
            If byOperador > 0 Then byCmd &= " And MovimentoItemExcluido.OperadorAlt = " & byOperador
            byCmd &= " AND MovimentoItemExcluido.ControleOrigem NOT IN (SELECT Controle FROM Movimento) "
            YtbRecNow.Open(byCmd, dbCupomLite, True, 0, 10, 0)
            If YtbRecNow.EOF = False Then
                If glCommander.ValNull(YtbRecNow("Valor"), "**") > 0 Then
                    ' With glConferenciaCXGravarCancelamentoCupomItemSeparadamente = 0, the
                    ' deleted items join the canceled sales in one CANCELADO row. Otherwise they
                    ' go to a separate CANCELADO ITEM row.
                    If glConferenciaCXGravarCancelamentoCupomItemSeparadamente = 0 Then
                        byCancelados += YtbRecNow("Valor")
                    Else
                        byCanceladosItem += YtbRecNow("Valor")
                    End If
                End If
                YtbRecNow.MoveNext()
            End If

            ' Each cancellation row is written only when its total is positive. Neither row
            ' carries a FormaPgtoContador.
            If byCancelados > 0 Then
                RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("FormaPgto", "CANCELADO", CentralCompumate.Net.Recordset.TP.cLChar)

                If InStr(glConfiguracoesFechamentoCaixaPDV, ",CANCELADO=") > 0 Then
                    RsFatura2.Add("Operacao", Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, ",CANCELADO=") + Len(",CANCELADO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If
                If InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",CANCELADO=") > 0 Then
                    RsFatura2.Add("OperacaoVenda", Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",CANCELADO=") + Len(",CANCELADO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If

                RsFatura2.Add("Valor", byCancelados, CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, "CANCELADO INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)

                dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
            End If
            If byCanceladosItem > 0 Then
                RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("FormaPgto", "CANCELADO ITEM", CentralCompumate.Net.Recordset.TP.cLChar)

                If InStr(glConfiguracoesFechamentoCaixaPDV, ",CANCELADO ITEM=") > 0 Then
                    RsFatura2.Add("Operacao", Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, ",CANCELADO ITEM=") + Len(",CANCELADO ITEM="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If
                If InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",CANCELADO ITEM=") > 0 Then
                    RsFatura2.Add("OperacaoVenda", Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",CANCELADO ITEM=") + Len(",CANCELADO ITEM="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If

                RsFatura2.Add("Valor", byCanceladosItem, CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, "CANCELADO ITEM INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)

                dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
            End If
        End If

        ' DESCONTO combines header discounts from Movimento with item discounts from MovimentoItem
        ' into one row.
        Dim byDesconto As Double = 0
        byCmd = "SELECT SUM(IFNULL(Movimento.ValorDesconto,0)) AS Valor"
        byCmd &= " FROM Movimento"
        If IsDate(byHoraI) And IsDate(byHoraF) Then
            byCmd &= " WHERE Movimento.DataAlt BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
        Else
            byCmd &= " WHERE Movimento.Data BETWEEN " & glCommander.DataPesquisaHora(byDataI) & " AND " & glCommander.DataPesquisaHora(byDataF)
        End If
        If byTerminal <> 0 Then byCmd &= " And Movimento.Terminal = " & byTerminal
        byCmd &= " AND Filial = " & byFilial
        If bySomarInutilizadosNasFormasPgto Then
            byCmd &= " AND Movimento.ECFStatus NOT IN(1,11)"
        Else
            byCmd &= " AND Movimento.ECFStatus NOT IN(1,4,11,14)"
        End If
        If byOperador > 0 Then
            If glConferenciaFiltrarOperadorRealizouVenda = 1 Then
                byCmd &= " And Movimento.Operador = " & byOperador
            Else
                byCmd &= " And Movimento.OperadorAlt = " & byOperador
            End If
        End If
        If glConferenciaIncluirNaoImpressos = 0 Then byCmd &= " AND Movimento.Nota > 0"
        YtbRecNow.Open(byCmd, dbCupomLite, True, 0, 10, 0)
        If YtbRecNow.EOF = False Then
            If glCommander.ValNull(YtbRecNow("Valor"), "**") > 0 Then byDesconto += YtbRecNow("Valor")
            YtbRecNow.MoveNext()
        End If

        If glConsiderarDiferencaDePrecoComoDesconto = 1 Then
            ' When an item has no explicit discount, the price difference is used, truncated to
            ' cents. For example, price 10.00 with adicional 0, quantity 3 and total 29.50 gives
            ' (30.00 - 29.50) × 100 = 50, so 0.50. A difference of 0.129 becomes 12, so 0.12.
            byCmd = "SELECT SUM(CASE WHEN MovimentoItem.ValorDesconto > 0 THEN MovimentoItem.ValorDesconto ELSE CAST((((MovimentoItem.PrecoVenda + MovimentoItem.ValorAdicional) * MovimentoItem.QuantidadeCaixa) - MovimentoItem.TotalItem) * 100 AS INTEGER) / 100.0 END) Valor "
        Else
            byCmd = "SELECT SUM(IFNULL(MovimentoItem.ValorDesconto,0)) AS Valor"
        End If
        byCmd &= " FROM Movimento"
        byCmd &= " INNER JOIN MovimentoItem ON Movimento.Controle = MovimentoItem.ItemControle"
        If IsDate(byHoraI) And IsDate(byHoraF) Then
            byCmd &= " WHERE Movimento.DataAlt BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
        Else
            byCmd &= " WHERE Movimento.Data BETWEEN " & glCommander.DataPesquisaHora(byDataI) & " AND " & glCommander.DataPesquisaHora(byDataF)
        End If
        If byTerminal <> 0 Then byCmd &= " AND Movimento.Terminal = " & byTerminal
        byCmd &= " AND Movimento.Filial = " & byFilial
        If bySomarInutilizadosNasFormasPgto Then
            byCmd &= " AND Movimento.ECFStatus NOT IN(1,11)"
        Else
            byCmd &= " AND Movimento.ECFStatus NOT IN(1,4,11,14)"
        End If
        If byOperador > 0 Then
            If glConferenciaFiltrarOperadorRealizouVenda = 1 Then
                byCmd &= " And Movimento.Operador = " & byOperador
            Else
                byCmd &= " And Movimento.OperadorAlt = " & byOperador
            End If
        End If
        If glConferenciaIncluirNaoImpressos = 0 Then byCmd &= " AND Movimento.Nota > 0"
        If glConsiderarDiferencaDePrecoComoDesconto = 1 Then
            ' The row filter uses ROUND to 2 places, while the sum above truncates. Items with a
            ' negative difference fail this test and are not summed.
            byCmd &= " AND CASE WHEN MovimentoItem.ValorDesconto > 0 THEN MovimentoItem.ValorDesconto ELSE ROUND((MovimentoItem.PrecoVenda + MovimentoItem.ValorAdicional) * MovimentoItem.QuantidadeCaixa, 2) - MovimentoItem.TotalItem END > 0"
        Else
            byCmd &= " AND MovimentoItem.ValorDesconto > 0"
        End If
        YtbRecNow.Open(byCmd, dbCupomLite, True, 0, 10, 0)
        If YtbRecNow.EOF = False Then
            If glCommander.ValNull(YtbRecNow("Valor"), "**") > 0 Then byDesconto += YtbRecNow("Valor")
            YtbRecNow.MoveNext()
        End If

        ' The combined discount gives one DESCONTO row. That row carries no count field.
        If byDesconto > 0 Then
            RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
            RsFatura2.Add("FormaPgto", "DESCONTO", CentralCompumate.Net.Recordset.TP.cLChar)

            If InStr(glConfiguracoesFechamentoCaixaPDV, ",DESCONTO=") > 0 Then
                RsFatura2.Add("Operacao", Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, ",DESCONTO=") + Len(",DESCONTO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
            Else
                RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
            End If
            If InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",DESCONTO=") > 0 Then
                RsFatura2.Add("OperacaoVenda", Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",DESCONTO=") + Len(",DESCONTO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
            Else
                RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
            End If

            RsFatura2.Add("Valor", byDesconto, CentralCompumate.Net.Recordset.TP.cLFloat)
            RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, "DESCONTO INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)

            dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
        End If

        ' ACRESCIMO sums Movimento.ValorAcrescimo under the same status, operator and Nota filters
        ' as the discount header query.
        byCmd = "SELECT SUM(IFNULL(Movimento.ValorAcrescimo,0)) AS Valor"
        byCmd &= " FROM Movimento"
        If IsDate(byHoraI) And IsDate(byHoraF) Then
            byCmd &= " WHERE Movimento.DataAlt BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
        Else
            byCmd &= " WHERE Movimento.Data BETWEEN " & glCommander.DataPesquisaHora(byDataI) & " AND " & glCommander.DataPesquisaHora(byDataF)
        End If
        If byTerminal <> 0 Then byCmd &= " And Movimento.Terminal = " & byTerminal
        byCmd &= " AND Filial = " & byFilial
        If bySomarInutilizadosNasFormasPgto Then
            byCmd &= " AND Movimento.ECFStatus NOT IN(1,11)"
        Else
            byCmd &= " AND Movimento.ECFStatus NOT IN(1,4,11,14)"
        End If
        If byOperador > 0 Then
            If glConferenciaFiltrarOperadorRealizouVenda = 1 Then
                byCmd &= " And Movimento.Operador = " & byOperador
            Else
                byCmd &= " And Movimento.OperadorAlt = " & byOperador
            End If
        End If
        If glConferenciaIncluirNaoImpressos = 0 Then byCmd &= " AND Movimento.Nota > 0"
        YtbRecNow.Open(byCmd, dbCupomLite, True, 0, 10, 0)
        If YtbRecNow.EOF = False Then
            If glCommander.ValNull(YtbRecNow("Valor"), "**") > 0 Then
                RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("FormaPgto", "ACRESCIMO", CentralCompumate.Net.Recordset.TP.cLChar)

                If InStr(glConfiguracoesFechamentoCaixaPDV, ",ACRESCIMO=") > 0 Then
                    RsFatura2.Add("Operacao", Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, ",ACRESCIMO=") + Len(",ACRESCIMO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If
                If InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",ACRESCIMO=") > 0 Then
                    RsFatura2.Add("OperacaoVenda", Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",ACRESCIMO=") + Len(",ACRESCIMO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If

                RsFatura2.Add("Valor", glCommander.ValNull(YtbRecNow("Valor"), "**"), CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, "ACRESCIMO INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)

                dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
            End If
            YtbRecNow.MoveNext()
        End If

        ' INUTILIZADO sums ValorNota for statuses 4 and 14 and has no Nota filter. This row
        ' appears even when bySomarInutilizadosNasFormasPgto has also put those movements into the
        ' per-form totals.
        byCmd = "SELECT SUM(Movimento.ValorNota) AS Valor "
        byCmd &= " FROM Movimento"
        If IsDate(byHoraI) And IsDate(byHoraF) Then
            byCmd &= " WHERE Movimento.DataAlt BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
        Else
            byCmd &= " WHERE Movimento.Data BETWEEN " & glCommander.DataPesquisaHora(byDataI) & " AND " & glCommander.DataPesquisaHora(byDataF)
        End If
        If byTerminal <> 0 Then byCmd &= " And Movimento.Terminal = " & byTerminal
        byCmd &= " AND Filial = " & byFilial
        byCmd &= " AND Movimento.ECFStatus IN(4,14)"
        If byOperador > 0 Then
            If glConferenciaFiltrarOperadorRealizouVenda = 1 Then
                byCmd &= " And Movimento.Operador = " & byOperador
            Else
                byCmd &= " And Movimento.OperadorAlt = " & byOperador
            End If
        End If
        YtbRecNow.Open(byCmd, dbCupomLite, True, 0, 10, 0)
        If YtbRecNow.EOF = False Then
            If glCommander.ValNull(YtbRecNow("Valor"), "**") > 0 Then
                RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("FormaPgto", "INUTILIZADO", CentralCompumate.Net.Recordset.TP.cLChar)

                If InStr(glConfiguracoesFechamentoCaixaPDV, ",INUTILIZADO=") > 0 Then
                    RsFatura2.Add("Operacao", Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, ",INUTILIZADO=") + Len(",INUTILIZADO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If
                If InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",INUTILIZADO=") > 0 Then
                    RsFatura2.Add("OperacaoVenda", Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, ",INUTILIZADO=") + Len(",INUTILIZADO="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If

                RsFatura2.Add("Valor", YtbRecNow("Valor"), CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, "INUTILIZADO INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)

                dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
            End If
            YtbRecNow.MoveNext()
        End If

        ' RECARGA CELULAR rows come from TEFTransacao, grouped into at most three labels by
        ' NomeModalidade. 'Dinheiro' and 'Cheque' get their own labels, and every other modality
        ' falls under CARTAO.
        byCmd = "SELECT SUM(Valor) AS Valor, COUNT(0) AS Contador, CASE NomeModalidade WHEN 'Dinheiro' THEN 'RECARGA CELULAR DINHEIRO' WHEN 'Cheque' THEN 'RECARGA CELULAR CHEQUE' ELSE 'RECARGA CELULAR CARTAO' END AS Descricao"
        byCmd &= " FROM TEFTransacao"
        ' A transaction qualifies when either condition in the parentheses holds. The parentheses
        ' keep the OR from escaping the AND filters that follow.
        byCmd &= " WHERE (ControleOrigem = '999999998' OR Origem = 2)"
        If IsDate(byHoraI) And IsDate(byHoraF) Then
            byCmd &= " AND DataHoraTransacao BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
        Else
            ' DataHoraTransacao is a timestamp, so day mode widens the two dates to 00:00 and
            ' 23:59:59.999 to take in the whole of both days.
            byCmd &= " AND DataHoraTransacao BETWEEN " & glCommander.DataPesquisaHora(byDataI & " 00:00") & " AND " & glCommander.DataPesquisaHora(byDataF & " 23:59:59.999")
        End If
        If byTerminal <> 0 Then byCmd &= " AND Terminal = " & byTerminal
        byCmd &= " AND Filial = " & byFilial
        ' The terminal, branch and operator columns here are unqualified because only TEFTransacao
        ' is read. The operator always matches OperadorAlt.
        If byOperador > 0 Then byCmd &= " AND OperadorAlt = " & byOperador
        byCmd &= " GROUP BY CASE NomeModalidade WHEN 'Dinheiro' THEN 'RECARGA CELULAR DINHEIRO' WHEN 'Cheque' THEN 'RECARGA CELULAR CHEQUE' ELSE 'RECARGA CELULAR CARTAO' END"
        YtbRecNow.Open(byCmd, dbCupomLite, True, 0, 10, 0)
        While YtbRecNow.EOF = False
            If glCommander.ValNull(YtbRecNow("Valor"), "**") > 0 Then
                RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("FormaPgto", YtbRecNow("Descricao"), CentralCompumate.Net.Recordset.TP.cLChar)
                RsFatura2.Add("FormaPgtoContador", YtbRecNow("Contador"), CentralCompumate.Net.Recordset.TP.cLInteger)

                ' The computed label is itself the config key. For example, a setting ",RECARGA
                ' CELULAR DINHEIRO=+" drives the cash top-up row.
                If InStr(glConfiguracoesFechamentoCaixaPDV, "," & YtbRecNow("Descricao") & "=") > 0 Then
                    RsFatura2.Add("Operacao", Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, "," & YtbRecNow("Descricao") & "=") + Len("," & YtbRecNow("Descricao") & "="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If
                If InStr(glConfiguracoesFechamentoCaixaPDVVenda, "," & YtbRecNow("Descricao") & "=") > 0 Then
                    RsFatura2.Add("OperacaoVenda", Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, "," & YtbRecNow("Descricao") & "=") + Len("," & YtbRecNow("Descricao") & "="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If

                RsFatura2.Add("Valor", YtbRecNow("Valor"), CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, YtbRecNow("Descricao") & " INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)

                dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
            End If
            YtbRecNow.MoveNext()
        End While

        ' PIX TROCO/SAQUE is a single aggregate of ValorPixTroco over transactions where it is
        ' positive. It uses the same time, terminal, branch and operator filters as the top-up
        ' query.
        byCmd = "SELECT SUM(ValorPixTroco) AS Valor, COUNT(0) AS Contador, 'PIX TROCO/SAQUE' AS Descricao"
        byCmd &= " FROM TEFTransacao"
        byCmd &= " WHERE ValorPixTroco > 0"
        If IsDate(byHoraI) And IsDate(byHoraF) Then
            byCmd &= " AND DataHoraTransacao BETWEEN " & glCommander.DataPesquisaHora(byDataI & " " & byHoraI) & " AND " & glCommander.DataPesquisaHora(byDataF & " " & byHoraF & ":59.999")
        Else
            byCmd &= " AND DataHoraTransacao BETWEEN " & glCommander.DataPesquisaHora(byDataI & " 00:00") & " AND " & glCommander.DataPesquisaHora(byDataF & " 23:59:59.999")
        End If
        If byTerminal <> 0 Then byCmd &= " AND Terminal = " & byTerminal
        byCmd &= " AND Filial = " & byFilial
        If byOperador > 0 Then byCmd &= " AND OperadorAlt = " & byOperador
        YtbRecNow.Open(byCmd, dbCupomLite, True, 0, 10, 0)
        While YtbRecNow.EOF = False
            ' SUM over no matching transactions yields NULL, and the ValNull-wrapped test decides
            ' whether the row is written.
            If glCommander.ValNull(YtbRecNow("Valor"), "**") > 0 Then
                RsFatura2.Add("", Nothing, CentralCompumate.Net.Recordset.TP.cLFloat)
                RsFatura2.Add("FormaPgto", YtbRecNow("Descricao"), CentralCompumate.Net.Recordset.TP.cLChar)
                RsFatura2.Add("FormaPgtoContador", YtbRecNow("Contador"), CentralCompumate.Net.Recordset.TP.cLInteger)

                If InStr(glConfiguracoesFechamentoCaixaPDV, "," & YtbRecNow("Descricao") & "=") > 0 Then
                    RsFatura2.Add("Operacao", Mid(glConfiguracoesFechamentoCaixaPDV, InStr(glConfiguracoesFechamentoCaixaPDV, "," & YtbRecNow("Descricao") & "=") + Len("," & YtbRecNow("Descricao") & "="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("Operacao", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If
                If InStr(glConfiguracoesFechamentoCaixaPDVVenda, "," & YtbRecNow("Descricao") & "=") > 0 Then
                    RsFatura2.Add("OperacaoVenda", Mid(glConfiguracoesFechamentoCaixaPDVVenda, InStr(glConfiguracoesFechamentoCaixaPDVVenda, "," & YtbRecNow("Descricao") & "=") + Len("," & YtbRecNow("Descricao") & "="), 1), CentralCompumate.Net.Recordset.TP.cLChar)
                Else
                    RsFatura2.Add("OperacaoVenda", "", CentralCompumate.Net.Recordset.TP.cLChar)
                End If

                RsFatura2.Add("Valor", YtbRecNow("Valor"), CentralCompumate.Net.Recordset.TP.cLFloat)
                ' The Informado key becomes "PIX TROCO/SAQUE INFORMADO", and the sign lookups
                ' search for ",PIX TROCO/SAQUE=" in both config strings.
                RsFatura2.Add("Informado", RetornaValorInformado(byFilial, byTerminal, byDataI, byDataF, YtbRecNow("Descricao") & " INFORMADO", byOperador), CentralCompumate.Net.Recordset.TP.cLFloat)

                dbCupomLite.Execute("INSERT INTO TempFechamentoCaixa " & RsFatura2.Insert(False))
            End If
            YtbRecNow.MoveNext()
        End While

    End Sub

End Module
