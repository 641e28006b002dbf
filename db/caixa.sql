-- The cash desk: shift openings and their entries, cash integration, float and its composition,
-- expenses, shortages and their settlement, card and note settlements, advance credits, freight
-- letters and customers' credit.
CREATE TABLE TipoMovimentoCaixa (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE Tipo_Movimento (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE TipoRecebimento (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE AberturaCaixa (
  Empresa SMALLINT NOT NULL, [Data da Abertura] DATETIME NOT NULL, [Hora da Abertura] DATETIME, Periodo SMALLINT NOT NULL,
  [Tipo do Movimento] SMALLINT NOT NULL, [Numero da Ilha] SMALLINT NOT NULL, [Codigo do Funcionario] SMALLINT NOT NULL,
  [Data do Fechamento] DATETIME, [Hora do Fechamento] DATETIME, [Tipo de Caixa] VARCHAR(2) NOT NULL,
  [Fechado pelo Nivel] SMALLINT, [Data da Conferencia] DATETIME, [Conferido pelo Nivel] SMALLINT,
  [Recebido Pelo Financeiro] BIT NOT NULL DEFAULT 0,
  PRIMARY KEY (Empresa, [Data da Abertura], [Tipo de Caixa], Periodo, [Numero da Ilha], [Codigo do Funcionario], [Tipo do Movimento]));
CREATE TABLE MovimentoCaixaPista (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, [Numero do Movimento] INT NOT NULL, Valor DECIMAL(15,4),
  [Numero do Documento] VARCHAR(20), [Codigo do Historico] SMALLINT, Complemento VARCHAR(50),
  [Numero da Conta Debito] VARCHAR(15), [Numero da Conta Credito] VARCHAR(15), [Tipo do Movimento] SMALLINT,
  [Codigo do Usuario] SMALLINT, Periodo SMALLINT, [Numero da Ilha] SMALLINT, [Dados Interno] VARCHAR(50),
  [Codigo do Lancamento Padrao] SMALLINT, [Data da Digitacao] DATETIME, [Hora da Digitacao] DATETIME,
  [Data da Alteracao] DATETIME, [Hora da Alteracao] DATETIME, PRIMARY KEY (Empresa, Data, [Numero do Movimento]));
CREATE TABLE Integracao_Caixa (
  Empresa SMALLINT NOT NULL, [Nome da Integracao] VARCHAR(50) NOT NULL, [Conta de Debito] VARCHAR(15),
  [Conta de Credito] VARCHAR(15), [Historico Padrao] SMALLINT, PRIMARY KEY (Empresa, [Nome da Integracao]));
CREATE TABLE Composicao_Caixa (
  Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40), Ordem SMALLINT, Configuracao VARCHAR(50), Ativo BIT);
CREATE TABLE SuprimentoCaixa (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL, [Numero da Ilha] SMALLINT NOT NULL,
  [Codigo da Composicao] SMALLINT NOT NULL, Valor DECIMAL(15,4),
  PRIMARY KEY (Empresa, Data, Periodo, [Numero da Ilha], [Codigo da Composicao]));
CREATE TABLE Movimento_Falta_Caixa (
  Empresa SMALLINT NOT NULL, [Codigo do Funcionario] SMALLINT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL,
  [Tipo de Movimento] VARCHAR(1) NOT NULL, Ordem SMALLINT NOT NULL, Valor DECIMAL(15,4), Observacao VARCHAR(80),
  [Numero do Movimento do Caixa] INT, [Vale de Pista] INT, [Numero do Registro da Baixa] INT, [Numero da Ilha] SMALLINT,
  PRIMARY KEY (Empresa, [Codigo do Funcionario], Data, Periodo, [Tipo de Movimento], Ordem));
CREATE TABLE BaixaFaltaCaixa (
  Empresa SMALLINT NOT NULL, [Codigo do Funcionario] SMALLINT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL,
  [Tipo de Movimento] VARCHAR(1) NOT NULL, Ordem SMALLINT NOT NULL, Valor DECIMAL(15,4), Observacao VARCHAR(80),
  [Numero do Movimento do Caixa] INT, [Vale de Pista] INT, [Numero do Registro da Baixa] INT, [Numero da Ilha] SMALLINT,
  [Data da Baixa] DATETIME, PRIMARY KEY (Empresa, [Codigo do Funcionario], Data, Periodo, [Tipo de Movimento], Ordem));
CREATE TABLE Movimento_Despesa_Caixa (
  Empresa SMALLINT NOT NULL, Registro INT NOT NULL, [Data da Digitacao] DATETIME, [Data do Movimento] DATETIME,
  Periodo SMALLINT, [Numero da Ilha] SMALLINT, [Tipo do Movimento] SMALLINT, [Codigo do Fornecedor] INT,
  Valor DECIMAL(15,4), [Numero do Documento] VARCHAR(20), [Codigo da Conta] SMALLINT, Complemento VARCHAR(50),
  [Numero da Conta Contabil] VARCHAR(15), [Numero do Movimento do Caixa Credito] INT, [Numero do Movimento do Caixa Debito] INT,
  PRIMARY KEY (Empresa, Registro));
CREATE TABLE MovimentoRecebimento (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL, [Tipo de Recebimento] SMALLINT NOT NULL,
  [Numero do Movimento] SMALLINT NOT NULL, [Tipo de Data] VARCHAR(1), [Data Inicial] DATETIME, [Data Final] DATETIME,
  [Numero do Documento] VARCHAR(20), [Valor Recebido] DECIMAL(15,4), Observacao VARCHAR(80),
  [Numero do Movimento Financeiro] INT, [Codigo do Cartao] SMALLINT, Quantidade INT, [Valor Bruto] DECIMAL(15,4),
  [Valor ADM] DECIMAL(15,4), [Valor Antecipacao] DECIMAL(15,4), [Codigo do Cliente] INT, Juros DECIMAL(15,4),
  Desconto DECIMAL(15,4), PRIMARY KEY (Empresa, Data, Periodo, [Tipo de Recebimento], [Numero do Movimento]));
CREATE TABLE Credito (
  [Tipo de Pessoa] SMALLINT NOT NULL, Codigo INT NOT NULL, Limite DECIMAL(15,4), Aprovado BIT, Condicao VARCHAR(1),
  Prazo SMALLINT, [Dias de Atraso] SMALLINT, PRIMARY KEY ([Tipo de Pessoa], Codigo));
CREATE TABLE MovimentoCreditoAntecipado (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, [Codigo do Cliente] INT NOT NULL, [Numero do Documento] INT NOT NULL,
  Valor DECIMAL(15,4), [Indexar ao Produto] INT, [Quantidade Indexada] DECIMAL(15,4),
  [Quantidade de Documento Fracionado] SMALLINT, [Valor por Documento Fracionado] DECIMAL(15,4),
  [Numero Inicial do Documento Fracionado] INT, [Numero Final do Documento Fracionado] INT, Observacao VARCHAR(80),
  PRIMARY KEY (Empresa, Data, [Codigo do Cliente], [Numero do Documento]));
CREATE TABLE MovimentoCartaFrete (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL, [Tipo do Movimento] SMALLINT NOT NULL,
  Numero INT NOT NULL, [Codigo do Cliente] INT, Nome VARCHAR(50), Veiculo VARCHAR(20), [Valor da Carta] DECIMAL(15,4),
  [Valor do Abastecimento] DECIMAL(15,4), [Troco em Dinheiro da Pista] DECIMAL(15,4),
  [Troco em Dinheiro do Escritorio] DECIMAL(15,4), [Troco em Cheque] DECIMAL(15,4), [Numero da Conta do Cheque] VARCHAR(20),
  [Numero do Movimento do Caixa Inicial] INT, [Numero do Movimento do Caixa Final] INT,
  PRIMARY KEY (Empresa, Data, Periodo, [Tipo do Movimento], Numero));
