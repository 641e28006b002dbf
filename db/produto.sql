-- Products and stock: products, their groups, sub-groups, types, tax rates and services, stock
-- and sub-stock per company (with the default quantities and the inventory snapshots), entry
-- notes, internal transfers, shop places, purchase orders, product and convenience sales,
-- clients' own prices and the TicketCar product map.
CREATE TABLE Produto (
  Codigo INT PRIMARY KEY, Nome VARCHAR(40), Unidade VARCHAR(2), [Codigo de Barra] VARCHAR(20),
  [Codigo do Grupo] SMALLINT, [Codigo do SubGrupo] SMALLINT, [Codigo da Aliquota] SMALLINT,
  [Preco de Custo] DECIMAL(15,4), [Preco de Custo Anterior] DECIMAL(15,4), [Preco de Custo Medio] DECIMAL(15,4),
  [Margem de Lucro Desejada] DECIMAL(15,4), [Preco de Venda] DECIMAL(15,4), [Desconto Especial] DECIMAL(15,4),
  [Estoque Minimo] DECIMAL(15,4), [Estoque Maximo] DECIMAL(15,4), [Estoque Fisico] DECIMAL(15,4),
  [Data da Ultima Compra] DATETIME, [Data do Acerto] DATETIME, [Data da Alteracao] DATETIME,
  Inativo BIT, Comissao BIT, [Comissao em Percentual] BIT, [Percentual de Comissao] DECIMAL(15,4),
  [Exclusivo Posto] BIT, [Exclusivo Loja] BIT, [Imprime Cupom Fiscal] BIT, [Tipo de Combustivel] VARCHAR(2),
  [Tipo do Produto] SMALLINT, [Codigo do Servico] SMALLINT, [CST ICMS] SMALLINT, [CST IPI] SMALLINT,
  [CST COFINS] SMALLINT, [CST PIS] SMALLINT, [Codigo NCM] VARCHAR(10), [Codigo ANP] VARCHAR(10), CEST VARCHAR(10));
CREATE TABLE ProdutoTipo (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE ListaServico (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(100));
CREATE TABLE Grupo (
  Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40), [CFOP de Entrada] VARCHAR(5), [CFOP de Saida] VARCHAR(5),
  [CST de Entrada] VARCHAR(3), [CST de Saida] VARCHAR(3), [CST COFINS Entrada] VARCHAR(2), [CST COFINS Saida] VARCHAR(2),
  [Aliquota COFINS] DECIMAL(15,4), [CST PIS Entrada] VARCHAR(2), [CST PIS Saida] VARCHAR(2), [Aliquota PIS] DECIMAL(15,4));
CREATE TABLE Sub_Grupo (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE Aliquota (
  [Serie ECF] VARCHAR(20) NOT NULL, Codigo SMALLINT NOT NULL, Nome VARCHAR(30), [Codigo Fiscal] VARCHAR(5),
  [Aliquota do Imposto] DECIMAL(15,4), PRIMARY KEY ([Serie ECF], Codigo));
CREATE TABLE Estoque (
  Empresa SMALLINT NOT NULL, [Codigo do Produto2] INT NOT NULL, Quantidade DECIMAL(15,4), [Preco de Venda] DECIMAL(15,4),
  PRIMARY KEY (Empresa, [Codigo do Produto2]));
CREATE TABLE Estoque2 (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, [Codigo do Produto2] INT NOT NULL, Quantidade DECIMAL(15,4),
  [Preco de Custo] DECIMAL(15,4), [Preco de Venda] DECIMAL(15,4), PRIMARY KEY (Empresa, Data, [Codigo do Produto2]));
CREATE TABLE TipoSubEstoque (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(30));
CREATE TABLE SubEstoque (
  Empresa SMALLINT NOT NULL, [Codigo do Produto] INT NOT NULL, [Codigo do Tipo do SubEstoque] SMALLINT NOT NULL,
  Quantidade DECIMAL(15,4), PRIMARY KEY (Empresa, [Codigo do Produto], [Codigo do Tipo do SubEstoque]));
CREATE TABLE EstoquePadrao (
  Empresa SMALLINT NOT NULL, [Codigo do Produto] INT NOT NULL, [Codigo do Tipo do SubEstoque] SMALLINT NOT NULL,
  Quantidade DECIMAL(15,4), Observacao VARCHAR(50), PRIMARY KEY (Empresa, [Codigo do Produto], [Codigo do Tipo do SubEstoque]));
CREATE TABLE EntradaProdutoCabecalho (
  Empresa SMALLINT NOT NULL, [Data da Entrada] DATETIME NOT NULL, [Numero do Documento] VARCHAR(20) NOT NULL,
  [Codigo do Fornecedor] SMALLINT, [Tipo da Entrada] VARCHAR(1), SubEstoque SMALLINT, [Total do Produto] DECIMAL(15,4),
  Desconto DECIMAL(15,4), Substituicao DECIMAL(15,4), Outros DECIMAL(15,4), [Total da Nota] DECIMAL(15,4),
  [Data da Digitacao] DATETIME, [Codigo do Usuario] SMALLINT, Observacao VARCHAR(100),
  PRIMARY KEY (Empresa, [Data da Entrada], [Numero do Documento]));
CREATE TABLE Entrada_Produto (
  Empresa SMALLINT NOT NULL, [Data da Entrada] DATETIME NOT NULL, [Numero do Documento] VARCHAR(20) NOT NULL,
  [Codigo do Produto] INT NOT NULL, Ordem SMALLINT, [Tipo da Entrada] VARCHAR(1), [Codigo do Fornecedor] SMALLINT,
  SubEstoque SMALLINT, [Custo Unitario Bruto] DECIMAL(15,4), [Preco de Custo] DECIMAL(15,4), Quantidade DECIMAL(15,4),
  [Total do Custo] DECIMAL(15,4), [Data da Digitacao] DATETIME, [Codigo do Usuario] SMALLINT, Observacao VARCHAR(100),
  PRIMARY KEY (Empresa, [Data da Entrada], [Codigo do Produto], [Numero do Documento]));
CREATE TABLE TransferenciaInternaEstoque (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL, [Numero da Ilha] SMALLINT NOT NULL,
  [Codigo do SubEstoque de Entrada] SMALLINT NOT NULL, [Codigo do Produto] INT NOT NULL, [Codigo do Funcionario] SMALLINT NOT NULL,
  [Codigo do SubEstoque de Saida] SMALLINT, Quantidade DECIMAL(15,4), Transferido BIT,
  PRIMARY KEY (Empresa, Data, Periodo, [Numero da Ilha], [Codigo do SubEstoque de Entrada], [Codigo do Produto], [Codigo do Funcionario]));
CREATE TABLE LocalizacaoProduto (Codigo SMALLINT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE MovimentoLocalizacaoProduto (
  Empresa SMALLINT NOT NULL, [Codigo da Localizacao] SMALLINT NOT NULL, [Codigo do Produto] INT NOT NULL,
  PRIMARY KEY (Empresa, [Codigo da Localizacao], [Codigo do Produto]));
CREATE TABLE OrdemCompra (
  Empresa SMALLINT NOT NULL, Numero INT NOT NULL, Data DATETIME, [Codigo do Fornecedor] SMALLINT,
  [Nome do Fornecedor] VARCHAR(50), [Codigo do Produto] INT, [Nome do Produto] VARCHAR(50), Unidade VARCHAR(2),
  Embalagem VARCHAR(20), Quantidade DECIMAL(15,4), [Valor Unitario] DECIMAL(15,4), [Valor da Compra] DECIMAL(15,4),
  [Valor do Frete Unitario] DECIMAL(15,4), [Valor do Frete Total] DECIMAL(15,4), [Numero da Nota] VARCHAR(20),
  [Data do Vencimento 1] DATETIME, [Data do Vencimento 2] DATETIME, [Data do Vencimento 3] DATETIME,
  [Data do Vencimento 4] DATETIME, [Data do Vencimento 5] DATETIME, [Data do Vencimento 6] DATETIME,
  Comprador VARCHAR(40), Observacao VARCHAR(255), [Valor do Cheque] DECIMAL(15,4), [Numero do Cheque] VARCHAR(20),
  [Banco do Cheque] SMALLINT, [Agencia do Cheque] VARCHAR(10), [Conta do Cheque] VARCHAR(20),
  [Valor em Dinheiro] DECIMAL(15,4), [Valor da Duplicata] DECIMAL(15,4), [Numero da Duplicata] VARCHAR(20),
  [Dias de Atrazo] SMALLINT, Juros DECIMAL(15,4), Taxas DECIMAL(15,4), [Observacao da Liberacao do Pagamento] VARCHAR(255),
  PRIMARY KEY (Empresa, Numero));
CREATE TABLE Movimento_Lubrificante (
  Empresa SMALLINT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL, [Numero da Ilha] SMALLINT NOT NULL,
  [Tipo do Movimento] SMALLINT NOT NULL, [Codigo do Tipo do SubEstoque] SMALLINT NOT NULL, [Codigo do Produto2] INT NOT NULL,
  [Codigo do Funcionario] SMALLINT NOT NULL, [Ordem da Digitacao] SMALLINT, Quantidade DECIMAL(15,4),
  [Valor Custo] DECIMAL(15,4), [Valor Venda] DECIMAL(15,4), [Valor Total] DECIMAL(15,4),
  PRIMARY KEY (Empresa, Data, Periodo, [Numero da Ilha], [Tipo do Movimento], [Codigo do Tipo do SubEstoque], [Codigo do Produto2], [Codigo do Funcionario]));
CREATE TABLE Movimento_Venda_Conveniencia (
  Empresa SMALLINT NOT NULL, [Numero do Cupom] INT NOT NULL, Data DATETIME NOT NULL, Periodo SMALLINT NOT NULL,
  [Tipo do Movimento] VARCHAR(10) NOT NULL, Ordem SMALLINT NOT NULL, [Codigo do Produto] INT, [Codigo do Grupo] SMALLINT,
  Quantidade DECIMAL(15,4), [Valor Unitario] DECIMAL(15,4), [Cupom Cancelado] BIT, [Item Cancelado] BIT,
  PRIMARY KEY (Empresa, [Numero do Cupom], Data, Periodo, [Tipo do Movimento], Ordem));
CREATE TABLE Movimento_Desconto_Personalizado (
  [Codigo do Cliente] INT NOT NULL, [Codigo do Produto] INT NOT NULL, [Percentual a Descontar] DECIMAL(15,4),
  [Valor a Descontar] DECIMAL(15,4), Desconto BIT, [Preco Fixo] DECIMAL(15,4), [Preco para ECF] DECIMAL(15,4),
  PRIMARY KEY ([Codigo do Cliente], [Codigo do Produto]));
CREATE TABLE TicketCarProduto (Codigo INT PRIMARY KEY, Nome VARCHAR(40));
CREATE TABLE TicketCarDePara ([Codigo AC] INT PRIMARY KEY, [Codigo TCS] INT);
