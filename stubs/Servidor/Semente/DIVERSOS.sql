-- Parte do substituto do serviço central da retaguarda: semente da base DIVERSOS (promoções Scanntech, fidelização).

CREATE TABLE ProdutoScanntech (Controle UNIQUEIDENTIFIER PRIMARY KEY, Identificador INT, Titulo VARCHAR(200) COLLATE NOCASE,
  Descricao VARCHAR(200) COLLATE NOCASE, Tipo VARCHAR(50) COLLATE NOCASE, Autor VARCHAR(50) COLLATE NOCASE, CondicaoQuantidade INT,
  CondicaoNome VARCHAR(200) COLLATE NOCASE, CondicaoBarra VARCHAR(50) COLLATE NOCASE, BeneficioQuantidade INT,
  BeneficioNome VARCHAR(200) COLLATE NOCASE, BeneficioBarra VARCHAR(50) COLLATE NOCASE, Preco MONEY, Desconto MONEY, Paga MONEY,
  DataInicio DATETIME, DataFim DATETIME, LimitePromocao INT, SomenteClienteCadastrado TINYINT DEFAULT 0,
  CondicaoPgto VARCHAR(100) COLLATE NOCASE DEFAULT '');
-- Promoção da própria casa (Autor COMPUMATE): leve 3 sabonetes, pague 2.
INSERT INTO ProdutoScanntech (Controle, Identificador, Titulo, Descricao, Tipo, Autor, CondicaoQuantidade, CondicaoNome, CondicaoBarra,
  BeneficioQuantidade, BeneficioNome, BeneficioBarra, Preco, Desconto, Paga, DataInicio, DataFim, LimitePromocao)
  VALUES ('5c1e0b6a-0000-4000-8000-000000000001', 1, 'LEVE 3 PAGUE 2', 'SABONETE LEVE 3 PAGUE 2', 'LLEVA_PAGA', 'COMPUMATE', 3,
  'SABONETE 90G', '7891000500507', 0, '', '0', 0, 0, 2, '2020/01/01 00:00:00.000', '2099/12/31 23:59:59.000', 0);
CREATE TABLE ScanntechFormaPgto (Controle UNIQUEIDENTIFIER PRIMARY KEY, Identificador FLOAT DEFAULT 0, Descricao VARCHAR(200) COLLATE NOCASE,
  CodigoTipoPago INT DEFAULT 0, CodigoTarjeta INT DEFAULT 0, CodigoMoeda INT DEFAULT 0, Bins VARCHAR(200) COLLATE NOCASE DEFAULT '');
CREATE TABLE ScanntechFormaPgtoBins (Controle UNIQUEIDENTIFIER PRIMARY KEY, ItemControle UNIQUEIDENTIFIER NOT NULL, Bin FLOAT DEFAULT 0);
-- Fidelização: sem regra (Pontos a cada Valor), fica desligada; FidelizacaoCriarPontos grava os pontos de cada venda.
-- Promoção Scanntech só no cartão de crédito de BIN 411111: 10% no guaraná.
INSERT INTO ProdutoScanntech (Controle, Identificador, Titulo, Descricao, Tipo, Autor, CondicaoQuantidade, CondicaoNome, CondicaoBarra,
  BeneficioQuantidade, BeneficioNome, BeneficioBarra, Preco, Desconto, Paga, DataInicio, DataFim, LimitePromocao)
  VALUES ('5c1e0b6a-0000-4000-8000-000000000002', 2, '10% NO CARTAO', 'GUARANA 10% NO CARTAO VISA', 'DESCUENTO_VARIABLE', 'SCANNTECH', 1,
  'REFRIGERANTE GUARANA 2L', '7891000800805', 0, '', '0', 0, 10, 0, '2020/01/01 00:00:00.000', '2099/12/31 23:59:59.000', 0);
INSERT INTO ScanntechFormaPgto (Controle, Identificador, Descricao, CodigoTipoPago, Bins)
  VALUES ('5c1e0b6a-0000-4000-8000-000000000003', 2, 'VISA CREDITO - 10% NO GUARANA', 10, '411111');
INSERT INTO ScanntechFormaPgtoBins VALUES ('5c1e0b6a-0000-4000-8000-000000000004', '5c1e0b6a-0000-4000-8000-000000000003', 411111);
CREATE TABLE FidelizacaoConfig (Pontos MONEY DEFAULT 0, Valor MONEY DEFAULT 0, ImprimeComprovante TINYINT DEFAULT 0);
CREATE TABLE FidelizacaoPontos (Forcli INT, GuidOrigem UNIQUEIDENTIFIER, Nota INT, Pontos MONEY, Data DATETIME);
-- Sindicato: valores vigentes; SindEmDia devolve o PercentualDesconto do mais recente ao sócio em dia.
CREATE TABLE SindValores (Codigo INT, Nome VARCHAR(60) COLLATE NOCASE, TipoContas INT, Data DATETIME, ValorParaSeAssociar TINYINT DEFAULT 0,
  PercentualDesconto MONEY DEFAULT 0);
INSERT INTO SindValores VALUES (1, 'MENSALIDADE SOCIO', 1, '2025/01/01 00:00:00.000', 1, 5);
