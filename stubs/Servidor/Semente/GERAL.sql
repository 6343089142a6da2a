-- Parte do substituto do serviço central da retaguarda: semente da base GERAL (estrutura e linhas de um teste).
-- Tipos no estilo do SQL Server (o servidor devolve colunas tipadas pelo tipo declarado); textos com COLLATE NOCASE,
-- como as comparações do SQL Server; datas como texto 'yyyy/MM/dd HH:mm:ss.fff'.

CREATE TABLE Empresa (Codigo INT PRIMARY KEY, Nome VARCHAR(60) COLLATE NOCASE, TaxaJuroMensal MONEY DEFAULT 0,
  MultaPorAtraso MONEY DEFAULT 0, TipoEmpresaConfiguracao TINYINT DEFAULT 0);
-- TipoEmpresaConfiguracao 11: a loja de um sindicato (desconto do sócio em dia).
INSERT INTO Empresa VALUES (1, 'CALDARIO TESTE LTDA', 3, 2, 11);

CREATE TABLE ConfigRelatorio (Chave VARCHAR(200) COLLATE NOCASE PRIMARY KEY, Dado TEXT COLLATE NOCASE);
INSERT INTO ConfigRelatorio VALUES ('SENHA BD', '1234'), ('FilialProtocolo', '0'),
  ('RodouPisCofinsAplicaNoProduto', '0'), ('TerminalPDVCaldaRioCargaRetaguarda', '0'),
  ('TerminalPDVCaldaRioNaoEnviarProdutosCategoria', ''), ('TerminalPDVCaminhoPastaCompumateServidor', 'C:\Compumate'),
  ('TerminalPDVOperadorSolicitarSenhaBiparBarra', '0'), ('TerminalPDVUtilizarUnidadeCodigoBarras', '0'),
  ('TerminalPDVPercDescontoPadrao', '0'), ('TerminalPDVQtdeMaximaNoCaixa', '0'), ('TerminalPDVValorTotalMaximoCaixa', '0'),
  ('TerminalPDVLimiteDeCredito', '0'), ('TerminalPDVBloquearVendaServico', '0');

CREATE TABLE PDVTerminal (Codigo INT PRIMARY KEY, Filial INT, Nome VARCHAR(50) COLLATE NOCASE DEFAULT '',
  Protocolo INT DEFAULT 0, LogoPrincipal VARCHAR(255) COLLATE NOCASE DEFAULT '', Tema VARCHAR(50) COLLATE NOCASE DEFAULT '',
  PastaImagensPDVFechado VARCHAR(255) COLLATE NOCASE DEFAULT '', PortaSerial VARCHAR(10) COLLATE NOCASE DEFAULT '',
  ListaPreco INT DEFAULT 1, ImprimirCarne TINYINT DEFAULT 0, LayoutCarne VARCHAR(50) COLLATE NOCASE DEFAULT '',
  ImpressoraNaoFiscal VARCHAR(100) COLLATE NOCASE DEFAULT '', TEFBanrisul TINYINT DEFAULT 0, TEFBanrisulVias TINYINT DEFAULT 0,
  TEFSicredi TINYINT DEFAULT 0, TEFSicrediVias TINYINT DEFAULT 0, TEFDiscado TINYINT DEFAULT 0, TEFDiscadoVias TINYINT DEFAULT 0,
  TEFDedicado TINYINT DEFAULT 0, TEFDedicadoIP VARCHAR(50) COLLATE NOCASE DEFAULT '',
  TEFDedicadoCodigoEmpresa VARCHAR(20) COLLATE NOCASE DEFAULT '', TEFDedicadoIdentificacaoTerminal VARCHAR(20) COLLATE NOCASE DEFAULT '',
  MontagemDescricaoProduto TINYINT DEFAULT 0, Arredondamento TINYINT DEFAULT 0, ImprimirComprovantePgto TINYINT DEFAULT 0,
  ViasComprovantePgto TINYINT DEFAULT 1, SerieCRP VARCHAR(5) COLLATE NOCASE DEFAULT '', UsarPinpad TINYINT DEFAULT 0,
  PinpadModelo VARCHAR(50) COLLATE NOCASE DEFAULT '', PortaSerialPinpad VARCHAR(10) COLLATE NOCASE DEFAULT '',
  PortaSerialPinpadVelocidade INT DEFAULT 0, PortaSerialPinpadParidade TINYINT DEFAULT 0, PortaSerialPinpadBitsDados TINYINT DEFAULT 0,
  PortaSerialPinpadBitsParada TINYINT DEFAULT 0, PortaSerialPinpadControleFluxo TINYINT DEFAULT 0,
  UsarLeitorBarrasSerial TINYINT DEFAULT 0, PortaSerialLeitor VARCHAR(10) COLLATE NOCASE DEFAULT '',
  PortaSerialLeitorVelocidade INT DEFAULT 0, PortaSerialLeitorParidade TINYINT DEFAULT 0, PortaSerialLeitorBitsDados TINYINT DEFAULT 0,
  PortaSerialLeitorBitsParada TINYINT DEFAULT 0, PortaSerialLeitorControleFluxo TINYINT DEFAULT 0,
  DigitosProdutoBalanca TINYINT DEFAULT 0, UsarBalancaPDV TINYINT DEFAULT 0, BalancaModelo VARCHAR(50) COLLATE NOCASE DEFAULT '',
  PortaSerialBalanca VARCHAR(10) COLLATE NOCASE DEFAULT '', PortaSerialBalancaVelocidade INT DEFAULT 0,
  PortaSerialBalancaParidade TINYINT DEFAULT 0, PortaSerialBalancaBitsDados TINYINT DEFAULT 0,
  PortaSerialBalancaBitsParada TINYINT DEFAULT 0, PortaSerialBalancaControleFluxo TINYINT DEFAULT 0, UsarGaveta TINYINT DEFAULT 0,
  AbrirGavetaFinalVenda TINYINT DEFAULT 0, GavetaNaoAcoplada TINYINT DEFAULT 0, ImprimirCodigoOperadorCupom TINYINT DEFAULT 0,
  ImprimirNomeOperadorCupom TINYINT DEFAULT 0, ImprimirMensagem TINYINT DEFAULT 0, MensagemCupom VARCHAR(500) COLLATE NOCASE DEFAULT '',
  ResolucaoTela INT DEFAULT 0, AjustarResolucaoTela TINYINT DEFAULT 0, Alterado TINYINT DEFAULT 0, AvancoPapel INT DEFAULT 0,
  TecladoModelo VARCHAR(50) COLLATE NOCASE DEFAULT '', BalancaDivisao INT DEFAULT 0, BaseGravacao INT DEFAULT 0,
  ViasComprovanteCompra TINYINT DEFAULT 1, AtivarGuilhotina TINYINT DEFAULT 0, NFCeNota INT DEFAULT 0,
  NFCeSerie VARCHAR(3) COLLATE NOCASE DEFAULT '1', NFCeEstado INT DEFAULT 0, NFCeDataEstado DATETIME, NFCeAmbiente TINYINT DEFAULT 2,
  NFCeVersao VARCHAR(10) COLLATE NOCASE DEFAULT '4.00', host VARCHAR(100) COLLATE NOCASE DEFAULT '', hostUltimoAcesso DATETIME,
  ComprovanteCompraTexto TEXT COLLATE NOCASE DEFAULT '', PDA TINYINT DEFAULT 0, Inativo TINYINT DEFAULT 0,
  Agrupador VARCHAR(50) COLLATE NOCASE DEFAULT '', AvancoPapelNaoFiscal INT DEFAULT 0, ConexaoPadrao VARCHAR(100) COLLATE NOCASE DEFAULT '',
  TipoImpressaoNFCe TINYINT DEFAULT 0, OFFLineDataCarga DATETIME, OFFLineDataUltimaSincronizacao DATETIME,
  ChaveRegistro VARCHAR(50) COLLATE NOCASE DEFAULT '', InverterLadoItens TINYINT DEFAULT 0, SelfCheckout TINYINT DEFAULT 0,
  UsarBalancaPDVSelfCheckout TINYINT DEFAULT 0, BalancaModeloSelfCheckout VARCHAR(50) COLLATE NOCASE DEFAULT '',
  PortaSerialBalancaSelfCheckout VARCHAR(10) COLLATE NOCASE DEFAULT '', PortaSerialBalancaVelocidadeSelfCheckout INT DEFAULT 0,
  PortaSerialBalancaParidadeSelfCheckout TINYINT DEFAULT 0, PortaSerialBalancaBitsDadosSelfCheckout TINYINT DEFAULT 0,
  PortaSerialBalancaBitsParadaSelfCheckout TINYINT DEFAULT 0, PortaSerialBalancaControleFluxoSelfCheckout TINYINT DEFAULT 0,
  DigitosProdutoBalancaSelfCheckout TINYINT DEFAULT 0, BalancaDivisaoSelfCheckout INT DEFAULT 0,
  UsarPosteIdentificacao TINYINT DEFAULT 0, PortaSerialPoste VARCHAR(10) COLLATE NOCASE DEFAULT '',
  TEFCNPJAutomacao VARCHAR(18) COLLATE NOCASE DEFAULT '', TEFDedicadoPorta INT DEFAULT 0, TEFAdmUsuario VARCHAR(50) COLLATE NOCASE DEFAULT '',
  TEFAdmSenha VARCHAR(50) COLLATE NOCASE DEFAULT '', SelfCheckoutLogoIniciarVendas VARCHAR(255) COLLATE NOCASE DEFAULT '',
  PermiteFinalizarVendaPosteriormente TINYINT DEFAULT 0, TipoImpressaoBoleto TINYINT DEFAULT 0,
  DataInicioSincronizacao DATETIME, offlinedataultimasincronizacaoCarga DATETIME, OfflineVersaoCarga INT,
  DataPrimeroCupomComProblema DATETIME, Framework48 SMALLINT, DataAlt DATETIME, OperadorAlt INT, DataTransmissao DATETIME, id FLOAT);
INSERT INTO PDVTerminal (Codigo, Filial, Nome, ListaPreco, ChaveRegistro, NFCeSerie, NFCeNota, DigitosProdutoBalanca)
  VALUES (1, 1, 'CAIXA 01', 1, '00000000-0000-0000-0000-000000000001', '1', 0, 4);

CREATE TABLE Terminal (Controle INT PRIMARY KEY, usuariosql VARCHAR(100) COLLATE NOCASE, Terminal VARCHAR(100) COLLATE NOCASE,
  Filial INT, Contador VARCHAR(20) COLLATE NOCASE, DataAlt DATETIME, OperadorAlt INT, DataTransmissao DATETIME);

CREATE TABLE Operador (Codigo INT PRIMARY KEY, Nome VARCHAR(30) COLLATE NOCASE, Senha VARCHAR(10) COLLATE NOCASE,
  Vendedor VARCHAR(10) COLLATE NOCASE, Inativo TINYINT DEFAULT 0, Permitir VARCHAR(50) COLLATE NOCASE, DescontoMaximo MONEY DEFAULT 0,
  Super TINYINT DEFAULT 0, Gerente TINYINT DEFAULT 0, ContaCorrente TINYINT DEFAULT 0);
INSERT INTO Operador VALUES (1, 'OPERADOR', '1', '1', 0, '01111111111111111111111111111111111111111111111111', 0, 0, 0, 0),
  (2, 'SUPERVISOR', '2', '1', 0, '11111111111111111111111111111111111111111111111111', 100, 1, 1, 0);

CREATE TABLE Vendedor (Codigo INT PRIMARY KEY, Nome VARCHAR(50) COLLATE NOCASE, Inativo TINYINT DEFAULT 0);
INSERT INTO Vendedor VALUES (1, 'VENDEDOR PADRAO', 0);

CREATE TABLE ListaPesquisa (Codigo INT PRIMARY KEY, NomeLista VARCHAR(50) COLLATE NOCASE, Titulo VARCHAR(100) COLLATE NOCASE,
  Base VARCHAR(20) COLLATE NOCASE, Tabela VARCHAR(50) COLLATE NOCASE, [FROM] TEXT COLLATE NOCASE, [WHERE] TEXT COLLATE NOCASE,
  WhereParam TEXT COLLATE NOCASE, Observacao TEXT COLLATE NOCASE, [ORDER] VARCHAR(200) COLLATE NOCASE,
  PesquisarPor VARCHAR(50) COLLATE NOCASE, ListaGrande TINYINT DEFAULT 0, FROMSQL TEXT COLLATE NOCASE, NDigitosPesquisa TINYINT DEFAULT 0,
  [GROUP] VARCHAR(200) COLLATE NOCASE);
CREATE TABLE ListaPesquisaItem (CodigoLista INT, Campo VARCHAR(50) COLLATE NOCASE, Descricao VARCHAR(50) COLLATE NOCASE,
  Numero TINYINT DEFAULT 0, Decimais TINYINT DEFAULT 0, Tamanho INT DEFAULT 0, Ordem INT DEFAULT 0);
INSERT INTO ListaPesquisa (Codigo, NomeLista, Titulo, Base, Tabela, [FROM], [WHERE], WhereParam, Observacao, [ORDER], PesquisarPor, ListaGrande, FROMSQL, NDigitosPesquisa, [GROUP]) VALUES
  (1, 'CALDARIOPRODUTO', 'Produtos', 'GERAL', 'Produto', 'Produto', 'Produto.Inativo = 0', '', '', 'Produto.Nome', 'Produto.Nome', 0, '', 0, '');
INSERT INTO ListaPesquisaItem (CodigoLista, Campo, Descricao, Numero, Decimais, Tamanho, Ordem) VALUES
  (1, 'Produto.Codigo', 'Código', 1, 0, 1000, 1), (1, 'Produto.Nome', 'Descrição', 2, 0, 5000, 2);

CREATE TABLE OperacoesFiscais (Codigo VARCHAR(10) COLLATE NOCASE PRIMARY KEY, Nome VARCHAR(100) COLLATE NOCASE, CodTipoES INT,
  SubtrairICMSBasePisCofins TINYINT DEFAULT 0);
INSERT INTO OperacoesFiscais VALUES ('5102', 'VENDA DE MERCADORIA', 1, 0), ('5949X', 'OUTRAS SAIDAS', 2, 0);
CREATE TABLE OperacoesFiscaisVinculo (CFOPOrigem VARCHAR(10) COLLATE NOCASE, TipoProduto VARCHAR(10) COLLATE NOCASE,
  CFOPVinculada VARCHAR(10) COLLATE NOCASE);

CREATE TABLE Forcli (Codigo INT PRIMARY KEY, Nome VARCHAR(60) COLLATE NOCASE, RazaoSocial VARCHAR(60) COLLATE NOCASE,
  Tipo TINYINT DEFAULT 1, Endereco VARCHAR(60) COLLATE NOCASE DEFAULT '', NumeroEndereco VARCHAR(10) COLLATE NOCASE DEFAULT '',
  EnderecoComplemento VARCHAR(60) COLLATE NOCASE DEFAULT '', Bairro VARCHAR(40) COLLATE NOCASE DEFAULT '',
  Cidade VARCHAR(40) COLLATE NOCASE DEFAULT '', CodigoCidade INT DEFAULT 0, CEP VARCHAR(9) COLLATE NOCASE DEFAULT '',
  UF VARCHAR(2) COLLATE NOCASE DEFAULT '', DDDFone SMALLINT DEFAULT 0, Fone VARCHAR(20) COLLATE NOCASE DEFAULT '',
  Email VARCHAR(100) COLLATE NOCASE DEFAULT '', Documento VARCHAR(18) COLLATE NOCASE DEFAULT '', TipoDocumento TINYINT DEFAULT 0,
  RG VARCHAR(20) COLLATE NOCASE DEFAULT '', IE VARCHAR(20) COLLATE NOCASE DEFAULT '', Convenio SMALLINT DEFAULT 0,
  LimiteCredito MONEY DEFAULT 0, CodPais SMALLINT DEFAULT 1058, Inativo TINYINT DEFAULT 0, ClassificacaoICMS TINYINT DEFAULT 0,
  Observacoes TEXT COLLATE NOCASE DEFAULT '', DataRevisaoCadastro DATETIME, DiaDoVcto TINYINT DEFAULT 0,
  BloquearVenda TINYINT DEFAULT 0, Senha VARCHAR(10) COLLATE NOCASE DEFAULT '', PermiteDescontoPrecoPromocional SMALLINT DEFAULT 0,
  NFeNFCeValorUnitarioLiquido TINYINT DEFAULT 0, Grupo INT DEFAULT 0, DataNasc DATETIME, Natureza VARCHAR(10) COLLATE NOCASE DEFAULT '',
  Fax VARCHAR(20) COLLATE NOCASE DEFAULT '', EmailNFe VARCHAR(200) COLLATE NOCASE DEFAULT '', EmailCTe VARCHAR(200) COLLATE NOCASE DEFAULT '', DataAlt DATETIME, OperadorAlt INT);
INSERT INTO Forcli (Codigo, Nome, RazaoSocial, Cidade, CodigoCidade, UF) VALUES (1, 'CONSUMIDOR FINAL', 'CONSUMIDOR FINAL', 'SAO PAULO', 3550308, 'SP');
INSERT INTO Forcli (Codigo, Nome, RazaoSocial, Endereco, NumeroEndereco, Bairro, Cidade, CodigoCidade, CEP, UF, DDDFone, Fone,
  Documento, TipoDocumento, LimiteCredito, DiaDoVcto, DataNasc)
  VALUES (2, 'MARIA DA SILVA', 'MARIA DA SILVA', 'RUA DAS FLORES', '10', 'CENTRO', 'SAO PAULO', 3550308, '01001000', 'SP', 11,
  '(11) 99999-0000', '123.456.789-09', 1, 1000, 10, '1980/05/20 00:00:00.000');
-- Cliente 3 do convênio 1; cliente 4 sócio do sindicato (TipoDescontoSocial 1 em ForcliAux).
INSERT INTO Forcli (Codigo, Nome, RazaoSocial, Cidade, CodigoCidade, UF, Documento, TipoDocumento, Convenio)
  VALUES (3, 'JOSE CONVENIADO', 'JOSE CONVENIADO', 'SAO PAULO', 3550308, 'SP', '111.444.777-35', 1, 1),
  (4, 'ANA SINDICALIZADA', 'ANA SINDICALIZADA', 'SAO PAULO', 3550308, 'SP', '529.982.247-25', 1, 0);
CREATE TABLE ValeTroco (NumVale BIGINT PRIMARY KEY, Data DATETIME, Filial INT, Caixa INT, Terminal INT, Forcli INT, Valor MONEY,
  Obs VARCHAR(200) COLLATE NOCASE, GeradoPor VARCHAR(50) COLLATE NOCASE, OperadorEmissao INT, GuidNotaEmissao VARCHAR(40) COLLATE NOCASE,
  GuidNotaRetorno VARCHAR(40) COLLATE NOCASE, ControleNotaRetorno INT DEFAULT 0);
CREATE TABLE ForcliAux (Forcli INT PRIMARY KEY, TipoDescontoSocial TINYINT DEFAULT 0, MesRefVcto TINYINT DEFAULT 0,
  ForcliToleranciaAtraso TINYINT DEFAULT 0);
INSERT INTO ForcliAux VALUES (2, 0, 0, 0), (4, 1, 0, 0);
CREATE TABLE ForcliAutorizados (Codigo INT PRIMARY KEY, Nome VARCHAR(60) COLLATE NOCASE, Parentesco VARCHAR(30) COLLATE NOCASE,
  Documento VARCHAR(18) COLLATE NOCASE, DataNasc DATETIME, DataCadastro DATETIME, Forcli INT);

CREATE TABLE GrupoProduto (Codigo INT PRIMARY KEY, Nome VARCHAR(50) COLLATE NOCASE);
INSERT INTO GrupoProduto VALUES (1, 'MERCEARIA'), (2, 'BEBIDAS'), (3, 'HORTIFRUTI'), (4, 'HIGIENE');
CREATE TABLE BalancaTara (Codigo INT PRIMARY KEY, Tara INT);

CREATE TABLE Produto (Codigo INT PRIMARY KEY, Nome VARCHAR(120) COLLATE NOCASE, Unidade VARCHAR(6) COLLATE NOCASE,
  CombustivelLubrificante TINYINT DEFAULT 0, Vasilhame TINYINT DEFAULT 0, ValorAdicional MONEY DEFAULT 0,
  NaoPermitirDesconto TINYINT DEFAULT 0, Inativo TINYINT DEFAULT 0, BalancaTipo VARCHAR(1) COLLATE NOCASE DEFAULT '',
  Categoria TINYINT DEFAULT 0, NCM VARCHAR(10) COLLATE NOCASE DEFAULT '', OrigemICMS TINYINT DEFAULT 0, Aliq INT DEFAULT 1,
  ClassificacaoPIS SMALLINT DEFAULT 1, ClassificacaoCOFINS SMALLINT DEFAULT 1, QtdePorUnidade MONEY DEFAULT 1,
  CodigoCest VARCHAR(10) COLLATE NOCASE DEFAULT '', FatorConversaoTrib MONEY, UnidadeTrib VARCHAR(6) COLLATE NOCASE,
  TipoProduto INT DEFAULT 0, Grupo INT DEFAULT 0, Referencia VARCHAR(30) COLLATE NOCASE DEFAULT '', Fornecedor INT DEFAULT 0,
  ToleranciaInf MONEY DEFAULT 0, ToleranciaSup MONEY DEFAULT 0, GrupoPreco INT DEFAULT 0, Ipi MONEY DEFAULT 0,
  IpiUnidade MONEY DEFAULT 0, EXPrecoVenda MONEY DEFAULT 0, PesoBruto MONEY DEFAULT 0, CodigoCombustivelAnp INT DEFAULT 0,
  BalancaTara INT DEFAULT 0, pFundoReserva MONEY DEFAULT 0, Texto INT DEFAULT 0, DataAlt DATETIME, OperadorAlt INT);
INSERT INTO Produto (Codigo, Nome, Unidade, BalancaTipo, NCM, Grupo, PesoBruto, ClassificacaoPIS, ClassificacaoCOFINS) VALUES
  (1, 'ARROZ TIPO 1 5KG', 'UN', '', '10063021', 1, 5, 1, 1),
  (2, 'FEIJAO CARIOCA 1KG', 'UN', '', '07133319', 1, 1, 1, 1),
  (3, 'REFRIGERANTE COLA 2L', 'UN', '', '22021000', 2, 2, 1, 1),
  (4, 'BANANA PRATA KG', 'KG', 'P', '08039000', 3, 1, 6, 6),
  (5, 'SABONETE 90G', 'UN', '', '34011190', 4, 0.09, 1, 1),
  (6, 'GASOLINA COMUM', 'L', '', '27101259', 1, 0, 1, 1),
  (7, 'ETANOL HIDRATADO', 'L', '', '22071090', 1, 0, 1, 1),
  (8, 'REFRIGERANTE GUARANA 2L', 'UN', '', '22021000', 2, 2, 1, 1);
CREATE TABLE ProdutoFilial (Produto INT, Filial INT, CustoReposicao MONEY DEFAULT 0, CustoCompraInformado MONEY DEFAULT 0,
  CustoCompra MONEY DEFAULT 0, CustoMedio MONEY DEFAULT 0, PIS MONEY DEFAULT 0, COFINS MONEY DEFAULT 0,
  PisValorUnidade MONEY DEFAULT 0, CofinsValorUnidade MONEY DEFAULT 0, PercICMSefet MONEY DEFAULT 0, PercRedICMSefet MONEY DEFAULT 0,
  PRIMARY KEY (Produto, Filial));
INSERT INTO ProdutoFilial (Produto, Filial, CustoCompra, CustoMedio, PIS, COFINS) VALUES (1, 1, 18, 18, 0.65, 3),
  (2, 1, 6, 6, 0.65, 3), (3, 1, 6.5, 6.5, 0.65, 3), (4, 1, 3.2, 3.2, 0, 0), (5, 1, 1.5, 1.5, 0.65, 3),
  (6, 1, 5.2, 5.2, 0.65, 3), (7, 1, 3.9, 3.9, 0.65, 3), (8, 1, 5, 5, 0.65, 3);
CREATE TABLE ProdutoAux (Produto INT PRIMARY KEY, VendaComBarra TINYINT DEFAULT 0, ReceitaAgronomica SMALLINT DEFAULT 0);
CREATE TABLE ProdutoUnidade (Produto INT, UN VARCHAR(6) COLLATE NOCASE, Quantidade MONEY DEFAULT 1, QtdMinVenda MONEY DEFAULT 0,
  QtdMaxVenda MONEY DEFAULT 0, QtdMultiploVenda MONEY DEFAULT 0, PlataformaMinVenda TINYINT DEFAULT 0,
  PlataformaMaxVenda TINYINT DEFAULT 0, PlataformaQtdMultiplo TINYINT DEFAULT 0, PorcentagemToleranciaUnitaria MONEY,
  PRIMARY KEY (Produto, UN));
INSERT INTO ProdutoUnidade (Produto, UN) VALUES (1, 'UN'), (2, 'UN'), (3, 'UN'), (4, 'KG'), (5, 'UN'), (6, 'L'), (7, 'L'), (8, 'UN');
CREATE TABLE ProdutoBarra (Barra VARCHAR(20) COLLATE NOCASE PRIMARY KEY, Produto INT, Quantidade MONEY DEFAULT 1,
  UnidadeBarra VARCHAR(6) COLLATE NOCASE, IgnorarNFe TINYINT DEFAULT 0, BarraTexto VARCHAR(20) COLLATE NOCASE DEFAULT '');
INSERT INTO ProdutoBarra (Barra, Produto, UnidadeBarra) VALUES ('7891000100103', 1, 'UN'), ('7891000200209', 2, 'UN'),
  ('7891000300305', 3, 'UN'), ('7891000400401', 4, 'KG'), ('7891000500507', 5, 'UN'),
  ('7891000800805', 8, 'UN');
CREATE TABLE ProdutoCreditoST (Filial INT, Produto INT, ST MONEY, QuantidadeAtual MONEY);
CREATE TABLE ProdutoUF (Controle INT PRIMARY KEY, Produto INT, UF VARCHAR(2) COLLATE NOCASE,
  CodigoBeneficioFiscal VARCHAR(10) COLLATE NOCASE, CSTBenef VARCHAR(3) COLLATE NOCASE);
CREATE TABLE ProdutoPrecoDiferenciado (Controle INT PRIMARY KEY, Produto INT, ListaPreco INT, Quantidade MONEY, Valor MONEY,
  PercDesconto MONEY, InicioValidade DATETIME, FimValidade DATETIME, Unidade VARCHAR(6) COLLATE NOCASE, AbrangerGrupoPreco TINYINT);
CREATE TABLE ProdutoArquivo (Produto INT, Item INT, Arquivo VARCHAR(255) COLLATE NOCASE, Tipo TINYINT DEFAULT 0, DataAlt DATETIME);
INSERT INTO ProdutoArquivo VALUES (1, 1, '1.png', 0, '2025/01/01 00:00:00.000');
CREATE TABLE SacolaEconomica (Descricao VARCHAR(50) COLLATE NOCASE, Produto INT, Unidade VARCHAR(6) COLLATE NOCASE,
  Quantidade MONEY, Preco MONEY);

-- Tributação: alíquota (por região do estado), NCM, IBPT, PIS/COFINS, ANP, IBS/CBS.
CREATE TABLE UfRegiao (Estado VARCHAR(2) COLLATE NOCASE PRIMARY KEY, Regiao INT, CodigoIBGE INT, IBSUF MONEY DEFAULT 0,
  PercIcmsInterno MONEY DEFAULT 0);
INSERT INTO UfRegiao VALUES ('SP', 1, 35, 0, 18), ('RJ', 1, 33, 0, 20), ('MG', 1, 31, 0, 18);
CREATE TABLE Aliquota (Codigo INT, Regiao INT, FilialAliq INT DEFAULT 0, ClassificacaoAliquota TINYINT DEFAULT 1,
  Nome VARCHAR(50) COLLATE NOCASE, SituacaoTributaria TINYINT DEFAULT 0, SituacaoTributariaSIMPLES VARCHAR(3) COLLATE NOCASE DEFAULT '',
  Tributario VARCHAR(1) COLLATE NOCASE DEFAULT 'T', AliqVendaIntegral MONEY DEFAULT 0, AliqVenda MONEY DEFAULT 0,
  IndiceReducao MONEY DEFAULT 1);
INSERT INTO Aliquota VALUES (1, 1, 0, 1, 'TRIBUTADO 18%', 0, '102', 'T', 18, 18, 1),
  (2, 1, 0, 1, 'SUBSTITUICAO TRIBUTARIA', 60, '500', 'F', 0, 0, 1);
CREATE TABLE LivNCMUF (NCM VARCHAR(10) COLLATE NOCASE, UF VARCHAR(2) COLLATE NOCASE, PercFundoPobreza MONEY DEFAULT 0,
  ICMS MONEY DEFAULT 0);
CREATE TABLE TabelaNCMIBPT (Codigo VARCHAR(8) COLLATE NOCASE, UF VARCHAR(2) COLLATE NOCASE, EX VARCHAR(2) COLLATE NOCASE DEFAULT '',
  ImportadoFederal MONEY DEFAULT 0, NacionalFederal MONEY DEFAULT 0, Estadual MONEY DEFAULT 0, Municipal MONEY DEFAULT 0,
  Chave VARCHAR(20) COLLATE NOCASE DEFAULT '');
INSERT INTO TabelaNCMIBPT (Codigo, UF, NacionalFederal, Estadual, Chave) VALUES ('10063021', 'SP', 4.2, 12, '0F1E2D'),
  ('22021000', 'SP', 13.45, 18, '0F1E2D');
CREATE TABLE LivNCMRegra (Regra VARCHAR(50) COLLATE NOCASE DEFAULT '', NCM VARCHAR(12) COLLATE NOCASE DEFAULT '',
  DataAlt DATETIME, OperadorAlt INT DEFAULT 0, DataTransmissao DATETIME, id FLOAT DEFAULT 0);
CREATE TABLE TabelaCSTPis (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(100) COLLATE NOCASE, CalculaPIS TINYINT DEFAULT 0);
CREATE TABLE TabelaCSTCofins (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(100) COLLATE NOCASE, CalculaCofins TINYINT DEFAULT 0);
INSERT INTO TabelaCSTPis VALUES (1, 'OPERACAO TRIBUTAVEL', 1), (6, 'ALIQUOTA ZERO', 0);
INSERT INTO TabelaCSTCofins VALUES (1, 'OPERACAO TRIBUTAVEL', 1), (6, 'ALIQUOTA ZERO', 0);
CREATE TABLE TabelaANP (Codigo INT PRIMARY KEY, CodigoANP FLOAT, Descricao VARCHAR(100) COLLATE NOCASE);
CREATE TABLE TabelaCST_IBS_CBS (Codigo VARCHAR(5) COLLATE NOCASE PRIMARY KEY, Descricao VARCHAR(100) COLLATE NOCASE DEFAULT '',
  ind_gIBSCBS TINYINT DEFAULT 0, ind_gIBSCBSMono TINYINT DEFAULT 0, ind_gRed TINYINT DEFAULT 0, ind_gDif TINYINT DEFAULT 0,
  ind_gTransfCred TINYINT DEFAULT 0);

-- Pagamento: condições (dinheiro, cartão, PIX, cheque), tipos de conta, portadores e convênios bancários.
CREATE TABLE TipoContasGeral (Codigo INT PRIMARY KEY, Nome VARCHAR(50) COLLATE NOCASE, TipoAcao INT DEFAULT 0,
  Grupo TINYINT DEFAULT 0, ImprimeBoleto TINYINT DEFAULT 0);
INSERT INTO TipoContasGeral VALUES (1, 'DINHEIRO', 0, 1, 0), (2, 'CARTAO', 0, 2, 0), (3, 'PIX', 0, 3, 0), (4, 'CHEQUE', 0, 4, 0),
  (11, 'BOLETO', 1, 1, 1);
-- SmartPOS: the payments a terminal hands to the handheld POS, and the transactions the POS app writes back.
CREATE TABLE TEFCaldaRioPOS (Controle VARCHAR(50) COLLATE NOCASE PRIMARY KEY, TEFTransacaoControle FLOAT, DataHora DATETIME,
  Terminal INT, TerminalSequencia INT, CondicaoPgto INT, Valor MONEY, Origem TINYINT DEFAULT 0, DataAlt DATETIME, OperadorAlt INT);
CREATE TABLE TEFTransacao (Controle INT PRIMARY KEY, DataHoraTransacao DATETIME, CodigoModalidade VARCHAR(10) COLLATE NOCASE,
  NomeModalidade VARCHAR(50) COLLATE NOCASE, Valor MONEY, NSU FLOAT, NSUAutorizador VARCHAR(20) COLLATE NOCASE,
  CodigoAutorizadora VARCHAR(10) COLLATE NOCASE, NomeInstituicao VARCHAR(50) COLLATE NOCASE, NumeroParcelas VARCHAR(10) COLLATE NOCASE,
  BandeiraNFCe VARCHAR(10) COLLATE NOCASE, NumeroAutorizacaoNFCe VARCHAR(150) COLLATE NOCASE, PrimeiraVia TEXT, SegundaVia TEXT,
  Filial INT, Terminal INT, Origem TINYINT DEFAULT 0, Alterado TINYINT DEFAULT 1, Confirmar TINYINT DEFAULT 1,
  StatusSincronizacao TINYINT DEFAULT 0, ControleOrigem FLOAT, CNPJCredenciadoraNFCe VARCHAR(50) COLLATE NOCASE DEFAULT '',
  DataAlt DATETIME, OperadorAlt INT, DataTransmissao DATETIME);
CREATE TABLE TEFTransacaoTituloParcelas (Guid UNIQUEIDENTIFIER PRIMARY KEY, TEFTransacaoControle FLOAT DEFAULT 0, TEFTransacaoGuid UNIQUEIDENTIFIER,
  TituloParcelasControle FLOAT DEFAULT 0, DataAlt DATETIME, OperadorAlt INT DEFAULT 0, DataTransmissao DATETIME, id FLOAT DEFAULT 0);
CREATE TABLE CartaoVinculoTEFTransacao (CartaoCodigo INT, CodigoBandeira VARCHAR(10) COLLATE NOCASE, NomeBandeira VARCHAR(50) COLLATE NOCASE,
  CodigoModalidade VARCHAR(10) COLLATE NOCASE, NomeModalidade VARCHAR(50) COLLATE NOCASE, NomeInstituicao VARCHAR(50) COLLATE NOCASE);
CREATE TABLE Portador (Codigo INT PRIMARY KEY, Nome VARCHAR(50) COLLATE NOCASE, Banco VARCHAR(10) COLLATE NOCASE);
CREATE TABLE ConvenioBanco (Banco INT, Tipo TINYINT DEFAULT 0, Inativo TINYINT DEFAULT 0, CertificadoBase64 TEXT COLLATE NOCASE DEFAULT '',
  CertificadoSenha VARCHAR(50) COLLATE NOCASE DEFAULT '', ChaveMaster VARCHAR(200) COLLATE NOCASE DEFAULT '',
  CobOnlineChave5 VARCHAR(200) COLLATE NOCASE DEFAULT '', CobOnlineChave3 VARCHAR(200) COLLATE NOCASE DEFAULT '');
CREATE TABLE CondicoesPgto (Codigo INT PRIMARY KEY, Nome VARCHAR(50) COLLATE NOCASE, IndiceFormaPgto TINYINT, ExibirNoPDV TINYINT DEFAULT 1,
  Parcelas TINYINT DEFAULT 1, Dias1 SMALLINT DEFAULT 0, Dias2 SMALLINT DEFAULT 0, Dias3 SMALLINT DEFAULT 0, Dias4 SMALLINT DEFAULT 0,
  Dias5 SMALLINT DEFAULT 0, Dias6 SMALLINT DEFAULT 0, Dias7 SMALLINT DEFAULT 0, Dias8 SMALLINT DEFAULT 0, Dias9 SMALLINT DEFAULT 0,
  Dias10 SMALLINT DEFAULT 0, TipoContas SMALLINT, TipoContasJuroFin SMALLINT DEFAULT 0, TipoContasPortador INT DEFAULT 0,
  NaoImpJuroFinECF TINYINT DEFAULT 0, ImpComprovAprazo TINYINT DEFAULT 0, ImpComprovAprazoComProdutos TINYINT DEFAULT 0,
  ImpCarne TINYINT DEFAULT 0, CDCI TINYINT DEFAULT 0, IndiceNFe TINYINT, JuroPrecoVenda MONEY DEFAULT 0, TipoCartao TINYINT DEFAULT 0,
  PDVTeclaAtalho VARCHAR(5) COLLATE NOCASE DEFAULT '', ValorAdicionalParcela MONEY DEFAULT 0, PDVOrdem INT DEFAULT 0,
  TipoFinanciamento TINYINT DEFAULT 0, Indice MONEY DEFAULT 0, TipoJuroFinanceiro TINYINT DEFAULT 0, ValorMinParcelamento MONEY DEFAULT 0,
  TipoValorMinimo INT DEFAULT 0);
INSERT INTO CondicoesPgto (Codigo, Nome, IndiceFormaPgto, TipoContas, IndiceNFe, TipoCartao, PDVTeclaAtalho, PDVOrdem) VALUES
  (1, 'DINHEIRO', 3, 1, 1, 0, 'D', 1), (2, 'CARTAO CREDITO', 8, 2, 3, 3, 'C', 2), (3, 'PIX', 10, 3, 17, 122, 'P', 3),
  (4, 'CHEQUE', 2, 4, 2, 0, 'Q', 4);
-- A prazo no boleto (30 e 60 dias): as parcelas viram títulos da retaguarda, cujo boleto sai depois da venda.
INSERT INTO CondicoesPgto (Codigo, Nome, IndiceFormaPgto, TipoContas, IndiceNFe, TipoCartao, PDVTeclaAtalho, PDVOrdem, Parcelas, Dias1, Dias2)
  VALUES (5, 'BOLETO 30/60', 5, 11, 15, 0, 'B', 5, 2, 30, 60);
CREATE TABLE CondicoesPgtoValidacao (Guid UNIQUEIDENTIFIER PRIMARY KEY, CondicoesPgtoCodigo SMALLINT DEFAULT 0,
  Campo VARCHAR(50) COLLATE NOCASE DEFAULT '', Codigo VARCHAR(50) COLLATE NOCASE DEFAULT '');
CREATE TABLE Convenio (Codigo INT PRIMARY KEY, Nome VARCHAR(50) COLLATE NOCASE, PercDesconto MONEY DEFAULT 0,
  ComprovanteComProdutos TINYINT DEFAULT 0);
CREATE TABLE ConvenioDesconto (Convenio INT, Tipo INT, Grupo INT, Produto INT, Desconto MONEY DEFAULT 0, ValorProduto MONEY DEFAULT 0);
-- Convênio 1: 10% em geral, 20% no produto 1 e o produto 3 pelo preço fixo de 8,99.
INSERT INTO Convenio VALUES (1, 'SERVIDORES MUNICIPAIS', 10, 0);
INSERT INTO ConvenioDesconto VALUES (1, 0, 0, 1, 20, 0), (1, 0, 0, 3, 0, 8.99);
CREATE TABLE ConvenioPlaca (Controle FLOAT PRIMARY KEY, Convenio SMALLINT, Placa VARCHAR(8) COLLATE NOCASE,
  NomeCliente VARCHAR(100) COLLATE NOCASE, ModeloMarca VARCHAR(50) COLLATE NOCASE, Cor VARCHAR(30) COLLATE NOCASE,
  AnoFabricacao INT, AnoModelo INT, DataAlt DATETIME, OperadorAlt INT, DataTransmissao DATETIME, id FLOAT);
CREATE TABLE TEFAutorizadoraCNPJ (Controle FLOAT PRIMARY KEY, CodigoAutorizadora VARCHAR(50) COLLATE NOCASE DEFAULT '',
  CNPJ VARCHAR(20) COLLATE NOCASE DEFAULT '', DataAlt DATETIME, OperadorAlt INT, DataTransmissao DATETIME, id FLOAT);

CREATE TABLE Cidade (Codigo INT PRIMARY KEY, Nome VARCHAR(60) COLLATE NOCASE, CodigoMunicipioFOL INT, UF VARCHAR(2) COLLATE NOCASE,
  IBSMun MONEY DEFAULT 0);
INSERT INTO Cidade VALUES (3550308, 'SAO PAULO', 3550308, 'SP', 0), (3304557, 'RIO DE JANEIRO', 3304557, 'RJ', 0);
CREATE TABLE LivPaises (Codigo INT PRIMARY KEY, Nome VARCHAR(60) COLLATE NOCASE);
INSERT INTO LivPaises VALUES (1058, 'BRASIL');

CREATE TABLE Transportadora (Codigo INT PRIMARY KEY, Nome VARCHAR(60) COLLATE NOCASE, RazaoSocial VARCHAR(60) COLLATE NOCASE,
  Endereco VARCHAR(60) COLLATE NOCASE, NumeroEndereco VARCHAR(10) COLLATE NOCASE, EnderecoComplemento VARCHAR(60) COLLATE NOCASE,
  Bairro VARCHAR(40) COLLATE NOCASE, Cidade VARCHAR(40) COLLATE NOCASE, CodigoCidade INT, CEP VARCHAR(9) COLLATE NOCASE,
  UF VARCHAR(2) COLLATE NOCASE, Fone VARCHAR(20) COLLATE NOCASE, Email VARCHAR(100) COLLATE NOCASE, Documento VARCHAR(18) COLLATE NOCASE,
  TipoDocumento TINYINT, RG VARCHAR(20) COLLATE NOCASE, IE VARCHAR(20) COLLATE NOCASE, TipoFretePadrao SMALLINT DEFAULT 0,
  Inativo TINYINT DEFAULT 0, DataAlt DATETIME, OperadorAlt INT, DataTransmissao DATETIME);
CREATE TABLE Motivo (Codigo INT PRIMARY KEY, Nome VARCHAR(100) COLLATE NOCASE NOT NULL, Tipo TINYINT NOT NULL, DataAlt DATETIME,
  OperadorAlt INT, DataTransmissao DATETIME, id FLOAT);
INSERT INTO Motivo (Codigo, Nome, Tipo) VALUES (1, 'DESISTENCIA DO CLIENTE', 1);
CREATE TABLE Textos (Codigo INT PRIMARY KEY, Nome TEXT COLLATE NOCASE);
CREATE TABLE CompumateModulosContrato (Documento VARCHAR(18) COLLATE NOCASE, Modulo INT);
-- Os documentos de cobrança do fornecedor do sistema (frmCobranca): um boleto a confirmar e uma nota já recebida.
CREATE TABLE DranolixCobranca (Controle INT PRIMARY KEY, Status TINYINT, StatusPagamento TINYINT, AnoMes VARCHAR(7), TipoDocumento TINYINT,
  DataVcto DATETIME, Barra VARCHAR(60), Arquivo VARCHAR(255), DataEmissao DATETIME, Nota INT, Serie VARCHAR(3), DataAlt DATETIME, Sincronizar TINYINT);
INSERT INTO DranolixCobranca VALUES (1, 1, 0, '2025/01', 0, '2025/01/10', '23790000000000000000000000000000000000000000000', 'boleto202501.pdf',
  '2025/01/02', 0, '', '2025/01/02', 0), (2, 2, 0, '2025/01', 1, '2025/01/10', '', 'nota202501.pdf', '2025/01/02', 1, '1', '2025/01/02', 0);

-- Cliente, extrato e liquidação: listas de pesquisa, operador e tipos da liquidação, vale troco devolvido, contatos,
-- permissões do formulário ExtratoCliente, CEP, e a sequência do procedimento RetornaIDTerminal.
INSERT INTO ConfigRelatorio VALUES ('TIPOTROCO', '66'), ('TIPOPGTODINHEIRO', '1'), ('LiquidacaoMultiplaDeTitulos', '0'),
  ('DiasMulta', '0'), ('DiasCarenciaJuro', '0'), ('TerminalPDVGerarBoletoCaldaRio', '1');
INSERT INTO ListaPesquisa (Codigo, NomeLista, Titulo, Base, Tabela, [FROM], [WHERE], WhereParam, Observacao, [ORDER], PesquisarPor, ListaGrande, FROMSQL, NDigitosPesquisa, [GROUP]) VALUES
  (2, 'FORCLI', 'Clientes', 'GERAL', 'Forcli', 'Forcli', 'Forcli.Inativo = 0', '', '', 'Forcli.Nome', 'Forcli.Nome', 0, '', 0, ''),
  (3, 'FILIAL', 'Filiais', 'CRP0001', 'Filial', 'Filial', 'Filial.Inativo = 0', '', '', 'Filial.Nome', 'Filial.Nome', 0, '', 0, ''),
  (4, 'CIDADE', 'Cidades', 'GERAL', 'Cidade', 'Cidade', '', '', '', 'Cidade.Nome', 'Cidade.Nome', 0, '', 0, ''),
  (5, 'LIVPAISES', 'Países', 'GERAL', 'LivPaises', 'LivPaises', '', '', '', 'LivPaises.Nome', 'LivPaises.Nome', 0, '', 0, '');
INSERT INTO ListaPesquisaItem (CodigoLista, Campo, Descricao, Numero, Decimais, Tamanho, Ordem) VALUES
  (2, 'Forcli.Codigo', 'Código', 1, 0, 1000, 1), (2, 'Forcli.Nome', 'Nome', 2, 0, 4000, 2), (2, 'Forcli.Documento', 'Documento', 3, 0, 2000, 3),
  (3, 'Filial.Codigo', 'Código', 1, 0, 1000, 1), (3, 'Filial.Nome', 'Nome', 2, 0, 4000, 2),
  (4, 'Cidade.Codigo', 'Código', 1, 0, 1200, 1), (4, 'Cidade.Nome', 'Nome', 2, 0, 4000, 2), (4, 'Cidade.UF', 'UF', 3, 0, 500, 3),
  (5, 'LivPaises.Codigo', 'Código', 1, 0, 1000, 1), (5, 'LivPaises.Nome', 'Nome', 2, 0, 4000, 2);
-- A lista aberta pelo serviço (MontaListaSQL) ordena por ListaPesquisaItem.Controle.
ALTER TABLE ListaPesquisaItem ADD Controle INT;
ALTER TABLE Operador ADD DescontoMaximoLiquidacao MONEY DEFAULT 0;
ALTER TABLE TipoContasGeral ADD Inativo TINYINT DEFAULT 0;
ALTER TABLE TipoContasGeral ADD FormaPgtoVinculada INT DEFAULT 0;
INSERT INTO TipoContasGeral (Codigo, Nome, TipoAcao, Grupo) VALUES (10, 'VENDA A PRAZO', 1, 1), (60, 'DESCONTO', -1, 2), (65, 'JUROS', 1, 3), (66, 'TROCO', 0, 3);
ALTER TABLE CondicoesPgto ADD ClienteParaFaturamento INT DEFAULT 0;
ALTER TABLE CondicoesPgto ADD TipoContasClienteParaFaturamento INT DEFAULT 0;
ALTER TABLE ValeTroco ADD DataRetorno DATETIME;
ALTER TABLE ValeTroco ADD CaixaRetorno INT DEFAULT 0;
ALTER TABLE ValeTroco ADD TerminalRetorno INT DEFAULT 0;
ALTER TABLE ValeTroco ADD FilialRetorno INT DEFAULT 0;
ALTER TABLE ValeTroco ADD OperadorRetorno INT DEFAULT 0;
ALTER TABLE ValeTroco ADD ValorUtilizado MONEY DEFAULT 0;
ALTER TABLE ValeTroco ADD DataAlt DATETIME;
ALTER TABLE ValeTroco ADD OperadorAlt INT;
-- Cheques da venda (frmCheques) e o vale troco como pagamento: a condição VALE TROCO e o vale 5001 da cliente 2.
CREATE TABLE Cheques (Controle INT PRIMARY KEY, RecPag TINYINT, Filial INT, Documento VARCHAR(18) COLLATE NOCASE,
  NomeEmitente VARCHAR(60) COLLATE NOCASE, Banco INT, Agencia INT, Conta FLOAT, Cheque INT, Comp INT, TipoCheque TINYINT, DataVcto DATETIME,
  Observacao VARCHAR(200) COLLATE NOCASE, DataVctoOriginal DATETIME, Data DATETIME, Valor MONEY, CodigoForcli INT, Nome VARCHAR(60) COLLATE NOCASE,
  Lote INT, BancoDestino INT, Serie VARCHAR(10) COLLATE NOCASE, CMC7 VARCHAR(40) COLLATE NOCASE, Convenio INT, DataAlt DATETIME, OperadorAlt INT);
INSERT INTO CondicoesPgto (Codigo, Nome, IndiceFormaPgto, TipoContas, IndiceNFe, TipoCartao, PDVTeclaAtalho, PDVOrdem) VALUES
  (6, 'VALE TROCO', 6, 0, 5, 0, 'V', 6);
INSERT INTO ValeTroco (NumVale, Data, Filial, Caixa, Terminal, Forcli, Valor, Obs, GeradoPor, OperadorEmissao, GuidNotaEmissao)
  VALUES (5001, '2025/01/02', 1, 1, 1, 2, 20, '', '2', 1, 'b6a7f1d2-0c3e-4d5f-8a9b-1c2d3e4f5a6b');
-- O vale crédito na liquidação (tipo 5) e o valor mínimo do troco que emite um vale.
INSERT INTO TipoContasGeral (Codigo, Nome, TipoAcao, Grupo) VALUES (5, 'VALE CREDITO', 0, 5);
INSERT INTO ConfigRelatorio VALUES ('TIPOBAIXAVALECREDITO', '5'), ('TerminalPDVValorMinimoVALETROCO', '1');
CREATE TABLE CRPEmpresa (Codigo INT PRIMARY KEY, EmpresaCTB INT DEFAULT 0, ContaJuroR INT DEFAULT 0, ContaJuroP INT DEFAULT 0);
INSERT INTO CRPEmpresa (Codigo) VALUES (1);
CREATE TABLE Situacao (Codigo INT PRIMARY KEY, Nome VARCHAR(50) COLLATE NOCASE);
INSERT INTO Situacao VALUES (1, 'EM CARTEIRA');
CREATE TABLE OperadorEsquema (CodOperador INT, Esquema INT);
CREATE TABLE Formulario (Sistema INT, Esquema INT, CodProg INT);
CREATE TABLE CadProg (Codigo INT PRIMARY KEY, Formulario VARCHAR(50) COLLATE NOCASE);
CREATE TABLE FormularioPermissao (Sistema INT, Esquema INT, Formulario VARCHAR(50) COLLATE NOCASE, CodigoPermissao INT);
CREATE TABLE OperadorFilial (Operador INT, Filial INT);
CREATE TABLE SequenciaTerminal (Terminal INT PRIMARY KEY, Ultimo INT DEFAULT 0);
CREATE TABLE Contato (Controle INT PRIMARY KEY, OrigemTabela VARCHAR(30) COLLATE NOCASE, OrigemCodigo INT, Contato VARCHAR(60) COLLATE NOCASE,
  DDI VARCHAR(5) COLLATE NOCASE DEFAULT '', DDD VARCHAR(5) COLLATE NOCASE DEFAULT '', Fone VARCHAR(20) COLLATE NOCASE DEFAULT '',
  Email VARCHAR(200) COLLATE NOCASE DEFAULT '', DataNasc DATETIME, DataAlt DATETIME, OperadorAlt INT);
CREATE TABLE ContatoTipoCad (Codigo INT PRIMARY KEY, Nome VARCHAR(30) COLLATE NOCASE, Inativo TINYINT DEFAULT 0);
INSERT INTO ContatoTipoCad VALUES (1, 'Comercial', 0), (2, 'Financeiro', 0), (3, 'NF-e', 0), (6, 'WhatsApp', 0), (7, 'Celular', 0);
CREATE TABLE ContatoTipo (Controle INT PRIMARY KEY, ContatoControle INT, Tipo INT, DataAlt DATETIME, OperadorAlt INT);
CREATE TABLE Telefone (Controle INT PRIMARY KEY, Codigo INT, TabelaOrigem VARCHAR(30) COLLATE NOCASE, Tipo INT DEFAULT 0,
  DDD VARCHAR(5) COLLATE NOCASE DEFAULT '', Fone VARCHAR(20) COLLATE NOCASE DEFAULT '', Contato VARCHAR(60) COLLATE NOCASE DEFAULT '',
  DataAlt DATETIME, OperadorAlt INT);
-- O fone do cliente 2, de que o Forcli.Fone se refaz (frmClienteContatos.GravaFone: '(DDD) Fone' de cada linha).
INSERT INTO Telefone VALUES (1, 2, 'Forcli', '', '11', '99999-0000', '', '2025/01/01 08:00:00.000', 1);
CREATE TABLE Email (Controle INT PRIMARY KEY, Forcli INT, Tipo VARCHAR(30) COLLATE NOCASE DEFAULT '', Email VARCHAR(200) COLLATE NOCASE,
  DataAlt DATETIME, OperadorAlt INT);
CREATE TABLE CEP (CEP VARCHAR(9) COLLATE NOCASE PRIMARY KEY, Endereco VARCHAR(60) COLLATE NOCASE, Bairro VARCHAR(40) COLLATE NOCASE,
  CodigoCidade INT, UF VARCHAR(2) COLLATE NOCASE);
INSERT INTO CEP VALUES ('01310100', 'AVENIDA PAULISTA', 'BELA VISTA', 3550308, 'SP'), ('20040002', 'RUA DA ASSEMBLEIA', 'CENTRO', 3304557, 'RJ');


-- Comandas (frmComanda): o cartão (ComandaCadastro), os itens em aberto (Comanda), a cópia carregada em cada terminal
-- (ComandaTemp, mesmo Controle), observações, transferências, o histórico das baixas, promoções e tele-entregas.
-- A comanda se liga na carga com um módulo 86 em CompumateModulosContrato para o documento da filial.
INSERT INTO ConfigRelatorio VALUES ('TerminalPDVComandaInformarNumeroItem', '1'),
  ('ConfiguracoesFechamentoCaixaPDV', ',SUPRIMENTO=+,SANGRIA=-,DINHEIRO=+'), ('TerminalPDVCaixaValorMaximoNegativar', '0,01');
CREATE TABLE ComandaCadastro (Codigo INT PRIMARY KEY, Cliente INT DEFAULT 0, Bloqueada TINYINT DEFAULT 0);
INSERT INTO ComandaCadastro VALUES (10, 2, 0), (11, 0, 0), (12, 0, 0);
CREATE TABLE Comanda (Controle FLOAT PRIMARY KEY, Comanda FLOAT, Mesa FLOAT DEFAULT 0, Produto FLOAT, Quantidade MONEY,
  QuantidadePaga MONEY DEFAULT 0, Rateio INT DEFAULT 1, ValorUnitario MONEY, ValorComplemento MONEY DEFAULT 0, Status INT DEFAULT 0,
  Encerrada TINYINT DEFAULT 0, Data DATETIME, DataProducaoIni DATETIME, DataProducaoFim DATETIME, DataEntrega DATETIME,
  ComboQuantidade MONEY DEFAULT 0, ProdutoCombo FLOAT DEFAULT 0, ProdutoComboControle FLOAT DEFAULT 0,
  Observacao VARCHAR(200) COLLATE NOCASE DEFAULT '', Vendedor INT DEFAULT 0, Guid VARCHAR(40) COLLATE NOCASE,
  StatusSeparando INT DEFAULT 0, ControleGuid UNIQUEIDENTIFIER, id FLOAT, DataTransmissao DATETIME, DataAlt DATETIME, OperadorAlt INT);
INSERT INTO Comanda (Controle, Comanda, Produto, Quantidade, ValorUnitario, Encerrada, Data, Vendedor) VALUES
  (1, 11, 3, 2, 9.99, 1, '2025/01/01 12:00:00.000', 1), (2, 11, 5, 1, 2.75, 1, '2025/01/01 12:05:00.000', 1);
CREATE TABLE ComandaTemp (Controle FLOAT, PDVTerminal INT, Comanda FLOAT, Mesa FLOAT DEFAULT 0, Produto FLOAT,
  ProdutoNome VARCHAR(120) COLLATE NOCASE, Quantidade MONEY, QuantidadePaga MONEY DEFAULT 0, Rateio INT DEFAULT 1, ValorUnitario MONEY,
  ValorComplemento MONEY DEFAULT 0, Status INT DEFAULT 0, Encerrada TINYINT DEFAULT 0, Data DATETIME, DataProducaoIni DATETIME,
  DataProducaoFim DATETIME, DataEntrega DATETIME, ComboQuantidade MONEY DEFAULT 0, ProdutoCombo FLOAT DEFAULT 0,
  ProdutoComboControle FLOAT DEFAULT 0, Observacao VARCHAR(200) COLLATE NOCASE DEFAULT '', Vendedor INT DEFAULT 0,
  Guid VARCHAR(40) COLLATE NOCASE, StatusSeparando INT DEFAULT 0, ControleGuid UNIQUEIDENTIFIER, id FLOAT, DataTransmissao DATETIME,
  DataAlt DATETIME, OperadorAlt INT);
CREATE TABLE ComandaItemObservacao (Controle FLOAT PRIMARY KEY, ControleComanda FLOAT, Observacao VARCHAR(200) COLLATE NOCASE DEFAULT '',
  ValorSomSub MONEY DEFAULT 0, Qtde MONEY DEFAULT 0, DataAlt DATETIME, OperadorAlt INT);
INSERT INTO ComandaItemObservacao (Controle, ControleComanda, Observacao, ValorSomSub, Qtde) VALUES (1, 1, 'SEM GELO', 0, 1);
CREATE TABLE ComandaTransferencia (Controle FLOAT PRIMARY KEY, ControleComanda FLOAT, Comanda FLOAT, Mesa FLOAT, Produto FLOAT,
  Quantidade MONEY, QuantidadeTransferida MONEY, Rateio INT, ValorUnitario MONEY, Status INT, Encerrada TINYINT, Data DATETIME,
  DataProducaoIni DATETIME, DataProducaoFim DATETIME, DataEntrega DATETIME, ComboQuantidade MONEY, ProdutoCombo FLOAT,
  ProdutoComboControle FLOAT, ControleGuid VARCHAR(40) COLLATE NOCASE, Observacao VARCHAR(200) COLLATE NOCASE, Vendedor INT,
  Guid VARCHAR(40) COLLATE NOCASE, OperadorOrigem INT, ComandaOrigem FLOAT, MesaOrigem FLOAT, StatusSeparando INT, DataAlt DATETIME,
  OperadorAlt INT);
CREATE TABLE ComandaHistorico (Controle FLOAT PRIMARY KEY, Comanda FLOAT, Produto FLOAT, Quantidade MONEY, ValorUnitario MONEY,
  Encerrada TINYINT, Data DATETIME, DataProducaoIni DATETIME, DataProducaoFim DATETIME, DataEntrega DATETIME, ComboQuantidade MONEY,
  ProdutoCombo FLOAT, ProdutoComboControle FLOAT, ControleGuid VARCHAR(40) COLLATE NOCASE, DataHoraFechamento DATETIME,
  ControleMovimentoGuid VARCHAR(40) COLLATE NOCASE, Mesa FLOAT, Vendedor INT, Cliente INT, Status INT, Observacao VARCHAR(200) COLLATE NOCASE,
  StatusSeparando INT, ValorAdicional MONEY, ValorUnitarioOriginal MONEY, DataAlt DATETIME, OperadorAlt INT);
CREATE TABLE ComandaItemPromo (Produto FLOAT, Brinde FLOAT, QtdeApartirDe MONEY, QtdeBrinde MONEY, Unico TINYINT DEFAULT 0,
  Quantidade MONEY DEFAULT 0, ApartirDataHora DATETIME, AteDataHora DATETIME);
CREATE TABLE ComandaTeleEntrega (ComandaTeleEntrega FLOAT PRIMARY KEY, StatusPedido TINYINT DEFAULT 0);

-- Abastecimentos: o programa de automação das bombas grava uma linha por abastecimento, sem ControleMovimentoGuid
-- até a venda. A tela vira a de abastecimentos com Empresa.TipoEmpresaConfiguracao = 13.
CREATE TABLE MovimentoCombustivel (Controle FLOAT PRIMARY KEY, DataAbast DATETIME, CodProduto FLOAT, Bico VARCHAR(10) COLLATE NOCASE,
  Volume MONEY, PrecoUnitario MONEY, TotalPagar MONEY, Status VARCHAR(2) COLLATE NOCASE DEFAULT '00',
  Abastecimento VARCHAR(100) COLLATE NOCASE DEFAULT '', TempoAbast VARCHAR(20) COLLATE NOCASE DEFAULT '',
  RegistroMemoria VARCHAR(20) COLLATE NOCASE DEFAULT '', TotalFinal MONEY DEFAULT 0, Checksum VARCHAR(20) COLLATE NOCASE DEFAULT '',
  ControleMovimentoGuid VARCHAR(40) COLLATE NOCASE, ControleMovimentoItemGuid VARCHAR(40) COLLATE NOCASE, DataAlt DATETIME, OperadorAlt INT);
INSERT INTO MovimentoCombustivel (Controle, DataAbast, CodProduto, Bico, Volume, PrecoUnitario, TotalPagar, Abastecimento, RegistroMemoria, TotalFinal) VALUES
  (1, '2025/01/01 08:10:00.000', 6, '01', 15.898, 6.29, 100, 'BOMBA 1', '1001', 100),
  (2, '2025/01/01 08:20:00.000', 7, '02', 10, 4.59, 45.9, 'BOMBA 1', '1002', 45.9),
  (3, '2025/01/01 08:30:00.000', 6, '01', 7.95, 6.29, 50.01, 'BOMBA 1', '1003', 50.01);

-- Os pedidos que o F9 do pagamento cria (NF-e modelo 55 da retaguarda), os status e o histórico do pedido, e a NF-e
-- de cada pedido (Status 8 gerada, até o emissor de NF-e autorizar: 3).
CREATE TABLE Movimento (Controle INT PRIMARY KEY, Filial INT, Forcli INT, Natureza VARCHAR(10) COLLATE NOCASE, CondicaoPgto INT,
  ListaPreco INT, PedidoCliente VARCHAR(100) COLLATE NOCASE, Representante INT, Nivel TINYINT, Data DATETIME, DataEntrega DATETIME,
  Comprovantes VARCHAR(200) COLLATE NOCASE DEFAULT '', PedidoFinalizado TINYINT DEFAULT 0, IndicadorPresenca INT DEFAULT 0,
  ValorProdutos MONEY DEFAULT 0, ValorAcrescimo MONEY DEFAULT 0, ValorDesconto MONEY DEFAULT 0, ValorNota MONEY DEFAULT 0,
  Transportadora INT DEFAULT 0, TipoFrete TINYINT DEFAULT 0, Nota INT DEFAULT 0, Serie VARCHAR(3) COLLATE NOCASE DEFAULT '',
  Especie VARCHAR(3) COLLATE NOCASE DEFAULT '', DataAlt DATETIME, OperadorAlt INT);
CREATE TABLE MovimentoItem (Controle INT PRIMARY KEY, ItemControle INT, Item INT, Produto INT, Descricao VARCHAR(120) COLLATE NOCASE,
  Quantidade MONEY, ValorUnitario MONEY, UN VARCHAR(6) COLLATE NOCASE, ValorDesconto MONEY DEFAULT 0, PercDesconto MONEY DEFAULT 0,
  TotalItem MONEY DEFAULT 0, DataAlt DATETIME, OperadorAlt INT);
CREATE TABLE MovimentoCondicaoPgto (Controle INT PRIMARY KEY, ItemControle INT, CondicaoPgto INT, Valor MONEY, ValorDesconto MONEY DEFAULT 0,
  ValorAcrescimo MONEY DEFAULT 0, Troco MONEY DEFAULT 0, DataVcto DATETIME, DataAlt DATETIME, OperadorAlt INT, DataTransmissao DATETIME);
CREATE TABLE StatusPedido (Codigo INT PRIMARY KEY, Nome VARCHAR(30) COLLATE NOCASE, Tipo TINYINT);
INSERT INTO StatusPedido VALUES (1, 'DIGITADO', 1), (2, 'FATURADO', 2);
CREATE TABLE HistoricoPedido (Controle INTEGER PRIMARY KEY, Movimento INT, Status INT, Texto VARCHAR(200) COLLATE NOCASE, Data DATETIME, Operador INT);
CREATE TABLE MovimentoNFE (Controle INT PRIMARY KEY, ControleOriginal INT, FilialNFE INT, NotaNFE INT, SerieNFE VARCHAR(3) COLLATE NOCASE,
  DataNFE DATETIME, ModeloNFe INT, Ambiente INT, Versao VARCHAR(10) COLLATE NOCASE, tpEmis INT, Status INT, StatusCancelar INT DEFAULT 0,
  DANFE INT DEFAULT 0, Chave VARCHAR(44) COLLATE NOCASE DEFAULT '', Protocolo VARCHAR(20) COLLATE NOCASE DEFAULT '', DataProtocolo DATETIME,
  MensagemErro TEXT COLLATE NOCASE DEFAULT '', DataAlt DATETIME, OperadorAlt INT);

-- Consulta GTIN: as consultas que os terminais enfileiram (Status 0), respondidas (3, ou 2 erro) pela consulta de GTIN; os NCM.
CREATE TABLE ConsultaGTIN (Controle INT PRIMARY KEY, Filial INT, GTIN VARCHAR(14) COLLATE NOCASE, Status TINYINT DEFAULT 0,
  xProd VARCHAR(120) COLLATE NOCASE DEFAULT '', NCM VARCHAR(10) COLLATE NOCASE DEFAULT '', CEST VARCHAR(10) COLLATE NOCASE DEFAULT '',
  MensagemConsulta VARCHAR(200) COLLATE NOCASE DEFAULT '', DataAlt DATETIME, OperadorAlt INT);
CREATE TABLE LivNCM (NCM VARCHAR(10) COLLATE NOCASE PRIMARY KEY, Nome VARCHAR(200) COLLATE NOCASE, DataAlt DATETIME, OperadorAlt INT);
