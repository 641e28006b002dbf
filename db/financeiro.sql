-- Tables of finance and banking: chart of accounts, kinds of entry, histories, holders, financial
-- and bank movements, banks and bank accounts, bills to pay and paid, vouchers of advance credit.
CREATE TABLE Bancos (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE Contas (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE Local_Cobrancas (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE Tipo_Documentos (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE HistoricoPadrao (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(50));
CREATE TABLE Historico (
  Empresa SMALLINT NOT NULL, Codigo SMALLINT NOT NULL, Natureza VARCHAR(1), Nome VARCHAR(40),
  PRIMARY KEY (Empresa, Codigo));
CREATE TABLE Conta_Bancaria (
  Empresa SMALLINT NOT NULL, Codigo VARCHAR(20) NOT NULL, Nome VARCHAR(40), Banco SMALLINT,
  Agencia VARCHAR(20), PRIMARY KEY (Empresa, Codigo));
CREATE TABLE Plano_Conta (
  Empresa SMALLINT NOT NULL, Codigo VARCHAR(9) NOT NULL, Nome VARCHAR(50), [Codigo do Grupo] VARCHAR(5),
  [Tipo da Conta] VARCHAR(1), [Conta Reduzida] SMALLINT, PRIMARY KEY (Empresa, Codigo));
CREATE TABLE LancamentoFinanceiro (
  Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(50), [Conta de Debito] VARCHAR(9), [Conta de Credito] VARCHAR(9),
  [Codigo do Programa] SMALLINT, [Informa Numero do Documento] BIT, [Informa Complemento] BIT,
  [Nome do Plano de Debito] BIT, [Nome do Plano de Credito] BIT, [Historico Padrao] SMALLINT);
CREATE TABLE LancamentoPadrao (
  Empresa SMALLINT NOT NULL, Codigo SMALLINT NOT NULL, Nome VARCHAR(50), [Conta de Debito] VARCHAR(9),
  [Conta de Credito] VARCHAR(9), [Codigo do Programa] SMALLINT, [Informa Numero do Documento] BIT,
  [Informa Complemento] BIT, [Nome do Plano de Debito] BIT, [Nome do Plano de Credito] BIT,
  PRIMARY KEY (Empresa, Codigo));
CREATE TABLE PortadorFinanceiro (
  Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40), Empresa SMALLINT, [Numero da Conta Contabil] VARCHAR(9),
  [Instituicao Financeira] BIT, [Codigo do Banco] SMALLINT, [Numero da Conta Bancaria] VARCHAR(20),
  [Codigo da Agencia] VARCHAR(10), [Nome da Agencia] VARCHAR(40), [Codigo do Cedente] VARCHAR(20));
CREATE TABLE MovimentoFinanceiro (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, [Numero do Movimento] INT NOT NULL, Valor DECIMAL(15,4),
  [Numero do Documento] VARCHAR(20), [Codigo do Historico] SMALLINT, Complemento VARCHAR(50),
  [Numero da Conta Debito] VARCHAR(9), [Numero da Conta Credito] VARCHAR(9), [Codigo do Portador] SMALLINT,
  [Codigo do Usuario] SMALLINT, Periodo SMALLINT, [Dados Interno] VARCHAR(255),
  [Codigo do Lancamento Financeiro] SMALLINT, [Data da Digitacao] DATETIME, [Hora da Digitacao] DATETIME,
  [Data da Alteracao] DATETIME, [Hora da Alteracao] DATETIME, PRIMARY KEY (Empresa, Data, [Numero do Movimento]));
CREATE TABLE MovimentoBancario (
  Empresa SMALLINT NOT NULL, [Codigo do Portador] SMALLINT NOT NULL, Data DATETIME NOT NULL,
  [Numero do Movimento] INT NOT NULL, Valor DECIMAL(15,4), [Debito ou Credito] VARCHAR(1),
  [Numero do Documento] VARCHAR(20), [Codigo do Historico] SMALLINT, Complemento VARCHAR(50),
  [Codigo do Portador de Origem] SMALLINT, [Numero do Movimento Financeiro] INT,
  PRIMARY KEY (Empresa, [Codigo do Portador], Data, [Numero do Movimento]));
CREATE TABLE Baixa_Pagar (
  Empresa SMALLINT NOT NULL, Registro INT NOT NULL, Codigo_Fornecedor INT, Nome_Fornecedor VARCHAR(50),
  Data_Emissao DATETIME, Data_Vencimento DATETIME, Valor DECIMAL(15,4), Numero_Documento VARCHAR(20),
  Local_Cobranca SMALLINT, Codigo_Conta SMALLINT, Complemento VARCHAR(50), Data_Digitacao DATETIME,
  Data_Pagamento DATETIME, Valor_Pagamento DECIMAL(15,4), [Numero do Movimento do Caixa] INT,
  [Numero do Movimento do Caixa Baixa] INT, [Tipo de Baixa] SMALLINT, PRIMARY KEY (Empresa, Registro));
CREATE TABLE Movimento_Conta_Pagar (
  Empresa SMALLINT NOT NULL, Registro INT NOT NULL, Codigo_Fornecedor INT, Data_Emissao DATETIME,
  Codigo_Conta SMALLINT, PRIMARY KEY (Empresa, Registro));
CREATE TABLE MovimentoDocumentoEmissao (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, [Codigo do Cliente] INT NOT NULL,
  [Numero do Documento] INT NOT NULL, [Numero do Documento de Origem] INT, Valor DECIMAL(15,4), [Valor Fixo] BIT,
  [Data do Recebimento] DATETIME, [Valor do Recebimento] DECIMAL(15,4), [Periodo do Recebimento] SMALLINT,
  [Tipo de Movimento do Recebimento] SMALLINT, [Numero do Movimento do Caixa] INT,
  PRIMARY KEY (Empresa, Data, [Codigo do Cliente], [Numero do Documento]));
