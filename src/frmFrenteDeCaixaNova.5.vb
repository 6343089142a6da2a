' Loads this terminal's configuration into fields on the form and on PDV, which the rest of the
' sale screen reads. Each setting is fetched by key from dbGeralLite with
' MyExtensions.BuscaEntradaPadraoSQLite, with two exceptions: the conference print date and the
' tab setting come from dbLocalLite. The value is then usually passed through
' PDV.glCommander.ValNull and either stored as is or compared with 1 to set a Boolean. A few flags
' come instead from existence queries (LIMIT 1, only EOF is read) run on one shared recordset.
' Some steps depend on earlier ones: the self-checkout button needs the tab flag, and the
' promotion flag is first set and then possibly cleared.
Imports System.Drawing.Printing
Imports System.ServiceModel.Channels
Imports SQLiteData

Partial Public Class frmFrenteDeCaixaNova
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads every setting in one pass and returns nothing. Its results live only in the fields it
    ''' assigns, so callers must run it before any code that reads those fields.
    ''' </summary>
    Sub CarregaConfiguracoes()

        'Novo método de carregar terminal
        Dim myRst As New RecordsetSQLite
        ' Suffix added to the CresceVendas setting keys: the branch code on the first loop pass,
        ' nothing on the second.
        Dim glCresceVendasFilialLabel As String

        ' Runs before any setting is read. Later lines use PDV.glTblPDVTerminal items (Filial,
        ' TEFDedicado), so this call must stay first.
        PDV.CarregaConfiguracaoTerminal()

        ' Set unconditionally on every load. No stored setting can turn it off.
        glECFArredonda = True

        ' Stored as returned by ValNull, with no comparison, unlike the Boolean flags that follow.
        fValorAdicionalPelaTeclaG = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVValorAdicionalPelaTeclaG", dbGeralLite), "**")

        ' Pattern repeated for most Boolean flags below: reset to False first, then set True only
        ' when the ValNull result equals 1. Any other stored value, such as 2, leaves the flag
        ' False. Resetting first matters because the method can run again and must not keep a True
        ' from an earlier load.
        fRecalculaQuantidadeTotalItemPrecoVenda = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVCalcularQuantidadeTotalItemPrecoVenda", dbGeralLite), "**") = 1 Then fRecalculaQuantidadeTotalItemPrecoVenda = True

        fBloquerVendaEstoqueInsuficiente = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVBloquearVendaEstoqueNegativo", dbGeralLite), "**") = 1 Then fBloquerVendaEstoqueInsuficiente = True

        fSomenteVendeProdutoPesoPelaBarraBalanca = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVSomenteVendeProdutoPesoPelaBarraBalanca", dbGeralLite), "**") = 1 Then fSomenteVendeProdutoPesoPelaBarraBalanca = True

        PDV.glSomenteCPFCupom = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVSomenteCPFCupom", dbGeralLite), "**") = 1 Then PDV.glSomenteCPFCupom = True

        PDV.glUtilizarPrecoDiferenciado = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVUtilizarPrecoDiferenciado", dbGeralLite), "**") = 1 Then PDV.glUtilizarPrecoDiferenciado = True


        PDV.glCalcularIPI = False
        ' Unlike its neighbours, this compares the raw string with "0" and skips ValNull. Any text
        ' other than exactly "0", such as "1" or "2", turns IPI calculation on.
        If MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVCalcularIPI", dbGeralLite) <> "0" Then PDV.glCalcularIPI = True

        PDV.glFinalizarVendaDireto = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVFinalizarVendaDireto", dbGeralLite), "**") = 1 Then PDV.glFinalizarVendaDireto = True

        PDV.glSugerirValorFaltaPagar = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVSugerirValorFaltaPagar", dbGeralLite), "**") = 1 Then PDV.glSugerirValorFaltaPagar = True


        PDV.glInformarValorTotalAlteracaoPreco = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVInformarValorTotalAlteracaoPreco", dbGeralLite), "**") = 1 Then PDV.glInformarValorTotalAlteracaoPreco = True

        PDV.glBloquearVendaAPrazoSemLimiteDeCredito = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVBloquearVendaAPrazoSemLimiteCredito", dbGeralLite), "**") = 1 Then PDV.glBloquearVendaAPrazoSemLimiteDeCredito = True


        PDV.glImprimirNFCePosteriormente = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVImprimirNFCePosteriormente", dbGeralLite), "**") = 1 Then PDV.glImprimirNFCePosteriormente = True

        PDV.glSomenteVendeProdutoDaListaDoTerminal = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVSomenteVendeProdutoDaListaDoTerminal", dbGeralLite), "**") = 1 Then PDV.glSomenteVendeProdutoDaListaDoTerminal = True

        ' The next settings are copied straight into typed fields with no 0/1 test. Whatever
        ' conversion happens is done by the assignment to the field's declared type.
        PDV.glCasasDecimaisNFCe = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVCasasDecimaisNFCe", dbGeralLite), "**")
        PDV.glImprimirProdutosEmUmaLinhaNFCe = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVImprimirProdutosUmaLinha", dbGeralLite), "**")

        PDV.glSolicitarSenhaAlterarQuantidade = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVSolicitarSenhaAlterarQuantidade", dbGeralLite), "**")

        ' Read here but checked for zero further down, where a zero is replaced by a default.
        fQtdeMaximaNoCaixa = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVQtdeMaximaNoCaixa", dbGeralLite), "**")
        fPermiteVendaFracionada = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVPermiteVendaFracionada", dbGeralLite), "**")

        ' Three cash limits are read together. The second and third get defaults further down when
        ' they are zero; the first one does not.
        PDV.glValorMaximoPermitidoCaixa = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVValorMaximoPermitidoCaixa", dbGeralLite), "**")
        PDV.glValorTotalMaximoCaixa = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVValorTotalMaximoCaixa", dbGeralLite), "**")
        PDV.glValorTotalMaximoCaixaCupom = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVValorTotalMaximoCupom", dbGeralLite), "**")

        PDV.glValorMaximoSomaPagamentos = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVValorMaximoSomaPagamentos", dbGeralLite), "**")
        ' Stored as read, with no default applied, so a zero stays zero.
        PDV.glExigirCPFAcimaDe = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVExigirCPFAcimaDe", dbGeralLite), "**")

        PDV.glObrigatorioCadastrarCheque = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVObrigatorioCadastrarCheque", dbGeralLite), "**")
        PDV.glMensagemVendaClienteDesatualizado = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVMensagemVendaClienteDesatualizado", dbGeralLite), "**")

        PDV.glDiasBloquearVendaClienteDesatualizado = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVBloquearVendaClienteDesatualizado", dbGeralLite), "**")
        ' Stored as read, like the other day-count settings nearby.
        PDV.glDiasFechamentoFatura = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVDiasFechamentoFatura", dbGeralLite), "**")

        PDV.glValorMininoValeTroco = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVValorMinimoVALETROCO", dbGeralLite), "**")

        ' The key is built from the terminal's branch, so each branch has its own entry. For
        ' example, Filial 2 reads "OrdemImpressaoItensNFE2". The raw string is kept without
        ' ValNull.
        PDV.glOrdemImpressaoItensNFE = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "OrdemImpressaoItensNFE" & PDV.glTblPDVTerminal.Item("Filial"), dbGeralLite)

        ' The same key is read again further down, raw and compared with "1", to derive the
        ' inverse flag glComprovanteCompraImprimirEntrada.
        PDV.glNaoImprimirEntradaComprovanteCompra = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVNaoImprimirEntradaComprovanteCompra", dbGeralLite), "**")
        PDV.glImprimirNotaPromissoria = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVImprimirNotaPromissoria", dbGeralLite), "**")

        ' These three credit-limit print settings are stored as read. They are not turned into
        ' Booleans here.
        PDV.glImprimirLimiteDeCredito = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVLimiteDeCredito", dbGeralLite), "**")
        PDV.glImprimirLimiteDeCreditoCupom = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVLimiteDeCreditoCupom", dbGeralLite), "**")
        PDV.glImprimirLimiteDeCreditoImprimirTotalSaldoUtilizado = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVLimiteDeCreditoImprimirTotalSaldoUtilizado", dbGeralLite), "**")

        PDV.glImprimirCondicoesPgtoComprovanteCompra = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVImprimirCondicoesPgtoComprovanteCompra", dbGeralLite), "**")
        PDV.glTerminalPDVEspacoNumeroSerieComprovanteCompra = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVEspacoNumeroSerieComprovanteCompra", dbGeralLite), "**")
        'Operador
        PDV.glObrigatorioSuprimentoParaAbrirCaixa = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVObrigatorioSuprimentoParaAbrirCaixa", dbGeralLite), "**")
        ' Stored as read, with no 0/1 test, like the other conference settings.
        PDV.glBloquearCaixaAoImprimirConferencia = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVBloquearCaixaAoImprimirConferencia", dbGeralLite), "**")

        ' Read from dbLocalLite, so the value belongs to this machine. The key combines terminal
        ' and operator: terminal 5 with operator 12 reads
        ' "PDVConferenciaCaixaDataUltimaImpressao5-12".
        PDV.glPDVConferenciaCaixaDataUltimaImpressao = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "PDVConferenciaCaixaDataUltimaImpressao" & PDV.glCodigoTerminal & "-" & PDV.glCodigoOperador, dbLocalLite)

        ' Stored as read, with no default, so a zero stays zero.
        PDV.glPercDescontoPadrao = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVPercDescontoPadrao", dbGeralLite), "**")

        ' These two settings are kept as raw strings, without ValNull, for whatever code parses
        ' them later.
        PDV.glConfiguracoesFechamentoCaixaPDV = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "ConfiguracoesFechamentoCaixaPDV", dbGeralLite)
        PDV.glConfiguracoesFechamentoCaixaPDVVenda = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "ConfiguracoesFechamentoCaixaPDVVenda", dbGeralLite)
        PDV.glConferenciaExibirTextoSuprimentoSangria = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVConferenciaExibirTextoSuprimentoSangria", dbGeralLite), "**")
        PDV.glOcultarValoresGridConferencia = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVOcultarValoresGridConferencia", dbGeralLite), "**")
        PDV.glOcultarValoresGridNaImpressaoConferenciaCaixa = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVOcultarValoresGridNaImpressaoConferenciaCaixa", dbGeralLite), "**")

        PDV.glConferenciaFiltrarOperadorRealizouVenda = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVConferenciaFiltrarOperadorRealizouVenda", dbGeralLite), "**")

        PDV.glConferenciaExibirTipoPgtoParcelas = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVConferenciaExibirTipoPgtoParcelas", dbGeralLite), "**")
        ' Read under a key without the TerminalPDV prefix that most other keys use.
        PDV.glConferenciaIncluirNaoImpressos = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "PDVchkIncluirNaoImpressos", dbGeralLite), "**")

        PDV.glConferenciaCXOcultarCancelados = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVConferenciaCXOcultarCancelados", dbGeralLite), "**")

        PDV.glConsiderarDiferencaDePrecoComoDesconto = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVConsiderarDiferencaDePrecoComoDesconto", dbGeralLite), "**")

        PDV.glTEFNaoImprimirCupomAoSelecionarNao = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVTEFNaoImprimirCupomAoSelecionarNao", dbGeralLite), "**")

        ' Defaults applied after reading: a stored zero becomes 1000 here. The next two lines do
        ' the same for the cash totals, giving 10000.0 and 9999.99. Any non-zero value, including
        ' a negative one, is kept as stored.
        If fQtdeMaximaNoCaixa = 0 Then fQtdeMaximaNoCaixa = 1000
        If PDV.glValorTotalMaximoCaixa = 0 Then PDV.glValorTotalMaximoCaixa = 10000.0
        If PDV.glValorTotalMaximoCaixaCupom = 0 Then PDV.glValorTotalMaximoCaixaCupom = 9999.99D

        PDV.glComprovanteCompraImprimirEntrada = True
        ' Derived from the same key read earlier into glNaoImprimirEntradaComprovanteCompra. It
        ' starts True and only the exact text "1" turns it off, so "0" or any other value keeps
        ' printing on.
        If MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVNaoImprimirEntradaComprovanteCompra", dbGeralLite) = "1" Then PDV.glComprovanteCompraImprimirEntrada = False

        PDV.glAbrirGavetaSuprimentoSangria = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVAbrirGavetaSuprimentoSangria", dbGeralLite), "**")
        PDV.glSuprimentoSangriaVias = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVSuprimentoSangriaVias", dbGeralLite), "**")
        ' A zero count is raised to 1. Any other stored count is kept.
        If PDV.glSuprimentoSangriaVias = 0 Then PDV.glSuprimentoSangriaVias = 1

        PDV.glVendedorObrigatorio = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVVendedorObrigatorio", dbGeralLite), "**")
        PDV.glTEFDedicadoSolicitarCPF = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVTEFDedicadoSolicitarCPF", dbGeralLite), "**")
        ' Mode 3 is allowed only when the terminal's TEFDedicado item is 1; otherwise it falls
        ' back to mode 1. For example, setting 3 on a terminal with TEFDedicado 0 gives 1. Modes 1
        ' and 2 are never changed.
        If PDV.glTEFDedicadoSolicitarCPF = 3 And PDV.glTblPDVTerminal.Item("TEFDedicado") <> 1 Then PDV.glTEFDedicadoSolicitarCPF = 1

        ' Passes 0 as ValNull's second argument where most calls pass "**".
        PDV.glPerguntarSeUsaTEFComCartao = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVPerguntarSeUsaTEFComCartao", dbGeralLite), 0)

        PDV.glUtilizaExtratoCliente = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVUtilizaExtratoCliente", dbGeralLite), "**")
        PDV.glTempoIniciarNovaVenda = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVTempoIniciarNovaVenda", dbGeralLite), "**")
        ' A zero interval becomes 30. Any non-zero stored value is kept.
        If PDV.glTempoIniciarNovaVenda = 0 Then PDV.glTempoIniciarNovaVenda = 30

        PDV.glSolicitarSenhaAposXDiasTituloVencido = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVSolicitarSenhaAposXDiasTituloVencido", dbGeralLite), "**")

        ' Kept as the raw string from the store, with no ValNull and no 0/1 test.
        PDV.glBloquearComTituloVencido = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVBloquearComTituloVencido", dbGeralLite)

        PDV.glTemTabelaScanntech = False
        ' Only checks whether any ProdutoScanntech row's DataInicio–DataFim range covers today.
        ' The date literal from DataPesquisaHora(Today) is concatenated straight into the SQL, and
        ' one row is enough.
        myRst.Open("SELECT Identificador FROM ProdutoScanntech WHERE " & PDV.glCommander.DataPesquisaHora(Today) & " BETWEEN ProdutoScanntech.DataInicio And ProdutoScanntech.DataFim LIMIT 1", dbGeralLite)
        If myRst.EOF = False Then PDV.glTemTabelaScanntech = True

        ' Reset before the loop so a reload starts clean. The loop then sets the enabled and CPF
        ' flags again when its conditions hold.
        PDV.glCresceVendasTotalDescontoItem = 0
        PDV.glCresceVendasDescontoSubtotal = 0
        PDV.glCresceVendasHabilitado = False
        PDV.glInformarCPFDiferenteDoClubeNaNota = False

        ' Two passes at most. The first reads the branch-specific keys (for example
        ' "CresceVendasToken3" for branch 3), and the second reads the unsuffixed keys. The second
        ' pass runs only if the first found no token.
        For FazLoopFilial = 0 To 1

            ' The branch code comes from gltblFilial, not from the terminal row used for
            ' OrdemImpressaoItensNFE.
            If FazLoopFilial = 0 Then
                glCresceVendasFilialLabel = gltblFilial.Item("Codigo")
            Else
                glCresceVendasFilialLabel = ""
            End If

            ' Text settings pass "" to ValNull instead of "**". Each pass overwrites the values
            ' read by the previous one.
            glCresceVendasAmbiente = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "CresceVendasAmbiente" & glCresceVendasFilialLabel, dbGeralLite), "")
            glCresceVendasEmail = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "CresceVendasEmail" & glCresceVendasFilialLabel, dbGeralLite), "")
            glCresceVendasToken = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "CresceVendasToken" & glCresceVendasFilialLabel, dbGeralLite), "")

            glCresceVendasProdutoCodigoEnviar = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "CresceVendasProdutoCodigoEnviar" & glCresceVendasFilialLabel, dbGeralLite), "**")


            ' Passes 1 as ValNull's second argument here and on the next setting, where most calls
            ' pass "**". The result is then compared with 1.
            If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "CresceVendasImprimirPontosDaCompra" & glCresceVendasFilialLabel, dbGeralLite), 1) = 1 Then
                glCresceVendasImprimirPontosDaCompra = True
            Else
                glCresceVendasImprimirPontosDaCompra = False
            End If

            If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "CresceVendasImprimirTotalPontosAcumulado" & glCresceVendasFilialLabel, dbGeralLite), 1) = 1 Then
                glCresceVendasImprimirTotalPontosAcumulado = True
            Else
                glCresceVendasImprimirTotalPontosAcumulado = False
            End If


            ' Integration is enabled only when both token and email are non-empty. Enabling it
            ' also forces the CPF flag on; otherwise that flag depends on its own setting.
            If glCresceVendasToken <> "" And glCresceVendasEmail <> "" Then
                glCresceVendasHabilitado = True
                glInformarCPFDiferenteDoClubeNaNota = True
            Else
                If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVInformarCPFDiferenteDoClubeNaNota", dbGeralLite), "**") = 1 Then glInformarCPFDiferenteDoClubeNaNota = True
            End If

            ' Stops after the first pass with a token. The check trims here, but the test above
            ' does not, so a token of only spaces counts as present above yet still lets the loop
            ' go on to the unsuffixed keys.
            If Trim(glCresceVendasToken) <> "" Then Exit For
        Next


        PDV.glQuestionarCPFAoImprimirCasoNaoInformado = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVQuestionarCPFAoImprimirCasoNaoInformado", dbGeralLite), "**") = 1 Then PDV.glQuestionarCPFAoImprimirCasoNaoInformado = True

        PDV.glComandaHabilitada = False
        ' Read from dbLocalLite, so the tab setting belongs to this machine. It must stay before
        ' the self-checkout lines, which use it.
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "ComandaHabilitada", dbLocalLite), "**") = 1 Then PDV.glComandaHabilitada = True

        ' A self-checkout of a shop with tabs reads a tab number (6 digits or fewer) to print and
        ' lock the tab; a plain self-checkout offers the fruit and vegetables picker to customers
        ' who have no code to type, its button in front of the row of buttons it is placed over.
        PDV.glTerminalSelfCheckoutComComanda = PDV.glTerminalSelfCheckout = 1 And PDV.glComandaHabilitada
        ' Depends on glComandaHabilitada and glTerminalSelfCheckoutComComanda computed just above.
        ' Moving it earlier would show or hide the button from stale values.
        cmdFrutasVerduras.Visible = PDV.glTerminalSelfCheckout = 1 And Not PDV.glTerminalSelfCheckoutComComanda
        cmdFrutasVerduras.BringToFront()

        PDV.glBloquearFechamentoCXComandaAberto = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVBloquearFechamentoCXComandaAberto", dbGeralLite), "**") = 1 Then PDV.glBloquearFechamentoCXComandaAberto = True

        ' Kept as text, with "" as the fallback argument, rather than compared with 1.
        PDV.glBloquearFechamentoCXComandaAbertoExcetoTerminais = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVBloquearFechamentoCXComandaAbertoExcetoTerminais", dbGeralLite), "")

        PDV.glSolicitarComandaFinalizarVenda = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVSolicitarComandaFinalizarVenda", dbGeralLite), "**") = 1 Then PDV.glSolicitarComandaFinalizarVenda = True

        ' The If/Else sets the flag on every load either way: True only for 1, False otherwise.
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "NOTASAIDAImprimirValorLiquidoItem", dbGeralLite), "**") = 1 Then
            PDV.glImprimirValorUnitarioLiquido = True
        Else
            PDV.glImprimirValorUnitarioLiquido = False
        End If

        ' Stored as read. It is not turned into a Boolean, unlike the related unit-value flag
        ' above it.
        PDV.glImprimirValorLiquidoTotal = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "NOTASAIDAImprimirValorLiquidoItemDESCONTOTOTAL", dbGeralLite), "**")

        PDV.glPesquisaLikeAtivo = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "ListaPesquisaLikeAtivo", dbGeralLite), "**") = 1 Then PDV.glPesquisaLikeAtivo = True

        PDV.glPermiteCancelarItemSacola = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVPermiteCancelarItemSacola", dbGeralLite), "**")

        PDV.glFormaPGTOAdiantamentoBAIXAR = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVCondicaoPGTOAdiantamentoBAIXAR", dbGeralLite), "**")

        ' Inverted flag: it starts True, and a value of 1 for the large QR-code setting turns it
        ' False.
        PDV.glImprimirQRCodeLateral = True
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVQrCodeGrande", dbGeralLite), "**") = 1 Then PDV.glImprimirQRCodeLateral = False


        PDV.glSempreSolicitarSenha = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVSempreSolicitarSenha", dbGeralLite), "**") = 1 Then PDV.glSempreSolicitarSenha = True


        PDV.glOperadorSolicitarSenhaAoBiparBarra = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVOperadorSolicitarSenhaBiparBarra", dbGeralLite), "**") = 1 Then PDV.glOperadorSolicitarSenhaAoBiparBarra = True

        PDV.glGravarNoDescontoAPromocao = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVGravarNoDescontoAPromocao", dbGeralLite), "**") = 1 Then PDV.glGravarNoDescontoAPromocao = True

        ' Stored as read, with no 0/1 test.
        PDV.glBloquearVendaCargaDiaAnterior = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVBloquearVendaCargaDiaAnterior", dbGeralLite), "**")

        PDV.glTransportadoraConfig = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVCodigoTransportadora", dbGeralLite), "**")

        ' The self-checkout payment-condition and group settings pass 0 as the fallback argument.
        ' They are stored without any check.
        PDV.glCondicoesPgtoSelf = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVCondicoesPgtoSelf", dbGeralLite), 0)
        PDV.glGruposSelf = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVGrupoSelf", dbGeralLite), 0)

        ' Stored as read, with no default applied.
        PDV.glToleranciaGeralPesagem = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVPercentualToleranciaGeral", dbGeralLite), "**")

        PDV.glPerguntarSeUsaTEFComPIX = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVPerguntarSeUsaTEFComPIX", dbGeralLite), "**")

        PDV.glIgnorarPrecoDiferenciadoQuantoTerPromocao = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVIgnorarPrecoDiferenciadoQuantoTerPromocao", dbGeralLite), "**")

        PDV.glComprovanteSorteioUmPorVenda = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVComprovanteSorteioUmPorVenda", dbGeralLite), "**")
        PDV.glComprovanteSorteioValor = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVComprovanteSorteioValor", dbGeralLite), "**")
        ' The date, hour and text for this receipt are kept as raw strings. Only the text is
        ' trimmed.
        PDV.glComprovanteSorteioImprimirAte = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVComprovanteSorteioImprimirAte", dbGeralLite)
        PDV.glComprovanteSorteioImprimirAteHora = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVComprovanteSorteioImprimirAteHora", dbGeralLite)
        PDV.glComprovanteSorteioTexto = Trim(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVComprovanteSorteioTexto", dbGeralLite))

        PDV.glComprovanteSorteioCompactado = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVComprovanteSorteioCompactado", dbGeralLite), "**") = 1 Then PDV.glComprovanteSorteioCompactado = True

        ' Stored as read, with no 0/1 test.
        PDV.glManterDiaParcelamento = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVManterDiaParcelamento", dbGeralLite), "**")

        PDV.glInformarDadosTEFnaNFCe = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVInformarDadosTEFnaNFCe", dbGeralLite), "**")

        ' Kept as text, with "" as the fallback argument.
        PDV.glAbrirGavetaCondPgto = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVAbrirGavetaCondPgto", dbGeralLite), "")

        PDV.glAdminNaoLiberaPropriaVenda = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVAdminNaoLiberaPropriaVenda", dbGeralLite), "**")

        ' Kept as text, with "" as the fallback argument.
        PDV.glExcecoes = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVExcecoes", dbGeralLite), "")

        PDV.glObsNoConferenciaQuandoValorNaoFechar = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVObsNoConferenciaQuandoValorNaoFechar", dbGeralLite), "**")

        ' Stored as read, with no default, so zero stays zero.
        PDV.glCaixaValorMaximoNegativar = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVCaixaValorMaximoNegativar", dbGeralLite), "**")

        PDV.glObrigatorioMotivoCancelamento = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVObrigatorioMotivoCancelamento", dbGeralLite), "**")

        PDV.glTipoOperacaoPedidoLojas = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVTipoOperacaoParaCaldaRio", dbGeralLite), 0)

        ' The two status settings pass 0 as the fallback argument and are stored as read.
        PDV.glStatusPermitidosParaPedidosRetaguarda = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVStatusPermitido", dbGeralLite), 0)

        PDV.glStatusAposEnvioPedidosRetaguarda = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVStatusAposEnvio", dbGeralLite), 0)

        PDV.glSomentePedidosMesmaFilialTerminal = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVSomentePedidosMesmaFilialTerminal", dbGeralLite), 0)

        ' Passes 0 as the fallback argument and is stored as read.
        PDV.glVerificaCPFJaUsouPromocao = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "PromocoesVerificaCPFJaUsouPromocao", dbGeralLite), 0)

        PDV.glTemSmartPOS = False
        ' The query does not filter on this terminal. The flag becomes True if any terminal in the
        ' shared table has TEFDedicado of 4 or more.
        myRst.Open("SELECT Codigo FROM PDVTerminal WHERE TEFDedicado >= 4", dbGeralLite)
        If myRst.EOF = False Then PDV.glTemSmartPOS = True

        PDV.glExibirPalavraGELADO = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVExibirPalavraGELADO", dbGeralLite), "**") = 1 Then PDV.glExibirPalavraGELADO = True

        PDV.glImprimirCabecalhoRodapeComprovanteTEF = True
        ' Defaults to printing. Only the exact raw text "0" turns it off, and ValNull is skipped.
        If MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVImprimirCabecalhoRodapeComprovanteTEF", dbGeralLite) = "0" Then PDV.glImprimirCabecalhoRodapeComprovanteTEF = False

        PDV.glQuestionarImprimirViaClienteTEF = False
        PDV.glTEFViaDoClienteJuntoNFCe = False
        ' Values 1 and 2 select one of two exclusive modes. Any other value, including 0, leaves
        ' both flags False because both are reset just above.
        Select Case PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVQuestionarImprimirViaClienteTEF", dbGeralLite), "**")
            Case 1
                PDV.glQuestionarImprimirViaClienteTEF = True
            Case 2
                PDV.glTEFViaDoClienteJuntoNFCe = True
        End Select

        PDV.glTEFImprimirViaEstabelecimento = False
        ' Passes "1" as ValNull's second argument, unlike the "**" used by most neighbouring
        ' flags.
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVTEFImprimirViaEstabelecimento", dbGeralLite), "1") = 1 Then PDV.glTEFImprimirViaEstabelecimento = True

        ' Kept as the raw string, to be printed as it is stored.
        PDV.glConferenciaCXTextoASerImpresso = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVConferenciaCXTextoASerImpresso", dbGeralLite)

        PDV.glTerminalPDVImprimirCupomOperacoesTEF = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVImprimirCupomOperacoesTEF", dbGeralLite), "**")

        ' Operator-list settings like this one and those below are kept as text, with "" as the
        ' fallback argument.
        PDV.glTerminalPDVOperadoresLiberarVendaSemTEF = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVOperadoresLiberarVendaSemTEF", dbGeralLite), "")

        PDV.glTipoSangriaSuprimento = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVTipoSangriaSuprimento", dbGeralLite), "")

        ' Kept as text, with no parsing here.
        PDV.glHorarioFechamentoCaixa = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVHorarioFechamentoCaixa", dbGeralLite), "")

        PDV.glExibirNaImpressaoFechamentoCaixaValoresInformados = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVExibirNaImpressaoFechamentoCaixaValoresInformados", dbGeralLite), 0)

        PDV.glUsarValorBrutoParaDesconto = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVValorBrutoParaDesconto", dbGeralLite), 0)

        PDV.glPermitirAlterarSuprimentoESangria = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVPermitirAlterarSuprimentoESangria", dbGeralLite), 0)

        PDV.glProdutoValePresente = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVValePresenteCodigo", dbGeralLite), 0)

        ' The start and end times stay raw strings. Only the percentage goes through ValNull, with
        ' 0 as the fallback argument.
        PDV.glHorarioAcrescimoInicio = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVHorarioAcrescimoInicio", dbGeralLite)
        PDV.glHorarioAcrescimoFim = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVHorarioAcrescimoFim", dbGeralLite)
        PDV.glHorarioAcrescimoPercentual = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVHorarioAcrescimoPercentual", dbGeralLite), 0)

        PDV.glSomenteOperadoresPodemLiberarVendaClienteBloqueado = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVSomenteOperadoresPodemLiberarVendaClienteBloqueado", dbGeralLite), "")

        PDV.glOperadoresQuePodemVincularTransacaoAnterior = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVOperadoresQuePodemVincularTransacaoAnterior", dbGeralLite), "")

        PDV.glLiberarConsultaPrecoSomenteOperadores = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVLiberarConsultaPrecoSomenteOperadores", dbGeralLite), "")

        PDV.glLiberarImpressaoManutencaoNFCeSomenteOperadores = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVLiberarImpressaoManutencaoNFCeSomenteOperadores", dbGeralLite), "")

        ' Read from a key with the Filial prefix rather than TerminalPDV, but stored like the
        ' others.
        PDV.glOcultarDescontoImpressao = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "FilialOcultarDescontoItensNFCe", dbGeralLite), "**")

        PDV.glSenhaClienteSoDelivery = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVSenhaClienteSoDelivery", dbGeralLite), "**")

        PDV.glGerarBoletoCaldaRio = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVGerarBoletoCaldaRio", dbGeralLite), 0)

        PDV.glSomenteAPrazoClienteComSenha = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVSomenteAPrazoClienteComSenha", dbGeralLite), 0)

        ' The two cancellation settings are stored as read, without turning them into Booleans.
        PDV.glConferenciaCXGravarCancelamentoCupomItemSeparadamente = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVGravarCancelamentoCupomItemSeparadamente", dbGeralLite), "**")
        PDV.glConferenciaCXImprimirCupomItemCanceladoSeparadamente = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVImprimirCupomItemCanceladoSeparadamente", dbGeralLite), "**")

        PDV.glLayoutImpresaoNFe = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVLayoutImpresaoNFe", dbGeralLite)
        ' An empty layout name is replaced with "Não Fiscal", so later code always gets a
        ' non-empty name.
        If PDV.glLayoutImpresaoNFe = "" Then PDV.glLayoutImpresaoNFe = "Não Fiscal"

        PDV.glInformaTagReformaTributaria = False
        ' Turned on only when the setting is 1 and ProdutoRegraFiscal has at least one row. With
        ' the setting on but the table empty, the flag stays False.
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "CaldaRioAdicionarCamposReformaTributaria", dbGeralLite), "**") = 1 Then
            myRst.Open("SELECT 1 FROM ProdutoRegraFiscal LIMIT 1", dbGeralLite)
            If myRst.EOF = False Then PDV.glInformaTagReformaTributaria = True
        End If

        ' Called after all TEF-related settings above have been assigned.
        TEFNovo.TEFNovoCarrega()

        myRst.Open("SELECT Codigo FROM Motivo LIMIT 1", dbGeralLite)
        ' Only ever set to True here and never reset in this method. A True from an earlier load
        ' stays even if the Motivo table is now empty.
        If myRst.EOF = False Then PDV.glObrigatorioMotivoCancelamentoTemMotivo = True

        myRst.Open("SELECT CondicaoPgto FROM ProdutoScanntech WHERE IFNULL(CondicaoPgto, '') <> '' LIMIT 1", dbGeralLite)
        ' Set True when any ProdutoScanntech row has a non-empty CondicaoPgto. The lines below can
        ' clear it again, so this order must be kept.
        If myRst.EOF = False Then PDV.glPromocaoComCondicaoPagamento = True

        PDV.glComandaBuscarValeCreditoDelivery = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVComandaBuscarValeCreditoDelivery", dbGeralLite), "**") = 1 Then PDV.glComandaBuscarValeCreditoDelivery = True
        ' When tabs look up delivery credit, the flag set just above is cleared. For example, a
        ' ProdutoScanntech row with a CondicaoPgto plus this setting at 1 still ends False.
        If PDV.glComandaBuscarValeCreditoDelivery Then PDV.glPromocaoComCondicaoPagamento = False

        PDV.glExibeMsgToleranciaSupInfOperadorTemPermissao = True
        ' Defaults to True. Only the exact raw text "0" turns it off.
        If MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVExibeMsgToleranciaSupInfOperadorTemPermissao", dbGeralLite) = "0" Then PDV.glExibeMsgToleranciaSupInfOperadorTemPermissao = False

        PDV.glTemPromocaoScanntechBin = False
        ' Existence check only: one row in ScanntechFormaPgto is enough to set the flag.
        myRst.Open("SELECT 1 FROM ScanntechFormaPgto LIMIT 1", dbGeralLite)
        If myRst.EOF = False Then PDV.glTemPromocaoScanntechBin = True

        PDV.glValidarValorMinimoCondicaoPgto = False
        ' Compares with 1 after ValNull with 0 as the fallback argument, the same as the two
        ' loyalty-points flags below.
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVValidarValorMinimoCondicaoPgto", dbGeralLite), 0) = 1 Then PDV.glValidarValorMinimoCondicaoPgto = True

        ' Stored as read, with 0 as the fallback argument.
        PDV.glProdutoDiversosParaEtiquetaSemProduto = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVProdutoDiversosParaEtiquetaSemProduto", dbGeralLite), 0)

        PDV.glUtilizaPontosFidelizacao = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVUtilizaPontosFidelizacao", dbGeralLite), 0) = 1 Then PDV.glUtilizaPontosFidelizacao = True

        PDV.glImprimirComprovantePontosFidelizacao = False
        If PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVImprimeComprovantePontosFidelizacao", dbGeralLite), 0) = 1 Then PDV.glImprimirComprovantePontosFidelizacao = True

        ' Mercafacil: once its token is set, the terminal's operators are sent to it (once, not at
        ' every sale, which reads these settings again).
        PDV.glMercafacilToken = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVMercafacilToken", dbGeralLite), "")
        ' An empty token drops any existing instance. A non-empty token creates one only when none
        ' exists, so after a token change the previous instance is kept until the token is
        ' cleared.
        If PDV.glMercafacilToken = "" Then
            PDV.glMercafacil = Nothing
        ElseIf PDV.glMercafacil Is Nothing Then
            ' Also uses glMercafacilUsuario and glMercafacilSenha, which this method never
            ' assigns, so they keep whatever values were set before.
            PDV.glMercafacil = New Mercafacil(PDV.glMercafacilToken, PDV.glMercafacilUsuario, PDV.glMercafacilSenha)
            PDV.glMercafacil.EnviaOperadores()
        End If

        ' The validity days and due-date mode are stored as read, with 0 as the fallback argument.
        PDV.glValeCreditoDiasValidade = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "ValeCreditoDiasValidade", dbGeralLite), 0)

        PDV.glValeCreditoModoVcto = PDV.glCommander.ValNull(MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "ValeCreditoModoVctoNovoVale", dbGeralLite), 0)

    End Sub
End Class
