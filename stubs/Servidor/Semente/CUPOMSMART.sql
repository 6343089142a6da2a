-- Parte do substituto do serviço central da retaguarda: semente da base CUPOMSMART (vendas enviadas: as vendas a prazo que o saldo do cliente soma).

CREATE TABLE Movimento (Controle VARCHAR(40) COLLATE NOCASE PRIMARY KEY, Forcli INT DEFAULT 0, ECFStatus TINYINT DEFAULT 0);
CREATE TABLE MovimentoCondicaoPgto (Controle VARCHAR(40) COLLATE NOCASE PRIMARY KEY, ItemControle VARCHAR(40) COLLATE NOCASE,
  CondicaoPgto INT, Valor MONEY DEFAULT 0);
