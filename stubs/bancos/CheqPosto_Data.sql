-- Stands in for the CheqPosto database (catalog CheqPosto_Data, another program's, on the server
-- that c:\CheqPosto.ini names): the people and their birth dates, as EmissaoCartaAniversariante
-- reads them.
CREATE TABLE Pessoa (Codigo INT PRIMARY KEY, Nome VARCHAR(100));
CREATE TABLE PessoaFisica (Codigo INT PRIMARY KEY, [Data de Nascimento] DATETIME);
