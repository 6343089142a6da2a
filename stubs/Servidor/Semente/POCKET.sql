-- Parte do substituto do serviço central da retaguarda: semente da base POCKET (versão da carga, preços, PIS/COFINS, regra fiscal).

CREATE TABLE versaoliberacaopda (Versao INT PRIMARY KEY, Data DATETIME);
INSERT INTO versaoliberacaopda VALUES (1, '2025/01/01 08:00:00.000');
CREATE TABLE Versao (Versao INT);
INSERT INTO Versao VALUES (1);
CREATE TABLE CaldaRioCarga (Versao INT, UF VARCHAR(2) COLLATE NOCASE, Filial INT, ListaPreco INT, ArquivoCarga TEXT);

-- Preços por lista (lidos pela função TabelaListaPreco): ListaOrigem 'Lista' ou 'Promocao'; validade nula = sem limite.
CREATE TABLE ListaPreco (Codigo INT PRIMARY KEY, Nome VARCHAR(50) COLLATE NOCASE);
INSERT INTO ListaPreco VALUES (1, 'VAREJO');
CREATE TABLE TabelaPreco (Lista INT, Produto INT, UN VARCHAR(6) COLLATE NOCASE, Preco MONEY, ListaOrigem VARCHAR(20) COLLATE NOCASE DEFAULT 'Lista',
  InicioValidade DATETIME, FimValidade DATETIME);
INSERT INTO TabelaPreco (Lista, Produto, UN, Preco) VALUES (1, 1, 'UN', 24.90), (1, 2, 'UN', 8.49), (1, 3, 'UN', 9.99),
  (1, 4, 'KG', 6.98), (1, 5, 'UN', 2.75), (1, 6, 'L', 6.29), (1, 7, 'L', 4.59), (1, 8, 'UN', 8);
CREATE TABLE ProdutoUnidade (Produto INT, UN VARCHAR(6) COLLATE NOCASE, Quantidade MONEY DEFAULT 1, QtdMinVenda MONEY DEFAULT 0,
  QtdMaxVenda MONEY DEFAULT 0, QtdMultiploVenda MONEY DEFAULT 0, PlataformaMinVenda TINYINT DEFAULT 0,
  PlataformaMaxVenda TINYINT DEFAULT 0, PlataformaQtdMultiplo TINYINT DEFAULT 0, PorcentagemToleranciaUnitaria MONEY,
  PRIMARY KEY (Produto, UN));
INSERT INTO ProdutoUnidade (Produto, UN) VALUES (1, 'UN'), (2, 'UN'), (3, 'UN'), (4, 'KG'), (5, 'UN'), (6, 'L'), (7, 'L'), (8, 'UN');

CREATE TABLE ProdutoPisCofins (Produto INT PRIMARY KEY, PIS MONEY DEFAULT 0, COFINS MONEY DEFAULT 0, CSTPis SMALLINT DEFAULT 1,
  CSTCofins SMALLINT DEFAULT 1, CalculaPIS TINYINT DEFAULT 1, CalculaCofins TINYINT DEFAULT 1);
INSERT INTO ProdutoPisCofins VALUES (1, 0.65, 3, 1, 1, 1, 1), (2, 0.65, 3, 1, 1, 1, 1), (3, 0.65, 3, 1, 1, 1, 1),
  (4, 0, 0, 6, 6, 0, 0), (5, 0.65, 3, 1, 1, 1, 1), (6, 0.65, 3, 1, 1, 1, 1), (7, 0.65, 3, 1, 1, 1, 1),
  (8, 0.65, 3, 1, 1, 1, 1);
CREATE TABLE ProdutoRegraFiscal (Produto FLOAT, Filial SMALLINT, CodigoRegra INT, Tributo VARCHAR(20) COLLATE NOCASE,
  CST VARCHAR(5) COLLATE NOCASE, ClassTrib VARCHAR(6) COLLATE NOCASE, pAliq NUMERIC(20,8), pRed NUMERIC(20,8),
  TipoAliq VARCHAR(50) COLLATE NOCASE, pRed_IBS_Trib VARCHAR(3) COLLATE NOCASE, pRed_CBS_Trib VARCHAR(3) COLLATE NOCASE,
  indMono INT, indMonoReten INT, indMonoRet INT, indMonoDif INT, BaseCalc VARCHAR(1000) COLLATE NOCASE,
  ClassificacaoTrib VARCHAR(1) COLLATE NOCASE);
