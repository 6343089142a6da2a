' Turns a typed or scanned code into a checkout line for this form. It works out the product from
' a barcode, a scale label or a plain product code, and loads the product with its price-list row
' from the local SQLite database. It then runs a chain of checks, each of which can end the
' lookup. Results go into the shared PDV.glItem* globals and PDV.glDescontoItem: price, quantity,
' total, discount, description, taxes and costs. One-shot form flags (pbPrecoAlterado, pbGelado,
' pbDescontoItem, fSolicitarDesconto) are read here and cleared once they have served the item.
Partial Public Class frmFrenteDeCaixaNova
    Inherits Form

    ''' <summary>
    ''' Returns True only when every check passes and the last line is reached; every early exit
    ''' returns False. Globals already written before that exit keep their new values, so callers
    ''' must check the result before using PDV.glItem* fields.
    ''' </summary>
    Public Function ProcurarProduto(byCodigoProduto As String) As Boolean

        Dim bySql As String = ""
        Dim byCodigoProdutoOriginal As String = ""
        Dim rsItem As New SQLiteData.RecordsetSQLite
        Dim rsListaPreco As New SQLiteData.RecordsetSQLite
        Dim rsMovimentoItem As New CentralCompumate.Net.Recordset
        Dim rsItemGravar As New SQLiteData.RecordsetSQLite
        Dim rsNovo As New SQLiteData.RecordsetSQLite
        Dim byTotal As Decimal
        Dim rs As New SQLiteData.RecordsetSQLite
        Dim rsSQL As New CentralCompumate.Net.Recordset
        Dim byUnidadeProdEAN As String = ""
        Dim bEAN As Boolean = False
        Dim resposta As String
        Dim bItemPorUnidadeEForaDoPadraoDaLista As Boolean
        Dim rsSalvar As New CentralCompumate.Net.Recordset


        ' The entry box is cleared at once, so it is empty whether the lookup succeeds or fails.
        txtCodigo.Text = ""


        ProcurarProduto = False


        ' Resets the barcode and unit price left over from the previous item, since later steps
        ' test glItemProdutoEAN for emptiness and may keep glItemUnitario.
        PDV.glItemProdutoEAN = ""
        PDV.glItemUnitario = 0
        bItemPorUnidadeEForaDoPadraoDaLista = False


        ' An empty code ends the lookup with False and shows no message.
        If Len(byCodigoProduto) = 0 Then Exit Function

        ' Rejects any character other than digits and spaces. What remains goes unquoted into the
        ' numeric comparisons of the SQL built below.
        If byCodigoProduto Like "*[!0-9 ]*" Then
            MsgBox("Produto não cadastrado!", 16, "Atenção")
            Exit Function
        End If


        ' Codes longer than six characters are treated as barcodes; shorter ones are product codes
        ' used as typed.
        If Len(byCodigoProduto) > 6 Then
            rsListaPreco.Open("SELECT Produto, UnidadeBarra FROM ProdutoBarra WHERE Barra = " & byCodigoProduto,
                              SQLiteFunctions.dbGeralLite, 1, 0, 10)

            ' No registered barcode matched, so the code is checked for the scale-label layout, a
            ' leading digit 2.
            If rsListaPreco.EOF Then
                If Microsoft.VisualBasic.Left(byCodigoProduto, 1) = 2 Then
                    If Len(byCodigoProduto) = 13 Then
                        bEAN = True
                        ' For a 13-digit label, the product code is the DigitosProdutoBalanca
                        ' digits after the leading 2. With 4 digits, "201230001250" plus a check
                        ' digit gives product "0123".
                        byCodigoProdutoOriginal = Mid(byCodigoProduto, 2, PDV.glTblPDVTerminal.Item("DigitosProdutoBalanca"))
                    ElseIf Len(byCodigoProduto) = 16 Then
                        bEAN = True
                        ' For a 16-digit label, the product code is always the seven digits after
                        ' the leading 2.
                        byCodigoProdutoOriginal = Mid(byCodigoProduto, 2, 7)
                    End If
                End If
            Else
                ' A registered barcode gives the product code and the barcode's own unit. The
                ' barcode is kept in glItemProdutoEAN, which later skips the scale-not-ready
                ' prompt.
                byCodigoProdutoOriginal = rsListaPreco.Item("Produto")
                byUnidadeProdEAN = Trim(rsListaPreco.Item("UnidadeBarra"))
                PDV.glItemProdutoEAN = byCodigoProduto
            End If
        Else
            byCodigoProdutoOriginal = byCodigoProduto
        End If

        ' A label whose product field is "0000" is sold as the configured product for labels
        ' without a product, when one is set.
        If Len(byCodigoProduto) > 6 And byCodigoProdutoOriginal = "0000" And PDV.glProdutoDiversosParaEtiquetaSemProduto <> 0 Then
            byCodigoProdutoOriginal = PDV.glProdutoDiversosParaEtiquetaSemProduto
        End If


        If bEAN Then
            ' Only 13-digit labels have their check digit verified; 16-digit labels skip it.
            If Len(byCodigoProduto) <> 16 Then
                If Not CalculateCheckSumEAN(byCodigoProduto) Then
                    ' Only Cancel leaves this loop; any other answer shows the same message again.
                    ' The same pattern recurs in the message loops below.
                    Do
                        If MsgBox("Erro na leitura da etiqueta! Etiqueta com falha na impressão ou leitor com problemas! - ESC para Cancelar.", 1 + 4 + 16 + 32, "Atenção") = MsgBoxResult.Cancel Then
                            Exit Function
                        End If
                    Loop
                End If
            End If
        End If


        ' Barcode lookup. It joins the barcode row so that its pack quantity comes back as
        ' quantidadebarra.
        If Len(byCodigoProduto) > 6 And Not bEAN Then
            bySql = " select *,case when listaorigem = 'Promocao' then 'PROMOÇÃO' else '' end as promocao, produtobarra.quantidade as quantidadebarra, forcli.nome as fornecedornome"
            bySql = bySql & " from produto"
            bySql = bySql & " inner join listapreco on produto.codigo = listapreco.produto "
            bySql = bySql & " left join produtobarra on produto.codigo = produtobarra.produto "
            bySql = bySql & " left join forcli on produto.fornecedor = forcli.codigo"
            bySql = bySql & " where produtobarra.barra = " & byCodigoProduto & " "
            ' With the terminalpdvutilizarunidadecodigobarras setting at 1 and a unit on the
            ' barcode, the price-list row is picked by unit. Otherwise it is picked by matching
            ' pack quantity.
            If PDV.glCommander.ValNull(PDV.glCommander.BuscaEntradaPadraoSQLite("terminalpdvutilizarunidadecodigobarras", SQLiteFunctions.dbGeralLite), "**") = 1 And byUnidadeProdEAN <> "" Then
                bySql = bySql & " and upper(listapreco.un) = '" & UCase(byUnidadeProdEAN) & "'"
            Else
                bySql = bySql & " and produtobarra.quantidade = listapreco.quantidade "
            End If
            bySql = bySql & " order by listapreco.quantidade "
        Else
            ' Product-code lookup, used for short codes and scale labels; quantidadebarra is fixed
            ' at 0 here.
            bySql = "select *,case when listaorigem = 'Promocao' then 'PROMOÇÃO' else '' end as promocao, 0 as quantidadebarra, forcli.nome as fornecedornome"
            bySql = bySql & " from produto"
            bySql = bySql & " inner join listapreco on produto.codigo = listapreco.produto"
            bySql = bySql & " left join forcli on produto.fornecedor = forcli.codigo"
            bySql = bySql & " where produto.codigo = " & byCodigoProdutoOriginal
            ' A positive fListaPrecoID restricts the result to that one price-list row.
            If fListaPrecoID > 0 Then
                bySql = bySql & " and listapreco.id = " & fListaPrecoID
            End If
            bySql = bySql & " order by listapreco.quantidade "
        End If


        ' Only the first row is read further on. Ordering by listapreco.quantidade puts the
        ' smallest pack first.
        rsItem.Open(bySql, SQLiteFunctions.dbGeralLite, 1, 0, 10)
        ' Fallback: retries with the code exactly as typed, as a product code, when the first
        ' query found nothing.
        If rsItem.EOF Then
            bySql = "select *,case when listaorigem = 'Promocao' then 'PROMOÇÃO' else '' end as promocao, 0 as quantidadebarra, forcli.nome as fornecedornome"
            bySql = bySql & " from produto"
            bySql = bySql & " inner join listapreco on produto.codigo = listapreco.produto"
            bySql = bySql & " left join forcli on produto.fornecedor = forcli.codigo"
            bySql = bySql & " where produto.codigo = " & byCodigoProduto
            If fListaPrecoID > 0 Then
                bySql = bySql & " and listapreco.id = " & fListaPrecoID
            End If
            bySql = bySql & " order by listapreco.quantidade "
            rsItem.Open(bySql, SQLiteFunctions.dbGeralLite, 1, 0, 10)
            If rsItem.EOF Then
                Do
                    ' With no row even then, this loop only ends through Cancel, and the lookup
                    ' fails.
                    If PDV.MsgBoxNovo("Produto não cadastrado ou inativo!", "Atenção", frmMensagem.TipoMensagem.RepetirCancelar, 1) = DialogResult.Cancel Then
                        Exit Function
                    End If
                Loop
            End If
        End If


        ' Products flagged VendaComBarra cannot be sold by typed code, unless glControleOrigemItem
        ' is set.
        If Len(byCodigoProduto) <= 6 And
           rsItem("VendaComBarra") = 1 And PDV.glControleOrigemItem = "" Then
            Do
                If MsgBox("Venda apenas por CÓDIGO DE BARRAS! - ESC para Cancelar.", 1 + 4 + 16 + 32, "Atenção") = MsgBoxResult.Cancel Then
                    Exit Function
                End If
            Loop
        End If


        ' A requested quantity other than 1, or a price-list row for a pack, needs the
        ' quantity-change password when that option is on. Self-checkout with comanda is exempt.
        If (PDV.glItemQuantidade <> 1 Or rsItem("quantidade") <> 1) And PDV.glSolicitarSenhaAlterarQuantidade = 1 And Not PDV.glTerminalSelfCheckoutComComanda Then
            If Not Log.LogPedirSenha("PREÇO", "Senha para ALTERAÇÃO DE QUANTIDADE", PDV.glTerminal_UltimaSequencia, PDV.glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then Exit Function
        End If

        ' With fSomenteVendeProdutoPesoPelaBarraBalanca on, a weighed ("P") product may not come
        ' from an ordinary barcode. Only a scale label is accepted.
        If rsItem("balancatipo") = "P" And Len(byCodigoProduto) > 6 And bEAN = False And fSomenteVendeProdutoPesoPelaBarraBalanca Then
            Do
                If MsgBox("Produto de peso." & vbCrLf & "Informe a barra que foi gerado pela balança!" & vbCrLf & "ESC para Cancelar.", 1 + 4 + 16 + 32, "Atenção") = MsgBoxResult.Cancel Then
                    Exit Function
                End If
            Loop
        End If

        ' A ReceitaAgronomica value of 1 blocks the sale unless glControleOrigemItem is set.
        If PDV.glCommander.ValNull(rsItem("ReceitaAgronomica"), "**") = 1 And PDV.glControleOrigemItem = "" Then
            Do
                If MsgBox("Produto sem RECEITA AGRONÔMICA!" & vbCrLf & "ESC para Cancelar.", 1 + 4 + 16 + 32, "Atenção") = MsgBoxResult.Cancel Then
                    Exit Function
                End If
            Loop
        End If

        If bEAN Then
            If Len(byCodigoProduto) <> 16 Then
                ' A 13-digit label whose product has no BalancaTipo is refused. The loop ends on
                ' Cancel, and the lookup then fails whatever the answer.
                If rsItem.Item("BalancaTipo") = "" Then
                    Do
                        If MsgBox("PRODUTO INVÁLIDO. Codigos de Barra que começam com 2 devem estar marcados com o TIPO DE BALANÇA!", 1 + 16) = MsgBoxResult.Cancel Then
                            Exit Do
                        End If
                    Loop
                    Exit Function
                End If
            End If
        End If

        ' At a self-checkout without comanda, when online, an item with no gross weight (below
        ' 0.001) that is not weighed first needs an operator login. The login repeats until
        ' glOperadorValidado is set, then frmPesaProduto opens for the product.
        If PDV.glTerminalSelfCheckout And Not PDV.glTerminalSelfCheckoutComComanda Then
            If PDV.glCommander.ValNull(rsItem("PesoBruto"), "**") < 0.001 And rsItem.Item("balancatipo") <> "P" Then
                If PDV.VerificaConexaoONLINE() Then
                    Do
                        PDV.glOperadorValidado = False

                        frmLogin.pbModo = 1
                        frmLogin.pbOperacao = "Cadastrar Peso Bruto Produto."
                        frmLogin.Text = "Cadastrar PESO PRODUTO"
                        frmLogin.ShowDialog()

                        If PDV.glOperadorValidado Then Exit Do
                    Loop
                    Dim frmPesa As New frmPesaProduto(rsItem("Codigo"), rsItem("PesoBruto"))
                    frmPesa.ShowDialog()
                End If
            End If
        End If

        ' Vasilhame items need an operator login and a notice at self-checkout; other terminals
        ' open frmVasilhame.
        If rsItem("Vasilhame") = 1 Then
            If PDV.glTerminalSelfCheckout = 1 Then
                Do
                    PDV.glOperadorValidado = False

                    frmLogin.pbModo = 1
                    frmLogin.pbOperacao = "Liberando solicitação de vasilhame."
                    frmLogin.Text = "Liberar PRODUTO VASILHAME"
                    frmLogin.ShowDialog()

                    If PDV.glOperadorValidado Then Exit Do
                Loop
                PDV.MsgBoxNovo("Solicitar o vasilhame!", "Atenção", frmMensagem.TipoMensagem.MensagemOk, 2)
            Else
                frmVasilhame.ShowDialog()
            End If

        End If

        ' The row's UN is the starting sale unit. Pack pricing further down may replace it.
        PDV.glItemUnidade = rsItem("UN")

        If PDV.glSomenteVendeProdutoDaListaDoTerminal Then
            ' With glSomenteVendeProdutoDaListaDoTerminal set, the row must belong to the
            ' terminal's price list, unless the row comes from a promotion.
            If rsItem("Lista") <> PDV.glTblPDVTerminal.Item("ListaPreco") And rsItem("ListaOrigem") <> "Promocao" Then
                Do
                    If MsgBox("Produto não cadastrado na lista de preço! - ESC para Cancelar.", 1 + 4 + 16 + 32, "Atenção") = MsgBoxResult.Cancel Then
                        Exit Function
                    End If
                Loop
            End If
        End If

        ' NCM codes shorter than eight characters are refused, with "00" as the one exception.
        If Len(rsItem("NCM")) < 8 And rsItem("NCM") <> "00" Then
            Do
                If MsgBox("NCM informado no cadastro do produto é inválido! - ESC para Cancelar.", 1 + 4 + 16 + 32, "Atenção") = MsgBoxResult.Cancel Then
                    Exit Function
                End If
            Loop
        End If

        PDV.glItemProduto = rsItem("Codigo")
        PDV.glItemDescricao = rsItem("Nome")
        PDV.glItemGrupoPreco = PDV.glCommander.ValNull(rsItem("GrupoPreco"), "**")

        ' MontagemDescricaoProduto chooses how the description is built: 1 appends the supplier
        ' name and 2 the group name.
        If PDV.glTblPDVTerminal("MontagemDescricaoProduto") = 1 And Trim(rsItem("FornecedorNome")) <> "" Then
            PDV.glItemDescricao = PDV.glItemDescricao & " - " & Trim(rsItem("FornecedorNome"))
        End If

        If PDV.glTblPDVTerminal("MontagemDescricaoProduto") = 2 And Trim(rsItem("GrupoNome")) <> "" Then
            PDV.glItemDescricao = PDV.glItemDescricao & " - " & Trim(rsItem("GrupoNome"))
        End If


        ' Mode 3 appends the group and then the reference, each only when not blank.
        If PDV.glTblPDVTerminal("MontagemDescricaoProduto") = 3 Then
            If Trim(rsItem("GrupoNome")) <> "" Then
                PDV.glItemDescricao = PDV.glItemDescricao & " - " & Trim(rsItem("GrupoNome"))
            End If
            If Trim(rsItem("Referencia")) <> "" Then
                PDV.glItemDescricao = PDV.glItemDescricao & " - " & Trim(rsItem("Referencia"))
            End If

        End If


        ' Mode 4 prepends, reference first and supplier last. Description "X", reference "R" and
        ' supplier "S" give "S - R - X".
        If PDV.glTblPDVTerminal("MontagemDescricaoProduto") = 4 Then

            If Trim(rsItem("Referencia")) <> "" Then
                PDV.glItemDescricao = Trim(rsItem("Referencia")) & " - " & PDV.glItemDescricao
            End If

            If Trim(rsItem("FornecedorNome")) <> "" Then
                PDV.glItemDescricao = Trim(rsItem("FornecedorNome")) & " - " & PDV.glItemDescricao
            End If
        End If

        PDV.glItemNCM = rsItem("NCM")
        PDV.glItemTipoTributacao = rsItem("Tributario")
        PDV.glItemCodigoAliquota = rsItem("CodigoAliquota")
        PDV.glItemTributacaoICMS = PDV.RetornaTributacaoICMS(rsItem("SituacaoTributaria"), rsItem("SituacaoTributariaSIMPLES"))


        ' Both rates are formatted as two integer and two decimal digits, so 7 becomes "07.00".
        PDV.glItemAliquota = Format(rsItem("AliqVendaIntegral"), "00.00")
        PDV.glItemAliquotaRed = Format(rsItem("AliqVenda"), "00.00")


        ' Service items ("S") either are blocked by the TerminalPDVBloquearVendaServico setting,
        ' which always fails the lookup, or use AliqVenda as their rate.
        If PDV.glItemTipoTributacao = "S" Then
            If PDV.glCommander.ValNull(PDV.glCommander.BuscaEntradaPadraoSQLite("TerminalPDVBloquearVendaServico", SQLiteFunctions.dbGeralLite), "**") = 1 Then
                Do
                    If MsgBox("NÃO É PERMITIDO A VENDA DE SERVIÇO", 1 + 4 + 16, "Atenção") = MsgBoxResult.Cancel Then
                        Exit Do
                    End If
                Loop
                Exit Function
            Else
                PDV.glItemAliquota = Format(rsItem("AliqVenda"), "00.00")
            End If
        End If

        ' The nature is worked out from the plain tax type. It has to come before the prefixes
        ' below change that type.
        PDV.glItemNatureza = PDV.RetornaNaturezaItem(rsItem.Item("Categoria"), PDV.glItemTipoTributacao, rsItem.Item("combustivelLubrificante"))

        ' Service items get a prefix from SituacaoTributaria: -2 gives "NS", -3 "FS" and -4 "IS".
        If PDV.glItemTipoTributacao = "S" Then
            If rsItem("SituacaoTributaria") = "-2" Then PDV.glItemTipoTributacao = "N" & PDV.glItemTipoTributacao
            If rsItem("SituacaoTributaria") = "-3" Then PDV.glItemTipoTributacao = "F" & PDV.glItemTipoTributacao
            If rsItem("SituacaoTributaria") = "-4" Then PDV.glItemTipoTributacao = "I" & PDV.glItemTipoTributacao
        End If

        PDV.glItemNaoPermitirDesconto = rsItem("NaoPermitirDesconto")
        PDV.glItemEstocagem = 1
        PDV.glItemUnitario = rsItem("Preco")
        PDV.glItemPrecoVenda = rsItem("Preco")

        ' A price already placed in pbPrecoAlterado by the caller replaces the list price.
        If pbPrecoAlterado > 0 Then
            PDV.glItemUnitario = pbPrecoAlterado
        End If

        If Not bEAN Then
            ' The price dialog opens when price change is enabled or the list price is zero, and
            ' no price is already set. Scale labels never reach it.
            If (pbAlteracaoPreco Or rsItem("Preco") = 0) And pbPrecoAlterado = 0 Then
                rsNovo.Open("SELECT  Quantidade, Un, PRECO, CASE WHEN ListaOrigem = 'Promocao' THEN 'PROMOÇÃO' ELSE '' END AS Promocao " & _
                            " from ListaPreco where produto = " & rsItem("Codigo") & _
                            " and  quantidade > 1 and un <> '" & rsItem("UN") & "'", _
                            SQLiteFunctions.dbGeralLite, 1, 0, 10)

                ' Pack rows in a unit other than the item's own propose a per-unit price when the
                ' quantity is an exact multiple. Quantity 12 with a 6-pack at 30.00 gives 5.00. A
                ' later matching row overwrites an earlier one.
                Do While Not rsNovo.EOF
                    If PDV.glItemQuantidade Mod rsNovo("quantidade") = 0 Then
                        PDV.glItemUnitario = rsNovo("preco") / rsNovo("quantidade")
                        PDV.glItemPrecoVenda = rsNovo("preco")
                    End If
                    rsNovo.MoveNext()
                Loop


                ' The dialog starts at the proposed unit price; pbPrecoAlterado is read back once
                ' it closes.
                frmAlteracaoPreco.txtValor.Value = PDV.glItemUnitario
                frmAlteracaoPreco.ShowDialog()

                If pbPrecoAlterado > 0 Then

                    If pbPrecoAlterado <> PDV.glItemUnitario Then
                        Dim bPercentualDesconto As Decimal

                        bPercentualDesconto = 0

                        If PDV.glItemUnitario > 0 Then
                            ' New price as a percentage of the current one, rounded to two
                            ' decimals. Unit 10.00 and new 8.00 give 80, a 20% cut; a new price of
                            ' 12.00 gives 120, which is 20% above.
                            bPercentualDesconto = CInt(100 / PDV.glItemUnitario * pbPrecoAlterado * 100) / 100

                            If pbPrecoAlterado < PDV.glItemUnitario Then
                                bPercentualDesconto = 100 - bPercentualDesconto
                                ' A cut larger than the operator's allowed percentage, or on a
                                ' product with NaoPermitirDesconto, shows the message unless the
                                ' operator already has permission and the message is turned off.
                                ' The password is asked either way.
                                If bPercentualDesconto > PDV.PercentualDescontoPermitido(PDV.glCodigoOperador, rsItem("ToleranciaInf")) Or rsItem("NaoPermitirDesconto") = 1 Then
                                    If Not PDV.glExibeMsgToleranciaSupInfOperadorTemPermissao And Log.LogValidarOperacao("DESCONTO ACIMA LIMITE", PDV.glCodigoOperador, True) Then

                                    Else
                                        Do
                                            If PDV.MsgBoxNovo("Preço menor que o permitido.", "Mensagem", frmMensagem.TipoMensagem.MensagemOkCancelar, 2) = DialogResult.OK Then
                                                Exit Do
                                            End If
                                        Loop
                                    End If


                                    If Not Log.LogPedirSenha("DESCONTO ACIMA LIMITE", "Senha para DESCONTO acima do LIMITE", PDV.glTerminal_UltimaSequencia, PDV.glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then
                                        ' On a refused password, pbPrecoAlterado is cleared so the
                                        ' next item does not start with this price.
                                        pbPrecoAlterado = 0
                                        Exit Function
                                    End If
                                End If
                                ' A lowered price also blocks any further discount on this item.
                                PDV.glItemNaoPermitirDesconto = 1
                            Else
                                bPercentualDesconto = bPercentualDesconto - 100
                                ' A ToleranciaSup of zero turns off the upper limit on price
                                ' increases.
                                If rsItem("ToleranciaSup") > 0 And bPercentualDesconto > rsItem("ToleranciaSup") Then
                                    If Not PDV.glExibeMsgToleranciaSupInfOperadorTemPermissao And Log.LogValidarOperacao("PREÇO", PDV.glCodigoOperador, True) Then

                                    Else
                                        Do
                                            If PDV.MsgBoxNovo("Preço maior que o permitido.", "Mensagem", frmMensagem.TipoMensagem.MensagemOkCancelar, 2) = DialogResult.OK Then
                                                Exit Do
                                            End If
                                        Loop
                                    End If


                                    If Not Log.LogPedirSenha("PREÇO", "Permissão para Alteração de Preço", PDV.glTerminal_UltimaSequencia, PDV.glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then
                                        pbPrecoAlterado = 0
                                        Exit Function
                                    End If
                                End If

                            End If
                        End If


                        PDV.glItemUnitario = pbPrecoAlterado
                        PDV.glItemAlterouPreco = 1

                    End If

                    ' Cleared once used, so the override does not carry over to the next item.
                    pbPrecoAlterado = 0

                Else
                    ' A zero or absent price from the dialog ends the lookup after the message.
                    Do
                        If PDV.MsgBoxNovo("Preço deve ser maior que zero.", "Mensagem", frmMensagem.TipoMensagem.MensagemOkCancelar, 2) = DialogResult.OK Then
                            Exit Do
                        End If
                    Loop
                    Exit Function
                End If
            End If
        End If


        If Len(byCodigoProduto) > 6 Then
            ' A barcode for a pack multiplies the quantity. A 12-unit box barcode with quantity 2
            ' gives 24, and glItemEstocagem keeps 12.
            If rsItem("QuantidadeBarra") > 0 Then
                PDV.glItemEstocagem = rsItem("QuantidadeBarra")
            End If
        End If

        If PDV.glItemEstocagem > 1 Then
            PDV.glItemQuantidade = PDV.glItemQuantidade * PDV.glItemEstocagem
        End If


        If bEAN Then
            If Len(byCodigoProduto) = 16 Then

                ' For a 16-digit label, the last eight digits are the price in cents: "00001250"
                ' gives 12.50. Setting pbPrecoAlterado also stops the pack pricing below.
                PDV.glValorBalanca = Microsoft.VisualBasic.Right(byCodigoProduto, 8) / 100
                PDV.glItemUnitario = PDV.glValorBalanca
                pbPrecoAlterado = PDV.glValorBalanca
            Else
                ' For a 13-digit label, the value sits between the product field and the check
                ' digit. With 4 product digits it is seven digits, so "0001250" gives 12.50.
                PDV.glValorBalanca = Mid(byCodigoProduto, 2 + PDV.glTblPDVTerminal.Item("DigitosProdutoBalanca"), 11 - PDV.glTblPDVTerminal.Item("DigitosProdutoBalanca")) / 100
                If rsItem("balancatipo") = "P" Then
                    ' Weighed items derive a weight to three decimals: 12.50 at 25.00 per kg gives
                    ' 0.500.
                    PDV.glItemQuantidade = Format(PDV.glValorBalanca / rsItem("Preco"), "0.000")
                Else
                    ' Unit items become a count when the value divides evenly: 15.00 at 5.00 gives
                    ' 3. Otherwise, as with 12.00 at 5.00, the whole value is sold as one unit.
                    If Format(CInt(PDV.glValorBalanca / CDbl(rsItem("Preco"))), "0.000") = Format(PDV.glValorBalanca / CDbl(rsItem("Preco")), "0.000") Then

                        PDV.glItemQuantidade = PDV.glValorBalanca / rsItem("Preco")
                        PDV.glValorBalanca = PDV.glItemQuantidade * rsItem("Preco")
                    Else
                        PDV.glItemUnitario = PDV.glValorBalanca
                        PDV.glItemQuantidade = 1
                    End If
                End If
            End If

        End If


        ' Until a pack price is chosen, the quantity shown for the box equals the sale quantity.
        PDV.glItemQuantidadeCaixa = PDV.glItemQuantidade


        ' Pack pricing applies only with no price override. It also needs no fixed list row, a
        ' barcode pack, or a row whose unit is the base unit.
        If pbPrecoAlterado = 0 And (fListaPrecoID = 0 Or rsItem("QuantidadeBarra") > 0 Or rsItem("UNIDADE") = PDV.glItemUnidade) Then

            rsNovo.Open("SELECT  Quantidade, Un, PRECO, CASE WHEN ListaOrigem = 'Promocao' THEN 'PROMOÇÃO' ELSE '' " & _
                        "END AS Promocao from ListaPreco where produto = " & rsItem("Codigo") & _
                        " and  quantidade > 1 and quantidade <= " & Str(PDV.glItemQuantidade) & _
                        " and un <> '" & rsItem("UNIDADE") & "'" & _
                        " ORDER BY Quantidade DESC",
                        SQLiteFunctions.dbGeralLite, 1, 0, 10)


            ' Rows are read largest pack first, and the first one that divides the quantity with a
            ' positive price wins. Quantity 24 with 12- and 6-packs takes the 12-pack: unit is
            ' price/12 and the box quantity becomes 2.
            Do While Not rsNovo.EOF
                If PDV.glItemQuantidade Mod rsNovo("quantidade") = 0 Then
                    If rsNovo("preco") > 0 Then
                        bItemPorUnidadeEForaDoPadraoDaLista = True
                        PDV.glItemUnidade = rsNovo("un")
                        If Not pbAlteracaoPreco Then
                            PDV.glItemUnitario = rsNovo("preco") / rsNovo("quantidade")
                            PDV.glItemPrecoVenda = rsNovo("preco")
                        Else
                            ' With price change enabled, the typed unit price is kept. It is only
                            ' split per unit when the chosen list row is itself a pack.
                            If rsItem("quantidade") > 1 Then
                                PDV.glItemUnitario = PDV.glItemUnitario / rsNovo("quantidade")
                            End If
                        End If
                        PDV.glItemQuantidadeCaixa = PDV.glItemQuantidade / rsNovo("quantidade")
                        Exit Do
                    End If
                End If
                rsNovo.MoveNext()
            Loop

            ' With no exact multiple, the largest pack strictly below the quantity sets a per-unit
            ' price rounded to cents. Quantity 7 with a 6-pack at 27.00 gives 4.50.
            If Not bItemPorUnidadeEForaDoPadraoDaLista And PDV.glItemQuantidade > 1 Then

                rsNovo.Open("SELECT  Quantidade, Un, Preco from ListaPreco where produto = " & rsItem("Codigo") & _
                            " and  quantidade > 1 and quantidade < " & Str(PDV.glItemQuantidade) & _
                            " and  un <> '" & rsItem("UNIDADE") & "'" & _
                            " ORDER BY Quantidade DESC",
                            SQLiteFunctions.dbGeralLite, 1, 0, 10)

                If Not rsNovo.EOF Then
                    If rsNovo("preco") > 0 Then
                        If Not pbAlteracaoPreco Then
                            PDV.glItemUnitario = rsNovo("preco") / rsNovo("Quantidade")
                            PDV.glItemUnitario = Format(CDbl(PDV.glItemUnitario), "0.00")
                            If PDV.glItemUnidade <> rsNovo.Item("UN") Then
                                PDV.glItemPrecoVenda = PDV.glItemUnitario
                            Else
                                PDV.glItemPrecoVenda = rsNovo("preco")
                            End If
                        End If
                    End If
                End If
            End If


        End If


        ' pbGelado adds the product's ValorAdicional to the unit price, multiplied by the pack
        ' size when a fixed list row is a pack.
        If pbGelado Then

            If PDV.glCommander.ValNull(rsItem("ValorAdicional"), "**") > 0 Then

                If fListaPrecoID > 0 And rsItem("quantidade") > 1 Then
                    PDV.glItemValorAdicional = rsItem("ValorAdicional") * rsItem("quantidade")
                Else
                    PDV.glItemValorAdicional = rsItem("ValorAdicional")
                End If
                PDV.glItemUnitario = PDV.glItemUnitario + PDV.glItemValorAdicional
                If PDV.glExibirPalavraGELADO Then
                    PDV.glItemDescricao = PDV.glItemDescricao & " GELADO"
                End If


            Else

                ' Without a registered ValorAdicional, the discount dialog in surcharge mode asks
                ' for the amount. The amount is then read back from pbDescontoItem and cleared.
                frmDescontoItem.pbAcrescimo = True

                frmDescontoItem.pbToleranciaSup = rsItem("ToleranciaSup")
                frmDescontoItem.pbTotalItem = rsItem("EXPrecoVenda")
                frmDescontoItem.ShowDialog()

                PDV.glItemValorAdicional = pbDescontoItem
                PDV.glItemUnitario = PDV.glItemUnitario + pbDescontoItem
                pbDescontoItem = 0

            End If

            ' The flag and its label serve a single item and are reset here.
            pbGelado = False
            lbl.Visible = False

        Else


            ' Otherwise the operator is asked about the extra value, but only when it is not tied
            ' to the G key and this is not a self-checkout.
            If fValorAdicionalPelaTeclaG = 0 And PDV.glTerminalSelfCheckout = 0 Then
                If PDV.glCommander.ValNull(rsItem("ValorAdicional"), "**") > 0 And PDV.glItemUnitario > 0 Then
                    Do
                        If fListaPrecoID > 0 And rsItem("quantidade") > 1 And PDV.glItemEstocagem <= 1 Then
                            resposta = PDV.MsgBoxNovo("ACRESCENTAR VALOR ADICIONAL =  R$ " & Format(rsItem("ValorAdicional") * (PDV.glItemQuantidade * rsItem("quantidade")), "###,##0.00") & " ? ", "Mensagem", frmMensagem.TipoMensagem.MensagemYesNoCancel, 3)
                        Else
                            resposta = PDV.MsgBoxNovo("ACRESCENTAR VALOR ADICIONAL =  R$ " & Format(rsItem("ValorAdicional") * PDV.glItemQuantidade, "###,##0.00") & " ? ", "Mensagem", frmMensagem.TipoMensagem.MensagemYesNoCancel, 3)
                        End If

                        ' Yes or No ends the question; Cancel asks again.
                        If Not resposta = DialogResult.Cancel Then Exit Do
                    Loop


                    If resposta = DialogResult.Yes Then
                        If fListaPrecoID > 0 And rsItem("quantidade") > 1 And PDV.glItemEstocagem <= 1 Then
                            PDV.glItemValorAdicional = rsItem("ValorAdicional") * rsItem("quantidade")
                        Else
                            PDV.glItemValorAdicional = rsItem("ValorAdicional")
                        End If

                        PDV.glItemUnitario = PDV.glItemUnitario + PDV.glItemValorAdicional
                        If PDV.glExibirPalavraGELADO Then
                            PDV.glItemDescricao = PDV.glItemDescricao & " GELADO"
                        End If

                    End If
                End If

            End If


        End If

        If Not bEAN Then

            ' Weighed items entered by code take the stable scale weight, except while comanda
            ' items are being added.
            If Trim(rsItem.Item("balancatipo")) = "P" Then
                If Balanca.glBalancaEstavel And Not PDV.glAdicionandoItensComanda Then

                    PDV.glItemQuantidade = Balanca.glPesoBalanca

                    PDV.glItemQuantidadeCaixa = PDV.glItemQuantidade

                Else

                    If PDV.glTerminalSelfCheckout = 0 Then
                        ' An unstable scale repeats its message until Yes. The typed quantity is
                        ' then used only if the operator confirms it.
                        If pbBalanca = 1 And PDV.glItemProdutoEAN = "" And Not PDV.glAdicionandoItensComanda Then
                            Do
                                If PDV.MsgBoxNovo("Balança não está Pronta." & vbCrLf & "Informar Código Novamente?", "ATENÇÃO", frmMensagem.TipoMensagem.MensagemYesNo, 2) = DialogResult.Yes Then
                                    Exit Do
                                End If
                            Loop

                            If PDV.glItemQuantidade > 0 Then
                                If PDV.MsgBoxNovo("Vender produto com a quantidade informada?", "ATENÇÃO", frmMensagem.TipoMensagem.MensagemYesNo, 2) = DialogResult.No Then Exit Function
                            End If

                        End If
                    Else
                        ' A self-checkout cannot go on without a stable weight, so the lookup ends
                        ' here.
                        If pbBalanca = 1 And PDV.glItemProdutoEAN = "" And Not PDV.glTerminalSelfCheckoutComComanda Then
                            PDV.MsgBoxNovo("Coloque o produto na balança", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 2)
                            Exit Function
                        End If
                    End If


                End If
            End If

        End If


        ' When fractional sale is not allowed, a quantity such as 1.5 fails for any item not sold
        ' by weight.
        If fPermiteVendaFracionada = 0 Then
            If rsItem("balancatipo") <> "P" Then
                If PDV.glItemQuantidade <> Int(PDV.glItemQuantidade) Then
                    Do
                        If MsgBox("Quantidade não permitida para este produto", 1 + 16, "ATENÇÃO") = MsgBoxResult.Cancel Then
                            Exit Do
                        End If
                    Loop
                    Exit Function
                End If
            End If
        End If


        If Not PDV.glECFArredonda Then

            If bEAN Then
                ' When the fiscal printer truncates rather than rounds, the label quantity rises
                ' in 0.001 steps until it covers the label value. 12.50 at 24.99 moves from 0.500
                ' (12.495) to 0.501.
                Do While PDV.glValorBalanca > PDV.glItemQuantidade * PDV.glItemUnitario
                    If PDV.glItemQuantidade = PDV.glItemQuantidadeCaixa Then
                        PDV.glItemQuantidade = PDV.glItemQuantidade + 0.001
                        PDV.glItemQuantidadeCaixa = PDV.glItemQuantidade
                    Else
                        PDV.glItemQuantidade = PDV.glItemQuantidade + 0.001
                    End If
                Loop

            End If


            ' The truncating printer's total is cut to cents: 0.501 × 24.99 = 12.51999 gives
            ' 12.51.
            PDV.glItemTotalItem = Fix(CDec(PDV.glItemQuantidade) * CDec(PDV.glItemUnitario) * 100) / 100

        Else

            PDV.glItemTotalItem = CDec(PDV.glItemQuantidade) * CDec(PDV.glItemUnitario)


        End If

        ' Banker's rounding to cents changes only the rounding path's totals; 2.125 becomes 2.12.
        PDV.glItemTotalItem = Math.Round(CDec(PDV.glItemTotalItem), 2, MidpointRounding.ToEven)


        If fSolicitarDesconto Then
            ' Promotional rows and products with NaoPermitirDesconto refuse the F5 discount; the
            ' item is still sold.
            If rsItem("NaoPermitirDesconto") = 1 Or rsItem("Promocao") <> "" Then
                Do
                    If PDV.MsgBoxNovo("Produto não permite desconto", "Mensagem", frmMensagem.TipoMensagem.MensagemOkCancelar, 2) = DialogResult.OK Then
                        Exit Do
                    End If
                Loop
            Else
                ' Cleared before the dialog so that an amount left over from earlier is not
                ' applied to this item.
                pbDescontoItem = 0
                frmDescontoItem.pbToleranciaInf = rsItem("ToleranciaInf")

                frmDescontoItem.pbTotalItem = PDV.glItemTotalItem
                frmDescontoItem.ShowDialog()

                PDV.glDescontoItem = pbDescontoItem

            End If

            ' The discount asked for with F5 serves this one item, as pbGelado does above.
            fSolicitarDesconto = False
            lbl.Visible = False

        Else

            ' Sales under an agreement get that agreement's product discount, except on
            ' promotional rows.
            If PDV.glTblMovimento("Convenio") > 0 And rsItem("Promocao") = "" Then


                Dim bDescontoConvenio As Decimal

                bDescontoConvenio = PDV.RetornaPercentualDescontoConvenioProduto(PDV.glTblMovimento("Convenio"), byCodigoProdutoOriginal)

                If bDescontoConvenio > 0 Then
                    ' The discount is truncated to cents: 10% of 19.99 gives 1.99.
                    PDV.glDescontoItem = Int(CDec(PDV.glItemTotalItem) * bDescontoConvenio / 100 * 100) / 100
                    PDV.glItemRefProduto = "Convenio"
                End If

            End If

        End If


        PDV.glItemCustoCompra = CDbl(PDV.glCommander.ValNull(rsItem("CustoCompra"), "**"))

        PDV.glItemCustoCompraInformado = CDbl(PDV.glCommander.ValNull(rsItem("CustoCompraInformado"), "**"))

        PDV.glItemCustoMedio = CDbl(PDV.glCommander.ValNull(rsItem("CustoMedio"), "**"))
        PDV.glItemCustoReposicao = CDbl(PDV.glCommander.ValNull(rsItem("CustoReposicao"), "**"))


        ' Promotional items are marked and blocked from further discount.
        If rsItem("Promocao") <> "" Then

            PDV.glItemRefProduto = "Promocao"

            PDV.glItemNaoPermitirDesconto = 1


            If PDV.glGravarNoDescontoAPromocao Then

                ' With glGravarNoDescontoAPromocao, the gap from the regular price becomes a
                ' discount and the total is raised to match. A regular price of 10.00, promo 8.00
                ' and quantity 3 give a discount of 6.00 and a total of 30.00.
                If PDV.glCommander.ValNull(rsItem("EXPrecoVenda"), "**") > CDec(PDV.glItemUnitario) Then
                    PDV.glDescontoItem = Format((PDV.glCommander.ValNull(rsItem("EXPrecoVenda"), "**") - CDec(PDV.glItemUnitario)) * PDV.glItemQuantidade, "0.00")
                    PDV.glItemTotalItem = PDV.glItemTotalItem + CDec(PDV.glDescontoItem)
                End If

            End If

        End If

        rsMovimentoItem.Close()


        If fRecalculaQuantidadeTotalItemPrecoVenda Then


            ' A weighed item sold as quantity 1 whose total differs from its sale price is turned
            ' back into a weight at that price.
            If rsItem.Item("BalancaTipo") = "P" And PDV.glItemQuantidade = 1 And PDV.glItemPrecoVenda <> PDV.glItemTotalItem Then

                If PDV.glItemPrecoVenda > 0 Then
                    If PDV.glItemQuantidade = PDV.glItemQuantidadeCaixa Then
                        PDV.glItemQuantidade = PDV.glItemTotalItem / PDV.glItemPrecoVenda
                        ' The weight is truncated to four decimals: 12.50 at 24.99 gives 0.5002.
                        PDV.glItemQuantidade = Fix(PDV.glItemQuantidade * 10000) / 10000
                        PDV.glItemQuantidadeCaixa = PDV.glItemQuantidade
                    Else
                        PDV.glItemQuantidade = PDV.glItemTotalItem / PDV.glItemPrecoVenda
                        PDV.glItemQuantidade = Fix(PDV.glItemQuantidade * 10000) / 10000
                    End If
                    PDV.glItemUnitario = PDV.glItemPrecoVenda


                    If Not PDV.glECFArredonda Then

                        ' A single 0.001 step makes up a short total. 0.5002 × 24.99 falls under
                        ' 12.50, so the weight becomes 0.5012 and the total 12.52.
                        If PDV.glItemTotalItem > PDV.glItemQuantidade * PDV.glItemUnitario Then
                            If PDV.glItemQuantidade = PDV.glItemQuantidadeCaixa Then
                                PDV.glItemQuantidade = PDV.glItemQuantidade + 0.001
                                PDV.glItemQuantidadeCaixa = PDV.glItemQuantidade
                            Else
                                PDV.glItemQuantidade = PDV.glItemQuantidade + 0.001
                            End If
                        End If
                        PDV.glItemTotalItem = Fix(PDV.glItemQuantidade * PDV.glItemUnitario * 100) / 100
                    Else
                        PDV.glItemTotalItem = Format(PDV.glItemQuantidade * PDV.glItemUnitario, "0.00")
                    End If


                End If

            End If

        End If


        If PDV.glCommander.ValNull(rsItem("BalancaTara_Tara"), "**") > 0 Then
            ' The tare is in grams and comes off KG weights only for codes shorter than six
            ' digits: a tare of 150 turns 1.200 into 1.050.
            If Len(byCodigoProduto) < 6 And rsItem.Item("balancatipo") = "P" And rsItem("Unidade") = "KG" Then
                PDV.glItemQuantidade = PDV.glItemQuantidade - (rsItem.Item("BalancaTara_Tara") / 1000)
                PDV.glItemQuantidadeCaixa = PDV.glItemQuantidade
                PDV.glItemTotalItem = Format(PDV.glItemQuantidade * PDV.glItemUnitario, "0.00")
            End If

        End If


        ' These four checks (maximum quantity, non-positive quantity, maximum value, non-positive
        ' value) end only through Cancel, which fails the lookup.
        If fQtdeMaximaNoCaixa > 0 And PDV.glItemQuantidade > fQtdeMaximaNoCaixa Then
            Do
                If MsgBox("Quantidade não Permitida. Limite MÁXIMO EXCEDIDO.", 1 + 4 + 16 + 32, "Mensagem") = MsgBoxResult.Cancel Then
                    Exit Function
                End If
            Loop
        End If


        If PDV.glItemQuantidade <= 0 Then
            Do
                If MsgBox("Quantidade não pode ser igual ou menor que zero.", 1 + 4 + 16 + 32, "Mensagem") = MsgBoxResult.Cancel Then
                    Exit Function
                End If
            Loop
        End If


        If PDV.glValorTotalMaximoCaixa > 0 And PDV.glItemTotalItem > PDV.glValorTotalMaximoCaixa Then
            Do
                If MsgBox("Valor não permitido. Limite MÁXIMO EXCEDIDO.", 1 + 4 + 16 + 32, "Mensagem") = MsgBoxResult.Cancel Then
                    Exit Function
                End If
            Loop
        End If


        If PDV.glItemTotalItem <= 0 Then
            Do
                If MsgBox("Valor não não pode ser igual ou menor que zero.", 1 + 4 + 16 + 32, "Mensagem") = MsgBoxResult.Cancel Then
                    Exit Function
                End If
            Loop
        End If


        byTotal = 0

        ' Minimum and maximum sale quantities apply when their platform setting is 0 or 3.
        If (PDV.glCommander.ValNull(rsItem.Item("QtdMinVenda"), "**") > 0 And (PDV.glCommander.ValNull(rsItem.Item("PlataformaMinVenda"), "**") = 0 Or PDV.glCommander.ValNull(rsItem.Item("PlataformaMinVenda"), "**") = 3)) Or (PDV.glCommander.ValNull(rsItem.Item("QtdMaxVenda"), "**") > 0 And (PDV.glCommander.ValNull(rsItem.Item("PlataformaMaxVenda"), "**") = 0 Or PDV.glCommander.ValNull(rsItem.Item("PlataformaMaxVenda"), "**") = 3)) Then

            ' The check counts the quantity already in this sale for the same product. With a
            ' minimum of 6, four already sold and one more added, the total of 5 falls short.
            byTotal = PDV.glItemQuantidade

            If Not PDV.glTblMovimento.EOF Then
                rsItemGravar.Open("SELECT SUM(Quantidade) AS Quantidade FROM MovimentoItem WHERE ItemControle = '" & PDV.glTblMovimento.Item("Controle") & "'" & " AND Produto = " & PDV.glItemProduto,
                     SQLiteFunctions.dbCupomLite, 1, 0, 10)
            End If


            If Not rsItemGravar.EOF Then
                byTotal = byTotal + PDV.glCommander.ValNull(rsItemGravar.Item("Quantidade"), "**")
            End If

            If (PDV.glCommander.ValNull(rsItem.Item("QtdMinVenda"), "**") > 0 And (PDV.glCommander.ValNull(rsItem.Item("PlataformaMinVenda"), "**") = 0 Or PDV.glCommander.ValNull(rsItem.Item("PlataformaMinVenda"), "**") = 3)) Then
                If byTotal < rsItem.Item("QtdMinVenda") Then

                    Do
                        ' OK asks for a password, and a refused password fails the lookup; Cancel
                        ' shows the message again.
                        If PDV.MsgBoxNovo("Quantidade mínima para venda do produto é " & rsItem.Item("QtdMinVenda") & ".", "MENSAGEM", frmMensagem.TipoMensagem.MensagemOkCancelar, 2) = DialogResult.OK Then
                            If Not Log.LogPedirSenha("DESCONTO ACIMA LIMITE", "Senha para vender abaixo da quantidade mínima", PDV.glTerminal_UltimaSequencia, PDV.glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then
                                Exit Function
                            End If
                            Exit Do
                        End If
                    Loop

                End If
            End If

            If (PDV.glCommander.ValNull(rsItem.Item("QtdMaxVenda"), "**") > 0 And (PDV.glCommander.ValNull(rsItem.Item("PlataformaMaxVenda"), "**") = 0 Or PDV.glCommander.ValNull(rsItem.Item("PlataformaMaxVenda"), "**") = 3)) Then
                If byTotal > rsItem.Item("QtdMaxVenda") Then

                    Do
                        If PDV.MsgBoxNovo("Quantidade máxima para venda do produto é " & rsItem.Item("QtdMaxVenda") & ".", "MENSAGEM", frmMensagem.TipoMensagem.MensagemOkCancelar, 2) = DialogResult.OK Then
                            If Not Log.LogPedirSenha("DESCONTO ACIMA LIMITE", "Senha para vender acima da quantidade máxima", PDV.glTerminal_UltimaSequencia, PDV.glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then
                                Exit Function
                            End If
                            Exit Do
                        End If
                    Loop

                End If
            End If

        End If

        ' A fixed list row for a pack, without a barcode pack, is stored in base units: two
        ' 6-packs at 30.00 become 12 at 5.00, and the total is unchanged.
        If fListaPrecoID > 0 And rsItem("quantidade") > 1 And PDV.glItemEstocagem = 1 Then
            PDV.glItemUnitario = PDV.glItemUnitario / rsItem("quantidade")
            PDV.glItemQuantidade = PDV.glItemQuantidade * rsItem("quantidade")
        End If


        ' Multiple-of rules apply when their platform setting is 0 or 4. Answering OK to the
        ' message ends the lookup with False, while Cancel lets the item through.
        If rsItem.Item("QtdMultiploVenda") > 0 And (rsItem.Item("PlataformaQtdMultiplo") = 0 Or rsItem.Item("PlataformaQtdMultiplo") = 4) Then
            If PDV.glItemQuantidade Mod rsItem.Item("QtdMultiploVenda") <> 0 Then
                If PDV.MsgBoxNovo("Somente é possível vender em quantidades multiplas de " & rsItem.Item("QtdMultiploVenda") & " " & rsItem.Item("UN"), "Mensagem", frmMensagem.TipoMensagem.MensagemOkCancelar, 2) = DialogResult.OK Then
                    Exit Function
                End If
            End If
        End If


        ' Reached only when no check above has ended the lookup.
        ProcurarProduto = True

    End Function

End Class
