-- Parte do substituto do serviço central da retaguarda: semente da base DIVERSOS (promoções Scanntech, fidelização).

CREATE TABLE ProdutoScanntech (Controle UNIQUEIDENTIFIER PRIMARY KEY, Identificador INT, Titulo VARCHAR(200) COLLATE NOCASE,
  Descricao VARCHAR(200) COLLATE NOCASE, Tipo VARCHAR(50) COLLATE NOCASE, Autor VARCHAR(50) COLLATE NOCASE, CondicaoQuantidade INT,
  CondicaoNome VARCHAR(200) COLLATE NOCASE, CondicaoBarra VARCHAR(50) COLLATE NOCASE, BeneficioQuantidade INT,
  BeneficioNome VARCHAR(200) COLLATE NOCASE, BeneficioBarra VARCHAR(50) COLLATE NOCASE, Preco MONEY, Desconto MONEY, Paga MONEY,
  DataInicio DATETIME, DataFim DATETIME, LimitePromocao INT, SomenteClienteCadastrado TINYINT DEFAULT 0,
  CondicaoPgto VARCHAR(100) COLLATE NOCASE DEFAULT '');
CREATE TABLE ScanntechFormaPgto (Controle UNIQUEIDENTIFIER PRIMARY KEY, Identificador FLOAT DEFAULT 0, Descricao VARCHAR(200) COLLATE NOCASE,
  CodigoTipoPago INT DEFAULT 0, CodigoTarjeta INT DEFAULT 0, CodigoMoeda INT DEFAULT 0, Bins VARCHAR(200) COLLATE NOCASE DEFAULT '');
CREATE TABLE ScanntechFormaPgtoBins (Controle UNIQUEIDENTIFIER PRIMARY KEY, ItemControle UNIQUEIDENTIFIER NOT NULL, Bin FLOAT DEFAULT 0);
CREATE TABLE FidelizacaoConfig (Pontos MONEY DEFAULT 0, Valor MONEY DEFAULT 0, ImprimeComprovante TINYINT DEFAULT 0);
