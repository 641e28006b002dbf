-- Tables of the system itself: audit, users, programs and menus, configuration, version steps.
CREATE TABLE Auditoria (
  [Codigo do Usuario] INT, Data DATETIME, Hora DATETIME, Sequencia INT,
  [Nome Interno do Programa] VARCHAR(50), Operacao INT, Computador VARCHAR(30), Observacao VARCHAR(80));
CREATE TABLE Usuario (
  Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40), Senha VARCHAR(20), Situacao VARCHAR(1),
  [Tipo de Acesso] SMALLINT, [Hora de Entrada] DATETIME, [Hora de Saida] DATETIME,
  [Data da Alteracao da Senha] DATETIME);
CREATE TABLE ConfiguracaoPesquisa (
  Programa VARCHAR(50) PRIMARY KEY, Campo VARCHAR(50), Operador VARCHAR(20), Condicao VARCHAR(100));
CREATE TABLE VersaoBancoDados (
  Versao VARCHAR(20) NOT NULL, Ordem SMALLINT NOT NULL, Descricao VARCHAR(255),
  [String do Comando] VARCHAR(4000), Atualizado BIT NOT NULL DEFAULT 0, PRIMARY KEY (Versao, Ordem));
CREATE TABLE Programa (
  Codigo SMALLINT, [Nome para Menu] VARCHAR(50), [Nome Interno] VARCHAR(50),
  [Nome no Disco] VARCHAR(50) PRIMARY KEY, Observacao VARCHAR(255), Tipo VARCHAR(2), Configuravel VARCHAR(1));
CREATE TABLE Menu (
  Usuario SMALLINT NOT NULL, Tipo VARCHAR(2) NOT NULL, Menu VARCHAR(50) NOT NULL, Disco VARCHAR(50),
  Interno VARCHAR(50), PRIMARY KEY (Usuario, Tipo, Menu));
CREATE TABLE Empresas (
  Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(50), Endereco VARCHAR(50), Bairro VARCHAR(30),
  Cidade VARCHAR(30), Estado VARCHAR(2), Telefone VARCHAR(15), CGC VARCHAR(14),
  [Inscricao Estadual] VARCHAR(20), [Empresa Global] SMALLINT);
CREATE TABLE Configuracao (
  Empresa SMALLINT PRIMARY KEY, [Quantidade de Periodos] SMALLINT, [Quantidade de Bico] SMALLINT,
  [Pular Bomba] SMALLINT, [Custo da Duplicata] DECIMAL(15,4), [Numero da Duplicata] INT,
  [Mensagem de Cobranca] VARCHAR(255), [Quantidade de Ilha] SMALLINT, [Programacao Antiga] BIT,
  [Hora do Fechamento 1] DATETIME, [Hora do Fechamento 2] DATETIME, [Hora do Fechamento 3] DATETIME,
  [Hora do Fechamento 4] DATETIME, [Hora do Fechamento 5] DATETIME, [Hora do Fechamento 6] DATETIME,
  [Hora do Fechamento 7] DATETIME, [Hora do Fechamento 8] DATETIME, [Altera Abertura da Bomba] BIT,
  [Altera Preco do Movimento da Bomba] BIT, [ECF Baixa Estoque] BIT,
  [Alteracao do Caixa pelo Responsavel] BIT, [Nomeclatura do Caixa] VARCHAR(30),
  [Imprimir Reducao Z] BIT, [Quantidade de Vias TEF] SMALLINT, [Controle de Solicitacao TEF] INT,
  [Outras Configuracoes] VARCHAR(20), [Integra Movimento da Bomba no Caixa] BIT,
  [Altera Preco do Produto pela Venda] BIT, [Inverte Encerrante na Planilha] BIT,
  [Identifica Funcionario a Cada Cupom] BIT, [Relacao de Notas no Caixa] BIT,
  [Bloqueia Venda pelo Estoque] BIT, [Bloqueia Venda pelo SubEstoque] BIT);
CREATE TABLE ConfiguracaoDiversa (
  Empresa SMALLINT NOT NULL, Nome VARCHAR(60) NOT NULL, [Campo Utilizado] VARCHAR(20),
  [Quantidade de Casa Decimal] SMALLINT, [Quantidade de Caracter] SMALLINT, Data DATETIME, Hora DATETIME,
  Codigo INT, Valor DECIMAL(15,4), Verdadeiro BIT, Texto VARCHAR(255), PRIMARY KEY (Empresa, Nome));
CREATE TABLE Setup (Codigo SMALLINT PRIMARY KEY, [Tipo de Formulario] SMALLINT);
-- The installation's one row (cadastro_configuracao reads and saves code 1): A4 forms.
INSERT INTO Setup (Codigo, [Tipo de Formulario]) VALUES (1, 2);
CREATE TABLE LiberacaoDigitacao (
  Empresa SMALLINT NOT NULL, Tipo SMALLINT NOT NULL, [Data Inicial] DATETIME, [Data Final] DATETIME,
  [Periodo Inicial] SMALLINT, [Periodo Final] SMALLINT, PRIMARY KEY (Empresa, Tipo));
CREATE TABLE CidadeIBGE (Codigo VARCHAR(7) PRIMARY KEY, Nome VARCHAR(60), UF VARCHAR(2));
CREATE TABLE UnidadeFederacao (Codigo VARCHAR(2) PRIMARY KEY, Nome VARCHAR(30));
