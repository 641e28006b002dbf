-- Stands in for the mobile database (Database=mobile, reached over ODBC by cConexaoAzureMobile):
-- the tax percentages that the update 2014_05_29_01 copies into PercentualImposto.
CREATE TABLE PercentualImposto (
  Id_PercentualImposto INT PRIMARY KEY, Tabela_PercentualImposto SMALLINT, Codigo_PercentualImposto VARCHAR(10),
  Ex_PercentualImposto SMALLINT, Nome_PercentualImposto VARCHAR(255), AliquotaNacional_PercentualImposto DECIMAL(15,4),
  AliquotaImportada_PercentualImposto DECIMAL(15,4));
