Option Explicit On

Imports System.Data.SQLite
Imports CaldaRio.PDV
Imports CaldaRio.SQLiteFunctions

''' <summary>
''' The payment panel of the sale, hosted in frmFrenteDeCaixaNova.pnPagamento. Its child panel
''' pnPagamento holds one layPagamentoItens per payment line (frmAcrescimoDesconto and
''' PDV.CondicaoPgto* read them); its keys are those frmTeclasAtalho lists for it.
''' </summary>
Public Class LayPagamento

    ''' <summary>Index in pnPagamento.Controls of the payment line that has the focus.</summary>
    Public Property pbPagamentoFocoPosicao As Integer
    Public Property pbTotalAPagar As Decimal
    ''' <summary>Paid less the total: the change when above zero, what is missing when below.</summary>
    Public Property pbTrocoFalta As Decimal

    ''' <summary>
    ''' Redraws the totals; with byRecalcular the sale is read again first, as frmAcrescimoDesconto
    ''' needs after a discount or surcharge.
    ''' </summary>
    Public Sub MostraDados(ByVal byRecalcular As Boolean)
        If byRecalcular Then LerMovimento("")

        For Each vpLinha As layPagamentoItens In pnPagamento.Controls
            If Not IsNumeric(vpLinha.txtValor.Text) Then vpLinha.SetValor(0, False, "")
        Next

        pbTotalAPagar = glTblMovimento("TotalNotaCalc") + CondicaoPgtoGetAcrescimo(pnPagamento)
        pbTrocoFalta = CondicaoPgtoGetTotalPago(pnPagamento) - pbTotalAPagar

        lblTotal.Text = "Total R$ " & Format(pbTotalAPagar, "#,###,##0.00")
        lblPago.Text = "Pago R$ " & Format(pbTotalAPagar + pbTrocoFalta, "#,###,##0.00")
        If pbTrocoFalta < 0 Then
            lblTrocoFalta.Text = "Falta R$ " & Format(-pbTrocoFalta, "#,###,##0.00")
            lblTrocoFalta.ForeColor = Color.Red
        Else
            lblTrocoFalta.Text = "Troco R$ " & Format(pbTrocoFalta, "#,###,##0.00")
            lblTrocoFalta.ForeColor = Color.Blue
        End If

        frmFrenteDeCaixaNova.MostraDados()
    End Sub

    ''' <summary>
    ''' One line per condition shown at the terminal (ExibirNoPDV), in PDVOrdem; the first takes
    ''' the whole total.
    ''' </summary>
    Private Sub LayPagamento_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.BackColor = Color.White
        lblTotal.ForeColor = glCaldaRioCor
        lblPago.ForeColor = glCaldaRioCorItens

        Pagamento_Load()
        ' The item rows show the discounts it wrote (the club's), as the Scanntech promotion's do.
        For I As Integer = 0 To frmFrenteDeCaixaNova.pnItens.Controls.Count - 1
            CType(frmFrenteDeCaixaNova.pnItens.Controls(I), layItens).AtualizaDados()
            If glTemMonitorCliente Then CType(frmMonitorCliente.pnItens.Controls(I), layItens).AtualizaDados()
        Next

        CarregaCondicoes(pnPagamento)
        PosicionaLinhas()

        MostraDados(True)
        If pnPagamento.Controls.Count > 0 Then
            CType(pnPagamento.Controls(0), layPagamentoItens).SetValor(pbTotalAPagar, True, "")
            MostraDados(False)
            FocaLinha(0)
        End If
    End Sub

    ''' <summary>
    ''' Adds to pnPagamento a line per condition shown at the terminal (ExibirNoPDV), in PDVOrdem,
    ''' named with its key; the self-checkout's panel lists the same.
    ''' </summary>
    Public Shared Sub CarregaCondicoes(ByVal pnPagamento As Panel)
        Dim vpCondicoes As New SQLiteData.RecordsetSQLite

        vpCondicoes.Open("SELECT Codigo, Nome, IndiceFormaPgto, PDVTeclaAtalho, JuroPrecoVenda FROM CondicoesPgto WHERE ExibirNoPDV = 1 ORDER BY PDVOrdem, Codigo", dbGeralLite, True, 0, 10, 0)
        Do While Not vpCondicoes.EOF
            Dim vpLinha As New layPagamentoItens
            vpLinha.pbCondicaoPgto = vpCondicoes("Codigo")
            vpLinha.pbIndiceFormaPgto = vpCondicoes("IndiceFormaPgto")
            vpLinha.pbTeclaAtalho = glCommander.ValNull(vpCondicoes("PDVTeclaAtalho"), "")
            vpLinha.pbJuroPrecoVenda = glCommander.ValNull(vpCondicoes("JuroPrecoVenda"), "**")
            vpLinha.lblNome.Text = If(vpLinha.pbTeclaAtalho <> "", vpLinha.pbTeclaAtalho & " - ", "") & vpCondicoes("Nome")
            vpLinha.lblNome.ForeColor = glCaldaRioCorItens
            pnPagamento.Controls.Add(vpLinha)
            vpCondicoes.MoveNext()
        Loop
    End Sub

    Private Sub PosicionaLinhas()
        For i = 0 To pnPagamento.Controls.Count - 1
            pnPagamento.Controls(i).Top = i * pnPagamento.Controls(i).Height
        Next
    End Sub

    Private Sub FocaLinha(ByVal byPosicao As Integer)
        pbPagamentoFocoPosicao = Math.Max(0, Math.Min(byPosicao, pnPagamento.Controls.Count - 1))
        CType(pnPagamento.Controls(pbPagamentoFocoPosicao), layPagamentoItens).txtValor.Focus()
    End Sub

    ''' <summary>
    ''' The payment screen's keys (frmTeclasAtalho's second block); the key of a condition
    ''' (CondicoesPgto.PDVTeclaAtalho) goes to its line. False when the key is not one of them.
    ''' E (deliver) has no code in the program.
    ''' </summary>
    Public Function ProcessaEvento(ByVal KeyCode As Integer) As Boolean
        Dim vpLinha As layPagamentoItens = pnPagamento.Controls(pbPagamentoFocoPosicao)

        Select Case KeyCode
            Case Keys.F1
                Dim frmTeclado As New frmTeclasAtalho(Me.Name)
                frmTeclado.ShowDialog()
                If frmTeclado.pbTecla <> 0 Then ProcessaEvento(frmTeclado.pbTecla)

            Case Keys.F2
                Dim frmOutros As New frmOutrosDados
                frmOutros.pbMovimentoControle = glTblMovimento("Controle").ToString
                frmOutros.ShowDialog()
                MostraDados(True)

            Case Keys.F4
                Finalizar(True, "65")

            Case Keys.F8
                ' As frmTeclasAtalho lists it; PgtosDiferenteCartaoPix and, with TEF on the
                ' terminal, PgtosSemIntegracaoTefSmartPos leave card and PIX out.
                Dim vpPermite As Integer = glCommander.ValNull(glTblPDVTerminal.Item("PermiteFinalizarVendaPosteriormente"), "**")
                If vpPermite = PermiteFinalizarVendaPosteriormente.Nao Or glCodigoOperador <> 0 Then Return True
                If (vpPermite = PermiteFinalizarVendaPosteriormente.PgtosDiferenteCartaoPix Or (vpPermite = PermiteFinalizarVendaPosteriormente.PgtosSemIntegracaoTefSmartPos And glTblPDVTerminal.Item("TEFDedicado") > 0)) AndAlso TemCartaoPix(pnPagamento) Then
                    MsgBoxNovo("Venda com cartão ou PIX não pode ser finalizada posteriormente!", "Atenção", frmMensagem.TipoMensagem.MensagemOk, 1)
                    Return True
                End If
                Finalizar(False, "65")

            Case Keys.F9
                Finalizar(True, "55")

            Case Keys.F10, Keys.F12
                Dim frmAcrDesc As New frmAcrescimoDesconto
                frmAcrDesc.pbDesconto = (KeyCode = Keys.F12)
                frmAcrDesc.ShowDialog()

            Case Keys.F11
                frmCliente.ShowDialog()
                MostraDados(True)

            Case Keys.Oem1
                Dim frmDoc As New frmDocumento("", True)
                frmDoc.ShowDialog()
                MostraDados(True)

            Case Keys.O
                frmFrenteDeCaixaNova.InformarCPFNaNota()

            Case Keys.Add, Keys.Oemplus
                ' A second line of the focused condition, with what is still missing.
                MostraDados(False)
                Dim vpNova As New layPagamentoItens
                vpNova.pbCondicaoPgto = vpLinha.pbCondicaoPgto
                vpNova.pbIndiceFormaPgto = vpLinha.pbIndiceFormaPgto
                vpNova.pbTeclaAtalho = vpLinha.pbTeclaAtalho
                vpNova.pbJuroPrecoVenda = vpLinha.pbJuroPrecoVenda
                vpNova.lblNome.Text = vpLinha.lblNome.Text
                vpNova.lblNome.ForeColor = vpLinha.lblNome.ForeColor
                pnPagamento.Controls.Add(vpNova)
                pnPagamento.Controls.SetChildIndex(vpNova, pbPagamentoFocoPosicao + 1)
                vpNova.SetValor(Math.Max(-pbTrocoFalta, 0), True, "")
                PosicionaLinhas()
                MostraDados(False)
                FocaLinha(pbPagamentoFocoPosicao + 1)

            Case Keys.Delete
                If pnPagamento.Controls.Count > 1 Then
                    pnPagamento.Controls.Remove(vpLinha)
                    vpLinha.Dispose()
                    PosicionaLinhas()
                    MostraDados(False)
                    FocaLinha(pbPagamentoFocoPosicao)
                End If

            Case Keys.Enter, Keys.Down
                FocaLinha(pbPagamentoFocoPosicao + 1)

            Case Keys.Up
                FocaLinha(pbPagamentoFocoPosicao - 1)

            Case Keys.Escape
                ' Back to the items: the conditions' surcharges are dropped with the panel.
                Timer1.Stop()
                CondicaoPgtoRemoveAcrescimo(pnPagamento)
                frmFrenteDeCaixaNova.pnPagamento.Visible = False
                frmFrenteDeCaixaNova.pnPagamento.Controls.Clear()
                frmFrenteDeCaixaNova.MostraDados()
                frmFrenteDeCaixaNova.txtCodigo.Focus()

            Case Else
                ' A chord (Ctrl or Alt with a key) is no key of this screen.
                If KeyCode > Keys.KeyCode Then Return False
                For i = 0 To pnPagamento.Controls.Count - 1
                    If CType(pnPagamento.Controls(i), layPagamentoItens).pbTeclaAtalho = ChrW(KeyCode) Then
                        FocaLinha(i)
                        Return True
                    End If
                Next
                Return False
        End Select

        Return True
    End Function

    ''' <summary>True when a card (IndiceFormaPgto 8) or PIX (10) line has an amount.</summary>
    Private Shared Function TemCartaoPix(ByVal pnPagamento As Panel) As Boolean
        Return pnPagamento.Controls.Cast(Of layPagamentoItens).Any(Function(vpPgto) vpPgto.GetValor() > 0 And (vpPgto.pbIndiceFormaPgto = 8 Or vpPgto.pbIndiceFormaPgto = 10))
    End Function

    ''' <summary>
    ''' Ends the sale with the amounts typed: refused while they fall short of the total; then the
    ''' sale's MovimentoCondicaoPgto rows, their card and PIX transactions (TEF), the change, the
    ''' instalments and the note (byGerarNFCe False finishes it later, model 55 is the back office's
    ''' NF-e). After it the screen is ready for the next sale.
    ''' </summary>
    Public Sub Finalizar(ByVal byGerarNFCe As Boolean, ByVal byModeloNFe As String)
        MostraDados(True)
        If pbTrocoFalta < 0 Then
            MsgBoxNovo("Valor pago menor que o total da venda!" & vbNewLine & "Falta R$ " & Format(-pbTrocoFalta, "#,###,##0.00"), "Atenção", frmMensagem.TipoMensagem.MensagemOk, 1)
            FocaLinha(pbPagamentoFocoPosicao)
            Exit Sub
        End If

        ' Each cheque line (IndiceFormaPgto 2) is registered on the back office (frmCheques), and the
        ' vouchers a voucher line (6) takes are tied to the sale (frmValeTroco); either left undone
        ' leaves the sale open here.
        For Each vpLinha As layPagamentoItens In pnPagamento.Controls
            If vpLinha.GetValor() > 0 And vpLinha.pbIndiceFormaPgto = 2 Then
                glChequeCadastrado = False
                Call New frmCheques With {.pbCodigoForcli = glTblMovimento("Forcli"), .pbValor = vpLinha.GetValor()}.ShowDialog()
                If Not glChequeCadastrado Then Exit Sub
            End If
        Next
        If pnPagamento.Controls.Cast(Of layPagamentoItens).Any(Function(vpPgto) vpPgto.GetValor() > 0 And vpPgto.pbIndiceFormaPgto = 6) Then
            If New frmValeTroco With {.pbGuidNotaRetorno = glTblMovimento("Controle").ToString}.ShowDialog() <> DialogResult.OK Then Exit Sub
        End If

        If Not GravarPagamento(pnPagamento, byGerarNFCe, byModeloNFe) Then Exit Sub

        frmFrenteDeCaixaNova.LimpaCampos()
        frmFrenteDeCaixaNova.IniciarVenda()
        frmFrenteDeCaixaNova.txtCodigo.Focus()
    End Sub

    ''' <summary>
    ''' Writes the payment lines of pnPagamento (layPagamentoItens) as the sale's
    ''' MovimentoCondicaoPgto rows, with the conditions' surcharges, the change and the
    ''' instalments, and closes the note; False when it was not closed. The self-checkout's panel
    ''' finishes a sale the same way.
    ''' </summary>
    Public Shared Function GravarPagamento(ByVal pnPagamento As Panel, ByVal byGerarNFCe As Boolean, ByVal byModeloNFe As String) As Boolean
        Dim vpControle As String = glTblMovimento("Controle").ToString
        Dim vpAcrescimo As Decimal

        ' The conditions' surcharges become the sale's, spread over its items like any other; the
        ' sale's total (ValorNota) is what is paid for, after its discount and surcharges.
        vpAcrescimo = CondicaoPgtoGetAcrescimo(pnPagamento)
        Using vpCmd As New SQLiteCommand("UPDATE Movimento SET ValorAcrescimo = IFNULL(ValorAcrescimo, 0) + @Acrescimo, ValorNota = @ValorNota WHERE Controle = @Controle", dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
            vpCmd.Parameters.AddWithValue("@Acrescimo", CDbl(vpAcrescimo))
            vpCmd.Parameters.AddWithValue("@ValorNota", CDbl(glTblMovimento("TotalNotaCalc") + vpAcrescimo))
            vpCmd.Parameters.AddWithValue("@Controle", vpControle)
            vpCmd.ExecuteNonQuery()
        End Using
        If vpAcrescimo > 0 Then RatearAcrescimo(vpControle)

        dbCupomLite.Execute("DELETE FROM MovimentoCondicaoPgto WHERE ItemControle = '" & Replace(vpControle, "'", "''") & "'")
        For Each vpLinha As layPagamentoItens In pnPagamento.Controls
            If vpLinha.GetValor() > 0 Then
                ' The line falls due on the customer's due day, else the condition's first term (GravarParcelas counts the instalments from it).
                Dim vpDataVcto As String = BuscarDataVcto(glTblMovimento("Forcli"), vpLinha.pbCondicaoPgto)
                Using vpCmd As New SQLiteCommand("INSERT INTO MovimentoCondicaoPgto (Controle, ItemControle, CondicaoPgto, Valor, ValorDesconto, ValorAcrescimo, Troco, DataVcto, ObsLivre, DataAlt, OperadorAlt) VALUES (@Controle, @ItemControle, @CondicaoPgto, @Valor, 0, @ValorAcrescimo, 0, @DataVcto, @ObsLivre, @DataAlt, @OperadorAlt)", dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
                    vpCmd.Parameters.AddWithValue("@Controle", Guid.NewGuid.ToString)
                    vpCmd.Parameters.AddWithValue("@ItemControle", vpControle)
                    vpCmd.Parameters.AddWithValue("@CondicaoPgto", vpLinha.pbCondicaoPgto)
                    vpCmd.Parameters.AddWithValue("@Valor", CDbl(vpLinha.GetValor()))
                    vpCmd.Parameters.AddWithValue("@ValorAcrescimo", CDbl(vpLinha.GetAcrescimoCondicaoPgto()))
                    vpCmd.Parameters.AddWithValue("@DataVcto", If(IsDate(vpDataVcto), CObj(Format(CDate(vpDataVcto), "yyyy/MM/dd")), DBNull.Value))
                    vpCmd.Parameters.AddWithValue("@ObsLivre", vpLinha.pbObsLivre)
                    vpCmd.Parameters.AddWithValue("@DataAlt", Format(Now, "yyyy/MM/dd HH:mm:ss.fff"))
                    vpCmd.Parameters.AddWithValue("@OperadorAlt", glCodigoOperador)
                    vpCmd.ExecuteNonQuery()
                End Using
            End If
        Next
        CondicaoPgtoRemoveAcrescimo(pnPagamento)

        ' Card and PIX lines go through the TEF engine of the terminal; a refusal leaves the sale
        ' open here.
        If Not TemCartaoPix(pnPagamento) Then
        ElseIf glTblPDVTerminal("TEFDedicado") >= 2 Then
            If Not TEFNovo.TEFNovoEfetuarOperacao(vpControle) Then Return False
        ElseIf New frmTEF(frmTEF.TEFAcao.EfetuarOperacao, "", "", False).ShowDialog() <> DialogResult.OK Then
            Return False
        End If

        RatearTroco(vpControle)
        GravarParcelas()

        Dim vpNFCe As New NFCe
        If byModeloNFe = "55" Then
            If Not RetaguardaCriarPedido(vpControle) Then Return False
        End If
        If Not vpNFCe.FecharCupom(vpControle, True, byGerarNFCe, False, False, byModeloNFe) Then Return False
        ' The customer's loyalty points for the purchase, with the conditions it was paid with.
        PontosFidelizacao(vpControle, "I", pnPagamento.Controls.Cast(Of layPagamentoItens).Where(Function(vpLinha) vpLinha.GetValor() > 0).Select(Function(vpLinha) New CondicaoPgto With {.Codigo = vpLinha.pbCondicaoPgto, .Valor = vpLinha.GetValor()}).ToList())
        ' The tab records brought into this sale (frmComanda, F4) are settled under its Controle.
        If glAdicionandoItensComanda Then frmComanda.BaixarComanda(vpControle) : frmFrenteDeCaixaNova.LimpaTabelaComandaTemp()
        ' Instalments of a condition whose account type prints a boleto become titles on the back office, whose boletos follow.
        Using vpCmd As New SQLiteCommand("SELECT 1 FROM MovimentoParcelas INNER JOIN PDV.CondicoesPgto AS CondicoesPgto ON CondicoesPgto.Codigo = MovimentoParcelas.CondicaoPgto WHERE MovimentoParcelas.ItemControle = @Controle AND CondicoesPgto.ImprimeBoleto = 1", dbCupomLite.NetConnection, dbCupomLite.NetTransaction)
            vpCmd.Parameters.AddWithValue("@Controle", vpControle)
            If vpCmd.ExecuteScalar() IsNot Nothing Then GerarBoleto(vpControle)
        End Using
        Return True
    End Function

End Class
