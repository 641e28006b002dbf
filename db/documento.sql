-- Tables of cards, cheques, fuelling notes and fuel vouchers: open movements and their
-- settlements (Baixa_*), returned cheques, card fees, cheque printing.
CREATE TABLE Cartao_Credito (
  Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(30), [Taxa de Custo] DECIMAL(15,4), [Dias de Prazo] SMALLINT);
CREATE TABLE TaxaAdmCartaoCredito (
  Empresa SMALLINT NOT NULL, Codigo SMALLINT NOT NULL, [Taxa de Custo] DECIMAL(15,4), PRIMARY KEY (Empresa, Codigo));
CREATE TABLE Movimento_Cartao_Credito (
  Empresa SMALLINT NOT NULL, [Data de Emissao] DATETIME NOT NULL, Periodo SMALLINT NOT NULL,
  [Tipo do Movimento] SMALLINT, [Numero do Lancamento] INT NOT NULL, [Codigo do Cartao] SMALLINT,
  [Data do Vencimento] DATETIME, Valor MONEY, [Numero do Cartao] VARCHAR(20), Nome VARCHAR(40),
  [Numero do Movimento do Caixa] INT, [Taxa Administrativa] DECIMAL(15,4), [Numero da Ilha] SMALLINT,
  Autorizacao VARCHAR(20), NSU VARCHAR(20), PRIMARY KEY (Empresa, [Data de Emissao], Periodo, [Numero do Lancamento]));
CREATE TABLE Baixa_Cartao_Credito (
  Empresa SMALLINT NOT NULL, [Data de Emissao] DATETIME NOT NULL, Periodo SMALLINT NOT NULL,
  [Tipo do Movimento] SMALLINT, [Numero do Lancamento] INT NOT NULL, [Codigo do Cartao] SMALLINT,
  [Data do Vencimento] DATETIME, Valor MONEY, [Numero do Cartao] VARCHAR(20), Nome VARCHAR(40),
  [Numero do Movimento do Caixa] INT, [Taxa Administrativa] DECIMAL(15,4), [Numero da Ilha] SMALLINT,
  Autorizacao VARCHAR(20), NSU VARCHAR(20), [Data da Baixa] DATETIME, [Valor Administrativo] MONEY,
  [Taxa da Antecipacao] DECIMAL(15,4), [Valor da Antecipacao] MONEY, [Numero do Movimento do Caixa Baixa] INT,
  PRIMARY KEY (Empresa, [Data de Emissao], Periodo, [Numero do Lancamento]));
CREATE TABLE Movimento_Cheque (
  Empresa SMALLINT NOT NULL, [Data de Emissao] DATETIME NOT NULL, [Numero da Conta] INT NOT NULL,
  [Numero do Cheque] INT NOT NULL, [Banco Agencia] VARCHAR(7), [Data do Vencimento] DATETIME, Valor MONEY,
  [Data da Custodia] DATETIME, Emitente VARCHAR(40), Periodo SMALLINT, [Tipo do Movimento] SMALLINT,
  [Numero da Ilha] SMALLINT, PRIMARY KEY (Empresa, [Data de Emissao], [Numero da Conta], [Numero do Cheque]));
CREATE TABLE Baixa_Cheque (
  Empresa SMALLINT NOT NULL, [Data de Emissao] DATETIME NOT NULL, [Numero da Conta] INT NOT NULL,
  [Numero do Cheque] INT NOT NULL, [Banco Agencia] VARCHAR(7), Agencia VARCHAR(4), [Data do Vencimento] DATETIME,
  Valor MONEY, [Data da Custodia] DATETIME, Emitente VARCHAR(40), Telefone VARCHAR(15), [CPF CNPJ] VARCHAR(14),
  [Codigo do Vendedor] SMALLINT, Periodo SMALLINT, [Tipo do Movimento] SMALLINT, [Ordem da Digitacao] SMALLINT,
  [Codigo de Barra 1] VARCHAR(8), [Codigo de Barra 2] VARCHAR(10), [Codigo de Barra 3] VARCHAR(12),
  [Numero do Movimento do Caixa] INT, [Numero da Ilha] SMALLINT,
  PRIMARY KEY (Empresa, [Data de Emissao], [Numero da Conta], [Numero do Cheque]));
CREATE TABLE Movimento_Cheque_Devolvido (
  Empresa SMALLINT NOT NULL, [Data de Emissao] DATETIME NOT NULL, [Numero da Conta] INT NOT NULL,
  [Numero do Cheque] INT NOT NULL, Periodo SMALLINT, [Tipo do Movimento] SMALLINT, Valor MONEY,
  [Data do Vencimento] DATETIME, [Data de Digitacao] DATETIME, Emitente VARCHAR(40), [Ordem da Digitacao] SMALLINT,
  [Codigo de Barra 1] VARCHAR(8), [Codigo de Barra 2] VARCHAR(10), [Codigo de Barra 3] VARCHAR(12),
  [Banco Agencia] VARCHAR(7), [Codigo do Banco] SMALLINT, [Data da Devolucao] DATETIME,
  [Motivo da Devolucao] VARCHAR(60), Situacao SMALLINT, [CNPJ CPF] VARCHAR(14),
  PRIMARY KEY (Empresa, [Data de Emissao], [Numero da Conta], [Numero do Cheque]));
CREATE TABLE Situacao_Cheque_Devolvido (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE Configuracao_Cheque (
  Empresa SMALLINT NOT NULL, [Tipo do Cheque] SMALLINT NOT NULL,
  [Valor Superior] DECIMAL(15,4), [Valor Esquerda] DECIMAL(15,4), [Extenso 1 Superior] DECIMAL(15,4),
  [Extenso 1 Esquerda] DECIMAL(15,4), [Extenso 2 Superior] DECIMAL(15,4), [Extenso 2 Esquerda] DECIMAL(15,4),
  [Favorecido Superior] DECIMAL(15,4), [Favorecido Esquerda] DECIMAL(15,4), [Cidade Superior] DECIMAL(15,4),
  [Cidade Esquerda] DECIMAL(15,4), [Dia Superior] DECIMAL(15,4), [Dia Esquerda] DECIMAL(15,4),
  [Mes Superior] DECIMAL(15,4), [Mes Esquerda] DECIMAL(15,4), [Ano Superior] DECIMAL(15,4),
  [Ano Esquerda] DECIMAL(15,4), PRIMARY KEY (Empresa, [Tipo do Cheque]));
CREATE TABLE Movimento_Nota_Abastecimento (
  Empresa SMALLINT NOT NULL, [Codigo do Cliente] INT NOT NULL, [Data do Abastecimento] DATETIME NOT NULL,
  [Numero da Nota] INT NOT NULL, Ordem SMALLINT NOT NULL, [Codigo do Produto2] INT NOT NULL, Periodo SMALLINT NOT NULL,
  [Tipo do Movimento] SMALLINT, [Codigo do Conveniado] INT, Quantidade DECIMAL(15,4), [Valor Unitario] DECIMAL(15,4),
  [Valor Total] MONEY, [Valor Desconto Unitario] DECIMAL(15,4), [Numero do Cupom] INT, [Baixado pela Duplicata] BIT,
  [Data da Conferencia] DATETIME, [Numero do Movimento do Caixa] INT, [Numero da Ilha] SMALLINT, Origem VARCHAR(2),
  [Placa Letra] VARCHAR(3), [Placa Numero] VARCHAR(4), Historico VARCHAR(100), KM DECIMAL(15,4),
  PRIMARY KEY (Empresa, [Codigo do Cliente], [Data do Abastecimento], [Numero da Nota], Ordem, [Codigo do Produto2], Periodo));
CREATE TABLE Baixa_Nota_Abastecimento (
  Empresa SMALLINT NOT NULL, [Codigo do Cliente] INT NOT NULL, [Data do Abastecimento] DATETIME NOT NULL,
  [Numero da Nota] INT NOT NULL, Ordem SMALLINT NOT NULL, [Codigo do Produto2] INT NOT NULL, Periodo SMALLINT NOT NULL,
  [Tipo do Movimento] SMALLINT, [Codigo do Conveniado] INT, Quantidade DECIMAL(15,4), [Valor Unitario] DECIMAL(15,4),
  [Valor Total] MONEY, [Valor Desconto Unitario] DECIMAL(15,4), [Numero do Cupom] INT, [Baixado pela Duplicata] BIT,
  [Data da Conferencia] DATETIME, [Numero do Movimento do Caixa] INT, [Numero da Ilha] SMALLINT, Origem VARCHAR(2),
  [Placa Letra] VARCHAR(3), [Placa Numero] VARCHAR(4), Historico VARCHAR(100), KM DECIMAL(15,4),
  [Data do Pagamento] DATETIME, [Valor Pago] MONEY, [Numero do Movimento do Caixa Baixa] INT, [Data da Baixa] DATETIME,
  [Numero da Duplicata] INT,
  PRIMARY KEY (Empresa, [Codigo do Cliente], [Data do Abastecimento], [Numero da Nota], Ordem, [Codigo do Produto2], Periodo));
CREATE TABLE Movimento_Vale_Abastecimento_Emitido (
  Empresa SMALLINT NOT NULL, Numero INT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT,
  [Tipo de Movimento] SMALLINT, Valor MONEY, [Codigo do Funcionario] SMALLINT, [Numero do Movimento do Caixa] INT,
  [Numero da Ilha] SMALLINT, [Tipo do Documento de Origem] SMALLINT, [Numero do Documento de Origem] VARCHAR(20),
  [Valor do Documento de Origem] MONEY, [Nome do Emitente da Origem] VARCHAR(40), [Nome do Motorista da Origem] VARCHAR(40),
  [Nominal a] VARCHAR(40), [Veiculo da Origem] VARCHAR(30), [Placa da Origem] VARCHAR(7), PRIMARY KEY (Empresa, Numero, Data));
CREATE TABLE Movimento_Vale_Abastecimento_Recebido (
  Empresa SMALLINT NOT NULL, Numero INT NOT NULL, Data DATETIME, Periodo SMALLINT,
  [Tipo de Movimento] SMALLINT, Valor MONEY, [Codigo do Funcionario] SMALLINT, [Codigo do Cliente] INT,
  [Numero do Movimento do Caixa] INT, [Numero da Ilha] SMALLINT, [Tipo do Documento de Origem] SMALLINT,
  [Numero do Documento de Origem] VARCHAR(20), [Valor do Documento de Origem] MONEY,
  [Nome do Emitente da Origem] VARCHAR(40), [Nome do Motorista da Origem] VARCHAR(40), [Nominal a] VARCHAR(40),
  [Veiculo da Origem] VARCHAR(30), [Placa da Origem] VARCHAR(7), [Data do Recebimento] DATETIME NOT NULL,
  [Periodo do Recebimento] SMALLINT, [Tipo de Movimento do Recebimento] SMALLINT,
  [Numero da Ilha do Recebimento] SMALLINT, [Numero do Movimento do Caixa Recebido] INT,
  PRIMARY KEY (Empresa, Numero, [Data do Recebimento]));
CREATE TABLE TipoDocumentoValeAbastecimento (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
