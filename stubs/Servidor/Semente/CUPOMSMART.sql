-- Parte do substituto do serviço central da retaguarda: semente da base CUPOMSMART (vendas enviadas pelos terminais),
-- com as tabelas que a subida das vendas (ThreadsSerializadas) substitui, nas colunas da base CUPOM do terminal.
CREATE TABLE Movimento (Controle VARCHAR(36) PRIMARY KEY, Filial INTEGER, ECFStatus INTEGER, Nota INTEGER,
  Especie VARCHAR(4), Serie VARCHAR(3), Forcli INTEGER, Data DATETIME, DataPedido DATETIME, Hora DATETIME,
  Convenio INTEGER, ValorNota FLOAT, ValorProdutos FLOAT, ValorServicos FLOAT, Natureza VARCHAR(10),
  Representante INTEGER, TipoFrete INTEGER, PercAcrescimo FLOAT, ValorAcrescimo FLOAT, PercDesconto FLOAT,
  ValorDesconto FLOAT, Terminal INTEGER, TerminalSequencia INTEGER, DocumentoECF VARCHAR(18), Operador INTEGER,
  LiberadoEst INTEGER, Autorizado INTEGER, BaseIcms FLOAT, ValorIcms FLOAT, TotalCofins FLOAT, TotalPIS FLOAT,
  TotalvFCP FLOAT, DataHoraEmissao DATETIME, DataHoraEstoque DATETIME, ValorOutros FLOAT, CresceVendas INTEGER,
  DocumentoDesconto VARCHAR, Transportadora INTEGER, PostoPlaca VARCHAR, PostoKm VARCHAR, PostoFrota VARCHAR,
  PostoMotorista VARCHAR, IndicadorPresenca INTEGER, vNFTot FLOAT, DataAlt DATETIME, OperadorAlt INTEGER,
  ControleEstoque INTEGER DEFAULT 0);
CREATE TABLE MovimentoItem (Controle VARCHAR(36) PRIMARY KEY, ItemControle VARCHAR(36), Item INTEGER, Produto FLOAT,
  Tipo INTEGER, Descricao VARCHAR(200), Quantidade FLOAT, QuantidadeUn FLOAT, QuantidadeCaixa FLOAT,
  ValorUnitario FLOAT, ValorUnitarioAux FLOAT, ValorUnitarioInformado FLOAT, TotalItem FLOAT, ValorCustoRepos FLOAT,
  ValorCustoCompra FLOAT, ValorCustoMedio FLOAT, ValorCustoCompraInfo FLOAT, PrecoVenda FLOAT, ValorDesconto FLOAT,
  PercDesconto FLOAT, ValorDescontoRateio FLOAT, ValorAcrescimoRateio FLOAT, AliqIcm FLOAT, BaseIcm FLOAT,
  ValorIcm FLOAT, DifIcm FLOAT, UN VARCHAR(6), NCM VARCHAR(12), CodAliq INTEGER, AliqIcmRed FLOAT,
  NaoPermitirDesconto INTEGER, TributacaoICMS INTEGER, RefProduto VARCHAR(50), NaturezaItem VARCHAR(5),
  PercPIS FLOAT, ValorPIS FLOAT, PercCOFINS FLOAT, ValorCOFINS FLOAT, CSTpis INTEGER, CSTcofins INTEGER,
  ECFStatusItem INTEGER, BasePIS FLOAT, BaseCOFINS FLOAT, vBCFCP FLOAT, pFCP FLOAT, vFCP FLOAT, pRedBCEfet FLOAT,
  vBCEfet FLOAT, pICMSEfet FLOAT, vICMSEfet FLOAT, BarraItem VARCHAR(20), Loteamento FLOAT, ValorAdicional FLOAT,
  AliqIssqn FLOAT, ValorOutrosItem FLOAT, ValorIssqn FLOAT, ValorFundoReserva FLOAT, ControleOrigemItem VARCHAR(36),
  DataAlt DATETIME, OperadorAlt INTEGER, ValorCreditoST FLOAT, vItem FLOAT);
CREATE TABLE MovimentoCondicaoPgto (Controle VARCHAR(36) PRIMARY KEY, ItemControle VARCHAR(36), CondicaoPgto INTEGER,
  Valor FLOAT, ValorDesconto FLOAT, ValorAcrescimo FLOAT, Troco FLOAT, DataVcto DATETIME, ObsLivre VARCHAR(50),
  DataAlt DATETIME, OperadorAlt INTEGER);
CREATE TABLE MovimentoParcelas (Controle VARCHAR(36) PRIMARY KEY, ItemControle VARCHAR(36), CondicaoPgto INTEGER,
  Parcela INTEGER, DataVcto DATETIME, Valor FLOAT, ControleMovimentoCondicaoPgto VARCHAR(36), DataAlt DATETIME,
  OperadorAlt INTEGER);
CREATE TABLE MovimentoTexto (Controle VARCHAR(36) PRIMARY KEY, ItemControle VARCHAR(36), CFOP VARCHAR(5),
  Ordem INTEGER, Texto VARCHAR, TipoOBS INTEGER, CodTexto INTEGER, Informado INTEGER, OrigemDoTexto VARCHAR(50),
  DataAlt DATETIME, OperadorAlt INTEGER);
CREATE TABLE MovimentoTributo (Controle VARCHAR(36) PRIMARY KEY, ItemControle VARCHAR(36), GrupoTributo VARCHAR,
  vIS FLOAT, vBC FLOAT, vIBSUF FLOAT, vIBSMun FLOAT, vIBS FLOAT, vCBS FLOAT, DataAlt DATETIME, OperadorAlt INTEGER);
CREATE TABLE MovimentoItemTributo (Controle VARCHAR(36) PRIMARY KEY, ControleDoItem VARCHAR(36), Tributo VARCHAR,
  CST VARCHAR, cClassTrib VARCHAR, vBC FLOAT, pAliq FLOAT, pAliqUnidade FLOAT, pRed FLOAT, pAliqEfet FLOAT,
  vTributo FLOAT, CampoNome VARCHAR, CampoValor FLOAT, CampoValorChar VARCHAR, DataAlt DATETIME, OperadorAlt INTEGER,
  TipoTributo INTEGER);
CREATE TABLE MovimentoSacola (Controle VARCHAR PRIMARY KEY, MovimentoControle VARCHAR(36), Sacola VARCHAR,
  Qtde INTEGER, DataAlt DATETIME, OperadorAlt INTEGER);
CREATE TABLE MovimentoItemExcluido (Controle VARCHAR(36) PRIMARY KEY, TipoExclusao VARCHAR(10), Filial INTEGER,
  Data DATETIME, Terminal INTEGER, Produto FLOAT, Descricao VARCHAR(200), Quantidade FLOAT, UN VARCHAR(6),
  ValorUnitario FLOAT, TotalItem FLOAT, ControleOrigem VARCHAR(36), TerminalSequencia INTEGER, Status INTEGER,
  DataAlt DATETIME, OperadorAlt INTEGER);
CREATE TABLE MovimentoNFe (Controle VARCHAR(36) PRIMARY KEY, ControleOriginal VARCHAR(36), Status INTEGER,
  MensagemErro VARCHAR, Chave VARCHAR(100), Numero INTEGER, Digito INTEGER, Impresso INTEGER, Lote INTEGER,
  Recibo INTEGER, DataRecibo DATETIME, Protocolo FLOAT, StatusCancelar INTEGER, ProtocoloCancelar FLOAT,
  DataReciboCancelar DATETIME, MotivoCancelar VARCHAR(255), Tentativa INTEGER, finNFe INTEGER, tpEmis INTEGER,
  dhCont DATETIME, xJust VARCHAR(256), DataProtocolo DATETIME, Versao VARCHAR(10), NotaNFE INTEGER,
  SerieNFE VARCHAR(3), DataNFE DATETIME, HoraNFE DATETIME, FilialNFE INTEGER, ModeloNFE INTEGER,
  ProtocoloInutilizar FLOAT, DataReciboInutilizar DATETIME, DataHoraCancelar DATETIME, HorarioVeraoCancelar INTEGER,
  Ambiente INTEGER, Terminal INTEGER, QRCodeLink VARCHAR(500), DANFE INTEGER, StatusSincronizacao INTEGER,
  DataAlt DATETIME, OperadorAlt INTEGER);
CREATE TABLE NFE (Controle VARCHAR(36) PRIMARY KEY, Xml VARCHAR, retEnviNFE VARCHAR, retConsReciNFe VARCHAR,
  consReciNFe VARCHAR, retCancNFe VARCHAR, cancNFe VARCHAR, retConsSitNFe VARCHAR, consSitNFe VARCHAR,
  XMLDistribuicaoCancelamento VARCHAR, XMLDistribuicao VARCHAR, XMLDistribuicaoInutilizacao VARCHAR,
  DataAlt DATETIME, OperadorAlt INTEGER);
CREATE TABLE TEFTransacao (Controle VARCHAR(36) PRIMARY KEY, ControleOrigem VARCHAR(36), CodigoBandeira VARCHAR(10),
  NomeBandeira VARCHAR(50), DataHoraTransacao DATETIME, DataHoraCancelamento DATETIME, CodigoModalidade VARCHAR(10),
  NomeModalidade VARCHAR(50), Valor FLOAT, NSU FLOAT, NSUCancelamento FLOAT, NSUAutorizador VARCHAR(20),
  NSUAutorizadorCancelamento VARCHAR(20), CodigoAutorizadora VARCHAR(10), NomeInstituicao VARCHAR(50),
  NumeroParcelas VARCHAR(10), DataPreDatado VARCHAR(20), PrimeiraParcelaAVisa VARCHAR(5), IntervaloDias VARCHAR(10),
  MesFechadoParcela VARCHAR(5), Alterado INTEGER, Confirmar INTEGER, StatusSincronizacao INTEGER, Filial INTEGER,
  Terminal INTEGER, CNPJCredenciadoraNFCe VARCHAR, BandeiraNFCe VARCHAR, NumeroAutorizacaoNFCe VARCHAR,
  NumeroControle VARCHAR, NumeroControleCancelamento VARCHAR, NumeroLogico VARCHAR, PrimeiraVia VARCHAR,
  SegundaVia VARCHAR, CancelamentoPrimeiraVia VARCHAR, CancelamentoSegundaVia VARCHAR, ControleTitulo FLOAT,
  Origem INTEGER, ValorPixTroco FLOAT, Bin VARCHAR, Ultimos4Digitos VARCHAR, DataAlt DATETIME, OperadorAlt INTEGER,
  DataTransmissao DATETIME, id FLOAT);
CREATE TABLE Autenticacao (Controle VARCHAR(36) PRIMARY KEY, Filial INTEGER, Data DATETIME, Hora DATETIME,
  Descricao VARCHAR(200), valor FLOAT, Indice INTEGER, Terminal INTEGER, DataAlt DATETIME, OperadorAlt INTEGER,
  StatusSincronizacao INTEGER, Tipo VARCHAR(50));
CREATE TABLE FechamentoCaixaResumo (Controle VARCHAR(36) PRIMARY KEY, Filial INTEGER, Data DATETIME, Grupo INTEGER,
  Descricao VARCHAR(150), Operacao INTEGER, Valor FLOAT, Tipo VARCHAR(10), Informado INTEGER, Terminal INTEGER,
  Excluido INTEGER, StatusSincronizacao INTEGER, DataAlt DATETIME, OperadorAlt INTEGER, Observacao VARCHAR);
CREATE TABLE Impressao (Controle VARCHAR(36) PRIMARY KEY, ControleNota VARCHAR(36), Sequencia INTEGER,
  ConteudoTipo VARCHAR(50), Conteudo VARCHAR, StatusSincronizacao INTEGER, DataAlt DATETIME, OperadorAlt INTEGER);
