' Recalculates Compumate promotion prices for the items of one sale in the local SQLite database,
' and returns True when any promotion priced a row. GravaDescontoCompumate copies the sale's items
' whose barcode belongs to a promotion into TempDescontoCompumate. It then repeatedly queries that
' table for the first promotion whose every barcode still has enough quantity. Each pass restores
' earlier prices on that promotion's rows, applies one of six promotion types to MovimentoItem,
' mirrors the discount into the temp table and hands each priced row to
' DeletaTempDescontoCompumate. The temp table, the per-promotion counters and the connection's
' total_changes() count carry state from one pass to the next.
Imports System.Runtime.CompilerServices
Imports System.Runtime.ExceptionServices
Imports CentralCompumate.Net
Imports System.Math
Imports Newtonsoft.Json

Partial Module PDV

    ''' <summary>
    ''' Works on the items whose ItemControle equals byMovimento_Controle. With
    ''' byMovimentoItem_Controle empty, the whole sale is recalculated and COMPUMATE-marked items
    ''' are first reset to list price. With a value, only rows of that one temp item are picked up.
    ''' byCondicaoPgto is a comma-separated list of payment conditions, read only when
    ''' glPromocaoComCondicaoPagamento is set. The result is blEntrouNoDesconto.
    ''' </summary>
    Public Function GravaDescontoCompumate(byMovimento_Controle As String, byMovimentoItem_Controle As String, byTblID As SQLiteData.RecordsetSQLite, Optional byCondicaoPgto As String = "") As Boolean

        ' RsUpdate collects column values through Add; Update(False) returns the assignment text
        ' that each UPDATE below places between the table name and its WHERE clause.
        Dim RsUpdate As New Recordset
        Dim bySql As String
        Dim rsPromocao As New SQLiteData.RecordsetSQLite
        Dim rsCondicaoCompumate As New SQLiteData.RecordsetSQLite
        Dim rsLiveCompumate As New SQLiteData.RecordsetSQLite
        Dim rsBeneficioCompumate As New SQLiteData.RecordsetSQLite
        Dim rsCondicao As New SQLiteData.RecordsetSQLite
        Dim rsAlteracoes As New SQLiteData.RecordsetSQLite
        ' Starts False and becomes True once any type branch prices a row. From then on the
        ' restore loops no longer fire merely because a row already has a discount, so discounts
        ' written earlier in this call survive later passes.
        Dim blEntrouNoDesconto As Boolean

        ' dbTotalPromocaoVendidap is a branch's remaining budget: free or discounted units, or for
        ' DESCUENTO_FIJO the amount per unit. Each priced row subtracts what it used until it
        ' reaches zero.
        Dim dbValorDesconto, dbCondicaoQuantidadeComprada, dbTotalPromocaoVendidap, dbQuantidadeBarra, dbValorLiquido As Decimal
        Dim inCondicao As Integer
        ' Holds the last quantity or amount a branch used and is passed to
        ' DeletaTempDescontoCompumate; only DESCUENTO_FIJO resets it.
        Dim inControladorTemp As Integer
        ' Set once a row has been restored to its undiscounted price. It keeps the whole-sale
        ' restore from firing again for the same Identificador unless the type is PRECIO_FIJO, and
        ' it is cleared whenever the outer query yields a different promotion.
        Dim blEntrouPromocaoPrecioFijo As Boolean = False
        ' Identificador handled on the previous pass; 0 before the first pass.
        Dim dbIdentificador As Long = 0
        ' Counts rows (LLEVA_PAGA) or counted units (PRECIO_FIJO) already priced for the current
        ' promotion across passes; it is reset together with dbIdentificador.
        Dim inLimiteVendaPromocao As Integer = 0
        ' Snapshot of total_changes() taken at the start of each pass.
        Dim dbAlteracoes As Long = 0

        ' Quotes are doubled because these values are pasted into SQL literals below; a value such
        ' as 12'3 becomes 12''3 so the statement still parses.
        byMovimento_Controle = Replace(byMovimento_Controle, "'", "''")
        byMovimentoItem_Controle = Replace(byMovimentoItem_Controle, "'", "''")
        byCondicaoPgto = Replace(byCondicaoPgto, "'", "''")

        ' The temp table is rebuilt on every call, so each run starts from the sale's current item
        ' values.
        dbCupomLite.Execute("DELETE FROM TempDescontoCompumate")

        ' Copies only sale items with a non-empty barcode that is a condition or benefit barcode
        ' of some promotion. The INSERT has no column list, so the selected columns fill
        ' TempDescontoCompumate by position; Quantidade is selected twice and fills two columns.
        bySql = "INSERT INTO TempDescontoCompumate"
        bySql = bySql & " SELECT MovimentoItem.Controle, MovimentoItem.ItemControle, MovimentoItem.Item, MovimentoItem.Produto, MovimentoItem.Descricao, MovimentoItem.Quantidade, MovimentoItem.QuantidadeCaixa, "
        bySql = bySql & " MovimentoItem.ValorUnitario, ValorDesconto, MovimentoItem.TotalItem, MovimentoItem.ValorAdicional, MovimentoItem.BarraItem, MovimentoItem.Quantidade, MovimentoItem.PrecoVenda"
        bySql = bySql & " FROM MovimentoItem"
        bySql = bySql & " WHERE MovimentoItem.ItemControle = '" & byMovimento_Controle & "'"
        bySql = bySql & " AND EXISTS (SELECT 1 FROM ProdutoScanntech WHERE ProdutoScanntech.BeneficioBarra = MovimentoItem.BarraItem OR ProdutoScanntech.CondicaoBarra = MovimentoItem.BarraItem)"
        bySql = bySql & " AND IFNULL(MovimentoItem.BarraItem, '') <> ''"
        dbCupomLite.Execute(bySql)
        ' Qualifying query: each temp row is joined to every promotion that uses its barcode as
        ' condition or benefit. The first returned row decides which promotion a pass handles.
        bySql = " SELECT ProdutoScanntech.Descricao, SUM(TempDescontoCompumate.Quantidade) AS Teste,"
        bySql = bySql & " TempDescontoCompumate.*, ProdutoScanntech.Identificador , ProdutoScanntech.BeneficioQuantidade, ProdutoScanntech.CondicaoQuantidade,SUM(TempDescontoCompumate.Quantidade), ProdutoScanntech.Autor"
        bySql = bySql & " FROM TempDescontoCompumate "
        bySql = bySql & " INNER JOIN ProdutoScanntech ON ProdutoScanntech.BeneficioBarra = TempDescontoCompumate.BarraItem OR ProdutoScanntech.CondicaoBarra = TempDescontoCompumate.BarraItem "
        ' Drops a promotion when any of its barcode pairs has less quantity in the temp table than
        ' required. A condition barcode with CondicaoQuantidade 3 and 2 units sold gives SUM 2 <
        ' 3, so the subquery returns a row and the promotion is excluded; with 3 units it stays.
        bySql = bySql & " WHERE NOT EXISTS ("

        bySql = bySql & " 	SELECT x.BeneficioBarra, x.CondicaoBarra, SUM(y.Quantidade) AS Q"
        bySql = bySql & " 	FROM ProdutoScanntech AS X"
        bySql = bySql & " 	LEFT JOIN TempDescontoCompumate AS y ON (x.BeneficioBarra = y.BarraItem OR x.CondicaoBarra = y.BarraItem )"
        bySql = bySql & " 	WHERE X.Identificador = ProdutoScanntech.Identificador"
        bySql = bySql & " 	GROUP BY x.BeneficioBarra, x.CondicaoBarra	"
        '  Beneficio Quantidade qui vem do adicional ou Quantidade da condição que vem do desconto VVVV
        bySql = bySql & "  	HAVING ("
        ' The LEFT JOIN and IFNULL count a barcode absent from the sale as 0. A promotion with
        ' BeneficioQuantidade > 0 therefore qualifies only if its benefit item was also bought.
        bySql = bySql & " 	(x.BeneficioQuantidade  > 0 AND IFNULL(SUM(y.Quantidade),0) < x.BeneficioQuantidade)"
        bySql = bySql & " 	OR (x.CondicaoQuantidade >  0 AND IFNULL(SUM(y.Quantidade),0) < x.CondicaoQuantidade))"

        '  Beneficio Quantidade qui vem do adicional ou Quantidade da condição que vem do desconto AAAA

        bySql = bySql & " )"
        ' Without a customer on the sale (glMovimentoForcli not above 0), promotions flagged
        ' SomenteClienteCadastrado are left out; with a customer, all remain.
        If glMovimentoForcli > 0 Then

        Else
            bySql = bySql & " AND IFNULL(ProdutoScanntech.SomenteClienteCadastrado,0) = 0"
        End If
        ' Single-item mode: only groups of that temp item are returned, so only promotions the
        ' item takes part in are processed.
        If byMovimentoItem_Controle <> "" Then bySql = bySql & " AND TempDescontoCompumate.Controle = '" & byMovimentoItem_Controle & "'"
        bySql = bySql & " AND ProdutoScanntech.Autor = 'COMPUMATE'"
        ' The promotion must be valid for the value glCommander.DataPesquisaHora builds from
        ' Today.
        bySql = bySql & " AND " & glCommander.DataPesquisaHora(Today) & " BETWEEN ProdutoScanntech.DataInicio AND ProdutoScanntech.DataFim"
        bySql = bySql & " AND TempDescontoCompumate.BarraItem <> ''"

        If glPromocaoComCondicaoPagamento = True Then
            If byCondicaoPgto <> "" Then
                ' Keeps a promotion with no payment condition, or one whose comma-separated
                ' CondicaoPgto contains every value in byCondicaoPgto. The added commas force
                ' whole-value matches. With CondicaoPgto '1,3', passing '1' finds ',1,' in ',1,3,'
                ' and the promotion is kept. Passing '1,2' leaves ',2,' unfound, so a
                ' CondicoesUsadas row exists and the promotion is dropped.
                bySql = bySql & " AND (
                                  IFNULL(CondicaoPgto, '') = ''
                                  OR NOT EXISTS (SELECT 1
                                                  FROM CondicoesUsadas
                                                  WHERE instr(',' || CondicaoPgto || ',', ',' || valor || ',') = 0))"
            Else
                ' With no payment condition passed, only promotions without one (empty or '0')
                ' apply.
                bySql = bySql & " AND (IFNULL(CondicaoPgto, '') = '' OR IFNULL(CondicaoPgto, '') = '0')"
            End If
        End If

        ' One row per item, barcode and promotion; the Quantidade sums total the temp rows in each
        ' group.
        bySql = bySql & " GROUP BY Item, BarraItem, ProdutoScanntech.Identificador"
        ' Rows with the lowest ValorDesconto come first, so a pass starts with items not yet
        ' discounted; CondicaoBarra DESC breaks ties.
        bySql = bySql & " ORDER BY ValorDesconto ASC, CondicaoBarra DESC"

        If glPromocaoComCondicaoPagamento = True Then
            If byCondicaoPgto <> "" Then
                ' A WITH clause must precede the SELECT, so it is prefixed after the query is
                ' built. It splits byCondicaoPgto into one row per value. For '1,3' the first row
                ' is valor '1', resto '3,', the second is valor '3', resto '', and recursion stops
                ' on the empty rest.
                bySql = "WITH RECURSIVE CondicoesUsadas(valor, resto) AS (
                            SELECT 
                                substr('" & byCondicaoPgto & "' || ',', 1, instr('" & byCondicaoPgto & "' || ',', ',') - 1),
                                substr('" & byCondicaoPgto & "' || ',', instr('" & byCondicaoPgto & "' || ',', ',') + 1)
                            UNION ALL
                            SELECT 
                                substr(resto, 1, instr(resto, ',') - 1),
                                substr(resto, instr(resto, ',') + 1)
                            FROM CondicoesUsadas
                            WHERE resto <> ''
                        ) " & bySql
            End If
        End If

        ' Opened before the reset below. That reset changes MovimentoItem only, so
        ' TempDescontoCompumate keeps the copied discounts until the restore loops clear them row
        ' by row.
        rsCondicaoCompumate.Open(bySql, dbCupomLite, True, 0, 10)

        ' Whole-sale mode returns every item whose RefProduto starts with COMPUMATE to list price.
        ' PrecoVenda 4 with QuantidadeCaixa 3 gives TotalItem 12 and ValorDesconto 0, so
        ' promotions are recalculated from list prices.
        If byMovimentoItem_Controle = "" Then
            dbCupomLite.Execute("UPDATE MovimentoItem SET ValorDesconto = 0, ValorUnitario = PrecoVenda, ValorUnitarioAux = PrecoVenda, RefProduto = '', TotalItem = (PrecoVenda * QuantidadeCaixa) WHERE Itemcontrole = '" & byMovimento_Controle & "' AND RefProduto LIKE 'COMPUMATE%'")
        End If
        Do While rsCondicaoCompumate.EOF = False
            ' total_changes() counts the rows this connection has written, so the end of the pass
            ' can tell whether it wrote any.
            rsAlteracoes.Open("SELECT total_changes() AS Alteracoes", dbCupomLite, True, 0, 10)
            dbAlteracoes = rsAlteracoes("Alteracoes")
            '########### Verificação para caso tenha alguma condição com a mesma promoção entao não entrará no próximo IF
            If rsCondicaoCompumate("Identificador") <> dbIdentificador Then
                dbIdentificador = rsCondicaoCompumate("Identificador")
                blEntrouPromocaoPrecioFijo = False
                inLimiteVendaPromocao = 0
            End If

            '##################################################################################################################################


            bySql = "SELECT ProdutoScanntech.Identificador, ProdutoScanntech.Tipo, ProdutoScanntech.CondicaoQuantidade, ProdutoScanntech.Paga, ProdutoScanntech.Desconto, ProdutoScanntech.Preco,"
            bySql = bySql & " ProdutoScanntech.LimitePromocao, ProdutoScanntech.CondicaoBarra"
            bySql = bySql & " FROM PDV.ProdutoScanntech"
            bySql = bySql & " WHERE ProdutoScanntech.Identificador = " & rsCondicaoCompumate("Identificador")
            bySql = bySql & " AND ProdutoScanntech.CondicaoQuantidade > 0"
            bySql = bySql & " AND " & glCommander.DataPesquisaHora(Today) & " BETWEEN ProdutoScanntech.DataInicio And ProdutoScanntech.DataFim"
            bySql = bySql & " GROUP BY ProdutoScanntech.Identificador, ProdutoScanntech.Tipo, ProdutoScanntech.CondicaoQuantidade, ProdutoScanntech.Paga, ProdutoScanntech.Desconto, ProdutoScanntech.Preco, ProdutoScanntech.LimitePromocao"
            ' Header of the current promotion, limited to rows with CondicaoQuantidade > 0 that
            ' are valid today. Only the first returned row is read; with none, rsPromocao is at
            ' EOF and no type branch runs.
            rsPromocao.Open(bySql, dbCupomLite, True, 0, 10)

            ' Total quantity sold of the promotion's barcodes. The CASE and the WHERE count only
            ' promotion rows with CondicaoQuantidade above 0. QuantidadeBarra is the ProdutoBarra
            ' quantity of the barcode, or 1 when null.
            bySql = "SELECT SUM(CASE ProdutoScanntech.CondicaoQuantidade WHEN 0 THEN 0 ELSE TempDescontoCompumate.Quantidade END) AS CondicaoQuantidadeComprada, IFNULL(ProdutoBarra.Quantidade,1) AS QuantidadeBarra"
            bySql = bySql & " FROM TempDescontoCompumate"
            bySql = bySql & " INNER JOIN PDV.ProdutoBarra As ProdutoBarra On TempDescontoCompumate.Produto = ProdutoBarra.Produto And TempDescontoCompumate.BarraItem = ProdutoBarra.Barra"
            bySql = bySql & " INNER JOIN PDV.ProdutoScanntech As ProdutoScanntech On (ProdutoScanntech.CondicaoBarra = ProdutoBarra.Barra Or ProdutoScanntech.BeneficioBarra = ProdutoBarra.Barra)"
            bySql = bySql & " WHERE TempDescontoCompumate.ItemControle = '" & byMovimento_Controle & "'"
            bySql = bySql & " AND ProdutoBarra.Barra > 0"
            bySql = bySql & " AND ProdutoScanntech.Identificador = " & rsCondicaoCompumate("Identificador")
            bySql = bySql & " AND ProdutoScanntech.CondicaoQuantidade > 0"
            bySql = bySql & " GROUP BY ProdutoScanntech.Identificador"
            rsCondicao.Open(bySql, dbCupomLite, True, 0, 10)

            ' No matching row means nothing was bought: quantity 0 and a barcode factor of 1,
            ' which keeps the PRECIO_FIJO divisions defined.
            If rsCondicao.EOF = False Then
                dbCondicaoQuantidadeComprada = rsCondicao("CondicaoQuantidadeComprada")
                dbQuantidadeBarra = rsCondicao("QuantidadeBarra")
            Else
                dbCondicaoQuantidadeComprada = 0
                dbQuantidadeBarra = 1
            End If
            ' Budget and multiples start at zero each pass; each type branch sets its own.
            dbTotalPromocaoVendidap = 0
            inCondicao = 0

            bySql = "SELECT TempDescontoCompumate.Controle, TempDescontoCompumate.Quantidade, TempDescontoCompumate.QuantidadeCaixa, TempDescontoCompumate.ValorUnitario, IFNULL(TempDescontoCompumate.ValorDesconto,0) AS ValorDesconto, TempDescontoCompumate.TotalItem,"
            bySql = bySql & " TempDescontoCompumate.ValorAdicional, TempDescontoCompumate.PrecoVenda"
            bySql = bySql & " FROM TempDescontoCompumate"
            bySql = bySql & " INNER JOIN PDV.ProdutoBarra AS ProdutoBarra ON TempDescontoCompumate.Produto = ProdutoBarra.Produto AND TempDescontoCompumate.BarraItem = ProdutoBarra.Barra"
            bySql = bySql & " INNER JOIN PDV.ProdutoScanntech AS ProdutoScanntech ON ProdutoScanntech.CondicaoBarra = ProdutoBarra.Barra"
            bySql = bySql & " WHERE TempDescontoCompumate.ItemControle = '" & byMovimento_Controle & "'"
            bySql = bySql & " AND ProdutoScanntech.CondicaoBarra <> '0' AND ProdutoBarra.Barra > 0"
            bySql = bySql & " AND ProdutoScanntech.Identificador = " & rsCondicaoCompumate("Identificador")
            bySql = bySql & " AND ProdutoScanntech.CondicaoQuantidade > 0"
            bySql = bySql & " ORDER BY TempDescontoCompumate.Item"
            ' Condition rows of the promotion in item order. The LLEVA_PAGA, DESCUENTO_VARIABLE,
            ' PRECIO_FIJO and DESCUENTO_FIJO branches re-query and walk this same cursor.
            rsLiveCompumate.Open(bySql, dbCupomLite, True, 0, 10)


            Do While rsLiveCompumate.EOF = False
                ' Restores a condition row before the promotion is recalculated. It fires when the
                ' row carries a discount and nothing has been priced yet in this call. In
                ' whole-sale mode it fires until a row of this promotion has been restored, or on
                ' every row for PRECIO_FIJO. In net-unit-price mode it fires whenever
                ' ValorUnitario differs from PrecoVenda.
                If (rsLiveCompumate("ValorDesconto") > 0 And blEntrouNoDesconto = False) Or
                (byMovimentoItem_Controle = "" And (blEntrouPromocaoPrecioFijo = False Or rsPromocao("Tipo") = "PRECIO_FIJO")) Or
                (glImprimirValorUnitarioLiquido = True And rsLiveCompumate("PrecoVenda") <> rsLiveCompumate("ValorUnitario")) Then

                    If glImprimirValorUnitarioLiquido = False Then
                        ' Adds the stored discount back to the discounted total: unit 8, quantity
                        ' 2 and discount 4 give 8 × 2 + 4 = 20, rounded to two decimals.
                        dbValorLiquido = Format((rsLiveCompumate("ValorUnitario") * rsLiveCompumate("Quantidade")) + rsLiveCompumate("ValorDesconto"), "0.00")
                    Else
                        ' In net-unit-price mode the list price is the base: PrecoVenda 10 ×
                        ' quantity 2 = 20.
                        dbValorLiquido = Format(rsLiveCompumate("PrecoVenda") * rsLiveCompumate("Quantidade"), "0.00")
                    End If
                    RsUpdate.Add("", Nothing)
                    RsUpdate.Add("ValorDesconto", 0)
                    ' ValorUnitario is per unit of Quantidade and ValorUnitarioAux per unit of
                    ' QuantidadeCaixa, both derived from the same total.
                    RsUpdate.Add("ValorUnitario", (dbValorLiquido / rsLiveCompumate("Quantidade")))
                    RsUpdate.Add("ValorUnitarioAux", (dbValorLiquido / rsLiveCompumate("QuantidadeCaixa")))
                    ' Clearing RefProduto removes the COMPUMATE marker that the whole-sale reset
                    ' matches on.
                    RsUpdate.Add("RefProduto", "", Recordset.TP.Txt)
                    RsUpdate.Add("NaoPermitirDesconto", 0, Recordset.TP.Nmr)
                    RsUpdate.Add("TotalItem", dbValorLiquido)
                    RsUpdate.Add("DataAlt", Today & " " & TimeOfDay(), Recordset.TP.Dat)
                    RsUpdate.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Nmr)
                    dbCupomLite.Execute("UPDATE MovimentoItem " & RsUpdate.Update(False) & " WHERE Controle = '" & rsLiveCompumate("Controle") & "'")


                    ' The same restored values are mirrored into the temp row, so the promotion
                    ' arithmetic below reads the undiscounted prices.
                    RsUpdate.Add("", Nothing)
                    RsUpdate.Add("ValorUnitario", (dbValorLiquido / rsLiveCompumate("Quantidade")))
                    RsUpdate.Add("ValorDesconto", 0)
                    RsUpdate.Add("TotalItem", dbValorLiquido)
                    dbCupomLite.Execute("UPDATE TempDescontoCompumate " & RsUpdate.Update(False) & " WHERE Controle = '" & rsLiveCompumate("Controle") & "'")

                    ' Re-queried so the outer cursor reflects the restored temp values.
                    rsCondicaoCompumate.Requery()
                    ' Set for every promotion type. In whole-sale mode, later rows of this
                    ' promotion are then restored only for PRECIO_FIJO or when another condition
                    ' holds.
                    blEntrouPromocaoPrecioFijo = True
                End If
                rsLiveCompumate.MoveNext()
            Loop

            bySql = "SELECT TempDescontoCompumate.Controle, TempDescontoCompumate.Produto, TempDescontoCompumate.Quantidade, TempDescontoCompumate.QuantidadeCaixa, TempDescontoCompumate.ValorUnitario, IFNULL(TempDescontoCompumate.ValorDesconto,0) AS ValorDesconto, TempDescontoCompumate.ValorAdicional,"
            bySql = bySql & " ProdutoScanntech.BeneficioQuantidade, ProdutoScanntech.Desconto, TempDescontoCompumate.TotalItem, TempDescontoCompumate.QuantidadeNoMovimento, TempDescontoCompumate.PrecoVenda"
            bySql = bySql & " FROM TempDescontoCompumate"
            bySql = bySql & " INNER JOIN PDV.ProdutoBarra AS ProdutoBarra ON TempDescontoCompumate.Produto = ProdutoBarra.Produto AND TempDescontoCompumate.BarraItem = ProdutoBarra.Barra"
            bySql = bySql & " INNER JOIN PDV.ProdutoScanntech AS ProdutoScanntech ON ProdutoScanntech.BeneficioBarra = ProdutoBarra.Barra"
            bySql = bySql & " WHERE TempDescontoCompumate.ItemControle = '" & byMovimento_Controle & "'"
            bySql = bySql & " AND ProdutoBarra.Barra > 0"
            bySql = bySql & " AND ProdutoScanntech.Identificador = " & rsCondicaoCompumate("Identificador")
            bySql = bySql & " AND ProdutoScanntech.BeneficioQuantidade > 0"
            bySql = bySql & " ORDER BY TempDescontoCompumate.Item"
            ' Benefit rows of the promotion: items whose barcode is its BeneficioBarra with
            ' BeneficioQuantidade > 0. They carry the benefit quantity and percentage used by the
            ' ADICIONAL branches.
            rsBeneficioCompumate.Open(bySql, dbCupomLite, True, 0, 10)

            ' Same restore rule as for condition rows. Because blEntrouPromocaoPrecioFijo may
            ' already be True, the whole-sale case restores benefit rows only for PRECIO_FIJO or
            ' while no row of this promotion has been restored yet.
            Do While rsBeneficioCompumate.EOF = False
                If (rsBeneficioCompumate("ValorDesconto") > 0 And blEntrouNoDesconto = False) Or
                (byMovimentoItem_Controle = "" And (blEntrouPromocaoPrecioFijo = False Or rsPromocao("Tipo") = "PRECIO_FIJO")) Or
                (glImprimirValorUnitarioLiquido = True And rsBeneficioCompumate("PrecoVenda") <> rsBeneficioCompumate("ValorUnitario")) Then

                    If glImprimirValorUnitarioLiquido = False Then
                        dbValorLiquido = Format((rsBeneficioCompumate("ValorUnitario") * rsBeneficioCompumate("Quantidade")) + rsBeneficioCompumate("ValorDesconto"), "0.00")
                    Else
                        dbValorLiquido = Format(rsBeneficioCompumate("PrecoVenda") * rsBeneficioCompumate("Quantidade"), "0.00")
                    End If

                    RsUpdate.Add("", Nothing)
                    RsUpdate.Add("ValorDesconto", 0)
                    RsUpdate.Add("ValorUnitario", (dbValorLiquido / rsBeneficioCompumate("Quantidade")))
                    RsUpdate.Add("ValorUnitarioAux", (dbValorLiquido / rsBeneficioCompumate("QuantidadeCaixa")))
                    RsUpdate.Add("NaoPermitirDesconto", 0, Recordset.TP.Nmr)
                    RsUpdate.Add("TotalItem", dbValorLiquido)
                    RsUpdate.Add("DataAlt", Today & " " & TimeOfDay(), Recordset.TP.Dat)
                    RsUpdate.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Nmr)
                    dbCupomLite.Execute("UPDATE MovimentoItem " & RsUpdate.Update(False) & " WHERE Controle = '" & rsBeneficioCompumate("Controle") & "'")


                    RsUpdate.Add("", Nothing)
                    RsUpdate.Add("ValorUnitario", (dbValorLiquido / rsBeneficioCompumate("Quantidade")))
                    RsUpdate.Add("ValorDesconto", 0)
                    RsUpdate.Add("TotalItem", dbValorLiquido)
                    dbCupomLite.Execute("UPDATE TempDescontoCompumate " & RsUpdate.Update(False) & " WHERE Controle = '" & rsBeneficioCompumate("Controle") & "'")

                    rsCondicaoCompumate.Requery()
                    blEntrouPromocaoPrecioFijo = True
                End If
                rsBeneficioCompumate.MoveNext()
            Loop

            ' Re-read after the restores and put back on the first benefit row; the ADICIONAL
            ' branches test EOF here to require at least one benefit row.
            rsBeneficioCompumate.Requery()
            If rsPromocao.EOF = False Then
                ' Type branches run only when the bought condition quantity reaches
                ' CondicaoQuantidade. With 2 bought against 3 required, all of them are skipped.
                If dbCondicaoQuantidadeComprada >= rsPromocao("CondicaoQuantidade") Then
                    If rsPromocao("Tipo") = "LLEVA_PAGA" Then
                        ' Complete multiples bought, capped by LimitePromocao when that is
                        ' positive. 7 bought with CondicaoQuantidade 3 gives 2; a limit of 1
                        ' lowers it to 1.
                        inCondicao = Math.Truncate(dbCondicaoQuantidadeComprada / rsPromocao("CondicaoQuantidade"))
                        If inCondicao > rsPromocao("LimitePromocao") And rsPromocao("LimitePromocao") > 0 Then inCondicao = rsPromocao("LimitePromocao")
                        ' Free units are CondicaoQuantidade minus Paga per multiple: 3 and 2 with
                        ' 2 multiples give (3 − 2) × 2 = 2.
                        dbTotalPromocaoVendidap = (rsPromocao("CondicaoQuantidade") - rsPromocao("Paga")) * inCondicao

                        ' Restarts the condition cursor, which the restore loop left at its end.
                        rsLiveCompumate.Requery()
                        Do While rsLiveCompumate.EOF = False
                            If dbTotalPromocaoVendidap <= 0 Then
                                Exit Do
                            End If
                            ' Once the rows already priced for this promotion outnumber the free
                            ' units left, the current row goes to DeletaTempDescontoCompumate and
                            ' the branch stops.
                            If inLimiteVendaPromocao > dbTotalPromocaoVendidap Then
                                DeletaTempDescontoCompumate(rsPromocao("Identificador"), rsLiveCompumate("Controle"), rsLiveCompumate("Quantidade"), "", 0, inControladorTemp)
                                Exit Do
                            End If
                            blEntrouNoDesconto = True

                            ' The row takes the smaller of its quantity and the free units left.
                            ' With 2 free and a row of 5 at unit 10, the discount is 20 and none
                            ' are left. With a row of 1, the discount is 10 and 1 unit carries to
                            ' the next row.
                            If rsLiveCompumate("Quantidade") >= dbTotalPromocaoVendidap Then
                                dbValorDesconto = rsLiveCompumate("ValorUnitario") * dbTotalPromocaoVendidap
                                inControladorTemp = dbTotalPromocaoVendidap
                                dbTotalPromocaoVendidap = 0
                            Else
                                dbValorDesconto = rsLiveCompumate("ValorUnitario") * rsLiveCompumate("Quantidade")
                                dbTotalPromocaoVendidap = dbTotalPromocaoVendidap - rsLiveCompumate("Quantidade")
                            End If

                            ' Net total after the free units: 10 × 5 − 20 = 30, rounded to two
                            ' decimals; the unit prices below are derived from it.
                            dbValorLiquido = Format((rsLiveCompumate("ValorUnitario") * rsLiveCompumate("Quantidade")) - dbValorDesconto, "0.00")
                            inLimiteVendaPromocao = inLimiteVendaPromocao + 1

                            RsUpdate.Add("", Nothing)
                            RsUpdate.Add("ValorDesconto", dbValorDesconto)
                            RsUpdate.Add("ValorUnitario", (dbValorLiquido / rsLiveCompumate("Quantidade")))
                            RsUpdate.Add("ValorUnitarioAux", (dbValorLiquido / rsLiveCompumate("QuantidadeCaixa")))
                            RsUpdate.Add("TotalItem", dbValorLiquido)
                            ' The COMPUMATE prefix in RefProduto lets the next whole-sale call
                            ' reset this row; NaoPermitirDesconto is written as 1 with it.
                            RsUpdate.Add("RefProduto", "COMPUMATE - LLEVA_PAGA", Recordset.TP.Txt)
                            RsUpdate.Add("NaoPermitirDesconto", 1, Recordset.TP.Nmr)
                            RsUpdate.Add("DataAlt", Today & " " & TimeOfDay(), Recordset.TP.Dat)
                            RsUpdate.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Nmr)
                            dbCupomLite.Execute("UPDATE MovimentoItem " & RsUpdate.Update(False) & " WHERE Controle = '" & rsLiveCompumate("Controle") & "'")

                            RsUpdate.Add("", Nothing)
                            RsUpdate.Add("ValorDesconto", dbValorDesconto)
                            dbCupomLite.Execute("UPDATE TempDescontoCompumate " & RsUpdate.Update(False) & " WHERE Controle = '" & rsLiveCompumate("Controle") & "'")

                            DeletaTempDescontoCompumate(rsPromocao("Identificador"), rsLiveCompumate("Controle"), rsLiveCompumate("Quantidade"), "", 0, inControladorTemp)
                            rsLiveCompumate.MoveNext()
                        Loop
                        ' After the loop it is called once more with no row Controle and the
                        ' promotion's CondicaoQuantidade.
                        DeletaTempDescontoCompumate(rsPromocao("Identificador"), "", rsPromocao("CondicaoQuantidade"), "", 0, inControladorTemp)
                    End If

                    '=============================================================================================================
                    '=============================================================================================================
                    'DESCUENTO_VARIABLE
                    '=============================================================================================================
                    '=============================================================================================================
                    If rsPromocao("Tipo") = "DESCUENTO_VARIABLE" Then
                        ' The bought quantity is not divided here: starting from 999999 multiples
                        ' means that, without a positive LimitePromocao, every condition row gets
                        ' the percentage.
                        inCondicao = 999999
                        Dim inControllerPromocaoECPF As Integer = 0

                        ' VendasComDescontoECPF receives the type and the outer row's author and
                        ' product, and its result is subtracted from LimitePromocao. With limit 5
                        ' and a result of 2, at most 3 multiples are priced.
                        inControllerPromocaoECPF = VendasComDescontoECPF(rsPromocao("Tipo"), rsCondicaoCompumate("Autor"), rsCondicaoCompumate("Produto"))

                        If inCondicao > rsPromocao("LimitePromocao") - inControllerPromocaoECPF And rsPromocao("LimitePromocao") > 0 Then inCondicao = rsPromocao("LimitePromocao") - inControllerPromocaoECPF
                        ' Units that may get the percentage are multiples × CondicaoQuantidade,
                        ' e.g. 3 × 2 = 6.
                        dbTotalPromocaoVendidap = inCondicao * rsPromocao("CondicaoQuantidade")

                        rsLiveCompumate.Requery()
                        Do While rsLiveCompumate.EOF = False
                            If dbTotalPromocaoVendidap <= 0 Then
                                ' With the units used up, the rest goes to
                                ' DeletaTempDescontoCompumate with inLimiteVendaPromocao minus the
                                ' units allowed.
                                DeletaTempDescontoCompumate(rsPromocao("Identificador"), "", rsLiveCompumate("Quantidade"), "", 0, (inLimiteVendaPromocao - (inCondicao * rsPromocao("CondicaoQuantidade"))))
                                Exit Do
                            End If
                            blEntrouNoDesconto = True

                            If rsLiveCompumate("Quantidade") >= dbTotalPromocaoVendidap Then
                                ' Desconto is a percentage of the discounted units' value. Unit
                                ' 10, 3 units and Desconto 20 give 10 × 3 / 100 × 20 = 6, so a row
                                ' total of 30 becomes 24.
                                dbValorDesconto = ((rsLiveCompumate("ValorUnitario") * dbTotalPromocaoVendidap) / 100) * rsPromocao("Desconto")
                                dbTotalPromocaoVendidap = 0
                            Else
                                dbValorDesconto = ((rsLiveCompumate("ValorUnitario") * rsLiveCompumate("Quantidade")) / 100) * rsPromocao("Desconto")
                                dbTotalPromocaoVendidap = dbTotalPromocaoVendidap - rsLiveCompumate("Quantidade")
                            End If

                            dbValorLiquido = Format((rsLiveCompumate("ValorUnitario") * rsLiveCompumate("Quantidade")) - dbValorDesconto, "0.00")

                            RsUpdate.Add("", Nothing)
                            RsUpdate.Add("ValorDesconto", dbValorDesconto)
                            RsUpdate.Add("ValorUnitario", (dbValorLiquido / rsLiveCompumate("Quantidade")))
                            RsUpdate.Add("ValorUnitarioAux", (dbValorLiquido / rsLiveCompumate("QuantidadeCaixa")))
                            RsUpdate.Add("TotalItem", dbValorLiquido)
                            RsUpdate.Add("RefProduto", "COMPUMATE - DESCUENTO_VARIABLE", Recordset.TP.Txt)
                            RsUpdate.Add("NaoPermitirDesconto", 1, Recordset.TP.Nmr)
                            RsUpdate.Add("DataAlt", Today & " " & TimeOfDay(), Recordset.TP.Dat)
                            RsUpdate.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Nmr)
                            dbCupomLite.Execute("UPDATE MovimentoItem " & RsUpdate.Update(False) & " WHERE Controle = '" & rsLiveCompumate("Controle") & "'")

                            RsUpdate.Add("", Nothing)
                            RsUpdate.Add("ValorDesconto", dbValorDesconto)
                            dbCupomLite.Execute("UPDATE TempDescontoCompumate " & RsUpdate.Update(False) & " WHERE Controle = '" & rsLiveCompumate("Controle") & "'")

                            DeletaTempDescontoCompumate(rsPromocao("Identificador"), rsLiveCompumate("Controle"), rsLiveCompumate("Quantidade"), "", 0, inControladorTemp)
                            rsLiveCompumate.MoveNext()
                        Loop
                    End If

                    '=============================================================================================================
                    '=============================================================================================================
                    'PRECIO_FIJO
                    '=============================================================================================================
                    '=============================================================================================================
                    If rsPromocao("Tipo") = "PRECIO_FIJO" Then
                        Dim inControllerPromocaoECPF As Integer = 0
                        inControllerPromocaoECPF = VendasComDescontoECPF(rsPromocao("Tipo"), rsCondicaoCompumate("Autor"), rsCondicaoCompumate("Produto"))

                        ' Each complete multiple of CondicaoQuantidade is sold for Preco;
                        ' multiples are capped as in DESCUENTO_VARIABLE.
                        inCondicao = Math.Truncate(dbCondicaoQuantidadeComprada / rsPromocao("CondicaoQuantidade"))
                        If inCondicao > rsPromocao("LimitePromocao") - inControllerPromocaoECPF And rsPromocao("LimitePromocao") > 0 Then inCondicao = rsPromocao("LimitePromocao") - inControllerPromocaoECPF

                        dbTotalPromocaoVendidap = inCondicao * rsPromocao("CondicaoQuantidade")
                        ' With payment conditions on, units priced for this promotion on earlier
                        ' passes are subtracted from the budget, so that allowance is not granted
                        ' again.
                        If glPromocaoComCondicaoPagamento = True Then
                            dbTotalPromocaoVendidap -= inLimiteVendaPromocao
                        End If

                        If inCondicao = 0 Then
                            DeletaTempDescontoCompumate(rsPromocao("Identificador"), rsLiveCompumate("Controle"), rsLiveCompumate("Quantidade"), "", 0, inControladorTemp)
                        End If
                        rsLiveCompumate.Requery()
                        Do While rsLiveCompumate.EOF = False
                            If dbTotalPromocaoVendidap <= 0 Then
                                DeletaTempDescontoCompumate(rsPromocao("Identificador"), "", rsLiveCompumate("Quantidade"), "", 0, (inLimiteVendaPromocao - (inCondicao * rsPromocao("CondicaoQuantidade"))))
                                Exit Do
                            End If

                            ' Quantities in this branch count as Quantidade / QuantidadeBarra:
                            ' Quantidade 12 on a barcode with QuantidadeBarra 6 counts as 2.
                            inLimiteVendaPromocao += rsLiveCompumate("Quantidade") / dbQuantidadeBarra

                            blEntrouNoDesconto = True
                            If rsLiveCompumate("Quantidade") / dbQuantidadeBarra >= dbTotalPromocaoVendidap Then
                                ' Discount per counted unit is the current price (ValorUnitario
                                ' minus ValorAdicional, times QuantidadeBarra) minus the fixed
                                ' unit price Preco / CondicaoQuantidade. Unit 12, adicional 0,
                                ' factor 1 and Preco 30 for 3 give 12 − 10 = 2 per unit, so 3
                                ' units give 6.
                                dbValorDesconto = (((rsLiveCompumate("ValorUnitario") - rsLiveCompumate("ValorAdicional")) * dbQuantidadeBarra) - (rsPromocao("Preco") / rsPromocao("CondicaoQuantidade"))) * dbTotalPromocaoVendidap
                                dbTotalPromocaoVendidap = 0
                            Else
                                dbValorDesconto = (((rsLiveCompumate("ValorUnitario") - rsLiveCompumate("ValorAdicional")) * dbQuantidadeBarra) - (rsPromocao("Preco") / rsPromocao("CondicaoQuantidade"))) * rsLiveCompumate("Quantidade") / dbQuantidadeBarra
                                dbTotalPromocaoVendidap = dbTotalPromocaoVendidap - (rsLiveCompumate("Quantidade") / dbQuantidadeBarra)
                            End If

                            ' A positive rounded discount lowers the total. A zero or negative one
                            ' means the item costs less than the fixed price, so the difference is
                            ' added and the discount is stored as 0. Unit 9 against a fixed 10
                            ' gives −3 for 3 units, so a total of 27 becomes 30.
                            If Format(dbValorDesconto, "0.00") > 0 Then
                                dbValorLiquido = Format((rsLiveCompumate("TotalItem") + rsLiveCompumate("ValorDesconto")) - dbValorDesconto, "0.00")
                            Else
                                dbValorLiquido = Format((rsLiveCompumate("TotalItem") + rsLiveCompumate("ValorDesconto")) + Math.Abs(dbValorDesconto), "0.00")
                                dbValorDesconto = 0
                            End If


                            RsUpdate.Add("", Nothing)
                            RsUpdate.Add("ValorDesconto", dbValorDesconto)
                            RsUpdate.Add("ValorUnitario", (dbValorLiquido / rsLiveCompumate("Quantidade")))
                            RsUpdate.Add("ValorUnitarioAux", (dbValorLiquido / rsLiveCompumate("QuantidadeCaixa")))
                            RsUpdate.Add("TotalItem", dbValorLiquido)
                            RsUpdate.Add("RefProduto", "COMPUMATE - PRECIO_FIJO", Recordset.TP.Txt)
                            RsUpdate.Add("NaoPermitirDesconto", 1, Recordset.TP.Nmr)
                            RsUpdate.Add("DataAlt", Today & " " & TimeOfDay(), Recordset.TP.Dat)
                            RsUpdate.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Nmr)
                            dbCupomLite.Execute("UPDATE MovimentoItem " & RsUpdate.Update(False) & " WHERE Controle = '" & rsLiveCompumate("Controle") & "'")


                            RsUpdate.Add("", Nothing)
                            RsUpdate.Add("ValorDesconto", dbValorDesconto)
                            dbCupomLite.Execute("UPDATE TempDescontoCompumate " & RsUpdate.Update(False) & " WHERE Controle = '" & rsLiveCompumate("Controle") & "'")

                            DeletaTempDescontoCompumate(rsPromocao("Identificador"), rsLiveCompumate("Controle"), rsLiveCompumate("Quantidade"), "", 0, inControladorTemp)

                            rsLiveCompumate.MoveNext()
                        Loop
                    End If

                    '=============================================================================================================
                    '=============================================================================================================
                    'ADICIONAL_REGALO
                    '=============================================================================================================
                    '=============================================================================================================
                    If rsPromocao("Tipo") = "ADICIONAL_REGALO" And rsBeneficioCompumate.EOF = False Then
                        ' Benefit units become free for each complete multiple of the condition;
                        ' at least one benefit row is required.
                        inCondicao = Math.Truncate(dbCondicaoQuantidadeComprada / rsPromocao("CondicaoQuantidade"))
                        If inCondicao > rsPromocao("LimitePromocao") And rsPromocao("LimitePromocao") > 0 Then inCondicao = rsPromocao("LimitePromocao")
                        ' Free benefit units are the first benefit row's BeneficioQuantidade ×
                        ' multiples, e.g. 1 × 2 = 2.
                        dbTotalPromocaoVendidap = rsBeneficioCompumate("BeneficioQuantidade") * inCondicao

                        rsBeneficioCompumate.Requery()
                        Do While rsBeneficioCompumate.EOF = False
                            If dbTotalPromocaoVendidap <= 0 Then
                                DeletaTempDescontoCompumate(rsPromocao("Identificador"), "", rsLiveCompumate("Quantidade"), "", 0, (inLimiteVendaPromocao - (inCondicao * rsPromocao("CondicaoQuantidade"))))
                                Exit Do
                            End If
                            ' Unit price before the row's existing discount: ValorUnitario plus
                            ' ValorDesconto spread over QuantidadeNoMovimento. Unit 4 with a
                            ' discount of 2 over 2 units gives 5.
                            Dim dbValorDescontoRegalo As Decimal = rsBeneficioCompumate("ValorUnitario") + (rsBeneficioCompumate("ValorDesconto") / rsBeneficioCompumate("QuantidadeNoMovimento"))

                            blEntrouNoDesconto = True
                            ' The discount covers the smaller of the row quantity and the free
                            ' units left: 1 free unit on a row of 2 at 5 gives 5.
                            If rsBeneficioCompumate("Quantidade") >= dbTotalPromocaoVendidap Then
                                dbValorDesconto = dbValorDescontoRegalo * dbTotalPromocaoVendidap
                                inControladorTemp = dbTotalPromocaoVendidap
                                dbTotalPromocaoVendidap = 0
                            Else
                                dbValorDesconto = rsBeneficioCompumate("ValorUnitario") * rsBeneficioCompumate("Quantidade")
                                dbTotalPromocaoVendidap = dbTotalPromocaoVendidap - rsBeneficioCompumate("Quantidade")
                                inControladorTemp = dbTotalPromocaoVendidap
                            End If

                            ' Net total is the pre-discount price × QuantidadeNoMovimento minus
                            ' the new and the existing discount: 5 × 2 − (5 + 2) = 3.
                            dbValorLiquido = Format((dbValorDescontoRegalo * rsBeneficioCompumate("QuantidadeNoMovimento")) - (dbValorDesconto + rsBeneficioCompumate("ValorDesconto")), "0.00")

                            RsUpdate.Add("", Nothing)
                            ' The stored discount is cumulative: new 5 plus existing 2 gives 7.
                            RsUpdate.Add("ValorDesconto", dbValorDesconto + rsBeneficioCompumate("ValorDesconto"))
                            RsUpdate.Add("ValorUnitario", (dbValorLiquido / rsBeneficioCompumate("QuantidadeNoMovimento")))
                            RsUpdate.Add("ValorUnitarioAux", (dbValorLiquido / rsBeneficioCompumate("QuantidadeCaixa")))
                            RsUpdate.Add("TotalItem", dbValorLiquido)
                            RsUpdate.Add("RefProduto", "COMPUMATE - ADICIONAL_REGALO", Recordset.TP.Txt)
                            RsUpdate.Add("NaoPermitirDesconto", 1, Recordset.TP.Nmr)
                            RsUpdate.Add("DataAlt", Today & " " & TimeOfDay(), Recordset.TP.Dat)
                            RsUpdate.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Nmr)
                            dbCupomLite.Execute("UPDATE MovimentoItem " & RsUpdate.Update(False) & " WHERE Controle = '" & rsBeneficioCompumate("Controle") & "'")

                            RsUpdate.Add("", Nothing)
                            RsUpdate.Add("ValorDesconto", dbValorDesconto + rsBeneficioCompumate("ValorDesconto"))
                            RsUpdate.Add("ValorUnitario", (dbValorLiquido / rsBeneficioCompumate("QuantidadeNoMovimento")))
                            RsUpdate.Add("TotalItem", dbValorLiquido)
                            dbCupomLite.Execute("UPDATE TempDescontoCompumate " & RsUpdate.Update(False) & " WHERE Controle = '" & rsBeneficioCompumate("Controle") & "'")

                            DeletaTempDescontoCompumate(rsPromocao("Identificador"), "", inControladorTemp, rsBeneficioCompumate("Controle"), rsBeneficioCompumate("Quantidade"), inControladorTemp)
                            rsBeneficioCompumate.MoveNext()
                        Loop
                    End If

                    '=============================================================================================================
                    '=============================================================================================================
                    'ADICIONAL_DESCUENTO
                    '=============================================================================================================
                    '=============================================================================================================
                    If rsPromocao("Tipo") = "ADICIONAL_DESCUENTO" And rsBeneficioCompumate.EOF = False Then
                        ' Desconto percent comes off benefit units; multiples are computed as for
                        ' ADICIONAL_REGALO.
                        rsBeneficioCompumate.Requery()
                        inCondicao = Math.Truncate(dbCondicaoQuantidadeComprada / rsPromocao("CondicaoQuantidade"))
                        If inCondicao > rsPromocao("LimitePromocao") And rsPromocao("LimitePromocao") > 0 Then inCondicao = rsPromocao("LimitePromocao")

                        ' Discounted benefit units are BeneficioQuantidade × multiples.
                        dbTotalPromocaoVendidap = rsBeneficioCompumate("BeneficioQuantidade") * inCondicao

                        Do While rsBeneficioCompumate.EOF = False
                            If dbTotalPromocaoVendidap <= 0 Then
                                DeletaTempDescontoCompumate(rsPromocao("Identificador"), "", rsLiveCompumate("Quantidade"), "", 0, (inLimiteVendaPromocao - (inCondicao * rsPromocao("CondicaoQuantidade"))))
                                Exit Do
                            End If
                            blEntrouNoDesconto = True
                            dbValorLiquido = Format(rsBeneficioCompumate("ValorUnitario") * rsBeneficioCompumate("Quantidade"), "0.00")
                            ' Per-unit discount, later multiplied by the smaller of quantity and
                            ' units left. Unit 20 with Desconto 50 gives 10 per unit. With 2 units
                            ' left on a row of 3, the discount is 20 and the total 60 becomes 40.
                            dbValorDesconto = rsBeneficioCompumate("ValorUnitario") / 100 * rsBeneficioCompumate("Desconto")
                            If rsBeneficioCompumate("Quantidade") >= dbTotalPromocaoVendidap Then
                                dbValorDesconto = dbValorDesconto * dbTotalPromocaoVendidap
                                inControladorTemp = dbTotalPromocaoVendidap
                                dbTotalPromocaoVendidap = 0
                            Else
                                dbValorDesconto = dbValorDesconto * rsBeneficioCompumate("Quantidade")
                                dbTotalPromocaoVendidap = dbTotalPromocaoVendidap - rsBeneficioCompumate("Quantidade")
                                inControladorTemp = dbTotalPromocaoVendidap
                            End If

                            ' Rounded before subtraction, so the stored discount and total add up
                            ' to the rounded gross.
                            dbValorDesconto = Format(dbValorDesconto, "0.00")

                            dbValorLiquido = Format(dbValorLiquido - dbValorDesconto, "0.00")

                            RsUpdate.Add("", Nothing)
                            RsUpdate.Add("ValorDesconto", dbValorDesconto)
                            RsUpdate.Add("ValorUnitario", (dbValorLiquido / rsBeneficioCompumate("Quantidade")))
                            RsUpdate.Add("ValorUnitarioAux", (dbValorLiquido / rsBeneficioCompumate("QuantidadeCaixa")))
                            RsUpdate.Add("TotalItem", dbValorLiquido)
                            RsUpdate.Add("RefProduto", "COMPUMATE - ADICIONAL_DESCUENTO", Recordset.TP.Txt)
                            RsUpdate.Add("NaoPermitirDesconto", 1, Recordset.TP.Nmr)
                            RsUpdate.Add("DataAlt", Today & " " & TimeOfDay(), Recordset.TP.Dat)
                            RsUpdate.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Nmr)
                            dbCupomLite.Execute("UPDATE MovimentoItem " & RsUpdate.Update(False) & " WHERE Controle = '" & rsBeneficioCompumate("Controle") & "'")

                            RsUpdate.Add("", Nothing)
                            RsUpdate.Add("ValorDesconto", dbValorDesconto)
                            dbCupomLite.Execute("UPDATE TempDescontoCompumate " & RsUpdate.Update(False) & " WHERE Controle = '" & rsBeneficioCompumate("Controle") & "'")

                            DeletaTempDescontoCompumate(rsPromocao("Identificador"), "", rsPromocao("CondicaoQuantidade"), rsBeneficioCompumate("Controle"), rsBeneficioCompumate("Quantidade"), inControladorTemp)


                            rsBeneficioCompumate.MoveNext()
                        Loop
                    End If

                    '=============================================================================================================
                    '=============================================================================================================
                    'DESCUENTO_FIJO
                    '=============================================================================================================
                    '=============================================================================================================
                    If rsPromocao("Tipo") = "DESCUENTO_FIJO" Then
                        ' A fixed Desconto amount comes off one unit per complete multiple. Here
                        ' dbTotalPromocaoVendidap holds that amount, not a count, and inCondicao
                        ' counts units still to discount.
                        inControladorTemp = 0
                        Dim inPromocaoTipoECPF As Integer = 0

                        inPromocaoTipoECPF = VendasComDescontoECPF(rsPromocao("Tipo"), rsCondicaoCompumate("Autor"), rsCondicaoCompumate("Produto"))

                        inCondicao = Math.Truncate(dbCondicaoQuantidadeComprada / rsPromocao("CondicaoQuantidade"))
                        If inCondicao > rsPromocao("LimitePromocao") - inPromocaoTipoECPF And rsPromocao("LimitePromocao") > 0 Then inCondicao = rsPromocao("LimitePromocao") - inPromocaoTipoECPF

                        dbTotalPromocaoVendidap = rsPromocao("Desconto")
                        rsLiveCompumate.Requery()
                        Do While rsLiveCompumate.EOF = False
                            If dbTotalPromocaoVendidap <= 0 Then
                                DeletaTempDescontoCompumate(rsPromocao("Identificador"), "", rsLiveCompumate("Quantidade"), "", 0, (inLimiteVendaPromocao - (inCondicao * rsPromocao("CondicaoQuantidade"))))
                                Exit Do
                            End If
                            ' Stops when no multiples remain, either because none were bought or
                            ' because earlier rows used them all.
                            If inCondicao <= 0 Then
                                DeletaTempDescontoCompumate(rsPromocao("Identificador"), "", rsLiveCompumate("Quantidade"), "", 0, (inLimiteVendaPromocao - (inCondicao * rsPromocao("CondicaoQuantidade"))))
                                Exit Do
                            End If
                            blEntrouNoDesconto = True
                            dbValorLiquido = Format(rsLiveCompumate("ValorUnitario") * rsLiveCompumate("Quantidade"), "0.00")
                            ' The discount covers the smaller of the multiples left and the row
                            ' quantity. Desconto 1.5 with 2 multiples on a row of 5 gives 3 and
                            ' uses all of them; on a row of 1 it gives 1.5 and leaves 1.
                            If inCondicao < rsLiveCompumate("Quantidade") Then
                                dbValorDesconto = dbTotalPromocaoVendidap * inCondicao
                                inCondicao = 0
                            Else
                                dbValorDesconto = dbTotalPromocaoVendidap * rsLiveCompumate("Quantidade")
                                inCondicao = inCondicao - rsLiveCompumate("Quantidade")
                            End If

                            ' Clamped so the total never goes negative: a discount of 3 on a row
                            ' worth 2 becomes 2, leaving 0.
                            If dbValorLiquido < dbValorDesconto Then
                                dbValorDesconto = dbValorLiquido
                            End If
                            inControladorTemp = dbTotalPromocaoVendidap
                            dbValorLiquido = Format(dbValorLiquido - dbValorDesconto, "0.00")

                            RsUpdate.Add("", Nothing)
                            RsUpdate.Add("ValorDesconto", dbValorDesconto)
                            RsUpdate.Add("ValorUnitario", (dbValorLiquido / rsLiveCompumate("Quantidade")))
                            RsUpdate.Add("ValorUnitarioAux", (dbValorLiquido / rsLiveCompumate("QuantidadeCaixa")))
                            RsUpdate.Add("TotalItem", dbValorLiquido)
                            RsUpdate.Add("RefProduto", "COMPUMATE - DESCUENTO_FIJO", Recordset.TP.Txt)
                            RsUpdate.Add("NaoPermitirDesconto", 1, Recordset.TP.Nmr)
                            RsUpdate.Add("DataAlt", Today & " " & TimeOfDay(), Recordset.TP.Dat)
                            RsUpdate.Add("OperadorAlt", glCodigoOperador, Recordset.TP.Nmr)
                            dbCupomLite.Execute("UPDATE MovimentoItem " & RsUpdate.Update(False) & " WHERE Controle = '" & rsLiveCompumate("Controle") & "'")

                            RsUpdate.Add("", Nothing)
                            RsUpdate.Add("ValorDesconto", dbValorDesconto)
                            dbCupomLite.Execute("UPDATE TempDescontoCompumate " & RsUpdate.Update(False) & " WHERE Controle = '" & rsLiveCompumate("Controle") & "'")

                            DeletaTempDescontoCompumate(rsPromocao("Identificador"), "", rsLiveCompumate("Quantidade"), rsLiveCompumate("Controle"), 0, rsPromocao("CondicaoQuantidade") * inControladorTemp)
                            rsLiveCompumate.MoveNext()
                        Loop
                    End If
                End If
            End If

            ' The outer recordset is re-queried here instead of advanced, so the loop ends only
            ' when its query returns no rows. Each pass must therefore remove or disqualify the
            ' current offer's rows in TempDescontoCompumate, through DeletaTempDescontoCompumate
            ' and the temp updates above, or the same offer comes back on the next pass. A pass that
            ' wrote nothing (no promotion row, quantity short of the condition, no benefit row in
            ' the sale, a type not handled here) would come back unchanged, so its row is consumed
            ' as a benefit row of which nothing was used.
            rsAlteracoes.Requery()
            If rsAlteracoes("Alteracoes") = dbAlteracoes Then DeletaTempDescontoCompumate(rsCondicaoCompumate("Identificador"), "", 0, rsCondicaoCompumate("Controle"), 0, 0)
            rsCondicaoCompumate.Requery()
        Loop
        ' True only if some type branch got past its exit checks and priced a row during this
        ' call.
        Return blEntrouNoDesconto
    End Function


End Module
