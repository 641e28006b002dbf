-- Customers, agreements, suppliers and staff: their data and the payroll tables.
CREATE TABLE Cliente (
  Codigo INT PRIMARY KEY, [Razao Social] VARCHAR(50), Endereco VARCHAR(50), Bairro VARCHAR(30),
  Cidade VARCHAR(30), UF VARCHAR(2), CEP VARCHAR(8), Telefone VARCHAR(15), CGC VARCHAR(14),
  [Inscricao Estadual] VARCHAR(20), CPF VARCHAR(11), Identidade VARCHAR(20), [Orgao Emissor] VARCHAR(10),
  [Codigo do Vencimento] SMALLINT, [Codigo do Convenio] SMALLINT, Empresa SMALLINT, Inativo BIT,
  [Imprime Duplicata] BIT, Email VARCHAR(60), [Forma de Pagamento] VARCHAR(20),
  [Gera Nota de Abastecimento] BIT, [Imprime Dados ECF] BIT, [Nome do Conjuge] VARCHAR(50),
  [CPF do Conjuge] VARCHAR(11), [Nome da Mae] VARCHAR(50), [Codigo do Grupo de Cliente] SMALLINT,
  [Telefone 2] VARCHAR(15), FAX VARCHAR(15), Celular VARCHAR(15), [Data da Alteracao] DATETIME,
  [Desconto Especial] BIT);
CREATE TABLE ClienteNFe (
  Codigo INT PRIMARY KEY, [Razao Social] VARCHAR(50), Endereco VARCHAR(50), Bairro VARCHAR(30),
  Cidade VARCHAR(30), UF VARCHAR(2), CEP VARCHAR(8), Telefone VARCHAR(15), CGC VARCHAR(14),
  [Inscricao Estadual] VARCHAR(20), CPF VARCHAR(11), Identidade VARCHAR(20), [Orgao Emissor] VARCHAR(10),
  [Codigo do Vencimento] SMALLINT, [Codigo do Convenio] SMALLINT, Empresa SMALLINT, Inativo BIT,
  [Imprime Duplicata] BIT, Email VARCHAR(60), [Forma de Pagamento] VARCHAR(20),
  [Gera Nota de Abastecimento] BIT, [Imprime Dados ECF] BIT, [Nome do Conjuge] VARCHAR(50),
  [CPF do Conjuge] VARCHAR(11), [Nome da Mae] VARCHAR(50), [Codigo do Grupo de Cliente] SMALLINT,
  [Telefone 2] VARCHAR(15), FAX VARCHAR(15), Celular VARCHAR(15), [Data da Alteracao] DATETIME,
  [Desconto Especial] BIT);
CREATE TABLE ClienteTemporario (
  Empresa SMALLINT NOT NULL, Codigo INT NOT NULL, [Codigo Definitivo] INT, [Razao Social] VARCHAR(50),
  Endereco VARCHAR(50), Bairro VARCHAR(30), Cidade VARCHAR(30), UF VARCHAR(2), CEP VARCHAR(8),
  CNPJ VARCHAR(14), [Inscricao Estadual] VARCHAR(20), CPF VARCHAR(11), Identidade VARCHAR(20),
  [Orgao Emissor] VARCHAR(10), Telefone VARCHAR(15), PRIMARY KEY (Empresa, Codigo));
CREATE TABLE Convenio (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE Cliente_Conveniado (
  [Codigo do Convenio] SMALLINT NOT NULL, [Codigo do Conveniado] INT NOT NULL, Nome VARCHAR(40),
  PRIMARY KEY ([Codigo do Convenio], [Codigo do Conveniado]));
CREATE TABLE GrupoCliente (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE VeiculoCliente (
  [Codigo do Cliente] INT NOT NULL, [Codigo do Veiculo] SMALLINT NOT NULL, Nome VARCHAR(40),
  Cor VARCHAR(20), Ano SMALLINT, [Placa Letra] VARCHAR(3), [Placa Numero] SMALLINT,
  PRIMARY KEY ([Codigo do Cliente], [Codigo do Veiculo]));
CREATE TABLE Vencimento (
  Codigo SMALLINT PRIMARY KEY, [Dia 1 Inicial] SMALLINT, [Dia 1 Final] SMALLINT, [Dia 1 Vencimento] SMALLINT,
  [Dia 2 Inicial] SMALLINT, [Dia 2 Final] SMALLINT, [Dia 2 Vencimento] SMALLINT,
  [Dia 3 Inicial] SMALLINT, [Dia 3 Final] SMALLINT, [Dia 3 Vencimento] SMALLINT);
CREATE TABLE Fornecedor (
  Empresa SMALLINT NOT NULL, Codigo INT NOT NULL, Nome VARCHAR(40), Endereco VARCHAR(50),
  Bairro VARCHAR(30), Cidade VARCHAR(30), UF VARCHAR(2), CEP VARCHAR(8), Telefone VARCHAR(15),
  [Telefone 2] VARCHAR(15), Fax VARCHAR(15), Vendedor VARCHAR(30), CGC VARCHAR(14),
  [Inscricao Estadual] VARCHAR(20), [Codigo da Conta] SMALLINT, [Conta Contabil] VARCHAR(20),
  [Data da Alteracao] DATETIME, Inativo BIT, PRIMARY KEY (Empresa, Codigo));
CREATE TABLE Funcionario (
  Empresa SMALLINT NOT NULL, Codigo SMALLINT NOT NULL, Nome VARCHAR(40), Endereco VARCHAR(50),
  Bairro VARCHAR(30), Cidade VARCHAR(30), UF VARCHAR(2), CEP VARCHAR(8), CPF VARCHAR(11),
  Identidade VARCHAR(20), [Orgao Emissor] VARCHAR(10), Telefone VARCHAR(15), Cargo VARCHAR(30),
  Situacao VARCHAR(1), PIS VARCHAR(15), [Carteira de Trabalho] VARCHAR(15),
  [Serie da Carteira de Trabalho] VARCHAR(10), CNH VARCHAR(15), [Titulo de Eleitor] VARCHAR(15),
  [Numero da Reservista] VARCHAR(15), Sexo VARCHAR(1), [Grau de Instrucao] VARCHAR(30),
  [Data de Nascimento] DATETIME, [Data de Admissao] DATETIME, [Data de Demissao] DATETIME,
  [Estado Civil] VARCHAR(20), Dependente SMALLINT, Senha VARCHAR(20), [Codigo do Usuario] SMALLINT,
  PRIMARY KEY (Empresa, Codigo));
CREATE TABLE CartaoAbastecimento (
  Empresa SMALLINT NOT NULL, [Numero do Cartao] VARCHAR(20) NOT NULL, [Codigo do Funcionario] SMALLINT,
  Periodo SMALLINT, [Posicao do Registro] VARCHAR(10), PRIMARY KEY (Empresa, [Numero do Cartao]));
CREATE TABLE Grau_Dependencia (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE Dependente (
  Empresa SMALLINT NOT NULL, [Codigo do Funcionario] SMALLINT NOT NULL, [Codigo do Dependente] SMALLINT NOT NULL,
  Nome VARCHAR(40), [Grau de Dependencia] SMALLINT, [Data de Nascimento] DATETIME, Invalido BIT,
  PRIMARY KEY (Empresa, [Codigo do Funcionario], [Codigo do Dependente]));
CREATE TABLE Tabela_Folha (
  [Mes Ano] VARCHAR(6) PRIMARY KEY, [Salario Minimo] MONEY, [Cesta Basica] MONEY,
  [Salario Familia 1] MONEY, [Salario Familia Acima de] MONEY, [Salario Familia 2] MONEY,
  [Valor Inicial 1] MONEY, [Valor Final 1] MONEY, [Percentual 1] DECIMAL(15,4),
  [Valor Inicial 2] MONEY, [Valor Final 2] MONEY, [Percentual 2] DECIMAL(15,4),
  [Valor Inicial 3] MONEY, [Valor Final 3] MONEY, [Percentual 3] DECIMAL(15,4),
  [Valor Inicial 4] MONEY, [Valor Final 4] MONEY, [Percentual 4] DECIMAL(15,4),
  [Observacao 1] VARCHAR(80), [Observacao 2] VARCHAR(80), [Observacao 3] VARCHAR(80));
CREATE TABLE Tabela_Provento_Desconto (
  Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40), Percentual DECIMAL(15,4), Valor MONEY, Fracao VARCHAR(10),
  [Provento ou Desconto] VARCHAR(1), Automatico BIT, [Base para Calculo] VARCHAR(255));
CREATE TABLE Tabela_Premiacao (
  Empresa SMALLINT NOT NULL, [Mes Ano] DATETIME NOT NULL, [Valor Base] MONEY,
  [Percentual Base 1] DECIMAL(15,4), [Percentual Comissao 1] DECIMAL(15,4),
  [Percentual Base 2] DECIMAL(15,4), [Percentual Comissao 2] DECIMAL(15,4),
  [Percentual Base 3] DECIMAL(15,4), [Percentual Comissao 3] DECIMAL(15,4), PRIMARY KEY (Empresa, [Mes Ano]));
-- The birthday letters read these from the CheqPosto_Data catalog.
CREATE TABLE Pessoa (Codigo INT PRIMARY KEY, Nome VARCHAR(50));
CREATE TABLE PessoaFisica (Codigo INT PRIMARY KEY, [Data de Nascimento] DATETIME);
