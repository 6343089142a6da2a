' Holds process-wide state for the point-of-sale terminal. It declares Win32 functions for
' injecting keystrokes and blocking input, and a large set of public fields that other code reads
' and writes as shared settings and per-sale scratch values. Module members are shared, so every
' form and routine sees the same values, and whichever code assigns a field last decides what the
' next reader gets. Field initializers run once, when any member of the module is first touched:
' the New recordsets, the command object, the search object and the registry read for the printer.
' Fields without an initializer keep their type defaults until assigned.
Partial Module PDV

    Public glPesquisaLikeAtivo As Boolean
    Public glTemVale As Boolean
    ''' <summary>
    ''' ANSI entry point, because of the A alias. It writes the system directory path into lpBuffer,
    ''' up to nSize characters, and returns a length, so the caller must pass a String already sized
    ''' to hold the result.
    ''' </summary>
    Private Declare Function GetSystemDirectory Lib "Kernel32" Alias "GetSystemDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Long) As Long
    ''' <summary>
    ''' Injects one keyboard event per call, with bVk as the virtual-key code and dwFlags taking the
    ''' constants below. A full key press needs two calls: flags 0 for the down stroke, then
    ''' KEYEVENTF_KEYUP (&amp;H2) for the release. Without the release call the key stays logically
    ''' held down.
    ''' </summary>
    Public Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)


    ''' <summary>
    ''' A nonzero fBlockIt stops keyboard and mouse input from reaching applications, and zero
    ''' restores it. The Win32 function returns zero on failure, for example when another thread
    ''' already holds the block. Input stays blocked until the blocking thread releases it or ends.
    ''' </summary>
    Public Declare Function BlockInput Lib "USER32.DLL" (ByVal fBlockIt As Integer) As Integer

    ''' <summary>
    ''' These are separate bits for keybd_event's dwFlags and combine with Or. For example, &amp;H1
    ''' Or &amp;H2 = &amp;H3 releases an extended key.
    ''' </summary>
    Public Const KEYEVENTF_EXTENDEDKEY = &H1
    Public Const KEYEVENTF_KEYUP = &H2
    Public glTesteTerminal As Integer = 109
    Public glNomeOperador As String
    Public glCodigoOperadorValidado As Long
    Public glOperadorValidado As Boolean
    Public glCodigoVendedor As Long
    Public glSuperUsuario As Boolean
    Public glTecladoBloqueado As Boolean
    ''' <summary>
    ''' An unassigned Date holds Date.MinValue (1/1/0001), so a comparison against today before this
    ''' is loaded always treats it as past.
    ''' </summary>
    Public glDataVerificacaoFaturas As Date
    ''' <summary>
    ''' Each of these three recordsets is created once, at module initialization, and the single
    ''' instance is shared by every caller in the process.
    ''' </summary>
    Public glTblPDVTerminal As New SQLiteData.RecordsetSQLite
    Public gltblFilial As New SQLiteData.RecordsetSQLite
    Public glTblMovimento As New SQLiteData.RecordsetSQLite
    Public glECFArredonda As Boolean = False
    Public glClienteVerificado As Boolean = False
    Public glChequeCadastrado As Boolean = False
    Public glNFCeTipoImpressao As Integer
    Public glNFCe_UltimaNota As Integer
    Public glNFCe_Serie As String
    Public glTerminal_UltimaSequencia As Integer
    Public glPerguntarSeUsaTEFComPIX As Integer
    Public glIgnorarPrecoDiferenciadoQuantoTerPromocao As Integer
    Public glTipoSangriaSuprimento As String
    Public glManterDiaParcelamento As Integer
    Public glInformarDadosTEFnaNFCe As Integer
    Public glImprimirQRCodeLateral As Boolean
    Public glSempreSolicitarSenha As Boolean
    Public glOperadorSolicitarSenhaAoBiparBarra As Boolean
    Public glBloquearVendaCargaDiaAnterior As Byte
    Public glGravarNoDescontoAPromocao As Boolean
    Public glAdminNaoLiberaPropriaVenda As Integer
    Public glExcecoes As String
    Public glObsNoConferenciaQuandoValorNaoFechar As Integer
    Public glConferenciaCXTextoASerImpresso As String
    Public glNViasComprovantePresente As Integer
    Public glTerminalPDVImprimirCupomOperacoesTEF As Integer
    Public glTerminalPDVOperadoresLiberarVendaSemTEF As String
    Public glHorarioFechamentoCaixa As String
    Public glExibirNaImpressaoFechamentoCaixaValoresInformados As Integer
    Public glUsarValorBrutoParaDesconto As Integer
    Public glPermitirAlterarSuprimentoESangria As Integer
    Public glProdutoValePresente As Integer
    Public glOcultarDescontoImpressao As Integer
    Public glSenhaClienteSoDelivery As Integer
    Public glComprovanteSorteioUmPorVenda As Byte
    Public glComprovanteSorteioValor As Decimal
    Public glComprovanteSorteioImprimirAte As String
    Public glComprovanteSorteioImprimirAteHora As String
    Public glComprovanteSorteioTexto As String
    Public glComprovanteSorteioCompactado As Boolean
    Public glTEFValorRecebimento As Decimal

    ''' <summary>
    ''' Declared without New, so this is Nothing until some code assigns it, and callers must check
    ''' for that before use.
    ''' </summary>
    Public glBalancaSelfCheckout As BalancaClass
    Public glPesoTotalCompras As Double

    Public glCresceVendasAmbiente As String
    Public glCresceVendasEmail As String
    Public glCresceVendasToken As String
    Public glCresceVendasProdutoCodigoEnviar As Integer
    Public glCresceVendasImprimirPontosDaCompra As Boolean
    Public glCresceVendasImprimirTotalPontosAcumulado As Boolean
    Public glHorarioAcrescimoInicio As String
    Public glHorarioAcrescimoFim As String
    Public glHorarioAcrescimoPercentual As Decimal
    Public glSomenteOperadoresPodemLiberarVendaClienteBloqueado As String
    Public glOperadoresQuePodemVincularTransacaoAnterior As String
    Public glCondicaoPgtoAcrescimo As Decimal
    Public glLiberarConsultaPrecoSomenteOperadores As String
    Public glLiberarImpressaoManutencaoNFCeSomenteOperadores As String
    Public glInformarCPFDiferenteDoClubeNaNota As Boolean
    Public glQuestionarCPFAoImprimirCasoNaoInformado As Boolean
    Public glCresceVendasDocumento As String
    ''' <summary>
    ''' These two are Double, unlike the Decimal amounts around them. Double cannot store most
    ''' decimal fractions exactly (0.1 + 0.2 yields 0.30000000000000004), so mixing them with
    ''' Decimal values needs an explicit conversion and may differ in the last digit.
    ''' </summary>
    Public glCresceVendasDescontoSubtotal As Double
    Public glCresceVendasTotalDescontoItem As Double
    Public glDescontoSindicatoValor As Decimal
    Public glTemTabelaScanntech As Boolean
    Public glMovimentoForcli As Long
    Public glMovimentoForcliDocumento As String
    Public glMovimentoForcliDocumentoDesconto As String
    Public glMovimentoTransportadora As Integer
    Public glTransportadoraConfig As Integer

    Public glComandaHabilitada As Boolean
    Public glBloquearFechamentoCXComandaAberto As Boolean
    Public glBloquearFechamentoCXComandaAbertoExcetoTerminais As String
    Public glSolicitarComandaFinalizarVenda As Boolean
    Public glImprimirValorUnitarioLiquido As Boolean
    Public glImprimirValorLiquidoTotal As Integer
    Public glAbrirTouchTerminalVendaAposCupom As Boolean
    Public glPermiteCancelarItemSacola As Integer
    Public glItemContador As Integer
    ''' <summary>
    ''' The item values from here down to glItemPrecoVenda are held as strings, so arithmetic on
    ''' them needs a conversion. A conversion that uses the current culture reads "1,5" as 1.5 under
    ''' a comma-decimal culture but differently under a dot-decimal one.
    ''' </summary>
    Public glItemProduto As String
    Public glItemProdutoEAN As String
    Public glComandaDesconto As Decimal
    Public glItemDescricao As String
    Public glItemTipoTributacao As String
    Public glItemCodigoAliquota As String
    Public glItemNatureza As String
    Public glItemAliquota As String
    Public glItemAliquotaRed As String
    Public glItemUnitario As String
    Public glItemUnidade As String
    Public glItemQuantidade As String
    Public glDescontoItem As String
    Public glItemQuantidadeCaixa As String
    Public glItemTotalItem As String
    Public glItemPrecoVenda As String
    Public glItemRefProduto As String
    Public glItemEstocagem As Double
    Public glItemPromocao As Boolean
    Public glItemNaoPermitirDesconto As Integer
    Public glItemCustoReposicao As Double
    Public glItemCustoCompraInformado As Double
    Public glItemCustoCompra As Double
    Public glItemCustoMedio As Double
    Public glItemNCM As String
    Public glMultiplo As Double
    Public glItemGrupoPreco As String
    Public glControleOrigemItem As String
    Public glItemTributacaoICMS As String
    Public glItemAlterouPreco As Integer
    Public glItemValorAdicional As Double

    Public glCalcularIPI As Boolean
    Public glSomenteCPFCupom As Boolean
    Public glUtilizarPrecoDiferenciado As Boolean
    Public glFinalizarVendaDireto As Boolean
    Public glSugerirValorFaltaPagar As Boolean
    Public glInformarValorTotalAlteracaoPreco As Boolean
    Public glBloquearVendaAPrazoSemLimiteDeCredito As Boolean
    Public glImprimirNFCePosteriormente As Boolean
    Public glSomenteVendeProdutoDaListaDoTerminal As Boolean
    Public glOrdemImpressaoItensNFE As String
    Public glPercDescontoPadrao As Double

    Public glConfiguracoesFechamentoCaixaPDV As String
    Public glConfiguracoesFechamentoCaixaPDVVenda As String

    Public glConferenciaExibirTextoSuprimentoSangria As Integer
    Public glOcultarValoresGridConferencia As Byte
    Public glConsiderarDiferencaDePrecoComoDesconto As Byte
    Public glOcultarValoresGridNaImpressaoConferenciaCaixa As Byte
    Public glConferenciaFiltrarOperadorRealizouVenda As Byte
    Public glConferenciaExibirTipoPgtoParcelas As Byte
    Public glConferenciaCXOcultarCancelados As Byte
    Public glConferenciaIncluirNaoImpressos As Byte
    Public glSuprimentoSangriaVias As Integer
    Public glConferenciaCXGravarCancelamentoCupomItemSeparadamente As Byte
    Public glConferenciaCXImprimirCupomItemCanceladoSeparadamente As Byte

    Public glCasasDecimaisNFCe As Integer
    Public glImprimirProdutosEmUmaLinhaNFCe As Integer
    Public glSolicitarSenhaAlterarQuantidade As Integer
    Public glPDVConferenciaCaixaDataUltimaImpressao As String
    Public glBloquearCaixaAoImprimirConferencia As Integer
    Public glObrigatorioSuprimentoParaAbrirCaixa As Integer
    Public glObrigatorioCadastrarCheque As Integer
    Public glMensagemVendaClienteDesatualizado As Integer
    Public glDiasBloquearVendaClienteDesatualizado As Integer
    Public glDiasFechamentoFatura As Integer
    Public glNaoImprimirEntradaComprovanteCompra As Integer
    Public glImprimirNotaPromissoria As Integer
    Public glImprimirLimiteDeCredito As Integer
    Public glImprimirLimiteDeCreditoCupom As Integer
    Public glImprimirLimiteDeCreditoImprimirTotalSaldoUtilizado As Integer
    Public glImprimirCondicoesPgtoComprovanteCompra As Integer
    Public glTerminalPDVEspacoNumeroSerieComprovanteCompra As Integer
    Public glTEFNaoImprimirCupomAoSelecionarNao As Byte
    Public glTEFDedicadoSolicitarCPF As Integer
    Public glPerguntarSeUsaTEFComCartao As Byte
    Public glUtilizaExtratoCliente As Byte
    Public glTempoIniciarNovaVenda As Integer
    Public glSolicitarSenhaAposXDiasTituloVencido As Integer
    Public glBloquearComTituloVencido As Integer
    Public glVendedorObrigatorio As Byte
    Public glValorMaximoPermitidoCaixa As Double
    Public glAbrirGavetaCondPgto As String
    Public glObrigatorioMotivoCancelamento As Byte
    ''' <summary>
    ''' Starts False explicitly, so a reader can test it before any cancellation has set it.
    ''' </summary>
    Public glObrigatorioMotivoCancelamentoTemMotivo As Boolean = False
    Public glCaixaValorMaximoNegativar As Decimal
    Public glValorMininoValeTroco As Decimal
    Public glValorTotalMaximoCaixa As Decimal
    Public glValorTotalMaximoCaixaCupom As Decimal
    Public glValorMaximoSomaPagamentos As Decimal
    Public glExigirCPFAcimaDe As Decimal
    Public glEmContingencia As Boolean
    Public glTemSmartPOS As Boolean
    Public glExibirPalavraGELADO As Boolean
    Public glImprimirCabecalhoRodapeComprovanteTEF As Boolean
    Public glInformaTagReformaTributaria As Boolean


    Public glValorBalanca As Double
    Public glCondicoesPgtoSelf As String
    Public glGruposSelf As String
    Public glTerminalSelfCheckout As Byte
    Public glTemMonitorCliente As Boolean = False
    Public glTerminalSelfCheckoutComComanda As Boolean = False
    ''' <summary>
    ''' Constructed during module initialization together with Pesquisar below. If either
    ''' constructor throws, the module's type initializer fails, and every later access to any
    ''' member of this module raises TypeInitializationException for the rest of the process.
    ''' </summary>
    Public glCommander As New CentralCompumate.Net.Commander
    Public Pesquisar As New Pesquisa
    Public glToleranciaGeralPesagem As Decimal

    ''' <summary>
    ''' Initialized to "" rather than left as Nothing. VB's = operator treats Nothing and "" as
    ''' equal, but calling a member such as .Length on a Nothing string throws, so this initializer
    ''' lets callers use string members on it straight away.
    ''' </summary>
    Public glUltimaSincronizacaoNotasComProblema As String = ""

    Public glMovimentoPedidoLojasControles As String = ""
    Public glFormaPGTOAdiantamentoBAIXAR As Integer = 0
    Public glTipoOperacaoPedidoLojas As Integer
    Public glStatusPermitidosParaPedidosRetaguarda As Integer
    Public glStatusAposEnvioPedidosRetaguarda As Integer
    Public glSomentePedidosMesmaFilialTerminal As Integer
    Public glVerificaCPFJaUsouPromocao As Byte
    Public glVerificarNFCeApartirDe As String = ""

    Public glContadorCedulasTotal As Decimal = 0

    ''' <summary>
    ''' Color comes from System.Drawing. Both colors start at the same value, so code can change the
    ''' item color without affecting the other.
    ''' </summary>
    Public glCaldaRioCor As Color = Color.DarkSlateBlue
    Public glCaldaRioCorItens As Color = Color.DarkSlateBlue
    ''' <summary>
    ''' GetSetting reads from the VB/VBA program-settings area of the current user's registry, once,
    ''' when the module initializes. It falls back to "" when the key is absent, so a later
    ''' SaveSetting is not seen here unless this field is reassigned.
    ''' </summary>
    Public glImpressora As String = GetSetting("Compumate", "CaldaRio", "Impressora", "")
    Public glGerarBoletoCaldaRio As Byte
    Public glSomenteAPrazoClienteComSenha As Byte
    Public glQuestionarImprimirViaClienteTEF As Boolean = True
    Public glTEFViaDoClienteJuntoNFCe As Boolean = False
    Public glTEFImprimirViaEstabelecimento As Boolean = True
    Public glComprovanteCompraImprimirEntrada As Boolean
    Public glExibeMsgToleranciaSupInfOperadorTemPermissao As Boolean
    Public glTemPromocaoScanntechBin As Boolean = False
    Public glControleFormasPgtoBins As String
    Public glTipoPrimeiraCondPgto As String = ""
    Public glPromocaoComCondicaoPagamento As Boolean = False
    Public glProdutoDiversosParaEtiquetaSemProduto As Integer
    Public glValidarValorMinimoCondicaoPgto As Boolean = False
    Public glAbrirGavetaSuprimentoSangria As Byte
    Public glUtilizaPontosFidelizacao As Boolean
    Public glImprimirComprovantePontosFidelizacao As Boolean
    Public glAdicionandoItensComanda As Boolean
    Public glComandaBuscarValeCreditoDelivery As Boolean

    ''' <summary>
    ''' A System.Threading.Timer is eligible for garbage collection when nothing references it, and
    ''' then it stops firing. Holding each timer and its callback in these fields keeps them alive
    ''' for as long as the module lives.
    ''' </summary>
    Private KeepAliveDelegateNFCe As System.Threading.TimerCallback
    Private KeepAliveTimerNFCe As System.Threading.Timer
    ''' <summary>
    ''' Private to this module, and a separate field from the public glNFe below, so assigning one
    ''' leaves the other unchanged.
    ''' </summary>
    Private fNFe As NFE
    Private KeepAliveDelegateVerificaNumeracao As System.Threading.TimerCallback
    Private KeepAliveTimerVerificaNumeracao As System.Threading.Timer

    Public glHost As String
    ''' <summary>
    ''' Starts at Date.MinValue like the other Date fields, so until it is first set, any
    ''' elapsed-time check against it sees a very large gap.
    ''' </summary>
    Public glHostUltimoAcesso As Date
    Public glNFe As NFE
    Public glMercafacil As Mercafacil
    ''' <summary>
    ''' These credentials start as "" rather than Nothing, so length or emptiness checks on them
    ''' work before they are loaded.
    ''' </summary>
    Public glMercafacilToken As String = ""
    Public glMercafacilUsuario As String = ""
    Public glMercafacilSenha As String = ""
    Public glValeCreditoDiasValidade As Integer
    Public glValeCreditoModoVcto As Integer
    ''' <summary>
    ''' Holds a date, while the two fields above hold integers. Until it is assigned it equals
    ''' Date.MinValue, so any date compared with it counts as later.
    ''' </summary>
    Public glValeCreditoValidade As Date
    Public glCondicaoPgtoValidacao As Integer

End Module
