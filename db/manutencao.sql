-- The maintenance screens' own table: each company's pump-island database (ImportaDadosPista).
CREATE TABLE ConexaoBdPista (
  Empresa SMALLINT PRIMARY KEY, Tipo VARCHAR(20), IP VARCHAR(50), Nome VARCHAR(50), Porta VARCHAR(10),
  Usuario VARCHAR(30), Senha VARCHAR(30), Observacao VARCHAR(255));
