' Stand-in for the maker's TEF component (card and PIX payments): only the members CaldaRio calls.
Imports CentralPix.Net

Namespace TEF

    ''' <summary>
    ''' Keeps the terminal configuration and the transactions of the last operation. The operations that
    ''' talk to the TEF server and pinpad belong to the TEF job and are not written yet.
    ''' </summary>
    Public Class TEF
        Private Const Trabalho As String = "TEF (pagamento com cartão/PIX pelo componente TEF) - a issue posterior escreve a comunicação: "
        Private _pix As PixParametros
        Private _transacoes As TEFDadosTransacao()

        Public Property AlterouConfiguracoes As Boolean
        Public ReadOnly Property IP As Object
        Public ReadOnly Property CodigoEmpresa As Object
        Public ReadOnly Property IdentificacaoTerminal As Object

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

        Public Function EfetuaOperacao(pagamentos As TEFCondicaoPgto(), nota As Object, frmDadosAnteriores As Object) As DialogResult
            Throw New NotImplementedException(Trabalho & "TEF.EfetuaOperacao")
        End Function

        Public Sub ConcluirOperacao()
            Throw New NotImplementedException(Trabalho & "TEF.ConcluirOperacao")
        End Sub

        Public Sub Abortar(mensagem As Boolean)
            Throw New NotImplementedException(Trabalho & "TEF.Abortar")
        End Sub

        Public Function Cancelar(valor As Object, modalidade As String, numeroControle As Object, data As Object) As Boolean
            Throw New NotImplementedException(Trabalho & "TEF.Cancelar")
        End Function

        Public Function PagamentoTitulo(valor As Decimal, tipoNome As String, pagamentos As Object) As Boolean
            Throw New NotImplementedException(Trabalho & "TEF.PagamentoTitulo")
        End Function

        Public Function ObtemDadoPinpad(mensagem As String) As String
            Throw New NotImplementedException(Trabalho & "TEF.ObtemDadoPinpad")
        End Function

        Public Sub Menu()
            Throw New NotImplementedException(Trabalho & "TEF.Menu")
        End Sub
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

        ''' <summary>SQL that stores this transaction in TEFTransacao ("@Controle" for a new row).</summary>
        Public Function RetornaInsertUpdate(controleExistente As String) As String
            Throw New NotImplementedException("TEF (gravação em TEFTransacao) - a issue posterior define as colunas: TEFDadosTransacao.RetornaInsertUpdate")
        End Function
    End Class

End Namespace
