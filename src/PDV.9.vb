' Sets promotion discounts on a point-of-sale sale stored in the SQLite database dbCupomLite,
' reading the promotion rules from the attached PDV tables and writing the results back into
' MovimentoItem. GravaDescontoScanntech first makes sure the row's BarraItem holds a barcode that
' a current promotion knows. It then selects the promotions that match the sale's barcodes and
' either passes them to GravaDescontoDranolix or works through them itself. Promotions it handles
' itself get a new discount computed by their Tipo, with the benefit spread over rows in
' MovimentoItem.Item order. Module globals such as glCodigoOperador, glMovimentoForcli and
' glControleFormasPgtoBins steer the queries, and one rsItem builder is reused for every UPDATE.
Imports CentralDranolix.Extensions
Imports CentralDranolix.Net
Imports System.Runtime.InteropServices
Imports Namtuk.Exceptions
Imports Namtuk.Resources
Imports CaldaRio.Extensions

Partial Module PDV
    ''' <summary>
    ''' Applies the active promotions to the rows of the sale identified by byMovimento_Controle, or
    ''' to the single row byMovimentoItem_Controle when it is given. Earlier discounts on those rows
    ''' are reset first, and totals are recalculated when any row changed. Returns True when a row
    ''' was reset or discounted, or when the path of the maker's own promotions (Autor COMPUMATE)
    ''' succeeded.
    ''' </summary>
    Public Function GravaDescontoScanntech(byMovimento_Controle As String, byMovimentoItem_Controle As String, Optional byCondicaoPgto As String = "", Optional byControleFormasPgtoBins As String = "") As Boolean
        Dim intQuantidadeBeneficio As Integer
        Dim rsItem As New CentralDranolix.Net.Recordset
        Dim strSQL As String
        Dim rsPromocao As New SQLiteData.RecordsetSQLite
        Dim rsPromocaoBarraCodigo As New SQLiteData.RecordsetSQLite
        Dim rsPromocaoIdentificador As New SQLiteData.RecordsetSQLite
        Dim rsItemPromocaoCondicao As New SQLiteData.RecordsetSQLite
        Dim rsItemBeneficioLimite As New SQLiteData.RecordsetSQLite
        Dim rsItemPromocaoLimite As New SQLiteData.RecordsetSQLite
        Dim rsItemPromocao As New SQLiteData.RecordsetSQLite
        Dim rsItemBeneficio As New SQLiteData.RecordsetSQLite
        ' bolGrava lets the barcode search below write BarraItem only for the first barcode that
        ' matches a promotion; it is set back to False after that loop.
        Dim bolGrava As Boolean = False
        ' These Decimal working values are shared by all promotion types: dblPromocaoQuantidade
        ' holds what is left of the benefit while rows are walked, dblPromocaoCondicao holds the
        ' current row's discount, and dblBarraValor holds the row's new total rounded to two
        ' places.
        Dim dblPromocaoCondicao, dblBarraQuantidade, dblPromocaoQuantidade, dblBarraValor, dblItemPromocaoCondicao As Decimal
        ' Set by a reset or by any discount loop that reaches a row; it decides both the final
        ' call to GravarValorOutros and the return value.
        Dim a_bolTemDesconto As Boolean = False

        ' Without the promotion table the function returns False at once and leaves the sale
        ' untouched.
        If glTemTabelaScanntech = False Then
            GravaDescontoScanntech = False
            Exit Function
        End If

        ' The start time is logged only when no operator code is set.
        If glCodigoOperador = 0 Then
            glCommander.GravarLog("Inicio gravando Desconto Scanntech " & Now, True, "", "")
        End If

        ' This first query checks whether the rows in scope carry a product that has any barcode
        ' listed as a condition or benefit barcode of a promotion whose DataInicio to DataFim
        ' window contains today; the grouping collapses join duplicates to one line per distinct
        ' row shape.
        strSQL = "SELECT MovimentoItem.BarraItem, Produto.Unidade AS UnidadeProduto, MovimentoItem.Quantidade, MovimentoItem.QuantidadeCaixa, MovimentoItem.UN"
        strSQL = strSQL & " FROM MovimentoItem"
        strSQL = strSQL & " INNER JOIN PDV.Produto AS Produto ON MovimentoItem.Produto = Produto.Codigo"
        strSQL = strSQL & " INNER JOIN PDV.ProdutoBarra AS ProdutoBarra ON MovimentoItem.Produto = ProdutoBarra.Produto"
        strSQL = strSQL & " INNER JOIN PDV.ProdutoScanntech AS ProdutoScanntech ON (ProdutoScanntech.CondicaoBarra = ProdutoBarra.Barra OR ProdutoScanntech.BeneficioBarra = ProdutoBarra.Barra)"

        strSQL = strSQL & " WHERE MovimentoItem.ItemControle = '" & Replace(byMovimento_Controle, "'", "''") & "'"
        If byMovimentoItem_Controle <> "" Then
            strSQL = strSQL & " AND MovimentoItem.Controle = '" & Replace(byMovimentoItem_Controle, "'", "''") & "'"
        End If
        strSQL = strSQL & " AND " & glCommander.DataPesquisaHora(Today) & " BETWEEN ProdutoScanntech.DataInicio AND ProdutoScanntech.DataFim"
        strSQL = strSQL & " GROUP BY MovimentoItem.BarraItem, Produto.Unidade, MovimentoItem.Quantidade, MovimentoItem.QuantidadeCaixa, MovimentoItem.UN"

        rsPromocao.Open(strSQL, dbCupomLite, True, 0, 10, 0)
        ' Only the first line of this result is inspected, so when byMovimentoItem_Controle is
        ' empty and several rows match, the barcode fix-up below is decided by whichever line
        ' SQLite returns first.
        If rsPromocao.EOF = False Then
            ' Sold in the product's own unit with no barcode recorded: the product's single-unit
            ' barcodes are tried in turn, and the first one found in ProdutoScanntech is written
            ' to BarraItem so the joins on MovimentoItem.BarraItem later in the function can match
            ' the row.
            If rsPromocao("BarraItem") = "" And rsPromocao("UN") = rsPromocao("UnidadeProduto") Then
                strSQL = "SELECT ProdutoBarra.Barra"
                strSQL = strSQL & " FROM MovimentoItem"
                strSQL = strSQL & " INNER JOIN PDV.ProdutoBarra AS ProdutoBarra ON MovimentoItem.Produto = ProdutoBarra.Produto"
                strSQL = strSQL & " WHERE MovimentoItem.ItemControle = '" & Replace(byMovimento_Controle, "'", "''") & "'"
                If byMovimentoItem_Controle <> "" Then
                    strSQL = strSQL & " AND MovimentoItem.Controle = '" & Replace(byMovimentoItem_Controle, "'", "''") & "'"
                End If
                strSQL = strSQL & " AND ProdutoBarra.Quantidade = 1"
                strSQL = strSQL & " ORDER BY ProdutoBarra.Quantidade"

                rsPromocaoBarraCodigo.Open(strSQL, dbCupomLite, True, 0, 10, 0)
                Do While rsPromocaoBarraCodigo.EOF = False
                    strSQL = "SELECT ProdutoScanntech.Identificador"
                    strSQL = strSQL & " FROM PDV.ProdutoScanntech AS ProdutoScanntech"
                    strSQL = strSQL & " WHERE ProdutoScanntech.CondicaoBarra = '" & rsPromocaoBarraCodigo("Barra") & "' OR ProdutoScanntech.BeneficioBarra = '" & rsPromocaoBarraCodigo("Barra") & "'"

                    rsPromocaoIdentificador.Open(strSQL, dbCupomLite, True, 0, 10, 0)
                    ' bolGrava stops later barcodes from overwriting the first match; the loop
                    ' still walks the remaining barcodes but writes nothing more.
                    If rsPromocaoIdentificador.EOF = False And bolGrava = False Then
                        ' As in every write in this function, the field list for rsItem starts
                        ' with an Add of an empty name, and rsItem.Update(False) supplies the text
                        ' placed after UPDATE MovimentoItem.
                        rsItem.Add("", Nothing, CentralDranolix.Net.Recordset.TP.tpDIN)
                        rsItem.Add("BarraItem", rsPromocaoBarraCodigo("Barra"), CentralDranolix.Net.Recordset.TP.tpMEM)
                        rsItem.Add("DataAlt", Today & " " & TimeOfDay, CentralDranolix.Net.Recordset.TP.tpDAT)
                        rsItem.Add("OperadorAlt", glCodigoOperador, CentralDranolix.Net.Recordset.TP.tpVAL)
                        ' The UPDATE is keyed by byMovimentoItem_Controle, so the barcode lands on
                        ' the single row the caller named.
                        dbCupomLite.Execute("UPDATE MovimentoItem " & rsItem.Update(False) & " WHERE Controle = '" & Replace(byMovimentoItem_Controle, "'", "''") & "'")
                        bolGrava = True
                    End If

                    rsPromocaoBarraCodigo.MoveNext()
                Loop
                bolGrava = False
            ElseIf rsPromocao("UN") <> rsPromocao("UnidadeProduto") Then
                strSQL = "SELECT ProdutoScanntech.Identificador"
                strSQL = strSQL & " FROM PDV.ProdutoScanntech AS ProdutoScanntech"
                strSQL = strSQL & " WHERE (ProdutoScanntech.CondicaoBarra = '" & rsPromocao("BarraItem") & "' OR ProdutoScanntech.BeneficioBarra = '" & rsPromocao("BarraItem") & "')"
                ' This literal test makes the query return nothing when BarraItem is blank, which
                ' sends a blank barcode into the search below.
                strSQL = strSQL & " AND '" & Trim(rsPromocao("BarraItem")) & "' <> ''"

                rsPromocaoIdentificador.Open(strSQL, dbCupomLite, True, 0, 10, 0)
                If rsPromocaoIdentificador.EOF Then
                    strSQL = "SELECT ProdutoBarra.Barra"
                    strSQL = strSQL & " FROM MovimentoItem"
                    strSQL = strSQL & " INNER JOIN PDV.ProdutoBarra AS ProdutoBarra ON MovimentoItem.Produto = ProdutoBarra.Produto"
                    strSQL = strSQL & " WHERE MovimentoItem.ItemControle = '" & Replace(byMovimento_Controle, "'", "''") & "'"
                    If byMovimentoItem_Controle <> "" Then
                        strSQL = strSQL & " AND MovimentoItem.Controle = '" & Replace(byMovimentoItem_Controle, "'", "''") & "'"
                    End If
                    ' A barcode qualifies when its pack size equals Quantidade divided by
                    ' QuantidadeCaixa, or when it is a single-unit barcode and the row has no
                    ' barcode yet. For example, 12 / 2 = 6 selects the barcode with Quantidade 6.
                    ' Sorting by pack size descending puts the pack barcode ahead of the unit one.
                    strSQL = strSQL & " AND (ProdutoBarra.Quantidade = " & rsPromocao("Quantidade") / rsPromocao("QuantidadeCaixa") & " OR (ProdutoBarra.Quantidade = 1 AND RTRIM(LTRIM(IFNULL(MovimentoItem.BarraItem,''))) = ''))"
                    strSQL = strSQL & " ORDER BY ProdutoBarra.Quantidade DESC"

                    rsPromocaoBarraCodigo.Open(strSQL, dbCupomLite, True, 0, 10, 0)
                    Do While rsPromocaoBarraCodigo.EOF = False
                        rsItem.Add("", Nothing, CentralDranolix.Net.Recordset.TP.tpDIN)
                        rsItem.Add("BarraItem", rsPromocaoBarraCodigo("Barra"), CentralDranolix.Net.Recordset.TP.tpMEM)
                        rsItem.Add("DataAlt", Today & " " & TimeOfDay, CentralDranolix.Net.Recordset.TP.tpDAT)
                        rsItem.Add("OperadorAlt", glCodigoOperador, CentralDranolix.Net.Recordset.TP.tpVAL)
                        ' Only the first barcode in that order is written; the loop ends right
                        ' after this UPDATE.
                        dbCupomLite.Execute("UPDATE MovimentoItem " & rsItem.Update(False) & " WHERE Controle = '" & Replace(byMovimentoItem_Controle, "'", "''") & "'")
                        Exit Do

                        rsPromocaoBarraCodigo.MoveNext()
                    Loop
                End If
            End If
        End If

        ' The main selection returns one line per active promotion (Identificador, Autor) whose
        ' condition or benefit barcode equals the barcode now stored on a row in scope. Produto is
        ' carried along for the per-CPF counts further down, and the LEFT JOIN to
        ' ScanntechFormaPgto removes no lines here.
        strSQL = "SELECT ProdutoScanntech.Identificador, ProdutoScanntech.Autor, MovimentoItem.Produto"
        strSQL = strSQL & " FROM MovimentoItem"
        strSQL = strSQL & " INNER JOIN PDV.Produto AS Produto ON MovimentoItem.Produto = Produto.Codigo"
        strSQL = strSQL & " INNER JOIN PDV.ProdutoBarra AS ProdutoBarra ON MovimentoItem.Produto = ProdutoBarra.Produto AND MovimentoItem.BarraItem = ProdutoBarra.Barra"
        strSQL = strSQL & " INNER JOIN PDV.ProdutoScanntech AS ProdutoScanntech ON (ProdutoScanntech.CondicaoBarra = ProdutoBarra.Barra OR ProdutoScanntech.BeneficioBarra = ProdutoBarra.Barra)"
        strSQL = strSQL & " LEFT JOIN PDV.ScanntechFormaPgto ON ScanntechFormaPgto.Identificador = ProdutoScanntech.Identificador"
        strSQL = strSQL & " WHERE MovimentoItem.ItemControle = '" & Replace(byMovimento_Controle, "'", "''") & "'"
        If byMovimentoItem_Controle <> "" Then
            strSQL = strSQL & " AND MovimentoItem.Controle = '" & Replace(byMovimentoItem_Controle, "'", "''") & "'"
        End If
        strSQL = strSQL & " AND ProdutoBarra.Barra > 0"
        strSQL = strSQL & " AND " & glCommander.DataPesquisaHora(Today) & " BETWEEN ProdutoScanntech.DataInicio AND ProdutoScanntech.DataFim"
        ' Promotions flagged SomenteClienteCadastrado stay in the result only when the sale has a
        ' customer (glMovimentoForcli > 0), or when glVerificaCPFJaUsouPromocao is 1 and
        ' glMovimentoForcliDocumentoDesconto still has digits after SoNumeros. In all other cases
        ' the empty Then branch falls through to the Else filter, which removes them.
        If glMovimentoForcli > 0 Or (glVerificaCPFJaUsouPromocao = 1 And glCommander.SoNumeros(glMovimentoForcliDocumentoDesconto, "") <> "") Then
        Else
            strSQL = strSQL & " AND IFNULL(ProdutoScanntech.SomenteClienteCadastrado,0) = 0"
        End If
        strSQL = strSQL & " GROUP BY ProdutoScanntech.Identificador, ProdutoScanntech.Autor"

        rsPromocao.Open(strSQL, dbCupomLite, True, 0, 10, 0)
        If rsPromocao.EOF = False Then
            ' Only the Autor of the first promotion row is checked. When it is COMPUMATE (the maker's
            ' own, as GravaDescontoCompumate and VendasComDescontoECPF name it) the work
            ' is handed to GravaDescontoDranolix and the function returns here, True only if that
            ' call reports success. byCondicaoPgto is used on this path only.
            If rsPromocao("Autor") = "COMPUMATE" Then
                If GravaDescontoDranolix(byMovimento_Controle, byMovimentoItem_Controle, rsPromocao, byCondicaoPgto) Then
                    GravarValorOutros(byMovimento_Controle, "")
                    GravaDescontoScanntech = True
                End If
                Exit Function
            Else
                ' Each selected promotion is handled on its own: the rule row and the purchased
                ' quantity are read, the rows it touches are restored to full price, and then the
                ' Tipo-specific discount is written.
                Do While rsPromocao.EOF = False
                    ' rsItemPromocaoCondicao holds the rule (Tipo, CondicaoQuantidade, Paga,
                    ' Desconto, Preco, LimitePromocao); when it comes back empty, the reset below
                    ' still runs but no new discount is applied.
                    strSQL = "SELECT ProdutoScanntech.Identificador, ProdutoScanntech.Tipo, ProdutoScanntech.CondicaoQuantidade, ProdutoScanntech.Paga, ProdutoScanntech.Desconto, ProdutoScanntech.Preco,"
                    strSQL = strSQL & " ProdutoScanntech.LimitePromocao"
                    strSQL = strSQL & " FROM PDV.ProdutoScanntech"
                    strSQL = strSQL & " LEFT JOIN PDV.ScanntechFormaPgto ON ScanntechFormaPgto.Identificador = ProdutoScanntech.Identificador"
                    strSQL = strSQL & " LEFT JOIN PDV.ScanntechFormaPgtoBins ON ScanntechFormaPgtoBins.ItemControle = ScanntechFormaPgto.Controle"
                    strSQL = strSQL & " WHERE ProdutoScanntech.Identificador = " & rsPromocao("Identificador")
                    strSQL = strSQL & " AND ProdutoScanntech.CondicaoQuantidade > 0"
                    strSQL = strSQL & " AND " & glCommander.DataPesquisaHora(Today) & " BETWEEN ProdutoScanntech.DataInicio And ProdutoScanntech.DataFim"
                    ' The payment card restriction comes from the global glControleFormasPgtoBins:
                    ' with a value set, only promotions linked through ScanntechFormaPgtoBins to
                    ' that control qualify; with none, only promotions that have no bin list
                    ' qualify.
                    If glControleFormasPgtoBins <> "" Then
                        strSQL = strSQL & " AND ScanntechFormaPgtoBins.ItemControle = '" & Replace(glControleFormasPgtoBins, "'", "''") & "'"
                    Else
                        strSQL = strSQL & " AND NOT EXISTS (SELECT 1 FROM ScanntechFormaPgtoBins WHERE ScanntechFormaPgtoBins.ItemControle = ScanntechFormaPgto.Controle)"
                    End If
                    strSQL = strSQL & " GROUP BY ProdutoScanntech.Identificador, ProdutoScanntech.Tipo, ProdutoScanntech.CondicaoQuantidade, ProdutoScanntech.Paga, ProdutoScanntech.Desconto, ProdutoScanntech.Preco, ProdutoScanntech.LimitePromocao"
                    rsItemPromocaoCondicao.Open(strSQL, dbCupomLite, True, 0, 10, 0)

                    ' Counts the quantity bought for this promotion across the whole sale, not
                    ' only the row given by byMovimentoItem_Controle, and rows with either the
                    ' condition or the benefit barcode add to the sum. QuantidadeBarra is the pack
                    ' size of the matched barcode, or 1 when ProdutoBarra.Quantidade is null.
                    strSQL = "SELECT SUM(CASE ProdutoScanntech.CondicaoQuantidade WHEN 0 THEN 0 ELSE MovimentoItem.Quantidade END) AS CondicaoQuantidadeComprada, IFNULL(ProdutoBarra.Quantidade,1) AS QuantidadeBarra"
                    strSQL = strSQL & " FROM MovimentoItem"
                    strSQL = strSQL & " INNER JOIN PDV.ProdutoBarra AS ProdutoBarra ON MovimentoItem.Produto = ProdutoBarra.Produto AND MovimentoItem.BarraItem = ProdutoBarra.Barra"
                    strSQL = strSQL & " INNER JOIN PDV.ProdutoScanntech AS ProdutoScanntech ON (ProdutoScanntech.CondicaoBarra = ProdutoBarra.Barra Or ProdutoScanntech.BeneficioBarra = ProdutoBarra.Barra)"
                    strSQL = strSQL & " WHERE MovimentoItem.ItemControle = '" & Replace(byMovimento_Controle, "'", "''") & "'"
                    strSQL = strSQL & " AND ProdutoBarra.Barra > 0"
                    strSQL = strSQL & " AND ProdutoScanntech.Identificador = " & rsPromocao("Identificador")
                    strSQL = strSQL & " AND ProdutoScanntech.CondicaoQuantidade > 0"
                    strSQL = strSQL & " GROUP BY ProdutoScanntech.Identificador"
                    rsItemPromocaoLimite.Open(strSQL, dbCupomLite, True, 0, 10, 0)
                    If Not rsItemPromocaoLimite.EOF Then
                        dblItemPromocaoCondicao = rsItemPromocaoLimite("CondicaoQuantidadeComprada")
                        dblBarraQuantidade = rsItemPromocaoLimite("QuantidadeBarra")
                    Else
                        dblItemPromocaoCondicao = 0
                        dblBarraQuantidade = 1
                    End If

                    ' Both counters start at zero for each promotion so nothing carries over from
                    ' the previous one.
                    dblPromocaoQuantidade = 0
                    intQuantidadeBeneficio = 0
                    ' rsItemPromocao lists the condition rows of this promotion in the whole sale,
                    ' joined on CondicaoBarra only, in MovimentoItem.Item order; the discount
                    ' loops consume the benefit from the earliest rows first.
                    strSQL = "SELECT MovimentoItem.Controle, MovimentoItem.Quantidade, MovimentoItem.QuantidadeCaixa, MovimentoItem.ValorUnitario, IFNULL(MovimentoItem.ValorDesconto,0) AS ValorDesconto, MovimentoItem.TotalItem,"
                    strSQL = strSQL & " MovimentoItem.ValorAdicional"
                    strSQL = strSQL & " FROM MovimentoItem"
                    strSQL = strSQL & " INNER JOIN PDV.ProdutoBarra AS ProdutoBarra ON MovimentoItem.Produto = ProdutoBarra.Produto AND MovimentoItem.BarraItem = ProdutoBarra.Barra"
                    strSQL = strSQL & " INNER JOIN PDV.ProdutoScanntech AS ProdutoScanntech ON ProdutoScanntech.CondicaoBarra = ProdutoBarra.Barra"
                    strSQL = strSQL & " WHERE MovimentoItem.ItemControle = '" & Replace(byMovimento_Controle, "'", "''") & "'"
                    strSQL = strSQL & " AND ProdutoScanntech.CondicaoBarra <> '0' AND ProdutoBarra.Barra > 0"
                    strSQL = strSQL & " AND ProdutoScanntech.Identificador = " & rsPromocao("Identificador")
                    strSQL = strSQL & " AND ProdutoScanntech.CondicaoQuantidade > 0"
                    strSQL = strSQL & " ORDER BY MovimentoItem.Item"
                    rsItemPromocao.Open(strSQL, dbCupomLite, True, 0, 10, 0)
                    Do While rsItemPromocao.EOF = False
                        ' A row with a stored discount is put back at full price before anything
                        ' is recalculated, so applying the promotion again never stacks on an
                        ' older discount.
                        If rsItemPromocao("ValorDesconto") > 0 Then
                            ' The full total is the current net value plus the stored discount.
                            ' For example, Quantidade 2, ValorUnitario 4.50 and ValorDesconto 1.00
                            ' give 10.00, written back as ValorUnitario 5.00 with ValorDesconto 0.
                            dblBarraValor = Format((rsItemPromocao("ValorUnitario") * rsItemPromocao("Quantidade")) + rsItemPromocao("ValorDesconto"), "0.00")

                            rsItem.Add("", Nothing, CentralDranolix.Net.Recordset.TP.tpDIN)
                            rsItem.Add("ValorDesconto", 0, CentralDranolix.Net.Recordset.TP.tpDIN)
                            rsItem.Add("ValorUnitario", dblBarraValor / rsItemPromocao("Quantidade"), CentralDranolix.Net.Recordset.TP.tpDIN)
                            rsItem.Add("ValorUnitarioAux", dblBarraValor / rsItemPromocao("QuantidadeCaixa"), CentralDranolix.Net.Recordset.TP.tpDIN)
                            ' RefProduto is cleared and NaoPermitirDesconto is set to 0, so the
                            ' restored row no longer carries the promotion label or its lock
                            ' against other discounts.
                            rsItem.Add("RefProduto", "", CentralDranolix.Net.Recordset.TP.tpMEM)
                            rsItem.Add("NaoPermitirDesconto", 0, CentralDranolix.Net.Recordset.TP.tpVAL)
                            rsItem.Add("TotalItem", dblBarraValor, CentralDranolix.Net.Recordset.TP.tpDIN)
                            rsItem.Add("DataAlt", Today & " " & TimeOfDay, CentralDranolix.Net.Recordset.TP.tpDAT)
                            rsItem.Add("OperadorAlt", glCodigoOperador, CentralDranolix.Net.Recordset.TP.tpVAL)
                            ' The reset writes by the row's own Controle, so it covers every
                            ' condition row of the promotion in the sale, not just
                            ' byMovimentoItem_Controle.
                            dbCupomLite.Execute("UPDATE MovimentoItem " & rsItem.Update(False) & " WHERE Controle = '" & rsItemPromocao("Controle") & "'")

                            a_bolTemDesconto = True
                        End If

                        rsItemPromocao.MoveNext()
                    Loop

                    'Verifica se existem outras promoções aplicadas sobre o item que está comprando, pois ela somente poderá ser aplicada uma promoção por vez.
                    strSQL = "SELECT MovimentoItem.Controle, MovimentoItem.Quantidade, MovimentoItem.QuantidadeCaixa, MovimentoItem.ValorUnitario, IFNULL(MovimentoItem.ValorDesconto,0) AS ValorDesconto, MovimentoItem.ValorAdicional,"
                    strSQL = strSQL & " ProdutoScanntech.BeneficioQuantidade, ProdutoScanntech.Desconto, MovimentoItem.TotalItem"
                    strSQL = strSQL & " FROM MovimentoItem"
                    strSQL = strSQL & " INNER JOIN PDV.ProdutoBarra AS ProdutoBarra ON MovimentoItem.Produto = ProdutoBarra.Produto AND MovimentoItem.BarraItem = ProdutoBarra.Barra"
                    ' The same reset is done for benefit rows, joined on BeneficioBarra and
                    ' limited to promotions with BeneficioQuantidade > 0; BeneficioQuantidade and
                    ' Desconto are read here for the ADICIONAL_ types.
                    strSQL = strSQL & " INNER JOIN PDV.ProdutoScanntech AS ProdutoScanntech ON ProdutoScanntech.BeneficioBarra = ProdutoBarra.Barra"
                    strSQL = strSQL & " WHERE MovimentoItem.ItemControle = '" & Replace(byMovimento_Controle, "'", "''") & "'"
                    strSQL = strSQL & " AND ProdutoBarra.Barra > 0"
                    strSQL = strSQL & " AND ProdutoScanntech.Identificador = " & rsPromocao("Identificador")
                    strSQL = strSQL & " AND ProdutoScanntech.BeneficioQuantidade > 0"
                    strSQL = strSQL & " ORDER BY MovimentoItem.Item"
                    rsItemBeneficio.Open(strSQL, dbCupomLite, True, 0, 10, 0)
                    Do While rsItemBeneficio.EOF = False
                        If rsItemBeneficio("ValorDesconto") > 0 Then
                            dblBarraValor = Format((rsItemBeneficio("ValorUnitario") * rsItemBeneficio("Quantidade")) + rsItemBeneficio("ValorDesconto"), "0.00")

                            rsItem.Add("", Nothing, CentralDranolix.Net.Recordset.TP.tpDIN)
                            rsItem.Add("ValorDesconto", 0, CentralDranolix.Net.Recordset.TP.tpDIN)
                            rsItem.Add("ValorUnitario", dblBarraValor / rsItemBeneficio("Quantidade"), CentralDranolix.Net.Recordset.TP.tpDIN)
                            rsItem.Add("ValorUnitarioAux", dblBarraValor / rsItemBeneficio("QuantidadeCaixa"), CentralDranolix.Net.Recordset.TP.tpDIN)
                            rsItem.Add("TotalItem", dblBarraValor, CentralDranolix.Net.Recordset.TP.tpDIN)
                            rsItem.Add("NaoPermitirDesconto", 0, CentralDranolix.Net.Recordset.TP.tpVAL)
                            rsItem.Add("DataAlt", Today & " " & TimeOfDay, CentralDranolix.Net.Recordset.TP.tpDAT)
                            rsItem.Add("OperadorAlt", glCodigoOperador, CentralDranolix.Net.Recordset.TP.tpVAL)
                            dbCupomLite.Execute("UPDATE MovimentoItem " & rsItem.Update(False) & " WHERE Controle = '" & rsItemBeneficio("Controle") & "'")

                            a_bolTemDesconto = True
                        End If

                        rsItemBeneficio.MoveNext()
                    Loop
                    ' Requery rewinds rsItemBeneficio after the reset loop left it at EOF. As a
                    ' result, the EOF tests on the ADICIONAL_ types mean the promotion has at
                    ' least one benefit row, and the first row's BeneficioQuantidade can be read.
                    rsItemBeneficio.Requery()

                    If rsItemPromocaoCondicao.EOF = False Then
                        ' No discount is written unless the sale's purchased quantity reaches
                        ' CondicaoQuantidade; below it the rows stay at the full price restored
                        ' above.
                        If dblItemPromocaoCondicao >= rsItemPromocaoCondicao("CondicaoQuantidade") Then
                            ' LLEVA_PAGA: for each full CondicaoQuantidade bought,
                            ' CondicaoQuantidade minus Paga units are free.
                            If rsItemPromocaoCondicao("Tipo") = "LLEVA_PAGA" Then
                                ' Example: CondicaoQuantidade 3, Paga 2 and 7 units bought give
                                ' Truncate(7 / 3) = 2 benefits and 2 free units; with
                                ' LimitePromocao 1 the benefits drop to 1. A LimitePromocao of 0
                                ' leaves the count uncapped.
                                intQuantidadeBeneficio = Math.Truncate(dblItemPromocaoCondicao / rsItemPromocaoCondicao("CondicaoQuantidade"))
                                If intQuantidadeBeneficio > rsItemPromocaoCondicao("LimitePromocao") And rsItemPromocaoCondicao("LimitePromocao") > 0 Then
                                    intQuantidadeBeneficio = rsItemPromocaoCondicao("LimitePromocao")
                                End If
                                dblPromocaoQuantidade = (rsItemPromocaoCondicao("CondicaoQuantidade") - rsItemPromocaoCondicao("Paga")) * intQuantidadeBeneficio
                                ' Requery is needed because the reset loop left the cursor at EOF;
                                ' it also re-reads the ValorUnitario that the reset just restored.
                                rsItemPromocao.Requery()
                                Do While rsItemPromocao.EOF = False
                                    If dblPromocaoQuantidade <= 0 Then
                                        Exit Do
                                    End If

                                    a_bolTemDesconto = True

                                    ' Free units are taken row by row. A row that can cover the
                                    ' rest gets ValorUnitario times the remainder as its discount;
                                    ' otherwise its whole value is discounted and its Quantidade
                                    ' is subtracted. Example with 2 free units at 5.00: a row of 1
                                    ' gets 5.00 off, then a row of 6 gets 5.00 off and a TotalItem
                                    ' of 25.00.
                                    If rsItemPromocao("Quantidade") >= dblPromocaoQuantidade Then
                                        dblPromocaoCondicao = rsItemPromocao("ValorUnitario") * dblPromocaoQuantidade
                                        dblPromocaoQuantidade = 0
                                    Else
                                        dblPromocaoCondicao = rsItemPromocao("ValorUnitario") * rsItemPromocao("Quantidade")
                                        dblPromocaoQuantidade = dblPromocaoQuantidade - rsItemPromocao("Quantidade")
                                    End If

                                    ' The new total is the row's gross value minus the discount,
                                    ' rounded to two places; ValorUnitario and ValorUnitarioAux
                                    ' are then that total divided by Quantidade and by
                                    ' QuantidadeCaixa.
                                    dblBarraValor = Format((rsItemPromocao("ValorUnitario") * rsItemPromocao("Quantidade")) - dblPromocaoCondicao, "0.00")
                                    rsItem.Add("", Nothing, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorDesconto", dblPromocaoCondicao, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorUnitario", dblBarraValor / rsItemPromocao("Quantidade"), CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorUnitarioAux", dblBarraValor / rsItemPromocao("QuantidadeCaixa"), CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("TotalItem", dblBarraValor, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("RefProduto", "Scanntech - LLEVA_PAGA", CentralDranolix.Net.Recordset.TP.tpMEM)
                                    ' NaoPermitirDesconto 1 and the RefProduto label mark the row
                                    ' as carrying this promotion; the reset loops clear both on
                                    ' the next call.
                                    rsItem.Add("NaoPermitirDesconto", 1, CentralDranolix.Net.Recordset.TP.tpVAL)
                                    rsItem.Add("DataAlt", Today & " " & TimeOfDay, CentralDranolix.Net.Recordset.TP.tpDAT)
                                    rsItem.Add("OperadorAlt", glCodigoOperador, CentralDranolix.Net.Recordset.TP.tpVAL)
                                    dbCupomLite.Execute("UPDATE MovimentoItem " & rsItem.Update(False) & " WHERE Controle = '" & rsItemPromocao("Controle") & "'")

                                    rsItemPromocao.MoveNext()
                                Loop
                            End If

                            ' DESCUENTO_VARIABLE takes a percentage Desconto off the allowed
                            ' units, where the allowance is limited only by LimitePromocao less
                            ' intVendidosCPF.
                            If rsItemPromocaoCondicao("Tipo") = "DESCUENTO_VARIABLE" Then
                                ' With LimitePromocao 0 the count stays at 999999, so all
                                ' condition rows in the sale are discounted. When LimitePromocao
                                ' minus intVendidosCPF is zero or below, the count turns
                                ' non-positive and the loop exits before touching a row.
                                intQuantidadeBeneficio = 999999

                                Dim intVendidosCPF As Integer = 0
                                intVendidosCPF = VendasComDescontoECPF(rsItemPromocaoCondicao("Tipo"), rsPromocao("Autor"), rsPromocao("Produto"))

                                'Pesquisa quantos unidades podem desta promoção por dia ou pela quantidade de vezes que o item aparece para o consumidor, ainda podem ser 1 ou muitos.
                                If intQuantidadeBeneficio > rsItemPromocaoCondicao("LimitePromocao") - intVendidosCPF And rsItemPromocaoCondicao("LimitePromocao") > 0 Then
                                    intQuantidadeBeneficio = rsItemPromocaoCondicao("LimitePromocao") - intVendidosCPF
                                End If

                                ' Example: LimitePromocao 4, intVendidosCPF 1 and
                                ' CondicaoQuantidade 1 allow 3 units. On a row of 5 at 10.00 with
                                ' Desconto 20, the discount is 10.00 * 3 / 100 * 20 = 6.00 and
                                ' TotalItem becomes 44.00.
                                dblPromocaoQuantidade = intQuantidadeBeneficio * rsItemPromocaoCondicao("CondicaoQuantidade")
                                rsItemPromocao.Requery()
                                Do While rsItemPromocao.EOF = False
                                    If dblPromocaoQuantidade <= 0 Then
                                        Exit Do
                                    End If

                                    a_bolTemDesconto = True

                                    If rsItemPromocao("Quantidade") >= dblPromocaoQuantidade Then
                                        dblPromocaoCondicao = (rsItemPromocao("ValorUnitario") * dblPromocaoQuantidade) / 100 * rsItemPromocaoCondicao("Desconto")
                                        dblPromocaoQuantidade = 0
                                    Else
                                        dblPromocaoCondicao = (rsItemPromocao("ValorUnitario") * rsItemPromocao("Quantidade")) / 100 * rsItemPromocaoCondicao("Desconto")
                                        dblPromocaoQuantidade = dblPromocaoQuantidade - rsItemPromocao("Quantidade")
                                    End If

                                    dblBarraValor = Format((rsItemPromocao("ValorUnitario") * rsItemPromocao("Quantidade")) - dblPromocaoCondicao, "0.00")
                                    rsItem.Add("", Nothing, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorDesconto", dblPromocaoCondicao, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorUnitario", dblBarraValor / rsItemPromocao("Quantidade"), CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorUnitarioAux", dblBarraValor / rsItemPromocao("QuantidadeCaixa"), CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("TotalItem", dblBarraValor, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("RefProduto", "Scanntech - DESCUENTO_VARIABLE", CentralDranolix.Net.Recordset.TP.tpMEM)
                                    rsItem.Add("NaoPermitirDesconto", 1, CentralDranolix.Net.Recordset.TP.tpVAL)
                                    rsItem.Add("DataAlt", Today & " " & TimeOfDay, CentralDranolix.Net.Recordset.TP.tpDAT)
                                    rsItem.Add("OperadorAlt", glCodigoOperador, CentralDranolix.Net.Recordset.TP.tpVAL)
                                    dbCupomLite.Execute("UPDATE MovimentoItem " & rsItem.Update(False) & " WHERE Controle = '" & rsItemPromocao("Controle") & "'")

                                    rsItemPromocao.MoveNext()
                                Loop
                            End If

                            'Pesquisa um preço EP para este cliente, o estabelecimento comercial tem a condição de oferecer promoções por cpf, ou seja, uma promoção por pessoa.
                            'Ainda pode definir o preço e a quantidade de itens que pode comprar com este desconto por dia.
                            If rsItemPromocaoCondicao("Tipo") = "PRECIO_FIJO" Then
                                Dim intQuantidadeCPF As Integer = 0
                                intQuantidadeCPF = VendasComDescontoECPF(rsItemPromocaoCondicao("Tipo"), rsPromocao("Autor"), rsPromocao("Produto"))

                                ' PRECIO_FIJO: each CondicaoQuantidade units may be sold for
                                ' Preco. The discount per unit is the unit price net of
                                ' ValorAdicional, scaled to the barcode pack size, minus Preco /
                                ' CondicaoQuantidade.
                                intQuantidadeBeneficio = Math.Truncate(dblItemPromocaoCondicao / rsItemPromocaoCondicao("CondicaoQuantidade"))
                                ' The allowance is the number of full condition groups, capped at
                                ' LimitePromocao less the count from VendasComDescontoECPF when
                                ' LimitePromocao is positive.
                                If intQuantidadeBeneficio > rsItemPromocaoCondicao("LimitePromocao") - intQuantidadeCPF And rsItemPromocaoCondicao("LimitePromocao") > 0 Then
                                    intQuantidadeBeneficio = rsItemPromocaoCondicao("LimitePromocao") - intQuantidadeCPF
                                End If
                                dblPromocaoQuantidade = intQuantidadeBeneficio * rsItemPromocaoCondicao("CondicaoQuantidade")
                                rsItemPromocao.Requery()
                                Do While rsItemPromocao.EOF = False
                                    If dblPromocaoQuantidade <= 0 Then
                                        Exit Do
                                    End If

                                    a_bolTemDesconto = True

                                    ' Row quantities are divided by dblBarraQuantidade so they are
                                    ' compared in the same units as the allowance. Example with
                                    ' pack size 1: ValorUnitario 10.00, ValorAdicional 0, Preco
                                    ' 15.00 for 2 units and 4 bought give 2 groups and 4 units. On
                                    ' a row of 4 the discount is (10.00 - 7.50) * 4 = 10.00,
                                    ' leaving TotalItem 30.00.
                                    If rsItemPromocao("Quantidade") / dblBarraQuantidade >= dblPromocaoQuantidade Then
                                        dblPromocaoCondicao = (((rsItemPromocao("ValorUnitario") - rsItemPromocao("ValorAdicional")) * dblBarraQuantidade) - (rsItemPromocaoCondicao("Preco") / rsItemPromocaoCondicao("CondicaoQuantidade"))) * dblPromocaoQuantidade
                                        dblPromocaoQuantidade = 0
                                    Else
                                        dblPromocaoCondicao = ((((rsItemPromocao("ValorUnitario") - rsItemPromocao("ValorAdicional")) * dblBarraQuantidade) - (rsItemPromocaoCondicao("Preco") / rsItemPromocaoCondicao("CondicaoQuantidade"))) * rsItemPromocao("Quantidade")) / dblBarraQuantidade
                                        dblPromocaoQuantidade = dblPromocaoQuantidade - (rsItemPromocao("Quantidade") / dblBarraQuantidade)
                                    End If

                                    ' When the fixed price is above the row's own price the
                                    ' difference is negative: ValorDesconto is stored as 0 and the
                                    ' absolute difference is added to the total instead, so
                                    ' TotalItem moves up by that amount.
                                    If Format(dblPromocaoCondicao, "0.00") > 0 Then
                                        ' The new total starts from TotalItem plus ValorDesconto,
                                        ' the row's value after the reset, rather than from
                                        ' ValorUnitario times Quantidade.
                                        dblBarraValor = Format((rsItemPromocao("TotalItem") + rsItemPromocao("ValorDesconto")) - dblPromocaoCondicao, "0.00")
                                    Else
                                        dblBarraValor = Format(rsItemPromocao("TotalItem") + rsItemPromocao("ValorDesconto") + Math.Abs(dblPromocaoCondicao), "0.00")
                                        dblPromocaoCondicao = 0
                                    End If
                                    rsItem.Add("", Nothing, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorDesconto", dblPromocaoCondicao, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorUnitario", dblBarraValor / rsItemPromocao("Quantidade"), CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorUnitarioAux", dblBarraValor / rsItemPromocao("QuantidadeCaixa"), CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("TotalItem", dblBarraValor, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("RefProduto", "Scanntech - PRECIO_FIJO", CentralDranolix.Net.Recordset.TP.tpMEM)
                                    rsItem.Add("NaoPermitirDesconto", 1, CentralDranolix.Net.Recordset.TP.tpVAL)
                                    rsItem.Add("DataAlt", Today & " " & TimeOfDay, CentralDranolix.Net.Recordset.TP.tpDAT)
                                    rsItem.Add("OperadorAlt", glCodigoOperador, CentralDranolix.Net.Recordset.TP.tpVAL)
                                    dbCupomLite.Execute("UPDATE MovimentoItem " & rsItem.Update(False) & " WHERE Controle = '" & rsItemPromocao("Controle") & "'")

                                    rsItemPromocao.MoveNext()
                                Loop
                            End If

                            ' ADICIONAL_REGALO: buying the condition product earns free units of
                            ' the benefit product; it runs only when the promotion has benefit
                            ' rows.
                            If rsItemPromocaoCondicao("Tipo") = "ADICIONAL_REGALO" And rsItemBeneficio.EOF = False Then
                                intQuantidadeBeneficio = Math.Truncate(dblItemPromocaoCondicao / rsItemPromocaoCondicao("CondicaoQuantidade"))
                                If intQuantidadeBeneficio > rsItemPromocaoCondicao("LimitePromocao") And rsItemPromocaoCondicao("LimitePromocao") > 0 Then
                                    intQuantidadeBeneficio = rsItemPromocaoCondicao("LimitePromocao")
                                End If
                                ' BeneficioQuantidade is read from the first benefit row. Example:
                                ' CondicaoQuantidade 2 and 5 units bought give 2 benefits, and
                                ' with BeneficioQuantidade 1 two benefit units become free, taken
                                ' from the earliest benefit rows as in LLEVA_PAGA.
                                dblPromocaoQuantidade = rsItemBeneficio("BeneficioQuantidade") * intQuantidadeBeneficio
                                rsItemBeneficio.Requery()
                                Do While rsItemBeneficio.EOF = False
                                    If dblPromocaoQuantidade <= 0 Then
                                        Exit Do
                                    End If

                                    a_bolTemDesconto = True

                                    If rsItemBeneficio("Quantidade") >= dblPromocaoQuantidade Then
                                        dblPromocaoCondicao = rsItemBeneficio("ValorUnitario") * dblPromocaoQuantidade
                                        dblPromocaoQuantidade = 0
                                    Else
                                        dblPromocaoCondicao = rsItemBeneficio("ValorUnitario") * rsItemBeneficio("Quantidade")
                                        dblPromocaoQuantidade = dblPromocaoQuantidade - rsItemBeneficio("Quantidade")
                                    End If
                                    dblBarraValor = Format((rsItemBeneficio("ValorUnitario") * rsItemBeneficio("Quantidade")) - dblPromocaoCondicao, "0.00")

                                    rsItem.Add("", Nothing, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorDesconto", dblPromocaoCondicao, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorUnitario", dblBarraValor / rsItemBeneficio("Quantidade"), CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorUnitarioAux", dblBarraValor / rsItemBeneficio("QuantidadeCaixa"), CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("TotalItem", dblBarraValor, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("RefProduto", "Scanntech - ADICIONAL_REGALO", CentralDranolix.Net.Recordset.TP.tpMEM)
                                    rsItem.Add("NaoPermitirDesconto", 1, CentralDranolix.Net.Recordset.TP.tpVAL)
                                    rsItem.Add("DataAlt", Today & " " & TimeOfDay, CentralDranolix.Net.Recordset.TP.tpDAT)
                                    rsItem.Add("OperadorAlt", glCodigoOperador, CentralDranolix.Net.Recordset.TP.tpVAL)
                                    dbCupomLite.Execute("UPDATE MovimentoItem " & rsItem.Update(False) & " WHERE Controle = '" & rsItemBeneficio("Controle") & "'")

                                    rsItemBeneficio.MoveNext()
                                Loop
                            End If

                            ' ADICIONAL_DESCUENTO: the same count of benefit units gets a
                            ' percentage Desconto, read from the benefit row, instead of being
                            ' free.
                            If rsItemPromocaoCondicao("Tipo") = "ADICIONAL_DESCUENTO" And rsItemBeneficio.EOF = False Then
                                rsItemBeneficio.Requery()
                                intQuantidadeBeneficio = Math.Truncate(dblItemPromocaoCondicao / rsItemPromocaoCondicao("CondicaoQuantidade"))
                                If intQuantidadeBeneficio > rsItemPromocaoCondicao("LimitePromocao") And rsItemPromocaoCondicao("LimitePromocao") > 0 Then
                                    intQuantidadeBeneficio = rsItemPromocaoCondicao("LimitePromocao")
                                End If
                                dblPromocaoQuantidade = rsItemBeneficio("BeneficioQuantidade") * intQuantidadeBeneficio
                                Do While rsItemBeneficio.EOF = False
                                    If dblPromocaoQuantidade <= 0 Then
                                        Exit Do
                                    End If

                                    a_bolTemDesconto = True

                                    dblBarraValor = Format(rsItemBeneficio("ValorUnitario") * rsItemBeneficio("Quantidade"), "0.00")
                                    ' The discount is computed per unit first, then scaled by the
                                    ' units this row covers and rounded before it is subtracted.
                                    ' Example: ValorUnitario 8.00, Desconto 50, 2 units allowed
                                    ' and a row of 3 give 4.00 * 2 = 8.00 off and a TotalItem of
                                    ' 16.00.
                                    dblPromocaoCondicao = (rsItemBeneficio("ValorUnitario") / 100) * rsItemBeneficio("Desconto")

                                    If rsItemBeneficio("Quantidade") >= dblPromocaoQuantidade Then
                                        dblPromocaoCondicao = dblPromocaoCondicao * dblPromocaoQuantidade
                                        dblPromocaoQuantidade = 0
                                    Else
                                        dblPromocaoCondicao = dblPromocaoCondicao * rsItemBeneficio("Quantidade")
                                        dblPromocaoQuantidade = dblPromocaoQuantidade - rsItemBeneficio("Quantidade")
                                    End If
                                    dblPromocaoCondicao = Format(dblPromocaoCondicao, "0.00")
                                    dblBarraValor = Format(dblBarraValor - dblPromocaoCondicao, "0.00")

                                    rsItem.Add("", Nothing, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorDesconto", dblPromocaoCondicao, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorUnitario", dblBarraValor / rsItemBeneficio("Quantidade"), CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorUnitarioAux", dblBarraValor / rsItemBeneficio("QuantidadeCaixa"), CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("TotalItem", dblBarraValor, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("RefProduto", "Scanntech - ADICIONAL_DESCUENTO", CentralDranolix.Net.Recordset.TP.tpMEM)
                                    rsItem.Add("NaoPermitirDesconto", 1, CentralDranolix.Net.Recordset.TP.tpVAL)
                                    rsItem.Add("DataAlt", Today & " " & TimeOfDay, CentralDranolix.Net.Recordset.TP.tpDAT)
                                    rsItem.Add("OperadorAlt", glCodigoOperador, CentralDranolix.Net.Recordset.TP.tpVAL)
                                    dbCupomLite.Execute("UPDATE MovimentoItem " & rsItem.Update(False) & " WHERE Controle = '" & rsItemBeneficio("Controle") & "'")

                                    rsItemBeneficio.MoveNext()
                                Loop
                            End If

                            ' DESCUENTO_FIJO: Desconto is a fixed amount off per unit; here
                            ' dblPromocaoQuantidade holds that amount and intQuantidadeBeneficio
                            ' counts the units still allowed.
                            If rsItemPromocaoCondicao("Tipo") = "DESCUENTO_FIJO" Then
                                Dim intQuantidadeCPF As Integer = 0
                                intQuantidadeCPF = VendasComDescontoECPF(rsItemPromocaoCondicao("Tipo"), rsPromocao("Autor"), rsPromocao("Produto"))

                                intQuantidadeBeneficio = Math.Truncate(dblItemPromocaoCondicao / rsItemPromocaoCondicao("CondicaoQuantidade"))
                                If intQuantidadeBeneficio > rsItemPromocaoCondicao("LimitePromocao") - intQuantidadeCPF And rsItemPromocaoCondicao("LimitePromocao") > 0 Then
                                    intQuantidadeBeneficio = rsItemPromocaoCondicao("LimitePromocao") - intQuantidadeCPF
                                End If
                                ' Because dblPromocaoQuantidade holds the amount here, the loop
                                ' ends when either the amount is not positive or no units remain.
                                dblPromocaoQuantidade = rsItemPromocaoCondicao("Desconto")
                                rsItemPromocao.Requery()
                                Do While rsItemPromocao.EOF = False
                                    If dblPromocaoQuantidade <= 0 Then
                                        Exit Do
                                    ElseIf intQuantidadeBeneficio <= 0 Then
                                        Exit Do
                                    End If

                                    a_bolTemDesconto = True

                                    dblBarraValor = Format(rsItemPromocao("ValorUnitario") * rsItemPromocao("Quantidade"), "0.00")
                                    ' The row's discount is the amount times the smaller of the
                                    ' remaining units and the row's Quantidade. Example: Desconto
                                    ' 1.50, 2 units left and a row of 3 at 2.00 give 3.00 off and
                                    ' a TotalItem of 3.00.
                                    If intQuantidadeBeneficio < rsItemPromocao("Quantidade") Then
                                        dblPromocaoCondicao = dblPromocaoQuantidade * intQuantidadeBeneficio
                                        intQuantidadeBeneficio = 0
                                    Else
                                        dblPromocaoCondicao = dblPromocaoQuantidade * rsItemPromocao("Quantidade")
                                        intQuantidadeBeneficio = intQuantidadeBeneficio - rsItemPromocao("Quantidade")
                                    End If

                                    ' The discount is capped at the row's gross value so TotalItem
                                    ' never goes below zero.
                                    If dblBarraValor < dblPromocaoCondicao Then
                                        dblPromocaoCondicao = dblBarraValor
                                    End If

                                    dblBarraValor = Format(dblBarraValor - dblPromocaoCondicao, "0.00")

                                    rsItem.Add("", Nothing, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorDesconto", dblPromocaoCondicao, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorUnitario", dblBarraValor / rsItemPromocao("Quantidade"), CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("ValorUnitarioAux", dblBarraValor / rsItemPromocao("QuantidadeCaixa"), CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("TotalItem", dblBarraValor, CentralDranolix.Net.Recordset.TP.tpDIN)
                                    rsItem.Add("RefProduto", "Scanntech - DESCUENTO_FIJO", CentralDranolix.Net.Recordset.TP.tpMEM)
                                    rsItem.Add("NaoPermitirDesconto", 1, CentralDranolix.Net.Recordset.TP.tpVAL)
                                    rsItem.Add("DataAlt", Today & " " & TimeOfDay, CentralDranolix.Net.Recordset.TP.tpDAT)
                                    rsItem.Add("OperadorAlt", glCodigoOperador, CentralDranolix.Net.Recordset.TP.tpVAL)
                                    dbCupomLite.Execute("UPDATE MovimentoItem " & rsItem.Update(False) & " WHERE Controle = '" & rsItemPromocao("Controle") & "'")

                                    rsItemPromocao.MoveNext()
                                Loop
                            End If
                        End If
                    End If

                    ' A row shared by two promotions is reset again by the later one's reset loop,
                    ' so it ends with whatever the later promotion writes, which can be the full
                    ' price.
                    rsPromocao.MoveNext()
                Loop

            End If
        End If

        ' GravarValorOutros is called with the sale control and an empty second argument, as on
        ' the other path, and only when some row changed.
        If a_bolTemDesconto Then
            Call GravarValorOutros(byMovimento_Controle, "")
        End If

        Return a_bolTemDesconto
    End Function

End Module
