' Manages the checkout screen's sale state and display: clearing the sale and the current item,
' showing the logo, reloading a stored sale, and drawing its totals and item rows on this form and
' also on frmMonitorCliente when glTemMonitorCliente is set. Sale data flows from glTblMovimento,
' filled by LerMovimento, and from MovimentoItem rows into shared global fields. MostraDados and
' AtualizaGrid turn those fields into labels and layItens rows. CarregaMovimento runs the reload
' in a fixed order: read the sale, restore counters and documents, rebuild the grid, refresh the
' totals, then look up change vouchers. LimpaCampos ends a sale and finishes by calling
' LimpaCamposItem, which resets the per-item fields.
Partial Public Class frmFrenteDeCaixaNova
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ends the current sale in memory. It resets the sale-level globals, closes glTblMovimento,
    ''' restores the logo if needed and finishes with the per-item reset, so the next sale starts
    ''' from defaults.
    ''' </summary>
    Public Sub LimpaCampos()
        glEmVenda = False
        glItemContador = 0
        glTblMovimento.Close()
        glMovimentoForcli = 0
        glMovimentoForcliDocumento = ""
        glMovimentoForcliDocumentoDesconto = ""
        glCondicaoPgtoAcrescimo = 0
        pbAlteracaoPreco = False
        fSolicitarDesconto = False
        ' CarregaMovimento sets this flag again only while online, so without this reset an
        ' offline reload would keep the previous sale's voucher flag.
        glTemVale = False
        glMovimentoTransportadora = 0
        glNViasComprovantePresente = 0
        glDescontoSindicatoValor = 0
        glMovimentoPedidoLojasControles = ""
        glControleNFe = 0
        glAdicionandoItensComanda = False
        If fExibirImagens Then
            ' The Tag acts as a loaded marker: ExibeLogo sets it to "Logo" after decoding, so the
            ' image is built once instead of on every cleared sale. If no logo text is configured,
            ' the Tag stays empty and the lookup repeats each time.
            If pbLogo.Tag = "" Then
                ExibeLogo(0)
            End If
        End If
        ' Item fields are reset last, and this call also redraws the quantity label as "1 x".
        LimpaCamposItem()
    End Sub

    ''' <summary>Shows the shop logo in pbLogo; LimpaCampos calls it with 0 when pbLogo.Tag is empty.</summary>
    Public Sub ExibeLogo(ByVal byPosicionar As Integer)
        Dim logo As String = ""

        ' The terminal's self-checkout logo takes precedence, and the branch logo is the fallback;
        ' both are read as Base64 text.
        If glCommander.ValNull(glTblPDVTerminal("SelfCheckoutLogoIniciarVendas"), "") <> "" Then
            logo = glTblPDVTerminal("SelfCheckoutLogoIniciarVendas")
        Else
            logo = glCommander.ValNull(gltblFilial("CaldaRioLogoTelaBase64"), "")
        End If

        If logo <> "" Then
            ' Decodes the Base64 text into bytes and builds the image from a memory stream. A
            ' malformed string makes Convert.FromBase64String throw, and nothing here catches it.
            pbLogo.Image = Image.FromStream(New System.IO.MemoryStream(Convert.FromBase64String(logo)))
            pbLogo.Tag = "Logo"
            pbLogo.SizeMode = PictureBoxSizeMode.Zoom

            ' Once a static logo is shown, pbLogo_Paint no longer runs for this picture box and
            ' fGifAtivo is cleared.
            RemoveHandler pbLogo.Paint, AddressOf pbLogo_Paint
            fGifAtivo = False
        End If
    End Sub

    Public Sub LimpaTabelaComandaTemp()
        Dim lGuid As Guid

        ' Runs only when the online connection check passes; otherwise the server rows are left as
        ' they are.
        If Not VerificaConexaoONLINE() Then Exit Sub

        lGuid = Guid.NewGuid()
        ' Deletes every ComandaTemp row carrying this terminal's code on the GERAL target, passing
        ' a fresh Guid with the request.
        Service.ExecuteService("DELETE FROM ComandaTemp WHERE PDVTerminal = " & glTblPDVTerminal("Codigo"), "GERAL", lGuid, False, True)
    End Sub

    Public Sub LimpaCamposItem()
        ' Restores per-item defaults so the next product starts clean: quantity 1, prices and
        ' costs zero, and no promotion or price override.
        pbPrecoAlterado = 0
        ' F8's price change is for the next item only, like F5 and G.
        pbAlteracaoPreco = False
        glItemProduto = ""
        glItemProdutoEAN = ""
        glItemGrupoPreco = 0
        fListaPrecoID = 0
        glItemRefProduto = ""
        ' Quantities, prices and tax codes are kept as strings here, while costs, counters and
        ' flags are numeric.
        glItemQuantidade = "1"
        glItemQuantidadeCaixa = "1"
        glItemUnitario = "0"
        glItemTotalItem = "0"
        glDescontoItem = "0"
        glItemDescricao = ""
        glItemNatureza = ""
        glItemCodigoAliquota = "0"
        glItemTributacaoICMS = "0"
        glItemTipoTributacao = ""
        glItemAliquota = "0"
        glItemAliquotaRed = "0"
        glItemUnidade = ""
        glItemPrecoVenda = 0
        glItemValorAdicional = 0
        glItemEstocagem = 0
        glItemPromocao = False
        glItemNaoPermitirDesconto = 0
        glItemCustoReposicao = 0
        glItemCustoCompraInformado = 0
        glItemCustoCompra = 0
        glItemCustoMedio = 0
        glItemNCM = ""
        glItemAlterouPreco = 0
        glControleOrigemItem = ""
        glControleFormasPgtoBins = ""

        lblQuantidade.Text = glItemQuantidade & " x"
    End Sub

    ''' <summary>
    ''' Refreshes the header labels from the current sale. It first rereads glTblMovimento through
    ''' LerMovimento, then picks one of three layouts: sale open with a record, sale flagged but no
    ''' record, or no sale.
    ''' </summary>
    Public Sub MostraDados()
        Dim rs As New RecordsetSQLite
        Dim vNomeCliente As String

        vNomeCliente = ""

        LerMovimento("")

        If glEmVenda Then
            If Not glTblMovimento.EOF Then


                ' The customer code from the stored sale is used only when none is set in memory,
                ' so a customer already chosen keeps priority over the record.
                If (glMovimentoForcli = 0) And (glCommander.ValNull(glTblMovimento("Forcli"), "**") > 0) Then
                    glMovimentoForcli = glCommander.ValNull(glTblMovimento("Forcli"), "**")
                End If

                rs.Open("SELECT Nome, Documento, Endereco, NumeroEndereco FROM Forcli AS Forcli WHERE Codigo = " & glMovimentoForcli, dbGeralLite, True, 0, 10, 0)

                If Not rs.EOF Then
                    vNomeCliente = glCommander.ValNull(rs("Nome"), "")
                Else
                End If

                lblCliente.Text = RetornaNomeCliente(vNomeCliente,
                                                     glCommander.ValNull(glTblMovimento("DocumentoECF"), ""),
                                                     glCommander.ValNull(glTblMovimento("DocumentoDesconto"), ""))
                lblVendedor.Text = glCommander.ValNull(glTblMovimento("NomeVendedor"), "")

                ' Runs before the totals block, which reads glCresceVendasTotalDescontoItem.
                CarregaDescontoCresceVendas()

                ' Subtotal and adjustment lines appear only when there is a surcharge, an other
                ' charge, a discount, an item-level discount or a payment-condition surcharge.
                If (glTblMovimento("ValorAcrescimo") > 0) Or (glCommander.ValNull(glTblMovimento("ValorOutros"), "**") > 0) Or (glTblMovimento("ValorDesconto") > 0) Or (glCresceVendasTotalDescontoItem > 0) Or (glCondicaoPgtoAcrescimo > 0) Then
                    ' The subtotal backs the adjustments out of TotalNotaCalc: surcharges and
                    ' other charges are subtracted and discounts are added back. The
                    ' payment-condition surcharge stays out of the subtotal and is added to the
                    ' total below.
                    lblSubTotal.Text = "Subtotal R$ " & Format(glCommander.ValNull(glTblMovimento("TotalNotaCalc") - glTblMovimento("ValorAcrescimo") - glCommander.ValNull(glTblMovimento("ValorOutros"), "**") + glTblMovimento("ValorDesconto") + glCresceVendasTotalDescontoItem, "**"), "#,###,##0.00")
                    ' The sign of the net adjustment picks the label. Example: TotalNotaCalc 95,
                    ' ValorDesconto 5, all else 0 gives subtotal 100 and net -5, so "Desconto" is
                    ' shown in red with the signed value. A positive net shows "Acréscimo" in
                    ' blue.
                    If glTblMovimento("ValorAcrescimo") + glCommander.ValNull(glTblMovimento("ValorOutros"), "**") - glTblMovimento("ValorDesconto") - glCresceVendasTotalDescontoItem + glCondicaoPgtoAcrescimo > 0 Then
                        lblDesconto.Text = "Acréscimo R$ " & Format(glTblMovimento("ValorAcrescimo") + glCommander.ValNull(glTblMovimento("ValorOutros"), "**") - glTblMovimento("ValorDesconto") - glCresceVendasTotalDescontoItem + glCondicaoPgtoAcrescimo, "#,###,##0.00")
                        lblDesconto.ForeColor = Color.Blue
                    Else
                        lblDesconto.Text = "Desconto R$ " & Format(glTblMovimento("ValorAcrescimo") + glCommander.ValNull(glTblMovimento("ValorOutros"), "**") - glTblMovimento("ValorDesconto") - glCresceVendasTotalDescontoItem + glCondicaoPgtoAcrescimo, "#,###,##0.00")
                        lblDesconto.ForeColor = Color.Red
                    End If
                Else
                    lblSubTotal.Text = ""
                    lblDesconto.Text = ""
                End If


                ' The displayed total is TotalNotaCalc plus the payment-condition surcharge.
                txtTotal.Text = Format(glCommander.ValNull(glTblMovimento("TotalNotaCalc") + glCondicaoPgtoAcrescimo, "**"), "#,###,##0.00")

            Else
                ' No name was looked up on this path, so only the documents kept in memory can
                ' label the customer.
                lblCliente.Text = RetornaNomeCliente(vNomeCliente,
                                                     glMovimentoForcliDocumento,
                                                     glMovimentoForcliDocumentoDesconto)
                lblVendedor.Text = ""
                lblSubTotal.Text = ""
                lblDesconto.Text = ""
                txtTotal.Text = Format(0, "#,###,##0.00")
            End If
        Else
            ' Outside a sale a customer may already be chosen. The label is made visible only when
            ' that code exists in Forcli.
            If glMovimentoForcli > 0 Then
                rs.Open("SELECT Nome, Documento, Endereco, NumeroEndereco FROM Forcli WHERE Codigo = " & glMovimentoForcli, dbGeralLite, True, 0, 10, 0)
                If Not rs.EOF Then
                    vNomeCliente = glCommander.ValNull(rs("Nome"), "")
                    lblCliente.Visible = True
                Else
                End If

                lblCliente.Text = RetornaNomeCliente(vNomeCliente,
                                                     glMovimentoForcliDocumento,
                                                     glMovimentoForcliDocumentoDesconto)
            Else
                lblCliente.Text = RetornaNomeCliente(vNomeCliente,
                                                     glMovimentoForcliDocumento,
                                                     glMovimentoForcliDocumentoDesconto)
            End If

            lblVendedor.Text = ""
            lblSubTotal.Text = ""
            lblDesconto.Text = ""
            txtTotal.Text = Format(0, "#,###,##0.00")

            ' The purchase weight total is reset whenever no sale is open.
            glPesoTotalCompras = 0

            ' lbl is hidden only when no discount request, price change or pbGelado mode is
            ' pending, so those indicators stay visible before the first item.
            If Not fSolicitarDesconto And Not pbAlteracaoPreco And Not pbGelado Then
                lbl.Visible = False
            End If
        End If

        lblQuantidade.Text = glItemQuantidade & " x"


        ' The customer monitor mirrors the header by copying the texts just set.
        If glTemMonitorCliente Then
            frmMonitorCliente.lblCliente.Text = lblCliente.Text
            frmMonitorCliente.lblSubTotal.Text = lblSubTotal.Text
            frmMonitorCliente.lblDesconto.Text = lblDesconto.Text
            frmMonitorCliente.txtTotal.Text = txtTotal.Text
        End If

    End Sub

    ''' <summary>
    ''' Builds the customer label. A non-blank name is used; otherwise the discount document stands
    ''' in. The ECF document is appended after " - ", or a "*" is appended instead when it equals
    ''' the discount document. Examples: "Ana","123","123" gives "Ana*"; "","123","456" gives "456 -
    ''' 123"; all empty gives "".
    ''' </summary>
    Public Function RetornaNomeCliente(byNomeCliente As String, byDocumentoECF As String, byDocumentoDesconto As String) As String
        RetornaNomeCliente = ""

        If Trim(byNomeCliente) <> "" Then RetornaNomeCliente = byNomeCliente

        If byDocumentoECF <> "" Or byDocumentoDesconto <> "" Then
            If RetornaNomeCliente = "" Then RetornaNomeCliente = byDocumentoDesconto
            If byDocumentoECF <> "" Then
                If byDocumentoECF = byDocumentoDesconto Then
                    RetornaNomeCliente = RetornaNomeCliente & "*"
                Else
                    RetornaNomeCliente = RetornaNomeCliente & " - " & byDocumentoECF
                End If
            End If
        End If
    End Function


    ''' <summary>
    ''' Draws the sale's items as layItens rows. With byTodosItens or an empty panel, it rebuilds
    ''' from every MovimentoItem row of the sale. Otherwise it appends only the highest-numbered
    ''' item, so an incremental call assumes exactly one item was added since the last call.
    ''' </summary>
    Public Sub AtualizaGrid(byTodosItens As Boolean)
        Dim rs As New RecordsetSQLite
        Dim vItens As layItens
        Dim vLastItens As layItens
        Dim vLastItensMonitor As layItens

        vItens = New layItens(pnItensCabecalho.Width)
        vLastItens = New layItens(pnItensCabecalho.Width)
        vLastItensMonitor = New layItens(frmMonitorCliente.pnItensCabecalho.Width)
        ' The numbered GravarLog checkpoints, stamped with the time, trace how far each call got.
        glCommander.GravarLog("AtualizaGrid 1 " & Now(), True, "", "")

        If byTodosItens Or pnItens.Controls.Count = 0 Then
            Call pnItens.Controls.Clear()
            pnItens.Width = vItens.Width + 17
            If glTemMonitorCliente Then
                frmMonitorCliente.pnItens.Controls.Clear()
                frmMonitorCliente.pnItens.Width = vLastItensMonitor.Width + 17
            End If
            ' fQuantidadeItensGrid counts the rows drawn, and fPosicaoProxItemGrid is the Y
            ' position for the next row; both restart on a full rebuild.
            fQuantidadeItensGrid = 0
            fPosicaoProxItemGrid = 1

            ' The LEFT JOIN keeps items whose product is absent from PDV.Produto, leaving
            ' GrupoPreco empty. Ordering by Item lists rows in entry order.
            rs.Open("SELECT MovimentoItem.*, Produto.GrupoPreco FROM MovimentoItem LEFT JOIN PDV.Produto AS Produto ON MovimentoItem.Produto = Produto.Codigo WHERE MovimentoItem.ItemControle = '" & glTblMovimento("Controle").ToString & "' ORDER BY MovimentoItem.Item", dbCupomLite, True, 0, 10, 0)
            glCommander.GravarLog("AtualizaGrid 2 " & Now(), True, "", "")

        Else
            If fQuantidadeItensGrid > 0 Then
                ' The last drawn row is at index fQuantidadeItensGrid - 1 because rows are added
                ' in order. It is scrolled into view before the new row is added.
                vItens = pnItens.Controls(fQuantidadeItensGrid - 1)
                If glTemMonitorCliente Then
                    vLastItensMonitor = frmMonitorCliente.pnItens.Controls(fQuantidadeItensGrid - 1)
                End If
            End If

            Call pnItens.Update()
            Call pnItens.ScrollControlIntoView(vItens)
            If glTemMonitorCliente Then
                Call frmMonitorCliente.pnItens.Update()
                Call frmMonitorCliente.pnItens.ScrollControlIntoView(vLastItensMonitor)
            End If

            ' Only the last item by number is fetched, so a change to an earlier item shows only
            ' after a full rebuild.
            rs.Open("SELECT MovimentoItem.*, Produto.GrupoPreco FROM MovimentoItem LEFT JOIN PDV.Produto AS Produto ON MovimentoItem.Produto = Produto.Codigo WHERE MovimentoItem.ItemControle = '" & glTblMovimento("Controle").ToString & "' ORDER BY MovimentoItem.Item DESC LIMIT 1", dbCupomLite, True, 0, 10, 0)
            glCommander.GravarLog("AtualizaGrid 3 " & Now(), True, "", "")
        End If

        If Not rs.EOF Then
            glCommander.GravarLog("AtualizaGrid 4 " & Now(), True, "", "")
            Do While Not rs.EOF
                ' Each pass scrolls the previously added row into view before creating the next
                ' one.
                If Not vItens Is Nothing Then
                    Call pnItens.Update()
                    Call pnItens.ScrollControlIntoView(vItens)
                End If
                vItens = New layItens(pnItensCabecalho.Width)
                vItens.setValues(rs("produto"), rs("Descricao"), rs("QuantidadeCaixa"), rs("UN"), rs("ValorUnitarioAux"), rs("TotalItem"), rs("RefProduto"), rs("Controle"), rs("GrupoPreco"), rs("ValorDesconto"))
                ' Once the panel scrolls, new rows are placed at the panel's height instead of the
                ' running position, and fPosicaoProxItemGrid stops advancing.
                If pnItens.VerticalScroll.Visible Then
                    vItens.Location = New Point(0, pnItens.Height)
                Else
                    vItens.Location = New Point(0, fPosicaoProxItemGrid)
                    fPosicaoProxItemGrid += vItens.Height
                End If

                Call vItens.BringToFront()
                pnItens.Controls.Add(vItens)

                If glTemMonitorCliente Then
                    If Not vLastItensMonitor Is Nothing Then
                        Call frmMonitorCliente.pnItens.Update()
                        Call frmMonitorCliente.pnItens.ScrollControlIntoView(vLastItensMonitor)
                    End If
                    vLastItensMonitor = New layItens(frmMonitorCliente.pnItensCabecalho.Width)
                    vLastItensMonitor.setValues(rs("produto"), rs("Descricao"), rs("QuantidadeCaixa"), rs("UN"), rs("ValorUnitarioAux"), rs("TotalItem"), rs("RefProduto"), rs("Controle"), rs("GrupoPreco"), rs("ValorDesconto"))
                    If frmMonitorCliente.pnItens.VerticalScroll.Visible Then
                        vLastItensMonitor.Location = New Point(0, frmMonitorCliente.pnItens.Height)
                    Else
                        ' The monitor places rows by count times row height; for example, the
                        ' third row with height 30 goes at Y 60.
                        vLastItensMonitor.Location = New Point(0, fQuantidadeItensGrid * vLastItensMonitor.Height)
                    End If
                    Call vLastItensMonitor.BringToFront()
                    frmMonitorCliente.pnItens.Controls.Add(vLastItensMonitor)
                End If

                ' This counter serves both panels, and incremental mode finds the last row through
                ' it.
                fQuantidadeItensGrid += 1
                rs.MoveNext()
            Loop
            glCommander.GravarLog("AtualizaGrid 5 " & Now(), True, "", "")
            ' The final scroll brings the newest row into view on both panels.
            Call pnItens.Update()
            Call pnItens.ScrollControlIntoView(vItens)
            If glTemMonitorCliente Then
                Call frmMonitorCliente.pnItens.Update()
                Call frmMonitorCliente.pnItens.ScrollControlIntoView(vLastItensMonitor)
            End If
            glCommander.GravarLog("AtualizaGrid 6 " & Now(), True, "", "")
        Else
            glCommander.GravarLog("AtualizaGrid 7 " & Now(), True, "", "")
        End If

        glCommander.GravarLog("AtualizaGrid 8 " & Now(), True, "", "")
    End Sub

    ''' <summary>
    ''' Reloads a stored sale into the form. It returns False without touching the screen when
    ''' LerMovimento returns False for the given date.
    ''' </summary>
    Private Function CarregaMovimento(Optional byDataMovimento As String = "") As Boolean
        If Not LerMovimento(byDataMovimento) Then
            Return False
        End If

        ' Restores the item counter and the customer documents from the stored sale, so the
        ' in-memory state matches it.
        glItemContador = glCommander.ValNull(glTblMovimento("UltimoItem"), "**")
        glMovimentoForcliDocumento = glCommander.ValNull(glTblMovimento("DocumentoECF"), "")
        glMovimentoForcliDocumentoDesconto = glCommander.ValNull(glTblMovimento("DocumentoDesconto"), "")

        ' A full grid rebuild comes first, then MostraDados, which rereads the sale through
        ' LerMovimento with no date.
        AtualizaGrid(True)

        MostraDados()

        Dim rsTema As New RecordsetSQLite

        ' When offline, glTemVale keeps its previous value.
        If VerificaConexaoONLINE() Then
            ' A change voucher counts when this sale's Controle matches either GuidNotaRetorno or
            ' GuidNotaEmissao.
            rsTema.OpenService("SELECT NumVale FROM ValeTroco WHERE GuidNotaRetorno = '" & glTblMovimento("Controle").ToString & "' OR GuidNotaEmissao = '" & glTblMovimento("Controle").ToString & "'", "ValeTroco", "GERAL", True, True)
            glTemVale = (Not rsTema.EOF)
        End If


        Return True
    End Function
End Class
