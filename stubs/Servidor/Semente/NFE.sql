-- Parte do substituto do serviço central da retaguarda: semente da base NFE (os XML de cada NF-e da retaguarda; o emissor
-- de NF-e daqui não gera XML).

CREATE TABLE NFE (Controle INT PRIMARY KEY, Xml TEXT, retEnviNFE TEXT, retConsReciNFe TEXT, consReciNFe TEXT, retCancNFe TEXT, cancNFe TEXT,
  retConsSitNFe TEXT, consSitNFe TEXT, XMLDistribuicaoCancelamento TEXT, XMLDistribuicao TEXT, XMLDistribuicaoInutilizacao TEXT,
  DataAlt DATETIME, OperadorAlt INT);
