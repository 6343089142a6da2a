' Stand-in for the maker's TEF component (card and PIX payments with its card terminal and the
' banks' PIX): only the members CaldaRio calls. It refuses a payment whose cents are 99 (for
' example R$ 10,99, "SALDO INSUFICIENTE") and approves any other.
Imports CentralPix.Net

Namespace TEF

    ''' <summary>
    ''' Does the card terminal's part of each operation from what it is given: a payment is approved
    ''' with a new NSU and both receipt copies built from its amount, form and instalments, or
    ''' refused when its cents are 99. Approved transactions stay pending until ConcluirOperacao
    ''' confirms them or Abortar undoes them.
    ''' </summary>
    Public Class TEF
        Private Shared fUltimoNSU As Long = (DateTime.Now.Ticks \ TimeSpan.TicksPerSecond) Mod 800000 + 100000
        Private _pix As PixParametros
        Private _transacoes As TEFDadosTransacao()
        Private ReadOnly _pendentes As New List(Of TEFDadosTransacao)
        Private _filial As Object, _terminal As Object, _operador As Object, _razaoSocial As Object, _cnpjFilial As Object

        Public Property AlterouConfiguracoes As Boolean
        Public ReadOnly Property IP As Object
        Public ReadOnly Property CodigoEmpresa As Object
        Public ReadOnly Property IdentificacaoTerminal As Object

        ''' <summary>Transactions confirmed by ConcluirOperacao and undone by Abortar.</summary>
        Public ReadOnly Property Confirmadas As New List(Of TEFDadosTransacao)
        Public ReadOnly Property Desfeitas As New List(Of TEFDadosTransacao)

        ''' <summary>Takes the PDVTerminal TEF settings; the SiTef address is exposed again for the menu.</summary>
        Public Sub CarregaConfiguracao(tefDedicado As Object, tefDiscado As Object, tefBanrisul As Object, tefSicredi As Object,
                                       terminalSelfCheckout As Byte, perguntarTefComPix As Object, naoImprimirCupomAoSelecionarNao As Object,
                                       ip As Object, porta As Object, codigoEmpresa As Object, identificacaoTerminal As Object,
                                       codigoOperador As Object, nomeOperador As Object, codigoTerminal As Object, filial As Object,
                                       linhaMensagens As Single, cnpjAutomacao As Object, cnpjFilial As Object, razaoSocial As Object,
                                       admUsuario As Object, admSenha As Object, temSmartPos As Object, cor As Object, corItens As Object,
                                       temMonitorCliente As Object, perguntarTefComCartao As Object, impressora As Object)
            _IP = ip
            _CodigoEmpresa = codigoEmpresa
            _IdentificacaoTerminal = identificacaoTerminal
            _filial = filial
            _terminal = codigoTerminal
            _operador = codigoOperador
            _razaoSocial = razaoSocial
            _cnpjFilial = cnpjFilial
        End Sub

        Public Sub CarregaConfiguracaoPixParametros(parametros As PixParametros)
            _pix = parametros
        End Sub

        ''' <summary>Transactions of the last operation (Nothing when none); limpar forgets them afterwards.</summary>
        Public Function DadosTransacaoRetorna(Optional limpar As Boolean = True) As TEFDadosTransacao()
            Dim transacoes As TEFDadosTransacao() = _transacoes
            If limpar Then _transacoes = Nothing
            Return transacoes
        End Function

        ''' <summary>
        ''' Authorizes each payment in turn. A refusal undoes the ones this call approved and gives
        ''' Cancel; otherwise OK, with the transactions pending.
        ''' </summary>
        Public Function EfetuaOperacao(pagamentos As TEFCondicaoPgto(), nota As Object, frmDadosAnteriores As Object) As DialogResult
            Dim aprovadas As New List(Of TEFDadosTransacao)
            For Each pagamento In pagamentos
                Dim valor As Decimal = CDec(pagamento.Valor)
                If Recusa(valor) Then
                    For Each transacao In aprovadas
                        _pendentes.Remove(transacao)
                        Desfeitas.Add(transacao)
                    Next
                    _transacoes = Nothing
                    MessageBox.Show("Transação negada: SALDO INSUFICIENTE" & vbNewLine & CStr(pagamento.Nome) & " R$ " & Format(valor, "#,##0.00"), "TEF")
                    Return DialogResult.Cancel
                End If
                Dim modalidade As String = If(CInt(pagamento.IndiceFormaPgto) = 10, "PIX", If(CStr(pagamento.TipoCartao) = "2", "DEBITO", "CREDITO"))
                aprovadas.Add(Aprova(valor, modalidade, CStr(pagamento.Nome), CInt(Val(pagamento.QuantidadeParcelas)), CStr(pagamento.Controle), ""))
            Next
            _transacoes = aprovadas.ToArray()
            Return DialogResult.OK
        End Function

        Public Sub ConcluirOperacao()
            Confirmadas.AddRange(_pendentes)
            _pendentes.Clear()
        End Sub

        Public Sub Abortar(mensagem As Boolean)
            Desfeitas.AddRange(_pendentes)
            _pendentes.Clear()
            If mensagem Then MessageBox.Show("Transação TEF desfeita.", "TEF")
        End Sub

        ''' <summary>Cancels the transaction of that control number: a cancellation with its own NSU and receipts.</summary>
        Public Function Cancelar(valor As Object, modalidade As String, numeroControle As Object, data As Object) As Boolean
            _transacoes = {Aprova(CDec(valor), "CANCELAMENTO", modalidade, 0, "999999998", CStr(numeroControle))}
            ConcluirOperacao()
            Return True
        End Function

        ''' <summary>A card payment of a receivable, not tied to a sale (origin 999999999).</summary>
        Public Function PagamentoTitulo(valor As Decimal, tipoNome As String, pagamentos As Object) As Boolean
            _transacoes = Nothing
            If Recusa(valor) Then
                MessageBox.Show("Transação negada: SALDO INSUFICIENTE", "TEF")
                Return False
            End If
            _transacoes = {Aprova(valor, If(InStr(UCase(tipoNome), "PIX") > 0, "PIX", "CREDITO"), tipoNome, 0, "999999999", "")}
            ConcluirOperacao()
            Return True
        End Function

        ''' <summary>The pinpad shows the message to the customer; what is typed comes back.</summary>
        Public Function ObtemDadoPinpad(mensagem As String) As String
            Return InputBox(mensagem, "PINPAD")
        End Function

        ''' <summary>The library's own configuration screen: the TEF server address.</summary>
        Public Sub Menu()
            Dim endereco As String = InputBox("Endereço do servidor TEF", "TEF", CStr(_IP))
            If endereco <> "" AndAlso endereco <> CStr(_IP) Then
                _IP = endereco
                AlterouConfiguracoes = True
            End If
        End Sub

        Private Shared Function Recusa(valor As Decimal) As Boolean
            Return Math.Round(valor * 100) Mod 100 = 99
        End Function

        Private Function Aprova(valor As Decimal, modalidade As String, forma As String, parcelas As Integer, controleOrigem As String, numeroControleCancelado As String) As TEFDadosTransacao
            fUltimoNSU += 1
            Dim transacao As New TEFDadosTransacao With {
                .pbNSU = fUltimoNSU.ToString, .pbControleOrigem = controleOrigem, .pbModalidade = modalidade, .pbValor = valor,
                .pbParcelas = parcelas, .pbDataHora = Now, .pbFilial = _filial, .pbTerminal = _terminal, .pbOperador = _operador,
                .pbNumeroControle = Format(fUltimoNSU, "0000000000"), .pbNumeroControleCancelamento = numeroControleCancelado,
                .pbBin = "411111", .pbUltimos4Digitos = "1111", .pbNumeroAutorizacaoNFCe = Format(fUltimoNSU Mod 1000000, "000000")}
            Dim corpo As String = CStr(_razaoSocial) & vbNewLine & "CNPJ: " & CStr(_cnpjFilial) & vbNewLine &
                modalidade & " - " & forma & vbNewLine &
                If(parcelas > 1, parcelas & " PARCELAS", "A VISTA") & vbNewLine &
                "VALOR: R$ " & Format(valor, "#,##0.00") & vbNewLine &
                "NSU: " & transacao.pbNSU & "  AUT: " & transacao.pbNumeroAutorizacaoNFCe & vbNewLine &
                If(numeroControleCancelado <> "", "CANCELA O CONTROLE " & numeroControleCancelado & vbNewLine, "") &
                Format(transacao.pbDataHora, "dd/MM/yyyy HH:mm:ss") & vbNewLine
            transacao.pbPrimeiraVia = "VIA CLIENTE" & vbNewLine & corpo
            transacao.pbSegundaVia = "VIA ESTABELECIMENTO" & vbNewLine & corpo
            _pendentes.Add(transacao)
            Return transacao
        End Function
    End Class

    ''' <summary>One payment to authorize.</summary>
    Public Class TEFCondicaoPgto
        Public Property Controle As Object
        Public Property Codigo As Object
        Public Property Nome As Object
        Public Property TipoCartao As Object
        Public Property Valor As String
        Public Property QuantidadeParcelas As Object
        Public Property IndiceFormaPgto As Object
        Public Property PixParametros As PixParametros
        Public Property TipoFinanciamento As Object
    End Class

    ''' <summary>One transaction result.</summary>
    Public Class TEFDadosTransacao
        Public Property pbControle As String = ""
        Public Property pbControleOrigem As String = ""
        Public Property pbNSU As String = ""
        Public Property pbNSUAutorizadorCancelamento As String = ""
        Public Property pbNumeroControleCancelamento As String = ""
        Public Property pbPrimeiraVia As String = ""
        Public Property pbSegundaVia As String = ""
        Public Property pbBin As String = ""
        Public Property pbUltimos4Digitos As String = ""
        Public Property pbNumeroAutorizacaoNFCe As String = ""
        Public Property pbNumeroControle As String = ""
        Public Property pbModalidade As String = ""
        Public Property pbValor As Decimal
        Public Property pbParcelas As Integer
        Public Property pbDataHora As Date
        Public Property pbFilial As Object
        Public Property pbTerminal As Object
        Public Property pbOperador As Object

        ''' <summary>
        ''' SQL that stores this transaction in TEFTransacao: the INSERT of a new row ("@Controle"
        ''' for its control), or for the cancellation of a row the program found (controleExistente)
        ''' the UPDATE of that row. Receipts go as Base64 of their code page 860 bytes, as the
        ''' program reads them.
        ''' </summary>
        Public Function RetornaInsertUpdate(controleExistente As String) As String
            Dim primeiraVia As String = Convert.ToBase64String(Text.Encoding.GetEncoding("IBM860").GetBytes(pbPrimeiraVia))
            Dim segundaVia As String = Convert.ToBase64String(Text.Encoding.GetEncoding("IBM860").GetBytes(pbSegundaVia))
            Dim dataHora As String = Texto(Format(pbDataHora, "yyyy/MM/dd HH:mm:ss.fff"))
            If controleExistente <> "" Then
                Return "UPDATE TEFTransacao SET NSUCancelamento = " & pbNSU & ", DataHoraCancelamento = " & dataHora &
                    ", NumeroControleCancelamento = " & Texto(pbNumeroControle) & ", CancelamentoPrimeiraVia = " & Texto(primeiraVia) &
                    ", CancelamentoSegundaVia = " & Texto(segundaVia) & ", Alterado = 2, StatusSincronizacao = 0, DataAlt = " & dataHora &
                    " WHERE Controle = " & Texto(controleExistente)
            End If
            Return "INSERT INTO TEFTransacao (Controle, ControleOrigem, CodigoBandeira, NomeBandeira, DataHoraTransacao, CodigoModalidade, NomeModalidade," &
                " Valor, NSU, NSUAutorizador, CodigoAutorizadora, NomeInstituicao, NumeroParcelas, Alterado, Confirmar, StatusSincronizacao, Filial, Terminal," &
                " BandeiraNFCe, NumeroAutorizacaoNFCe, NumeroControle, NumeroControleCancelamento, PrimeiraVia, SegundaVia, Origem, Bin, Ultimos4Digitos," &
                " DataAlt, OperadorAlt) VALUES ('@Controle', " & Texto(pbControleOrigem) & ", '00001', 'VISA', " & dataHora & ", " &
                Texto(If(pbModalidade = "DEBITO", "20", If(pbModalidade = "CREDITO", "10", "99"))) & ", " & Texto(pbModalidade) & ", " &
                Str(pbValor) & ", " & pbNSU & ", " & Texto(pbNumeroAutorizacaoNFCe) & ", '00005', " & Texto(If(pbModalidade = "PIX", "PIX", "VISA")) & ", " &
                Texto(CStr(Math.Max(pbParcelas, 1))) & ", 1, 1, 0, " & Val(pbFilial) & ", " & Val(pbTerminal) & ", '01', " &
                Texto(pbNumeroAutorizacaoNFCe) & ", " & Texto(pbNumeroControle) & ", " & Texto(pbNumeroControleCancelamento) & ", " &
                Texto(primeiraVia) & ", " & Texto(segundaVia) & ", " & If(pbControleOrigem = "999999999", 1, 0) & ", " &
                Texto(pbBin) & ", " & Texto(pbUltimos4Digitos) & ", " & dataHora & ", " & Val(pbOperador) & ")"
        End Function

        Private Shared Function Texto(valor As String) As String
            Return "'" & Replace(valor, "'", "''") & "'"
        End Function
    End Class

End Namespace
