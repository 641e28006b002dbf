-- Fuel, pumps and tanks: fuels, nozzles, tanks and their measurements, fuel invoices, pump
-- readings by shift (office, forecourt ECF, LMC book, mechanical pumps), gaugings, fills read by
-- the pump automation and the requests sent to it.
CREATE TABLE Combustivel (
  Empresa SMALLINT NOT NULL, Codigo VARCHAR(2) NOT NULL, Nome VARCHAR(30),
  [Quantidade em Estoque] DECIMAL(15,4), [Capacidade de Armazenamento] DECIMAL(15,4), [Preco Medio] DECIMAL(15,4),
  Ordem SMALLINT, PRIMARY KEY (Empresa, Codigo));
CREATE TABLE Bomba (
  Empresa SMALLINT NOT NULL, Codigo SMALLINT NOT NULL, [Tipo de Combustivel] VARCHAR(2), [Numero de Serie] VARCHAR(20),
  [Preco de Custo] DECIMAL(15,4), [Preco de Venda] DECIMAL(15,4), [Numero do Tanque] SMALLINT, [Numero da Ilha] SMALLINT,
  [Tipo de Preco] VARCHAR(1), [Codigo do Produto] INT, [Codigo Fisico da Bomba] SMALLINT, [Codigo Fisico do Bico] SMALLINT,
  [Lado Fisico do Bico] SMALLINT, [Ponto de Atendimento da Bomba] SMALLINT, [Lado Fisico do PA] SMALLINT,
  PRIMARY KEY (Empresa, Codigo));
CREATE TABLE BicoAutomacao (Codigo SMALLINT PRIMARY KEY, [Codigo da Automacao] VARCHAR(2));
CREATE TABLE Tanque_Combustivel (
  Empresa SMALLINT NOT NULL, [Numero do Tanque] SMALLINT NOT NULL, [Tipo de Combustivel] VARCHAR(2),
  [Capacidade de Armazenamento] DECIMAL(15,4), PRIMARY KEY (Empresa, [Numero do Tanque]));
-- The tank screen lists the capacities and picks the tank's one by its text (CStr): STRING keeps
-- them numbers (stored and sorted as such) that reach the screen as text.
CREATE TABLE Capacidade_Tanque ([Capacidade de Armazenamento] STRING PRIMARY KEY);
CREATE TABLE Conversao_Medicao_Combustivel (
  Empresa SMALLINT NOT NULL, Medida SMALLINT NOT NULL, [Medicao tanque 10] DECIMAL(15,4), [Medicao tanque 15] DECIMAL(15,4),
  [Medicao tanque 20] DECIMAL(15,4), [Medicao tanque 30] DECIMAL(15,4), PRIMARY KEY (Empresa, Medida));
CREATE TABLE EncerranteAtual (
  Empresa SMALLINT NOT NULL, Bico SMALLINT NOT NULL, Encerrante DECIMAL(15,4), [Valor do Encerrante] DECIMAL(15,4),
  PRIMARY KEY (Empresa, Bico));
CREATE TABLE Entrada_Combustivel (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, [Tipo de Combustivel] VARCHAR(2) NOT NULL, [Numero da Nota] VARCHAR(20) NOT NULL,
  Item SMALLINT NOT NULL, Ordem SMALLINT, [Codigo do Fornecedor] INT, [Codigo do Produto] INT, [Numero do Tanque] SMALLINT,
  Quantidade DECIMAL(15,4), [Valor do Litro] DECIMAL(15,4), [Valor da Entrada] DECIMAL(15,4),
  PRIMARY KEY (Empresa, Data, [Tipo de Combustivel], [Numero da Nota], Item));
CREATE TABLE Entrada_Combustivel_LMC (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, [Tipo de Combustivel] VARCHAR(2) NOT NULL, [Numero da Nota] VARCHAR(20) NOT NULL,
  Item SMALLINT NOT NULL, Ordem SMALLINT, [Codigo do Fornecedor] INT, [Codigo do Produto] INT, [Numero do Tanque] SMALLINT,
  Quantidade DECIMAL(15,4), [Valor do Litro] DECIMAL(15,4), [Valor da Entrada] DECIMAL(15,4),
  PRIMARY KEY (Empresa, Data, [Tipo de Combustivel], [Numero da Nota], Item));
CREATE TABLE MedicaoCombustivel (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, [Numero do Tanque] SMALLINT NOT NULL, [Tipo de Combustivel] VARCHAR(2),
  Quantidade DECIMAL(15,4), PRIMARY KEY (Empresa, Data, [Numero do Tanque]));
CREATE TABLE MedicaoCombustivelLMC (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, [Numero do Tanque] SMALLINT NOT NULL, [Tipo de Combustivel] VARCHAR(2),
  Quantidade DECIMAL(15,4), PRIMARY KEY (Empresa, Data, [Numero do Tanque]));
CREATE TABLE Movimento_Afericao (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL, [Codigo da Bomba] SMALLINT NOT NULL,
  [Tipo de Combustivel] VARCHAR(2), Quantidade DECIMAL(15,4), [Preco de Custo] DECIMAL(15,4), [Preco de Venda] DECIMAL(15,4),
  PRIMARY KEY (Empresa, Data, Periodo, [Codigo da Bomba]));
CREATE TABLE Movimento_Afericao_LMC (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL, [Codigo da Bomba] SMALLINT NOT NULL,
  [Tipo de Combustivel] VARCHAR(2), Quantidade DECIMAL(15,4), [Preco de Custo] DECIMAL(15,4), [Preco de Venda] DECIMAL(15,4),
  PRIMARY KEY (Empresa, Data, Periodo, [Codigo da Bomba]));
CREATE TABLE Movimento_Bomba (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL, [Numero da Ilha] SMALLINT, SubCaixa SMALLINT NOT NULL,
  [Codigo da Bomba] SMALLINT NOT NULL, [Tipo de Combustivel] VARCHAR(2), [Numero do Tanque] SMALLINT, [Preco de Custo] DECIMAL(15,4),
  [Preco de Venda] DECIMAL(15,4), Abertura DECIMAL(15,4), Encerrante DECIMAL(15,4), [Quantidade da Saida] DECIMAL(15,4),
  PRIMARY KEY (Empresa, Data, Periodo, SubCaixa, [Codigo da Bomba]));
CREATE TABLE Movimento_Bomba_Cupom (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL, [Numero da Ilha] SMALLINT, SubCaixa SMALLINT NOT NULL,
  [Codigo da Bomba] SMALLINT NOT NULL, [Tipo de Combustivel] VARCHAR(2), [Numero do Tanque] SMALLINT, [Preco de Custo] DECIMAL(15,4),
  [Preco de Venda] DECIMAL(15,4), Abertura DECIMAL(15,4), Encerrante DECIMAL(15,4), [Quantidade da Saida] DECIMAL(15,4),
  PRIMARY KEY (Empresa, Data, Periodo, SubCaixa, [Codigo da Bomba]));
CREATE TABLE Movimento_Bomba_LMC (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL, [Numero da Ilha] SMALLINT, SubCaixa SMALLINT NOT NULL,
  [Codigo da Bomba] SMALLINT NOT NULL, [Tipo de Combustivel] VARCHAR(2), [Numero do Tanque] SMALLINT, [Preco de Custo] DECIMAL(15,4),
  [Preco de Venda] DECIMAL(15,4), Abertura DECIMAL(15,4), Encerrante DECIMAL(15,4), [Quantidade da Saida] DECIMAL(15,4),
  PRIMARY KEY (Empresa, Data, Periodo, SubCaixa, [Codigo da Bomba]));
CREATE TABLE Movimento_Bomba_Mec (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL, [Numero da Ilha] SMALLINT, SubCaixa SMALLINT NOT NULL,
  [Codigo da Bomba] SMALLINT NOT NULL, [Tipo de Combustivel] VARCHAR(2), [Numero do Tanque] SMALLINT, [Preco de Custo] DECIMAL(15,4),
  [Preco de Venda] DECIMAL(15,4), Abertura DECIMAL(15,4), Encerrante DECIMAL(15,4), [Quantidade da Saida] DECIMAL(15,4),
  PRIMARY KEY (Empresa, Data, Periodo, SubCaixa, [Codigo da Bomba]));
-- Periodo and Codigo do Funcionario are filled by the pump automation program.
CREATE TABLE Movimento_Abastecimento (
  Empresa SMALLINT NOT NULL, Bico SMALLINT NOT NULL, Data DATETIME NOT NULL, Hora DATETIME NOT NULL, Periodo SMALLINT,
  [Codigo do Funcionario] INT, [Tempo de Abastecimento] VARCHAR(10), [Codigo do Produto] INT, [Tipo de Combustivel] VARCHAR(2),
  [Valor Unitario] DECIMAL(15,4), Quantidade DECIMAL(15,4), [Valor Total] DECIMAL(15,4), [Valor do Desconto] DECIMAL(15,4),
  Encerrante DECIMAL(15,4), Acerto BIT, [Numero do Cupom] INT, [Codigo do ECF] SMALLINT, [Numero do Abastecimento] VARCHAR(20),
  [String da Automacao] VARCHAR(255), [Documento Gerado] VARCHAR(10), [Complemento do Documento Gerado] VARCHAR(50),
  PRIMARY KEY (Empresa, Bico, Data, Hora));
-- Fills moved out of Movimento_Abastecimento; the automation keeps their totalizer as text.
CREATE TABLE BaixaAbastecimento (
  Empresa SMALLINT NOT NULL, Bico SMALLINT NOT NULL, Data DATETIME NOT NULL, Hora DATETIME NOT NULL, Periodo SMALLINT,
  [Codigo do Funcionario] INT, [Tempo de Abastecimento] VARCHAR(10), [Tipo de Combustivel] VARCHAR(2), Quantidade DECIMAL(15,4),
  [Valor Unitario] DECIMAL(15,4), [Valor Total] DECIMAL(15,4), Encerrante VARCHAR(20), [Numero do Cupom] INT,
  PRIMARY KEY (Empresa, Bico, Data, Hora));
CREATE TABLE SolicitacaoFuncaoAutomacao (
  NSU INT PRIMARY KEY, [Numero de Controle da Solicitacao] INT, [Data da Solicitacao] DATETIME, [Hora da Solicitacao] DATETIME,
  [Tipo de Operacao] VARCHAR(50), [Codigo da Empresa] SMALLINT, [IP do Computador AC] VARCHAR(20), [IP da Internet AC] VARCHAR(20),
  [Seguranca do Estabelecimento] VARCHAR(20), [Codigo do Usuario] INT, [Versao AC] VARCHAR(20), [Versao Host] VARCHAR(20),
  Texto VARCHAR(255), [Hora da Analise] DATETIME, [Hora da Aprovacao] DATETIME, [Hora do Cancelamento Host] DATETIME,
  [Hora da Confirmacao AC] DATETIME, [Hora do Cancelamento AC] DATETIME, Mensagem VARCHAR(255));
