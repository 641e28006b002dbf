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
