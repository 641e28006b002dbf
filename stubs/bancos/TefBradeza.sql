-- Stands in for the TEF database (catalog TefBradeza, on the TEF server that cTefConexao names):
-- its clients (cTefCliente), and the card authorizations and card users that
-- TefEmissaoExtratoCliente lists.
CREATE TABLE Cliente (
  Codigo INT PRIMARY KEY, [Razao Social] VARCHAR(100), [Nome Fantasia] VARCHAR(100), CNPJ VARCHAR(18),
  Endereco VARCHAR(100), Bairro VARCHAR(50), Cidade VARCHAR(50), UF VARCHAR(2), CEP VARCHAR(9), Telefone VARCHAR(20),
  Responsavel VARCHAR(50), [Contato para Suporte] VARCHAR(50), [Data do Cadastro] DATETIME, Observacao VARCHAR(255),
  Frota BIT, Inativo BIT, Email VARCHAR(100), [Codigo da Bandeira] INT);
CREATE TABLE UsuarioCartao ([Codigo do Cliente] INT NOT NULL, Codigo INT NOT NULL, Nome VARCHAR(100),
  PRIMARY KEY ([Codigo do Cliente], Codigo));
CREATE TABLE MovimentoAutorizacao (
  [Codigo do Cliente] INT, [Codigo do Cliente Conveniado] INT, [Codigo do Estabelecimento] INT,
  [Data da Autorizacao] DATETIME, [Numero do Cartao] VARCHAR(20), Valor MONEY, [Percentual ADM] DECIMAL(15,4),
  Aprovado VARCHAR(20), NSU VARCHAR(20), PDV VARCHAR(20));
