' Applies special prices from ProdutoPrecoDiferenciado to the items of one open receipt held in
' the local SQLite receipt database. GravaPrecoPromocional first checks that the product has a
' tier valid today in the terminal's price list. It then groups the receipt's eligible rows by
' sold unit and original price, finds for each group the highest quantity tier reached, and
' rewrites each row's unit price, discount and total. A single recordset is reopened for the tier
' check, quantity sums, tier lookups and the row loop, so each Open replaces the previous result.
' The code relies on module-level state such as glTblPDVTerminal, glCommander, glItemUnitario and
' glDescontoItem, and expects the product tables to be reachable as PDV from dbCupomLite.
Imports CentralCompumate.Net
Imports SQLiteData

Partial Module PDV

    ''' <summary>
    ''' Reprices the open receipt's items for byProduto, or for its whole price group when the
    ''' special price covers the group. It returns True when at least one item row was
    ''' rewritten. With byExcluirItem set and no tier
    ''' reached, the rows are reset to PrecoVenda plus ValorAdicional.
    ''' </summary>
    Public Function GravaPrecoPromocional(ByVal byControle As String, ByVal byProduto As Double, Optional ByVal byExcluirItem As Boolean = False) As Boolean
        ' The outer loop walks gltblControleItem, which holds the grouped receipt rows.
        Dim gltblControleItem As New RecordsetSQLite
        ' gltblProdutoDif is reopened for every other query, so what it holds depends on the last
        ' Open.
        Dim gltblProdutoDif As New RecordsetSQLite
        Dim glSQL As String
        Dim glValorUnitario As Double
        Dim glAplicarPromocao As Boolean
        ' Counts the rows actually rewritten; the return value depends only on this being above
        ' zero.
        Dim glQtdAplicacoes As Integer
        Dim glOutrosProdutosDoGrupo As Boolean : glOutrosProdutosDoGrupo = False
        Dim gnGrupoProduto As Integer
        Dim glSQLControle As String
        ' The terminal's price list selects which special prices apply, and the ListaPreco joins
        ' below use the same value.
        Dim nListaPreco As Integer = glTblPDVTerminal("ListaPreco")

        ' Checks whether a tier exists: any row for the product in this list whose validity range
        ' contains today at midnight. Without one, nothing changes and the function returns False.
        glSQL = "SELECT ProdutoPrecoDiferenciado.Valor, ProdutoPrecoDiferenciado.PercDesconto, ProdutoPrecoDiferenciado.AbrangerGrupoPreco, Produto.GrupoPreco"
        glSQL &= " FROM ProdutoPrecoDiferenciado"
        glSQL &= " LEFT JOIN Produto ON Produto.Codigo = ProdutoPrecoDiferenciado.Produto"
        glSQL &= " WHERE ProdutoPrecoDiferenciado.ListaPreco = " & nListaPreco
        glSQL &= " AND ProdutoPrecoDiferenciado.Produto = " & byProduto
        glSQL &= " AND " & glCommander.DataPesquisaHora(CStr(Date.Today) & " 00:00:00.000") & " BETWEEN ProdutoPrecoDiferenciado.InicioValidade AND ProdutoPrecoDiferenciado.FimValidade"
        ' Tiers and products are read from dbGeralLite, while receipt rows come from dbCupomLite.
        gltblProdutoDif.Open(glSQL, dbGeralLite)

        If gltblProdutoDif.EOF = False Then

            ' Only the first matching row decides whether the whole price group is covered and
            ' which group that is.
            If glCommander.ValNull(gltblProdutoDif("AbrangerGrupoPreco"), "**") = 1 Then
                glOutrosProdutosDoGrupo = True
            End If
            gnGrupoProduto = glCommander.ValNull(gltblProdutoDif("GrupoPreco"), "**")

            ' Groups eligible rows by sold unit, base unit and original price, summing units and
            ' boxes, so each distinct unit and price combination gets its own tier lookup.
            glSQL = "SELECT MovimentoItem.UN, Produto.Unidade, MovimentoItem.PrecoVenda, SUM(MovimentoItem.Quantidade) AS Quantidade, SUM(MovimentoItem.QuantidadeCaixa) AS QuantidadeCaixa,"
            glSQL &= " ListaPreco.Quantidade AS ProdutoUnidadeQuantidade"
            glSQL &= " FROM MovimentoItem"
            glSQL &= " INNER JOIN PDV.Produto AS Produto ON MovimentoItem.Produto = Produto.Codigo"
            ' ListaPreco.Quantidade is the number of base units in one sold unit; it later turns a
            ' pack price into a per-unit price.
            glSQL &= " LEFT JOIN PDV.ListaPreco AS ListaPreco ON MovimentoItem.Produto = ListaPreco.Produto AND MovimentoItem.UN = ListaPreco.UN AND (ListaPreco.Lista = " & glTblPDVTerminal("ListaPreco") & " OR ListaPreco.ListaOrigem = 'Promocao')"
            glSQL &= " WHERE MovimentoItem.ItemControle = '" & Replace(byControle, "'", "''") & "'"
            ' Group mode needs a positive group number; a group of zero falls back to the single
            ' product.
            If glOutrosProdutosDoGrupo And gnGrupoProduto > 0 Then
                glSQL &= " AND (MovimentoItem.Produto IN (SELECT Codigo FROM Produto WHERE GrupoPreco = " & gnGrupoProduto & "))"
            Else
                glSQL &= " AND MovimentoItem.Produto = " & byProduto
            End If
            If glIgnorarPrecoDiferenciadoQuantoTerPromocao = 1 Then 'Se FALSO, desconsidera os produtos que já tiverem promoção, caso contrario aplica preço diferenciado a produtos que já tenham promoção
                glSQL &= " AND MovimentoItem.RefProduto <> 'Promocao'"
            End If
            ' Skips rows whose RefProduto starts with the nine letters 'Scanntech', and rows with
            ' a nonzero Loteamento.
            glSQL &= " AND substr(RefProduto,1,9) <> 'Scanntech'"
            glSQL &= " AND IFNULL(MovimentoItem.Loteamento,0) = 0"
            glSQL &= " GROUP BY MovimentoItem.UN, Produto.Unidade, MovimentoItem.PrecoVenda"
            gltblControleItem.Open(glSQL, dbCupomLite)

            While gltblControleItem.EOF = False

                ' Resets these values for each group so that a price from the previous group never
                ' carries over.
                glValorUnitario = 0 : glAplicarPromocao = False
                ' Looks up tiers in the group's sold unit, but always for byProduto, even in group
                ' mode.
                glSQL = "SELECT ProdutoPrecoDiferenciado.Valor, ProdutoPrecoDiferenciado.PercDesconto, ProdutoPrecoDiferenciado.Unidade, ListaPreco.Quantidade AS ProdutoUnidadeQuantidade"
                glSQL &= " FROM ProdutoPrecoDiferenciado"
                glSQL &= " LEFT JOIN ListaPreco ON ProdutoPrecoDiferenciado.Produto = ListaPreco.Produto AND ProdutoPrecoDiferenciado.Unidade = ListaPreco.UN AND (ListaPreco.Lista = " & glTblPDVTerminal("ListaPreco") & " OR ListaPreco.ListaOrigem = 'Promocao')"
                glSQL &= " WHERE ProdutoPrecoDiferenciado.ListaPreco = " & nListaPreco
                glSQL &= " AND ProdutoPrecoDiferenciado.Produto = " & byProduto
                glSQL &= " AND ProdutoPrecoDiferenciado.Unidade = '" & Replace(Convert.ToString(gltblControleItem("UN")), "'", "''") & "'"
                glSQL &= " AND " & glCommander.DataPesquisaHora(CStr(Date.Today) & " 00:00:00.000") & " BETWEEN ProdutoPrecoDiferenciado.InicioValidade AND ProdutoPrecoDiferenciado.FimValidade"
                ' When the item is sold in the base unit, the threshold is compared against units;
                ' otherwise it is compared against the box count QuantidadeCaixa.
                If Trim(gltblControleItem("UN")) = Trim(gltblControleItem("Unidade")) Then
                    ' With one group, its summed quantity is already the total. With several
                    ' groups, such as two original prices, the quantity is summed again over all
                    ' non-lotted rows of the product or group, so the groups together can reach a
                    ' tier.
                    If gltblControleItem.RecordCount = 1 Then
                        glSQL &= " AND ProdutoPrecoDiferenciado.Quantidade <= " & Str(gltblControleItem("Quantidade"))
                    Else
                        glSQLControle = "SELECT SUM(MovimentoItem.Quantidade) AS Quantidade "
                        glSQLControle &= " FROM MovimentoItem"
                        glSQLControle &= " INNER JOIN Produto ON Produto.Codigo = MovimentoItem.Produto"
                        glSQLControle &= " WHERE MovimentoItem.ItemControle = '" & Replace(byControle, "'", "''") & "'"
                        ' The Boolean becomes the text 'True' or 'False' inside the SQL, so the
                        ' group branch matches only when the flag is set and the group is above zero.
                        glSQLControle &= " AND (MovimentoItem.Produto = " & byProduto & " OR ('" & (glOutrosProdutosDoGrupo And gnGrupoProduto > 0) & "' = 'True' AND Produto.GrupoPreco = " & gnGrupoProduto & ")) "
                        glSQLControle &= " AND IFNULL(MovimentoItem.Loteamento,0) = 0"
                        gltblProdutoDif.Open(glSQLControle, dbCupomLite)
                        glSQL &= " AND ProdutoPrecoDiferenciado.Quantidade <= " & Str(gltblProdutoDif("Quantidade"))
                    End If
                Else
                    ' For example, 3 boxes of 12 units are compared as 3 against tiers defined in
                    ' the box unit.
                    glSQL &= " AND ProdutoPrecoDiferenciado.Quantidade <= " & Str(gltblControleItem("QuantidadeCaixa"))
                End If
                ' Descending order puts the largest tier not above the quantity first, and only
                ' that row is read.
                glSQL &= " ORDER BY ProdutoPrecoDiferenciado.Quantidade DESC"
                gltblProdutoDif.Open(glSQL, dbGeralLite)

                If gltblProdutoDif.EOF Then
                    ' For items sold in another unit, this retries with tiers defined in the base
                    ' unit, compared against units. When UN equals Unidade, the recordset stays at
                    ' EOF and no price is set.
                    If Trim(gltblControleItem("UN")) <> Trim(gltblControleItem("Unidade")) Then
                        glSQL = "SELECT ProdutoPrecoDiferenciado.Valor, ProdutoPrecoDiferenciado.PercDesconto, ProdutoPrecoDiferenciado.Unidade, ListaPreco.Quantidade AS ProdutoUnidadeQuantidade"
                        glSQL &= " FROM ProdutoPrecoDiferenciado"
                        glSQL &= " LEFT JOIN ListaPreco ON ProdutoPrecoDiferenciado.Produto = ListaPreco.Produto AND ProdutoPrecoDiferenciado.Unidade = ListaPreco.UN AND (ListaPreco.Lista = " & glTblPDVTerminal("ListaPreco") & " OR ListaPreco.ListaOrigem = 'Promocao')"
                        glSQL &= " WHERE ProdutoPrecoDiferenciado.ListaPreco = " & nListaPreco
                        glSQL &= " AND ProdutoPrecoDiferenciado.Produto = " & byProduto
                        glSQL &= " AND ProdutoPrecoDiferenciado.Unidade = '" & Replace(Convert.ToString(gltblControleItem("Unidade")), "'", "''") & "'"
                        glSQL &= " AND " & glCommander.DataPesquisaHora(CStr(Date.Today) & " 00:00:00.000") & " BETWEEN ProdutoPrecoDiferenciado.InicioValidade AND ProdutoPrecoDiferenciado.FimValidade"
                        If gltblControleItem.RecordCount = 1 Then
                            glSQL &= " AND ProdutoPrecoDiferenciado.Quantidade <= " & Str(gltblControleItem("Quantidade"))
                        Else
                            ' This fallback sum covers byProduto only, not the price group.
                            gltblProdutoDif.Open("SELECT SUM(MovimentoItem.Quantidade) AS Quantidade FROM MovimentoItem WHERE MovimentoItem.ItemControle = '" & Replace(byControle, "'", "''") & "' AND MovimentoItem.Produto = " & byProduto & " AND IFNULL(MovimentoItem.Loteamento,0) = 0", dbCupomLite)
                            glSQL &= " AND ProdutoPrecoDiferenciado.Quantidade <= " & Str(gltblProdutoDif("Quantidade"))
                        End If
                        glSQL &= " ORDER BY ProdutoPrecoDiferenciado.Quantidade DESC"
                        gltblProdutoDif.Open(glSQL, dbGeralLite)
                    End If
                Else
                    glAplicarPromocao = True
                End If
                ' A fixed Valor takes precedence over PercDesconto; a row with neither above zero
                ' leaves glValorUnitario at 0.
                If gltblProdutoDif.EOF = False Then
                    If gltblProdutoDif("Valor") > 0 Then
                        glValorUnitario = gltblProdutoDif("Valor")
                        ' Divides a pack price by its unit count: a Valor of 30 for a 6-unit pack
                        ' gives 5 per unit.
                        If glCommander.ValNull(gltblProdutoDif("ProdutoUnidadeQuantidade"), "**") > 0 Then
                            glValorUnitario /= gltblProdutoDif("ProdutoUnidadeQuantidade")
                        End If
                    Else
                        If gltblProdutoDif("PercDesconto") > 0 Then
                            ' Takes the percentage off the group's original price: PrecoVenda 10
                            ' with PercDesconto 15 gives 10 - 0.10 * 15 = 8.5. The result is then
                            ' divided by the sold unit's quantity when it has one.
                            glValorUnitario = gltblControleItem("PrecoVenda") - ((gltblControleItem("PrecoVenda") / 100) * gltblProdutoDif("PercDesconto"))
                            If glCommander.ValNull(gltblControleItem("ProdutoUnidadeQuantidade"), "**") > 0 Then
                                glValorUnitario /= gltblControleItem("ProdutoUnidadeQuantidade")
                            End If
                        End If
                    End If
                End If

                ' Even when no tier is reached, rows are still visited if byExcluirItem is set, so
                ' they can be reset to their base price.
                If glValorUnitario > 0 Or byExcluirItem Then
                    ' Fetches the individual rows of this group by matching UN and the original
                    ' PrecoVenda, in the same product or group scope as the grouping query.
                    glSQL = "SELECT MovimentoItem.Controle, MovimentoItem.Quantidade, MovimentoItem.QuantidadeCaixa, MovimentoItem.UN, MovimentoItem.ValorUnitario, Produto.Unidade, MovimentoItem.ValorAdicional, MovimentoItem.PrecoVenda"
                    glSQL &= " FROM MovimentoItem"
                    glSQL &= " INNER JOIN PDV.Produto AS Produto ON MovimentoItem.Produto = Produto.Codigo"
                    glSQL &= " WHERE MovimentoItem.ItemControle = '" & Replace(byControle, "'", "''") & "'"
                    If glOutrosProdutosDoGrupo And gnGrupoProduto > 0 Then
                        glSQL &= " AND (MovimentoItem.Produto IN (SELECT Codigo FROM Produto WHERE GrupoPreco = " & gnGrupoProduto & "))"
                    Else
                        glSQL &= " AND MovimentoItem.Produto = " & byProduto
                    End If
                    glSQL &= " AND MovimentoItem.UN = '" & Replace(Convert.ToString(gltblControleItem("UN")), "'", "''") & "'"
                    ' Str writes the number with a period as decimal separator regardless of
                    ' culture, so the SQL literal stays numeric.
                    glSQL &= " AND MovimentoItem.PrecoVenda = " & Str(gltblControleItem("PrecoVenda"))
                    glSQL &= " AND IFNULL(Loteamento,0) = 0"
                    gltblProdutoDif.Open(glSQL, dbCupomLite)

                    While gltblProdutoDif.EOF = False
                        Dim cmdItemControle As New Recordset
                        ' glDescontoItem is module-level and is cleared for each row, so a reset
                        ' row stores zero discount.
                        glDescontoItem = 0

                        ' A zero price here means the byExcluirItem reset path: the original price
                        ' plus ValorAdicional.
                        If glValorUnitario = 0 Then
                            glItemUnitario = gltblProdutoDif("PrecoVenda") + gltblProdutoDif("ValorAdicional")
                        Else
                            glItemUnitario = glValorUnitario + gltblProdutoDif("ValorAdicional")
                            If Not glImprimirValorUnitarioLiquido Then
                                ' The discount is the drop from the original per-unit price, times
                                ' the quantity. For PrecoVenda 10, Quantidade 12 and
                                ' QuantidadeCaixa 12 this gives (10 / 1 - 8.5) * 12 = 18.00. It is
                                ' skipped when glImprimirValorUnitarioLiquido is set.
                                glDescontoItem = Format(((gltblProdutoDif("PrecoVenda") / (gltblProdutoDif("Quantidade") / gltblProdutoDif("QuantidadeCaixa"))) - glValorUnitario) * gltblProdutoDif("Quantidade"), "###,##0.00")
                                ' A special price above the original would give a negative
                                ' discount, so the discount is clamped to zero.
                                If CDbl(glDescontoItem) < 0 Then glDescontoItem = 0
                            End If
                        End If

                        ' Rows already at the target price are neither written nor counted, so
                        ' repeating a call with the same tier returns False.
                        If gltblProdutoDif("ValorUnitario") <> glItemUnitario Then

                            cmdItemControle.Add("")
                            cmdItemControle.Add("ValorUnitario", glItemUnitario)
                            ' Scales the unit price by units per box: 12 units in 1 box gives 12
                            ' times the unit price.
                            cmdItemControle.Add("ValorUnitarioAux", glItemUnitario * (gltblProdutoDif("Quantidade") / gltblProdutoDif("QuantidadeCaixa")))
                            cmdItemControle.Add("ValorDesconto", glDescontoItem)
                            ' The total is the unit price times the units, formatted to two
                            ' decimals.
                            cmdItemControle.Add("TotalItem", Format((glItemUnitario * gltblProdutoDif("Quantidade")), "###,##0.00"))
                            cmdItemControle.Add("DataAlt", CStr(Today) & " " & CStr(TimeOfDay), Recordset.TP.DATA)
                            cmdItemControle.Add("OperadorAlt", glCodigoOperador, Recordset.TP.NUMERO)
                            ' Tags the row with the special-price reference, on the reset path as
                            ' well.
                            cmdItemControle.Add("RefProduto", "Preço Diferenciado", Recordset.TP.TEXTO)
                            ' Updates by the row's own Controle key; GravarValorOutros is then
                            ' given both the receipt key and the row key.
                            dbCupomLite.Execute("UPDATE MovimentoItem " & cmdItemControle.Update & " WHERE Controle = '" & gltblProdutoDif("Controle").ToString & "'")
                            GravarValorOutros(byControle, gltblProdutoDif("Controle").ToString)
                            glQtdAplicacoes += 1
                        End If
                        gltblProdutoDif.MoveNext()
                    End While
                End If
                gltblControleItem.MoveNext()
            End While
        End If
        ' If no row was rewritten, the function keeps its default result of False.
        If glQtdAplicacoes > 0 Then
            GravaPrecoPromocional = True
        End If
    End Function

End Module
