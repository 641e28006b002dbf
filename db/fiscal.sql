-- Fiscal coupons and electronic invoices: the fiscal printers (ECF), their coupons and items,
-- sales adjustments and summary maps, the invoices issued (header, items, situation, coupons,
-- cancelled, voided, XML), the NF-e copy of customer credit, CAT 52 files and tax percentages.
CREATE TABLE ECF (
  Empresa SMALLINT NOT NULL, Codigo SMALLINT NOT NULL, [Numero de Serie] VARCHAR(20), PRIMARY KEY (Empresa, Codigo));
CREATE TABLE AcertoVendaECF (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, [Tipo de Combustivel] VARCHAR(2) NOT NULL, Operacao VARCHAR(1),
  [Preco de Venda] DECIMAL(15,4), Quantidade DECIMAL(15,4), [Valor Total] DECIMAL(15,4), Observacao VARCHAR(40),
  PRIMARY KEY (Empresa, Data, [Tipo de Combustivel]));
CREATE TABLE Movimento_Cupom_Fiscal (
  Empresa SMALLINT NOT NULL, [Codigo da ECF] SMALLINT NOT NULL, [Numero do Cupom] INT NOT NULL, Data DATETIME NOT NULL,
  Ordem SMALLINT NOT NULL, [Data do Cupom] DATETIME, Hora DATETIME, Periodo SMALLINT, [Tipo do Movimento] SMALLINT,
  [Codigo do Cliente] INT, [Codigo do Conveniado] INT, [Codigo do Produto] INT, [Valor Unitario] DECIMAL(15,4),
  Quantidade DECIMAL(15,4), [Valor Total] DECIMAL(15,4), [Forma de Pagamento] SMALLINT, [Valor Recebido] DECIMAL(15,4),
  [Numero do Cheque] VARCHAR(20), Telefone VARCHAR(15), [Cupom Cancelado] BIT, [Item Cancelado] BIT, Operador SMALLINT,
  [Codigo da Aliquota] SMALLINT, [Valor do Desconto] DECIMAL(15,4), Nome VARCHAR(50), CPFCNPJ VARCHAR(14),
  [Tipo de Combustivel] VARCHAR(2), [Codigo do Grupo] SMALLINT, [Tipo do SubEstoque] SMALLINT,
  [Valor do Desconto Embutido] DECIMAL(15,4), PRIMARY KEY (Empresa, [Codigo da ECF], [Numero do Cupom], Data, Ordem));
CREATE TABLE Movimento_Cupom_Fiscal_Item (
  Empresa SMALLINT NOT NULL, [Codigo da ECF] SMALLINT NOT NULL, Data DATETIME NOT NULL, [Numero do Cupom] INT NOT NULL,
  Ordem SMALLINT NOT NULL, [Codigo do Produto] INT, [Valor Unitario] DECIMAL(15,4), Quantidade DECIMAL(15,4),
  [Valor Total] DECIMAL(15,4), [Item Cancelado] BIT, [Valor do Desconto] DECIMAL(15,4), [Valor do Acrescimo] DECIMAL(15,4),
  [Desconto Embutido] BIT, Periodo SMALLINT, [Tipo de Combustivel] VARCHAR(2), [Codigo da Aliquota] SMALLINT,
  [Codigo do Grupo] SMALLINT, PRIMARY KEY (Empresa, [Codigo da ECF], Data, [Numero do Cupom], Ordem));
CREATE TABLE Mapa_Resumo (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, [Codigo da ECF] SMALLINT NOT NULL, PRIMARY KEY (Empresa, Data, [Codigo da ECF]));
CREATE TABLE MovimentoNotaFiscalSaidaCabecalho (
  Empresa SMALLINT NOT NULL, Serie VARCHAR(2) NOT NULL, Numero INT NOT NULL, Data DATETIME, [Codigo do Cliente] INT,
  PRIMARY KEY (Empresa, Serie, Numero));
CREATE TABLE MovimentoNotaFiscalSaidaItem (
  Empresa SMALLINT NOT NULL, Serie VARCHAR(2) NOT NULL, Numero INT NOT NULL, Item SMALLINT NOT NULL, Data DATETIME,
  PRIMARY KEY (Empresa, Serie, Numero, Item));
CREATE TABLE MovimentoNFe (
  Empresa SMALLINT NOT NULL, Serie VARCHAR(2) NOT NULL, Numero INT NOT NULL, Data DATETIME, PRIMARY KEY (Empresa, Serie, Numero));
CREATE TABLE MovimentoNFeCupom (
  Empresa SMALLINT NOT NULL, Serie VARCHAR(2) NOT NULL, Numero INT NOT NULL, [Codigo da ECF] SMALLINT NOT NULL,
  [Numero do Cupom] INT NOT NULL, [Data da NF] DATETIME, PRIMARY KEY (Empresa, Serie, Numero, [Codigo da ECF], [Numero do Cupom]));
CREATE TABLE MovimentoNFeSaidaCancelada (
  Empresa SMALLINT NOT NULL, Serie VARCHAR(2) NOT NULL, Numero INT NOT NULL, [Data do Cancelamento] DATETIME,
  PRIMARY KEY (Empresa, Serie, Numero));
CREATE TABLE MovimentoNFeSaidaInutilizada (
  Empresa SMALLINT NOT NULL, Serie VARCHAR(2) NOT NULL, Numero INT NOT NULL, [Data da Inutilizacao] DATETIME,
  PRIMARY KEY (Empresa, Serie, Numero));
CREATE TABLE MovimentoNFeXml (
  Empresa SMALLINT NOT NULL, Serie VARCHAR(2) NOT NULL, Numero INT NOT NULL, Data DATETIME, [Nome do Arquivo] VARCHAR(100),
  Imagem IMAGE, PRIMARY KEY (Empresa, Serie, Numero));
CREATE TABLE CreditoNFe (
  [Tipo de Pessoa] SMALLINT NOT NULL, Codigo INT NOT NULL, Limite DECIMAL(15,4), Aprovado BIT, Condicao VARCHAR(1),
  Prazo SMALLINT, [Dias de Atraso] SMALLINT, PRIMARY KEY ([Tipo de Pessoa], Codigo));
-- The CAT 52 files of the ECFs (kept in the cloud database); the update of 2012-12-06 rebuilds idCodigo.
CREATE TABLE MovimentoCat52 (
  Empresa SMALLINT NOT NULL, [Codigo da ECF] SMALLINT NOT NULL, Data DATETIME NOT NULL, [Nome do Arquivo] VARCHAR(100));
CREATE UNIQUE INDEX idCodigo ON MovimentoCat52 (Empresa, [Codigo da ECF], Data);
CREATE TABLE PercentualImposto (
  Tabela SMALLINT, Codigo VARCHAR(10), Ex SMALLINT, Nome VARCHAR(255), [Aliquota Nacional] DECIMAL(15,4),
  [Aliquota Importada] DECIMAL(15,4));
