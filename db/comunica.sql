-- The communication database (sgp_comunica), a database of its own: created from this file
-- alone, never loaded into the program's database. Companies and users of the communication,
-- the communications sent to them, their modalities and priorities, and their occurrences.
CREATE TABLE Empresa (Codigo SMALLINT PRIMARY KEY, [Grupo de Empresa] SMALLINT);
CREATE TABLE UsuarioComunicacao (
  [Codigo Global] INT PRIMARY KEY, Nome VARCHAR(50), [Codigo Local] SMALLINT, [Empresa Global] SMALLINT,
  [Empresa Local] SMALLINT, [Grupo de Empresa] SMALLINT);
CREATE TABLE ModalidadeComunicacao (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE PrioridadeComunicacao (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE MovimentoComunicacao (
  Codigo INT PRIMARY KEY, [Codigo do Remetente Global] INT, [Empresa Global Destinatario] SMALLINT,
  [Codigo do Destinatario Global] INT, Assunto VARCHAR(255), Texto VARCHAR(8000), [Codigo da Modalidade] SMALLINT,
  [Codigo da Prioridade] SMALLINT, [Criada Em] DATETIME, [Acompanhamento por Email] BIT,
  [Acompanhamento por SMS] BIT, Concluida BIT, Cancelada BIT);
CREATE TABLE MovimentoOcorrencia (
  [Codigo da Ocorrencia] SMALLINT NOT NULL, [Codigo da Comunicacao] INT NOT NULL, [Criada Em] DATETIME,
  Texto VARCHAR(8000), [Codigo do Usuario Global] INT, [Codigo do Usuario Local] SMALLINT,
  [Codigo da Empresa Global] SMALLINT, [Codigo da Empresa Local] SMALLINT, [Grupo de Empresa] SMALLINT,
  [IP do Computador] VARCHAR(50), [IP da Internet] VARCHAR(50), [Pendencia de Retorno] BIT,
  PRIMARY KEY ([Codigo da Ocorrencia], [Codigo da Comunicacao]));
