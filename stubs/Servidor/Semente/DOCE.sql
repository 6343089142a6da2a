-- Parte do substituto do serviço central da retaguarda: semente da base DOCE (os documentos em PDF da retaguarda, como o
-- DANFE de cada NF-e; o emissor de NF-e daqui não gera PDF).

CREATE TABLE PDF (Controle INTEGER PRIMARY KEY, ControleOrigem INT, Tipo VARCHAR(10) COLLATE NOCASE, Arquivo TEXT);
