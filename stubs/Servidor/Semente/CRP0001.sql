-- Parte do substituto do serviço central da retaguarda: semente da base CRP0001 (filiais; contas a receber do cliente 2).

CREATE TABLE Filial (Codigo INT PRIMARY KEY, Nome VARCHAR(60) COLLATE NOCASE, RazaoSocial VARCHAR(60) COLLATE NOCASE,
  Endereco VARCHAR(60) COLLATE NOCASE DEFAULT '', Bairro VARCHAR(40) COLLATE NOCASE DEFAULT '', Cidade VARCHAR(40) COLLATE NOCASE DEFAULT '',
  CodigoCidade INT DEFAULT 0, CEP VARCHAR(9) COLLATE NOCASE DEFAULT '', UF VARCHAR(2) COLLATE NOCASE, Fone VARCHAR(20) COLLATE NOCASE DEFAULT '',
  Fax VARCHAR(20) COLLATE NOCASE DEFAULT '', Documento VARCHAR(18) COLLATE NOCASE DEFAULT '', TipoDocumento TINYINT DEFAULT 2,
  IE VARCHAR(20) COLLATE NOCASE DEFAULT '', Inativo TINYINT DEFAULT 0, TipoEmpresa TINYINT DEFAULT 0,
  NumeroEndereco VARCHAR(10) COLLATE NOCASE DEFAULT '', CodPais SMALLINT DEFAULT 1058, IM VARCHAR(20) COLLATE NOCASE DEFAULT '',
  CNAE VARCHAR(10) COLLATE NOCASE DEFAULT '', CNAENome VARCHAR(100) COLLATE NOCASE DEFAULT '',
  Enquadramento VARCHAR(20) COLLATE NOCASE DEFAULT '', CodTexto INT DEFAULT 0, CodigoRegimeTributario TINYINT DEFAULT 1,
  HorarioVerao TINYINT DEFAULT 0, CertificadoBase64 TEXT COLLATE NOCASE DEFAULT '', CertificadoSenha VARCHAR(50) COLLATE NOCASE DEFAULT '',
  NFCeTokenID INT DEFAULT 0, NFCeToken VARCHAR(50) COLLATE NOCASE DEFAULT '', FusoHorario VARCHAR(6) COLLATE NOCASE DEFAULT '-03:00',
  CodigoServico VARCHAR(10) COLLATE NOCASE DEFAULT '', LogoBase64 TEXT COLLATE NOCASE DEFAULT '',
  CaldaRioLogoTelaBase64 TEXT COLLATE NOCASE DEFAULT '', CaldaRioCor VARCHAR(20) COLLATE NOCASE DEFAULT '',
  CaldaRioCorItens VARCHAR(20) COLLATE NOCASE DEFAULT '', Pis MONEY DEFAULT 0, Cofins MONEY DEFAULT 0, NaoCalculaIPI TINYINT DEFAULT 0,
  SubtrairICMSBasePisCofinsVendas TINYINT DEFAULT 0, SubtrairSTcompraBasePisCofinsVendas TINYINT DEFAULT 0,
  ConfiguracaoCSTPIS TINYINT DEFAULT 0, UsarNFE TINYINT DEFAULT 0, SerieNFE VARCHAR(3) COLLATE NOCASE DEFAULT '1',
  NFCeQRCodeVersao VARCHAR(10) COLLATE NOCASE DEFAULT '2', CBS MONEY DEFAULT 0, RamoAtividadeFilial TINYINT DEFAULT 0);
INSERT INTO Filial (Codigo, Nome, RazaoSocial, Endereco, Bairro, Cidade, CodigoCidade, CEP, UF, Fone, Documento, IE,
  NumeroEndereco, CNAE, CodigoRegimeTributario, NFCeTokenID, NFCeToken, Pis, Cofins)
  VALUES (1, 'LOJA CENTRO', 'CALDARIO TESTE LTDA', 'AVENIDA PAULISTA', 'BELA VISTA', 'SAO PAULO', 3550308, '01310100', 'SP',
  '1130000000', '11222333000181', '111111111111', '1000', '4711302', 1, 1, '123456', 0.65, 3);

-- Contas a receber: tipos (grupo 1 a parcela, 2 os pagamentos, 3 juros e troco; TipoAcao o sinal no saldo: o troco, já
-- descontado do pagamento, não conta), os títulos
-- do cliente 2 (um vencido há 20 dias, dois a vencer e um pago), e as tabelas de trabalho do extrato e da liquidação.
CREATE TABLE TipoContas (Codigo INT PRIMARY KEY, Nome VARCHAR(50) COLLATE NOCASE, Grupo TINYINT DEFAULT 0, TipoAcao INT DEFAULT 0,
  VendaCompra TINYINT DEFAULT 1, SolicitarDigitacaoCheque TINYINT DEFAULT 0);
INSERT INTO TipoContas VALUES (1, 'DINHEIRO', 2, -1, 1, 0), (2, 'CARTAO', 2, -1, 1, 0), (3, 'PIX', 2, -1, 1, 0), (4, 'CHEQUE', 2, -1, 1, 1),
  (10, 'VENDA A PRAZO', 1, 1, 1, 0), (60, 'DESCONTO', 2, -1, 1, 0), (65, 'JUROS', 3, 1, 1, 0),
  (66, 'TROCO', 3, 0, 1, 0);
CREATE TABLE Titulo (Controle INT PRIMARY KEY, Titulo INT, Forcli INT, RecPag TINYINT DEFAULT 0, Filial INT DEFAULT 1,
  Serie VARCHAR(5) COLLATE NOCASE DEFAULT '', ControleNotaGuid VARCHAR(40) COLLATE NOCASE, DataAlt DATETIME, OperadorAlt INT);
INSERT INTO Titulo (Controle, Titulo, Forcli, RecPag, Filial, Serie) VALUES (1, 1001, 2, 0, 1, 'PDV'), (2, 1002, 2, 0, 1, 'PDV');
CREATE TABLE TituloParcelas (Controle INT PRIMARY KEY, ControleTitulo INT, Parcela INT, Tipo INT, Valor MONEY DEFAULT 0, Data DATETIME,
  DataVcto DATETIME, DataCompetencia DATETIME, DataContabil DATETIME, Portador INT DEFAULT 0, Situacao INT DEFAULT 0,
  Comentario VARCHAR(200) COLLATE NOCASE DEFAULT '', CentroIntegracao INT DEFAULT 0, Terminal INT DEFAULT 0, FilialOrigem INT DEFAULT 0,
  CodigoOperadoraCartao INT DEFAULT 0, Debito INT DEFAULT 0, Credito INT DEFAULT 0, ControleOrigemParcela FLOAT DEFAULT 0,
  DataAlt DATETIME, OperadorAlt INT);
INSERT INTO TituloParcelas (Controle, ControleTitulo, Parcela, Tipo, Valor, Data, DataVcto, Situacao) VALUES
  (1, 1, 1, 10, 100, strftime('%Y/%m/%d 00:00:00.000', 'now', '-50 days'), strftime('%Y/%m/%d 00:00:00.000', 'now', '-20 days'), 1),
  (2, 1, 2, 10, 100, strftime('%Y/%m/%d 00:00:00.000', 'now', '-50 days'), strftime('%Y/%m/%d 00:00:00.000', 'now', '+10 days'), 1),
  (3, 2, 1, 10, 80, strftime('%Y/%m/%d 00:00:00.000', 'now', '-40 days'), strftime('%Y/%m/%d 00:00:00.000', 'now', '-10 days'), 1),
  (4, 2, 1, 1, 80, strftime('%Y/%m/%d 00:00:00.000', 'now', '-12 days'), strftime('%Y/%m/%d 00:00:00.000', 'now', '-10 days'), 1),
  (5, 2, 2, 10, 50, strftime('%Y/%m/%d 00:00:00.000', 'now', '-40 days'), strftime('%Y/%m/%d 00:00:00.000', 'now', '+20 days'), 1);
CREATE TABLE TituloVinculado (Controle INT PRIMARY KEY, ControleLiquidacao FLOAT, ControleDaParcela FLOAT, Tipo INT, CodigoCartao INT,
  DataAlt DATETIME, OperadorAlt INT);
CREATE TABLE ExtratoCC (AutoNumero INTEGER PRIMARY KEY, IDTerminal INT, Controle INT, Titulo INT, Parc VARCHAR(10) COLLATE NOCASE,
  Parcela INT, Serie VARCHAR(5) COLLATE NOCASE DEFAULT '', Filial INT, Forcli INT, NomeForcli VARCHAR(60) COLLATE NOCASE, Situacao INT,
  Portador INT, DataVcto DATETIME, Comentario VARCHAR(200) COLLATE NOCASE DEFAULT '', SaldoParcela MONEY DEFAULT 0,
  JuroAtraso MONEY DEFAULT 0, PgtoComJuro TINYINT DEFAULT 0, PgtoSemJuro TINYINT DEFAULT 0, Apagar TINYINT DEFAULT 0,
  ControleTituloParcelas INT, COr TINYINT);
CREATE TABLE LiquidacaoTemp (AutoNumero INTEGER PRIMARY KEY, IDTerminal INT, Tipo INT, Valor MONEY DEFAULT 0, Troco MONEY DEFAULT 0,
  Portador INT DEFAULT 0, Situacao INT DEFAULT 0, DataPgto DATETIME, Comentario VARCHAR(200) COLLATE NOCASE DEFAULT '',
  NumVale VARCHAR(200) COLLATE NOCASE DEFAULT '', CodigoCartao INT DEFAULT 0, NumParcCartao INT DEFAULT 0,
  DatasVctoCartao VARCHAR(200) COLLATE NOCASE DEFAULT '', DiasPrazo INT DEFAULT 0, Debito INT DEFAULT 0, Credito INT DEFAULT 0,
  ControlesTEF VARCHAR(200) COLLATE NOCASE DEFAULT '', ValorUtilizado MONEY DEFAULT 0, ValorUtilizadoIndividual MONEY DEFAULT 0,
  ControleTituloPgto FLOAT DEFAULT 0);
