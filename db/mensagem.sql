-- Messages and e-mail: the outgoing queue, mail fetched and its attachments, messages to users of
-- the communication database and their kinds, notes on registration items, justifications.
CREATE TABLE EmailEnviado (
  Empresa SMALLINT NOT NULL, Numero INT NOT NULL, [Email do Remetente] VARCHAR(100),
  [Email do Destinatario] VARCHAR(100), Assunto VARCHAR(255), Mensagem VARCHAR(8000), [Criado Em] DATETIME,
  [Enviado Em] DATETIME, [Email Concluido] BIT, [Email Enviado] BIT, PRIMARY KEY (Empresa, Numero));
CREATE TABLE EmailRecebido (
  Identificador VARCHAR(70) PRIMARY KEY, Remetente VARCHAR(100), [Email do Remetente] VARCHAR(100),
  Destinatario VARCHAR(100), [Email do Destinatario] VARCHAR(100), Assunto VARCHAR(255), Mensagem VARCHAR(8000),
  [IP do Remetente] VARCHAR(50), [Postado Em] DATETIME, [Recebido Em] DATETIME, [Email Lido] BIT, [Email Processado] BIT);
CREATE TABLE ArquivoTemporario (
  Identificador VARCHAR(70) PRIMARY KEY, Imagem IMAGE, Tamanho VARCHAR(50), [Nome do Arquivo] VARCHAR(255));
CREATE TABLE MovimentoMensagem (
  [Grupo de Empresa] SMALLINT, [Empresa Geral] SMALLINT, [Empresa Local] SMALLINT, [Codigo da Sequencia Geral] INT,
  [Codigo da Sequencia Local] INT, [Codigo do Remetente] INT, [Nome do Remetente] VARCHAR(50),
  [Empresa Geral do Destinatario] SMALLINT, [Codigo do Destinatario] INT, [Nome do Destinatario] VARCHAR(50),
  [Enviar Como] SMALLINT, [Email do Remetente] VARCHAR(100), [Email do Destinatario] VARCHAR(100),
  Assunto VARCHAR(255), Mensagem VARCHAR(8000), [Tipo de Mensagem] SMALLINT, [Criado Em] DATETIME,
  [IP do Computador] VARCHAR(50), [IP da Internet] VARCHAR(50), [Enviado Em] DATETIME, [Mensagem Lida] BIT,
  [Sincronizada com Servidor Em] DATETIME, Status VARCHAR(20));
CREATE TABLE TipoMensagem (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE TipoEnviarMensagem (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE MovimentoObservacao (
  Empresa SMALLINT NOT NULL, [Tipo de Observacao] SMALLINT NOT NULL, [Codigo do Produto] INT NOT NULL,
  Observacao VARCHAR(1000), PRIMARY KEY (Empresa, [Tipo de Observacao], [Codigo do Produto]));
CREATE TABLE MovimentoJustificativa (
  Numero INT PRIMARY KEY, Data DATETIME, Hora DATETIME, Operacao VARCHAR(50), [Codigo do Usuario] SMALLINT,
  [Nome Interno do Programa] VARCHAR(50), Computador VARCHAR(30), Justificativa VARCHAR(1000),
  [Codigo do Funcionario] SMALLINT, [Dados Interno] VARCHAR(100));
