' Runs the checkout screen's sale flow: opening a coupon, adding a scanned item, writing it to the
' cupom database, showing the product picture or the scanner animation, handling keys typed in
' txtCodigo, and attaching a customer document to the sale. Enter in txtCodigo goes to
' IncluirProduto, which either attaches a customer through ProcuraCliente or calls AdicionarItem.
' AdicionarItem calls AbrirCupom on the first item, then GravarMovimentoItem, then refreshes the
' item rows. The methods share state through the gl* globals: glEmVenda says a coupon is open,
' glItemContador numbers the items, and glItem* holds the product found by ProcuraProduto. The
' shared fGifAtivo flag decides whether StartGif and StopGif touch the animation.
Imports CentralCompumate.Net
Imports System.Data.SQLite

Partial Public Class frmFrenteDeCaixaNova
    Inherits System.Windows.Forms.Form

#Region "Balanca"

#End Region

    ''' <summary>
    ''' Runs every check that can block a sale before asking the fiscal layer to open a coupon, and
    ''' returns False as soon as one fails. Only when all checks pass and the movement row is
    ''' written does it set glEmVenda, which stops AdicionarItemX from calling it again for later
    ''' items.
    ''' </summary>
    Public Function AbrirCupom() As Boolean
        Dim loForcli As New SQLiteData.RecordsetSQLite
        Dim lsSQL As String = ""

        If glValorMaximoPermitidoCaixa > 0 Then
            If glCodigoOperador = 0 Then
                ' Diagnostic logging here and in the rest of the file runs only while
                ' glCodigoOperador is 0.
                glCommander.GravarLog("Inicio verificacao valor maximo permitido no caixa " & Now, True, "", "")
            End If
            ' Loads today's closing figures for this terminal so that FechamentoCaixaTempTotal can
            ' report the cash held before the sale starts.
            FechamentoCaixaTempCarrega(Today, "", Today, "", glTblPDVTerminal("Codigo"), 0, False)
            If FechamentoCaixaTempTotal("Operacao") > glValorMaximoPermitidoCaixa Then
Aguarde:
                ' Cancel only shows the same message again. Choosing OK leaves the loop, and the
                ' coupon is still refused until a cash withdrawal brings the total down.
                If MsgBox("Valor em caixa superior ao permitido!" & vbNewLine & "Necessário fazer sangria!", CType(MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "Mensagem") <> MsgBoxResult.Ok Then GoTo Aguarde

                Return False
            End If
        End If

        ' 15/10/2020
        If glObrigatorioSuprimentoParaAbrirCaixa > 0 Then
            ' The supply check runs when no closing time is set, or when the blank mask "__:__" is
            ' set. It also runs when the current time is at or past that time. With a time of
            ' 08:00, a sale at 07:30 skips the query and a sale at 09:00 runs it.
            Dim lbPodeBloquear As Boolean = True

            If glHorarioFechamentoCaixa <> "" And glHorarioFechamentoCaixa <> "__:__" Then
                If TimeOfDay < CDate(glHorarioFechamentoCaixa) Then
                    lbPodeBloquear = False
                End If
            End If
            If lbPodeBloquear = True Then
                lsSQL = "SELECT Controle"
                lsSQL += " FROM Autenticacao"
                lsSQL += " WHERE Indice = 1"

                ' Looks for an Autenticacao row with Indice 1 dated today, made by this operator
                ' on this terminal. A single matching row is enough.
                lsSQL += " AND Data = " & glCommander.DataPesquisaHora(Date.Today)
                lsSQL += " AND OperadorAlt = " & glCodigoOperador
                lsSQL += " AND Terminal = " & glTblPDVTerminal("Codigo")
                lsSQL += " LIMIT 1"
                loForcli.Open(lsSQL, SQLiteFunctions.dbCupomLite, True, 0, 10, 0)

                If loForcli.EOF Then
                    MsgBox("Necessário realizar um SUPRIMENTO para abrir o caixa.", CType(MsgBoxStyle.Exclamation, MsgBoxStyle), "Atenção")
                    Return False
                Else
                    ' Clearing the flag once the supply is found means later coupons in this
                    ' session skip the query.
                    glObrigatorioSuprimentoParaAbrirCaixa = 0
                End If
            End If
        End If
        ' Verifica se houve Conferencia de caixa e se o dia de hoje é igual ao dia da impressão...
        If glBloquearCaixaAoImprimirConferencia > 0 Then
            ' Once the cash conference has been printed today, no new coupon can be opened for the
            ' rest of the day.
            If IsDate(glPDVConferenciaCaixaDataUltimaImpressao) Then
                If CDate(glPDVConferenciaCaixaDataUltimaImpressao) = Date.Today Then
                    MsgBox("Fechamento do caixa já realizado.", CType(MsgBoxStyle.Exclamation, MsgBoxStyle), "Atenção")
                    Return False
                End If
            End If
        End If

        ' Exibe varios avisos de problemas de arquivos
        Dim lsNFeVerificacaoDeNumeracaoDataPrimeroProblema65 As String = glCommander.BuscaEntradaPadraoSQLite("NFeVerificacaoDeNumeracaoDataPrimeroProblema65CaldaRio" & glCodigoTerminal, SQLiteFunctions.dbLocalLite)

        If lsNFeVerificacaoDeNumeracaoDataPrimeroProblema65 <> "" Then
            ' The empty Then branch stays silent while the first problem date is less than seven
            ' days old. A problem first seen six days ago is later than today minus seven and
            ' shows nothing. One seen seven or more days ago falls into Else and raises the
            ' warning.
            If CDate(lsNFeVerificacaoDeNumeracaoDataPrimeroProblema65) > DateAdd(DateInterval.Day, -7, Today) Then
            Else
                Dim lsNFeVerificacaoDeNumeracaoTotal65 As String = glCommander.BuscaEntradaPadraoSQLite("NFeVerificacaoDeNumeracaoTotal65CaldaRio" & glCodigoTerminal, SQLiteFunctions.dbLocalLite)

                ' Self-checkout terminals never show this warning, because a customer could not
                ' resolve it.
                If lsNFeVerificacaoDeNumeracaoTotal65 <> "" And glTerminalSelfCheckout = 0 Then
MsgNFCe65:
                    ' Yes continues the opening and No refuses the coupon. Cancel is the default
                    ' button and also the result of Esc, so it jumps back and asks again.
                    Dim MensagemResposta As MsgBoxResult = MsgBox("Caixa será BLOQUEADO caso não resolva as pendências." & vbNewLine & "PENDÊNCIAS: " & vbNewLine & lsNFeVerificacaoDeNumeracaoTotal65 & vbNewLine & "Deseja realmente continuar?", CType(MsgBoxStyle.Critical + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton3, MsgBoxStyle), "U R G E N T E")

                    If MensagemResposta = MsgBoxResult.Yes Then
                        ' DoNothing
                    ElseIf MensagemResposta = MsgBoxResult.No Then
                        Return False
                    Else
                        GoTo MsgNFCe65
                    End If
                End If
            End If
        End If

        If glCodigoOperador = 0 Then
            glCommander.GravarLog("Inicio abrindo cupom " & Now, True, "", "")
        End If
        If glTerminalSelfCheckout = 1 And pbBalancaSelfCheckout = 1 Then
            If glCodigoOperador = 0 Then
                glCommander.GravarLog("Inicio abrindo cupom BalancaSacolaBuscaPesoAtual " & Now, True, "", "")
            End If
            ' On a self-checkout with a bag scale, this records the current weight before the
            ' first item so that later weight checks start from it.
            BalancaSacolaBuscaPesoAtual(True)
        End If
        ' Item numbering restarts for each coupon. AdicionarItemX raises the counter before every
        ' write.
        glItemContador = 0
        If glCodigoOperador = 0 Then
            glCommander.GravarLog("Inicio abrindo cupom ecf_AbrirCupom " & Now, True, "", "")
        End If
        If glFiscal.ecf_AbrirCupom(True, glTblPDVTerminal("Filial")) = True Then
            If glCodigoOperador = 0 Then
                glCommander.GravarLog("Abrindo cupom grava movimento " & Now, True, "", "")
            End If
            ' When the Movimento row cannot be written, the screen is closed rather than left with
            ' a fiscal coupon open and no movement behind it.
            If GravarMovimento(False) = False Then
                MsgBox("Movimento não pode ser Gravado. O aplicativo será finalizado automaticamente.", CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), "Atenção")
                Me.Close()
                Return False
            Else
                glEmVenda = True
            End If
        Else
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Wraps AdicionarItemX and returns its result. AdicionarItemX leaves on several early paths
    ''' without calling StartGif, so this wrapper restarts the animation whatever the outcome.
    ''' </summary>
    Public Function AdicionarItem() As String
        StopGif()

        Dim lsAdicionarItemX As String = AdicionarItemX()

        If glCodigoOperador = 0 Then
            glCommander.GravarLog("Inicio StartGif " & Now, True, "", "")
        End If

        StartGif()

        If glCodigoOperador = 0 Then
            glCommander.GravarLog("Fim StartGif " & Now, True, "", "")
        End If

        Return lsAdicionarItemX
    End Function

    ''' <summary>
    ''' Adds the code in txtCodigo as one sale item and returns the new MovimentoItem Controle, or
    ''' "" when nothing was added. The order matters: the coupon is opened, then the product is
    ''' looked up, then the item is written, then discounts are applied, and last the screen is
    ''' refreshed.
    ''' </summary>
    Public Function AdicionarItemX() As String
        StopGif()

        If glTerminalSelfCheckout = 1 Then
            ' While the self-checkout product detail window is open, a further scan is thrown away
            ' so it cannot start a second item.
            If Application.OpenForms.OfType(Of frmDetalhamentoProdutoSelf).Count > 0 Then
                txtCodigo.Text = ""
                Return ""
            End If
            If txtCodigo.Text = "" Then
                Return ""
            End If
        End If

        If glCodigoOperador = 0 Then
            glCommander.GravarLog("Inicio AdicionarItem " & Now, True, "", "")
        End If
        txtCodigo.Text = glCommander.SoNumeros(txtCodigo.Text, "")

        ' The first item of a sale opens the coupon. If AbrirCupom refuses, the item is dropped.
        If Not glEmVenda Then
            If Not AbrirCupom() Then Return ""
        End If
        If glCodigoOperador = 0 Then
            glCommander.GravarLog("Inicio procurando produto " & Now, True, "", "")
        End If
        ' ProcuraProduto fills the glItem* globals that GravarMovimentoItem and the rest of this
        ' method read.
        If ProcuraProduto(txtCodigo.Text) = False Then
            Return ""
        End If

        If glCodigoOperador = 0 Then
            glCommander.GravarLog("Inicio gravando produto " & Now, True, "", "")
        End If

        ' The counter is raised before the write because GravarMovimentoItem stores glItemContador
        ' as the item number. A failed write lowers it again, so the numbering has no gap.
        glItemContador += 1
        Dim lsItemControle As String = GravarMovimentoItem()

        If lsItemControle = "" Then
            glItemContador -= 1

            MsgBox("Item não pode ser Gravado.", CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), "Atenção")
            ' A failed item write closes the sale screen.
            Me.Close()

            Return ""
        End If

        ExibirImagemProduto(glItemProduto)

        If glUtilizarPrecoDiferenciado = True Then
            If glCodigoOperador = 0 Then
                glCommander.GravarLog("Inicio gravando preco promocional " & Now, True, "", "")
            End If
            If GravaPrecoPromocional(glTblMovimento("Controle").ToString, glItemProduto, False) = True Then
                For I As Integer = 0 To pnItens.Controls.Count - 1
                    ' And binds tighter than Or here, so a row is refreshed when its product
                    ' matches, or when the item has a price group above zero and the row shares
                    ' that group. Rows on the customer monitor are updated by the same index,
                    ' which relies on both panels holding the rows in the same order.
                    If CType(pnItens.Controls(I), layItens).getCodigo = glItemProduto Or CDbl(glItemGrupoPreco) > 0 And CType(pnItens.Controls(I), layItens).getGrupoPreco = glItemGrupoPreco Then
                        CType(pnItens.Controls(I), layItens).AtualizaDados()
                        If glTemMonitorCliente Then
                            CType(frmMonitorCliente.pnItens.Controls(I), layItens).AtualizaDados()
                        End If
                    End If
                Next
            End If
        End If
        ' A Scanntech discount can change any row of the sale, so every row is refreshed, not only
        ' the new item.
        If GravaDescontoScanntech(glTblMovimento("Controle").ToString, lsItemControle, "", "") Then
            For I As Integer = 0 To pnItens.Controls.Count - 1
                CType(pnItens.Controls(I), layItens).AtualizaDados()
                If glTemMonitorCliente Then
                    CType(frmMonitorCliente.pnItens.Controls(I), layItens).AtualizaDados()
                End If
            Next
        End If
        If glTerminalSelfCheckout = 1 And glTerminalSelfCheckoutComComanda = False Then
            ' The modal detail window is used only on self-checkout without a tab. Until it is
            ' closed, the check at the top of this method rejects new scans.
            Dim oFormDetalhamento As New frmDetalhamentoProdutoSelf(glItemProduto, glItemDescricao, glItemQuantidadeCaixa & " " & glItemUnidade, glItemUnitario, Me.Height, Me.Width)

            oFormDetalhamento.ShowDialog()
            oFormDetalhamento.Dispose()
        End If

        If glCodigoOperador = 0 Then
            glCommander.GravarLog("Inicio atualizando informações tela " & Now, True, "", "")
        End If
        ' Refreshes the totals, the grid and the customer monitor picture, then clears the item
        ' fields for the next scan.
        MostraDados()
        AtualizaGrid(False)
        MostraImagemProduto(glItemProduto)
        LimpaCamposItem()
        If glCodigoOperador = 0 Then
            glCommander.GravarLog("Fim atualizando informações tela " & Now, True, "", "")
        End If
        If glCodigoOperador = 0 Then
            glCommander.GravarLog("Inicio StartGif " & Now, True, "", "")
        End If
        StartGif()
        If glCodigoOperador = 0 Then
            glCommander.GravarLog("Fim StartGif " & Now, True, "", "")
        End If
        Return lsItemControle

    End Function

    ''' <summary>
    ''' Writes the item held in the PDV.glItem* globals to MovimentoItem and returns the new row's
    ''' Controle, or "" when it could not be written (AdicionarItemX then undoes glItemContador).
    ''' </summary>
    Public Function GravarMovimentoItem() As String
        ' A new GUID is the row key. It is also the value returned to AdicionarItemX.
        Dim lsControle As String = Guid.NewGuid.ToString
        Dim ldTotalItem As Decimal
        Dim ldValorUnitario As Decimal
        Dim ldAliqIssqn As Decimal = 0

        Try
            ' Example: a total of 10,00 with a 1,00 discount over quantity 2 gives TotalItem 9,00
            ' and, through the line below, ValorUnitario 4,50.
            ldTotalItem = CDec(glItemTotalItem) - CDec(glDescontoItem)
            ldValorUnitario = CDec(glItemUnitario)
            ' TotalItem is the net value and ValorDesconto what was taken off, so a discounted item
            ' keeps its net unit price: unit x quantity + discount gives the gross total again, as
            ' layItens and the promotion routines read it back.
            If CDec(glDescontoItem) <> 0 Then ldValorUnitario = ldTotalItem / CDec(glItemQuantidade)
            ' A service ("S", or "NS", "FS", "IS") carries its rate as ISSQN and is Tipo 65, the way
            ' frmCopiarMovimento works Tipo out again.
            If Strings.Right(glItemTipoTributacao, 1) = "S" Then ldAliqIssqn = CDec(glItemAliquota)

            ' ValorUnitarioAux is the price of one QuantidadeCaixa unit (a box of 6 at 2,50 gives
            ' 15,00). ValorUnitarioInformado keeps the price typed in frmAlteracaoPreco.
            Dim lCampos As New Dictionary(Of String, Object) From {
                {"Controle", lsControle}, {"ItemControle", glTblMovimento("Controle").ToString}, {"Item", glItemContador},
                {"Produto", CDbl(glItemProduto)}, {"Tipo", If(ldAliqIssqn > 0, 65, 60)}, {"Descricao", glItemDescricao},
                {"Quantidade", CDbl(glItemQuantidade)}, {"QuantidadeCaixa", CDbl(glItemQuantidadeCaixa)},
                {"ValorUnitario", CDbl(ldValorUnitario)}, {"ValorUnitarioAux", CDbl(ldValorUnitario * CDec(glItemQuantidade) / CDec(glItemQuantidadeCaixa))},
                {"ValorUnitarioInformado", If(glItemAlterouPreco = 1, CDbl(glItemUnitario), 0)}, {"TotalItem", CDbl(ldTotalItem)},
                {"ValorCustoRepos", glItemCustoReposicao}, {"ValorCustoCompra", glItemCustoCompra}, {"ValorCustoMedio", glItemCustoMedio},
                {"ValorCustoCompraInfo", glItemCustoCompraInformado}, {"PrecoVenda", CDbl(glItemPrecoVenda)}, {"ValorDesconto", CDbl(glDescontoItem)},
                {"ValorDescontoRateio", 0}, {"ValorAcrescimoRateio", 0}, {"AliqIcm", CDbl(glItemAliquota)}, {"AliqIcmRed", CDbl(glItemAliquotaRed)},
                {"UN", glItemUnidade}, {"NCM", glItemNCM}, {"CodAliq", glItemCodigoAliquota}, {"NaoPermitirDesconto", glItemNaoPermitirDesconto},
                {"TributacaoICMS", glItemTributacaoICMS}, {"RefProduto", glItemRefProduto}, {"NaturezaItem", glItemNatureza},
                {"ECFStatusItem", 0}, {"BarraItem", glItemProdutoEAN}, {"Loteamento", 0}, {"ValorAdicional", glItemValorAdicional},
                {"AliqIssqn", CDbl(ldAliqIssqn)}, {"ValorOutrosItem", 0}, {"ControleOrigemItem", glControleOrigemItem},
                {"DataAlt", Format(Now, "yyyy/MM/dd HH:mm:ss.fff")}, {"OperadorAlt", glCodigoOperador}}

            ' The column list and the parameter names both come from the same dictionary keys, so
            ' they always line up. The insert runs inside whatever transaction the cupom
            ' connection currently holds.
            Using vpCmd As New SQLiteCommand("INSERT INTO MovimentoItem (" & String.Join(", ", lCampos.Keys) & ") VALUES (@" & String.Join(", @", lCampos.Keys) & ")", dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
                For Each vpCampo In lCampos
                    ' Entries that are Nothing are sent as an empty string instead.
                    vpCmd.Parameters.AddWithValue("@" & vpCampo.Key, If(vpCampo.Value, ""))
                Next
                vpCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Any failure, from a conversion of a global to the insert itself, is logged and
            ' turned into "". The caller then reports the item as not written.
            glCommander.GravarLog("GravarMovimentoItem: " & ex.Message, True, "", "")
            Return ""
        End Try

        Return lsControle
    End Function

    ''' <summary>
    ''' The thumbnail the carga keeps for the product (Path\ProdutoArquivo\tn_Arquivo), or Nothing
    ''' when it has none.
    ''' </summary>
    Private Function ImagemProduto(ByVal byProduto As String) As Image
        Dim vpArquivo As Object

        Using vpCmd As New SQLiteCommand("SELECT Arquivo FROM ProdutoArquivo WHERE Codigo = @Codigo", dbGeralLite.NetConnection, dbGeralLite.NetTransaction)
            ' Val turns the product code text into a number for the comparison with Codigo.
            vpCmd.Parameters.AddWithValue("@Codigo", Val(byProduto))
            vpArquivo = vpCmd.ExecuteScalar()
        End Using
        ' No ProdutoArquivo row, or a null Arquivo, means the product has no picture.
        If vpArquivo Is Nothing OrElse IsDBNull(vpArquivo) Then Return Nothing
        ' Checking that the file exists before loading avoids an exception for a thumbnail that is
        ' listed but missing.
        If System.IO.File.Exists(glCommander.Path & "\ProdutoArquivo\tn_" & vpArquivo) = False Then Return Nothing

        Try
            ' Image.FromFile keeps the file open for as long as the returned Image exists.
            Return Image.FromFile(glCommander.Path & "\ProdutoArquivo\tn_" & vpArquivo)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Shows the picture of the product just added (AdicionarItemX passes glItemProduto) in place of
    ''' the logo or the scanner animation. Tag "" makes LimpaCampos bring the logo back.
    ''' </summary>
    Public Sub ExibirImagemProduto(ByVal byProduto As String)
        ' Self-checkout terminals keep their own screen, so no product picture is placed here.
        If glTerminalSelfCheckout = 1 Then Exit Sub

        Dim vpImagem As Image = ImagemProduto(byProduto)
        If vpImagem Is Nothing Then Exit Sub

        pbLogo.Image = vpImagem
        pbLogo.Tag = ""
        pbLogo.SizeMode = PictureBoxSizeMode.CenterImage

        ' Removing the Paint handler stops the GIF frame from being drawn over the picture. Once
        ' fGifAtivo is False, StartGif and StopGif do nothing, so the StartGif calls that follow
        ' in AdicionarItemX leave the picture in place.
        RemoveHandler pbLogo.Paint, AddressOf pbLogo_Paint
        fGifAtivo = False
    End Sub

    ''' <summary>
    ''' Shows the picture of the product just added on the customer monitor, which MostraDados and
    ''' AtualizaGrid mirror in the same way.
    ''' </summary>
    Public Sub MostraImagemProduto(ByVal byProduto As String)
        ' Without a customer monitor there is nothing to update.
        If Not glTemMonitorCliente Then Exit Sub

        Dim vpImagem As Image = ImagemProduto(byProduto)
        If vpImagem Is Nothing Then Exit Sub

        frmMonitorCliente.pbLogo.Image = vpImagem
    End Sub

    Private Sub pbLogo_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        ' The first paint starts the animator, and UpdateFrames moves animatedImage to the frame
        ' that is due before it is drawn.
        AnimateImage()
        ImageAnimator.UpdateFrames()
        ' Draws the current GIF frame centred in the box.
        e.Graphics.DrawImage(animatedImage, CType((pbLogo.Width - animatedImage.Width) / 2, Single),
        CType((pbLogo.Height - animatedImage.Height) / 2, Single), CType(animatedImage.Width, Single), CType(animatedImage.Height, Single))
    End Sub

    Public Sub AnimateImage()
        ' currentlyAnimating makes sure the frame callback is registered with ImageAnimator only
        ' once, however often Paint runs.
        If Not currentlyAnimating Then
            ImageAnimator.Animate(animatedImage, AddressOf OnFrameChanged)
            currentlyAnimating = True
        End If
    End Sub

    ''' <summary>
    ''' Called by ImageAnimator when a new frame is due. Invalidating the box brings pbLogo_Paint
    ''' back to draw that frame.
    ''' </summary>
    Private Sub OnFrameChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Force a call to the Paint event handler.
        pbLogo.Invalidate()
    End Sub

    ''' <summary>Starts the scanner animation (animatedImage, My.Resources.BarcodeGIF) while the screen waits for an item.</summary>
    Public Sub StartGif()
        ' The animation is restarted only while it is active. After ExibirImagemProduto clears
        ' fGifAtivo, this does nothing.
        If fGifAtivo Then
            ImageAnimator.Animate(animatedImage, AddressOf OnFrameChanged)
        End If
    End Sub

    ''' <summary>Stops the scanner animation while an item is being added.</summary>
    Public Sub StopGif()
        ' The same guard as StartGif, so StopGif is harmless when the product picture is showing.
        If fGifAtivo Then
            ImageAnimator.StopAnimate(animatedImage, AddressOf OnFrameChanged)
        End If
    End Sub

    ''' <summary>
    ''' Filters what can be typed into the code box and decides what Enter does with it.
    ''' </summary>
    Private Sub txtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        ' A typed period becomes a comma, the decimal separator that CDbl expects in the quantity
        ' handling.
        If CStr(e.KeyChar) = "." Then
            e.KeyChar = ","
        End If

        ' "*" turns the number typed so far into the quantity for the next item, and the "*"
        ' itself never reaches the box.
        If CStr(e.KeyChar) = "*" Then
            AlteraQuantidade()
            e.Handled = True
        Else
            Select Case UCase(e.KeyChar)
                ' Letters, including Ç in either case, and the hyphen are discarded. Because UCase
                ' is applied first, lower-case letters are caught by the "A" To "Z" range.
                Case "A" To "Z", "Ç", "-"
                    e.Handled = True
            End Select

            If CStr(e.KeyChar) = ChrW(Keys.Return) Then

                If glTerminalSelfCheckoutComComanda Then

                    If IsNumeric(glCommander.SoNumeros(txtCodigo.Text, "")) Then

                        ' In tab mode, more than six characters is read as a product code.
                        ' Anything shorter is read as a tab number, which is loaded, printed and
                        ' then locked.
                        If Len(txtCodigo.Text) > 6 Then

                            IncluirProduto()

                        Else

                            ' The number is kept before printing so that BloqueiaComanda locks the
                            ' same tab that was printed.
                            Dim CodigoComanda As Double = CDbl(txtCodigo.Text)

                            frmComanda.AtualizaTemp(CInt(txtCodigo.Text), False)
                            frmComanda.ImprimirComanda()

                            BloqueiaComanda(CodigoComanda)

                        End If

                    Else

                        MsgBox("Comanda inválida!", MsgBoxStyle.Critical, "ATENÇÃO")

                    End If

                Else

                    IncluirProduto()

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks the tab as locked in ComandaCadastro through Service, against the GERAL database.
    ''' </summary>
    Public Sub BloqueiaComanda(byComanda As Double)

TentarNovamente:

        ' Retries until the update succeeds or the user cancels, which leaves the tab unlocked.
        If Service.ExecuteService("UPDATE ComandaCadastro SET Bloqueada = 1 WHERE Codigo = " & byComanda, "GERAL", Guid.NewGuid, False, True) = False AndAlso MsgBox("Falha ao bloquear a comanda. - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = vbRetry Then GoTo TentarNovamente

    End Sub

    ''' <summary>
    ''' Returns True after setting glItemQuantidade from txtCodigo. It returns False only when the
    ''' text is not numeric and the user cancels.
    ''' </summary>
    Public Function AlteraQuantidade() As Boolean
        If IsNumeric(txtCodigo.Text) Then
            ' When the digits in the text amount to zero, the quantity becomes the typed value
            ' plus one, so "0" followed by "*" gives a quantity of 1.
            If glCommander.ValNull(glCommander.SoNumeros(txtCodigo.Text, ""), "**") = 0 Then
                glItemQuantidade = glCommander.ValNull(CDbl(txtCodigo.Text), "**") + 1
            Else
                glItemQuantidade = CDbl(txtCodigo.Text)
            End If
        Else
PerguntaQuantidade:
            ' Retry shows the same message again without letting the text change. Only Cancel
            ' leaves the loop, and then the text in the box is kept.
            If MsgBox("Quantidade inválida! - ESC para Cancelar.", CType(MsgBoxStyle.Critical + MsgBoxStyle.RetryCancel, MsgBoxStyle), "Atenção") = MsgBoxResult.Cancel Then
                Return False
            Else
                GoTo PerguntaQuantidade
            End If
        End If
        ' Clearing the box and calling MostraDados shows the new quantity ready for the next scan.
        txtCodigo.Text = ""
        MostraDados()

        Return True
    End Function

    ''' <summary>
    ''' The Enter action for a code: a customer document is tried first, and anything else is added
    ''' as an item.
    ''' </summary>
    Public Sub IncluirProduto()

        If txtCodigo.Text = "" Then
            Return
        End If

        ' Eleven or fourteen digits are the CPF and CNPJ lengths, so such a code is first tried as
        ' a customer document. It goes on as an item only when ProcuraCliente returns False.
        If Len(glCommander.SoNumeros(txtCodigo.Text, "")) = 11 Or Len(glCommander.SoNumeros(txtCodigo.Text, "")) = 14 Then
            If ProcuraCliente(glCommander.SoNumeros(txtCodigo.Text, ""), True) = True Then
                txtCodigo.Text = ""
                MostraDados()
                Exit Sub
            End If
        End If

        ' The quantity label reads like "3 x". Stripping " x" leaves 3, which becomes the quantity
        ' of the item about to be added.
        If IsNumeric(Replace(lblQuantidade.Text, " x", "")) Then
            glItemQuantidade = Replace(lblQuantidade.Text, " x", "")
        End If

        AdicionarItem()

    End Sub

    ''' <summary>
    ''' On each tick, the scale weight is shown in lblBalanca when a scale is enabled, using the
    ''' terminal's BalancaDivisao setting.
    ''' </summary>
    Private Sub BalancaTimer_Tick(sender As Object, e As EventArgs) Handles BalancaTimer.Tick
        ' Momento da verificação de peso da balanca
        If pbBalanca = 1 Then
            BuscaDadosBalanca(lblBalanca, glTblPDVTerminal("BalancaDivisao"), False)
        End If
    End Sub

    ''' <summary>
    ''' Attaches a customer document to the sale and returns True when the document is found in
    ''' Forcli, or when it is not found but passes VerificaCGC_CPF. When a sale is open, it also
    ''' writes the choice to the Movimento row and recalculates the discounts.
    ''' </summary>
    Public Function ProcuraCliente(ByVal byDocumento As String, Optional ByVal byDocumentoDesconto As Boolean = True) As Boolean
        Dim lbEncontrou As Boolean
        Dim lsDocumento As String = ""
        Dim loForcli As New SQLiteData.RecordsetSQLite
        Dim loRecordset As New CentralCompumate.Net.Recordset

        lbEncontrou = False

        ' Coloca mascara
        If Len(byDocumento.ToString) = 11 Then
            ' Eleven digits get the CPF mask 000.000.000-00, the form in which Forcli.Documento is
            ' compared.
            lsDocumento = Format(CLng(byDocumento), "000\.000\.000\-00")
        End If
        If Len(byDocumento.ToString) = 14 Then
            ' Fourteen digits get the CNPJ mask 00.000.000/0000-00, built with Mid.
            lsDocumento = Mid(byDocumento, 1, 2) & "." & Mid(byDocumento, 3, 3) & "." & Mid(byDocumento, 6, 3) & "/" & Mid(byDocumento, 9, 4) & "-" & Mid(byDocumento, 13, 2)
        End If

        ' Grava cliente no movimento
        loForcli.Open("SELECT * FROM Forcli WHERE Documento = '" & Replace(lsDocumento, "'", "''") & "' AND IFNULL(Documento,'') <> '' AND (Nome <> '' OR RazaoSocial <> '') ORDER BY Inativo", SQLiteFunctions.dbGeralLite, True, 0, 10, 0)
        If loForcli.EOF = False Then
            lbEncontrou = True
            ' The customer and the discount document are replaced only when byDocumentoDesconto is
            ' True or no discount document has been set yet.
            If byDocumentoDesconto = True Or glMovimentoForcliDocumentoDesconto = "" Then
                glMovimentoForcli = loForcli("Codigo")
                glMovimentoForcliDocumentoDesconto = loForcli("Documento")
            End If
            ' When the receipt CPF may differ from the loyalty club CPF, the receipt document is
            ' left blank here so it can be entered separately. Self-checkout always takes the
            ' found document.
            If glInformarCPFDiferenteDoClubeNaNota = True And byDocumentoDesconto = True And glTerminalSelfCheckout = 0 Then
                glMovimentoForcliDocumento = ""
            Else
                glMovimentoForcliDocumento = loForcli("Documento")
            End If
            If glTblMovimento.EOF = False And glEmVenda = True Then
                If GravaDescontoScanntech(glTblMovimento("Controle").ToString, "", "", "") Then
                    AtualizaGrid(True)
                End If
            End If
        Else
            ' For a document not found in Forcli, a valid CPF or CNPJ is kept without a customer
            ' code and counts as found, and an invalid one leaves an empty document.
            If Len(byDocumento.ToString) = 11 Then
                If VerificaCGC_CPF(1, lsDocumento) = False Then
                    lsDocumento = ""
                Else
                    lbEncontrou = True
                End If
            Else
                If VerificaCGC_CPF(0, lsDocumento) = False Then
                    lsDocumento = ""
                Else
                    lbEncontrou = True
                End If
            End If
            If byDocumentoDesconto = True Or glMovimentoForcliDocumentoDesconto = "" Then
                glMovimentoForcliDocumentoDesconto = lsDocumento
                If glMovimentoForcli > 0 Then
                    glMovimentoForcli = 0
                End If
            End If
            If glInformarCPFDiferenteDoClubeNaNota = True And byDocumentoDesconto = True Then
                glMovimentoForcliDocumento = ""
            Else
                glMovimentoForcliDocumento = lsDocumento
            End If
            ' Without a discount document, any customer code still set is cleared so the sale has
            ' no customer.
            If glMovimentoForcliDocumentoDesconto = "" And glMovimentoForcli > 0 Then
                glMovimentoForcli = 0
            End If
            If glEmVenda = True Then
                ' On self-checkout an unregistered document never keeps a customer code.
                If glTerminalSelfCheckout = 1 Then
                    glMovimentoForcli = 0
                End If
                If glTblMovimento.EOF = False Then
                    If GravaDescontoScanntech(glTblMovimento("Controle").ToString, "", "", "") Then
                        'DoNothing
                    End If
                    AtualizaGrid(True)
                End If
            End If
        End If

        If glEmVenda = True Then
            ' Collects the customer fields and builds the UPDATE of the open Movimento row by its
            ' Controle.
            loRecordset.Add("", Nothing, Recordset.TP.PROGRAMA)

            loRecordset.Add("Forcli", glMovimentoForcli, Recordset.TP.NUMERO)
            loRecordset.Add("DocumentoECF", glMovimentoForcliDocumento, Recordset.TP.STRING)
            loRecordset.Add("DocumentoDesconto", glMovimentoForcliDocumentoDesconto, Recordset.TP.STRING)
            loRecordset.Add("DataAlt", Today & " " & TimeOfDay, Recordset.TP.DATAHORA)
            loRecordset.Add("OperadorAlt", glCodigoOperador, Recordset.TP.NUMERO)
            SQLiteFunctions.dbCupomLite.Execute("UPDATE Movimento " & loRecordset.Update(False) & "WHERE Controle = '" & glTblMovimento("Controle").ToString & "'")

            ' Acerta descontos para o cliente do movimento
            GravaDescontos(False)
            LerMovimento("")
        End If

        Return lbEncontrou

    End Function

    ''' <summary>
    ''' Returns True when the last of 13 digits is the EAN check digit for the first twelve. Shorter
    ''' codes are left-padded with zeros to 13 digits, which does not change the weighted sum, so
    ''' EAN-8 codes are checked the same way.
    ''' </summary>
    Public Function CalculateCheckSumEAN(ByVal m_BarcodeText As String) As Boolean
        Dim X As Integer
        Dim Eanmult As Integer = 0
        Dim value1 As Integer = 0
        Dim value2 As Integer = 11
        Dim eanvalue1 As String
        Dim TempEAN As String = glCommander.SoNumeros(m_BarcodeText, "")

        TempEAN = TempEAN.ToString.PadLeft(13, "0"c)
        eanvalue1 = TempEAN.Chars(12).ToString

        Try
            ' The loop walks from the twelfth digit back to the first. Odd steps add to value1,
            ' which is weighted 3, and even steps add to Eanmult, which is weighted 1, so the
            ' digit next to the check digit gets weight 3.
            For X = 1 To 12

                If (X Mod 2) = 0 Then
                    Eanmult += glCommander.SoNumeros(TempEAN.Chars(value2).ToString, "")
                Else
                    value1 += glCommander.SoNumeros(TempEAN.Chars(value2).ToString, "")
                End If

                value2 -= 1
            Next

            Eanmult = Eanmult + (3 * value1)
            ' The outer Mod 10 makes a sum that is a multiple of ten give 0 instead of 10. For
            ' "17", padded to 0000000000017, the sum is 3×1 = 3, and (10 − 3) Mod 10 = 7 matches
            ' the last digit.
            TempEAN = CStr(((10 - (Eanmult Mod 10)) Mod 10))

            If TempEAN = eanvalue1 Then

                Return True
            Else

                Return False
            End If

        Catch ex As Exception
            ' Any error while reading the digits is shown to the user and counts as a failed
            ' check.
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

End Class
