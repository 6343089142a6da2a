-- Parte do substituto do serviço central da retaguarda: semente da base LMC0001 (livro de combustíveis: combustíveis,
-- tanques das bombas, bicos e o movimento diário com as aferições).
CREATE TABLE LMCCombustivel (Codigo INT PRIMARY KEY, CodProduto FLOAT, Nome VARCHAR(50) COLLATE NOCASE);
INSERT INTO LMCCombustivel VALUES (1, 6, 'GASOLINA COMUM'), (2, 7, 'ETANOL HIDRATADO');
CREATE TABLE LMCBomba (Codigo INT, Tanque INT);
INSERT INTO LMCBomba VALUES (1, 1), (1, 2);
CREATE TABLE LMCBico (Bico VARCHAR(10) COLLATE NOCASE PRIMARY KEY, Tanque INT);
INSERT INTO LMCBico VALUES ('01', 1), ('02', 2);
CREATE TABLE LMCMovimento (Controle INT PRIMARY KEY, Combustivel INT, Tanque INT, Bico VARCHAR(10) COLLATE NOCASE, Data DATETIME,
  Afericoes MONEY DEFAULT 0, Tipo INT, Obs VARCHAR(100) COLLATE NOCASE, DataAlt DATETIME, OperadorAlt INT);
-- O livro de um dia anterior, como a retaguarda que o mantém já o tem.
INSERT INTO LMCMovimento (Controle, Combustivel, Tanque, Bico, Data, Afericoes) VALUES (1, 1, 1, '01', '2025/01/01 00:00:00.000', 0);
