''' <summary>The system's own screens: users, programs, menus and configuration; backup, archive
''' and conversion of the database; export and import of data files; the pump islands' and the
''' central server's data; the TEF statement. Each through the screen's own code, reading the result
''' back; and the server statements and schema rowsets of the OLE DB stand-in as these screens send
''' them.</summary>
Public Class ManutencaoTests

    ''' <summary>
    ''' xUnit creates this class anew for each test, so Ambiente.Prepara runs before every test in
    ''' it, and each test starts from the state it prepares.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
    End Sub

    ''' <summary>A connection of the program's form to a catalog of the server (none: the server).</summary>
    Private Shared Function Conexao(ByVal pCatalogo As String) As OleDb.OleDbConnection
        ' An empty catalog leaves INITIAL CATALOG blank, which is how the tests reach the server
        ' without a database; the connection is opened before it is returned, and the caller owns
        ' it and must dispose it, as Executa does with Using.
        Conexao = New OleDb.OleDbConnection("PROVIDER=SQLOLEDB.1;DATA SOURCE=localhost;INITIAL CATALOG=" & pCatalogo & ";USER ID=sa;PASSWORD=;")
        Conexao.Open()
    End Function

    Private Shared Function Consulta(ByVal pConexao As OleDb.OleDbConnection, ByVal pSQL As String) As DataTable
        ' Fill may create several tables when a batch yields several results; only the first is
        ' returned, so each query sent through here is a single SELECT.
        Dim lDados As New DataSet
        Call New OleDb.OleDbDataAdapter(pSQL, pConexao).Fill(lDados)
        Return lDados.Tables(0)
    End Function

    ''' <summary>Opens a screen as the start does, after its Load has read Sgp.ini (ChamaDrive) and
    ''' set SQL Server, the connection string and the connections, for a company and a user of the
    ''' highest access level.</summary>
    Private Shared Function Abre(Of T As Form)(Optional ByVal pEmpresa As Short = 1, Optional ByVal pUsuario As Short = 1) As T
        ' Every screen is opened with the same run folder's sgp_cadastro.ini, written as a
        ' drive-letter path; company and user default to 1, and the menu and configuration tests
        ' override one of them.
        Return Telas.Inicia(Of T)(pEmpresa, pUsuario, "C:" & Ambiente.Pasta & "sgp_cadastro.ini")
    End Function

    ''' <summary>The window manager's activation of a screen (Xvfb has none to raise Activated).</summary>
    Private Shared Function Ativa(ByVal pTela As Form) As Form
        ' OnActivated is protected, so it is reached by reflection; it raises the form's Activated
        ' event, and the backup tests pass the result straight to EsperaFechar, expecting the
        ' screen to do its work and close from that event.
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pTela, New Object() {EventArgs.Empty})
        Return pTela
    End Function

    Private Shared Sub EsperaFechar(ByVal pTela As Form)
        ' The screen closes itself through queued messages, so the loop pumps them with DoEvents;
        ' after 60 seconds it stops, and the assertion reports a screen still open instead of
        ' letting the test hang.
        Dim lLimite As Date = Now.AddSeconds(60)
        Do Until pTela.IsDisposed OrElse Now > lLimite
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.True(pTela.IsDisposed, "a tela não se fechou")
    End Sub

    ''' <summary>A key typed in a control, as the message loop hands it over (its KeyPress).</summary>
    Private Shared Sub Tecla(ByVal pControle As Control, ByVal pTecla As Char)
        ' &H102 is WM_CHAR, with the character code in wParam; handing it to the control's WndProc
        ' by reflection makes the control raise KeyPress as a typed key would, and DoEvents then
        ' lets whatever the handler posted run. Reading Handle creates the window if it has none
        ' yet.
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pControle, New Object() {Message.Create(pControle.Handle, &H102, New IntPtr(AscW(pTecla)), IntPtr.Zero)})
        Application.DoEvents()
    End Sub

    ''' <summary>A private routine of a screen.</summary>
    Private Shared Sub Chama(ByVal pTela As Object, ByVal pRotina As String, ByVal ParamArray pArgumentos() As Object)
        ' GetMethod searches non-public instance methods only, so a public or Shared routine is
        ' not found and Invoke fails on Nothing, and an overloaded name makes GetMethod throw
        ' AmbiguousMatchException. The arguments must match the parameter types exactly, hence the
        ' CShort values the callers pass.
        pTela.GetType().GetMethod(pRotina, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pTela, pArgumentos)
    End Sub

    ''' <summary>The row of a screen's grid whose column pColuna shows pTexto (-1: none).</summary>
    Private Shared Function Linha(ByVal pGrade As DataGrid, ByVal pColuna As Integer, ByVal pTexto As String) As Integer
        ' The count comes from the grid's CurrencyManager for its DataSource and DataMember, so
        ' every bound row is searched, whether scrolled into view or not; the first row whose cell
        ' reads pTexto wins.
        For lLinha As Integer = 0 To pGrade.BindingContext(pGrade.DataSource, pGrade.DataMember).Count - 1
            If CStr(pGrade.Item(lLinha, pColuna)) = pTexto Then Return lLinha
        Next
        Return -1
    End Function

    ''' <summary>Runs pAcao on a new database of the program's schema in place of the shared one,
    ''' for the screens that rewrite whole tables.</summary>
    Private Shared Sub NumBancoNovo(ByVal pAcao As Action)
        Dim lPasta As String = Ambiente.Pasta & "novo/"
        IO.Directory.CreateDirectory(lPasta)
        ' The old file is removed first so CriaBanco builds sgp_novo from nothing; its copy
        ' becomes sgp_data.db in the novo folder, which SGP_DADOS then names.
        IO.File.Delete(Ambiente.Pasta & "sgp_novo.db")
        Ambiente.CriaBanco("sgp_novo")
        IO.File.Copy(Ambiente.Pasta & "sgp_novo.db", lPasta & "sgp_data.db", True)
        Environment.SetEnvironmentVariable("SGP_DADOS", lPasta)
        Try
            ' AbreConexao runs after the variable changes so the program's connections move to the
            ' new folder's database before pAcao uses them.
            Call New CadastroDLL.CConexao().AbreConexao()
            pAcao()
        Finally
            ' Restored in Finally, with the connections reopened, so a failing pAcao still leaves
            ' every later test on the shared database.
            Environment.SetEnvironmentVariable("SGP_DADOS", Ambiente.Pasta)
            Call New CadastroDLL.CConexao().AbreConexao()
        End Try
    End Sub

    Private Shared Sub Executa(ByVal pSQL As String, Optional ByVal pCatalogo As String = "sgp_data")
        ' Each statement gets its own connection, closed by Using; pCatalogo picks another catalog
        ' such as sgp_pista, TefBradeza or sgp_data_arquivo.
        Using lConexao As OleDb.OleDbConnection = Conexao(pCatalogo)
            Call New OleDb.OleDbCommand(pSQL, lConexao).ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub CreateDatabaseCriaOArquivoQueOsCatalogosListam()
        Dim lConectar As New CadastroDLL.CConexao
        ' The file is removed so the first CREATE DATABASE below meets no existing database, and
        ' the lookup before it counts 0.
        IO.File.Delete(Ambiente.Pasta & "sgp_data_arquivo_t.db")
        ' ArquivaBancoDados's lookup and statement, on a connection to the server alone.
        Const lLista As String = "SELECT Name FROM master.dbo.sysdatabases WHERE name Like 'sgp_data_arquivo%'"
        Assert.Equal(0, lConectar.MontaDS(lLista).Tables(0).Select("Name = 'sgp_data_arquivo_t'").Length)
        Dim lCria As String = "CREATE DATABASE [sgp_data_arquivo_t] ON (  NAME = [sgp_data_arquivo_t],   FILENAME = 'C:\Bradeza.Net\Sgp\dataMSSQL$SGP_DATA\Data\sgp_data_arquivo_t.mdf',  SIZE = 2MB,  MAXSIZE = 10MB,  FILEGROWTH = 2MB)" &
                              "LOG ON(  NAME = MyDB_log,  FILENAME = 'C:\Bradeza.Net\Sgp\dataMSSQL$SGP_DATA\Data\sgp_data_arquivo_t.ldf',  SIZE = 1MB,  MAXSIZE = 5MB,  FILEGROWTH = 1MB)"
        Using lServidor As OleDb.OleDbConnection = Conexao("")
            ' ExecuteNonQuery gives -1 for a statement that changes no rows; the same statement
            ' run again throws, since the database now exists.
            Assert.Equal(-1, New OleDb.OleDbCommand(lCria, lServidor).ExecuteNonQuery())
            Assert.Throws(Of OleDb.OleDbException)(Function() New OleDb.OleDbCommand(lCria, lServidor).ExecuteNonQuery())
        End Using
        ' The FILENAME clauses do not decide where the file goes: the database appears as
        ' sgp_data_arquivo_t.db in the run folder, and the catalog lookup now finds it.
        Assert.True(IO.File.Exists(Ambiente.Pasta & "sgp_data_arquivo_t.db"))
        Assert.Equal(1, lConectar.MontaDS(lLista).Tables(0).Select("Name = 'sgp_data_arquivo_t'").Length)
        ' ConverteBancoDados's: the version, then the catalog views it reads for that version.
        Using lNovo As OleDb.OleDbConnection = Conexao("sgp_data_arquivo_t")
            ' @@Version starts with SQLite, which is also why other tests here read sqlite_master
            ' on these catalogs.
            Assert.StartsWith("SQLite", CStr(Consulta(lNovo, "Select @@Version").Rows(0)(0)))
            Assert.Equal(1, Consulta(lNovo, "SELECT CATALOG_NAME From INFORMATION_SCHEMA.SCHEMATA WHERE SCHEMA_NAME = 'dbo' AND CATALOG_NAME = 'sgp_data_arquivo_t'").Rows.Count)
            Assert.Equal(1, Consulta(lNovo, "SELECT name FROM sys.databases  WHERE name = 'sgp_data_arquivo_t'").Rows.Count)
        End Using
        ' ExportaImportaDados's list of the program database's tables.
        Dim lTabelas As DataTable = lConectar.MontaDS("SELECT TABLE_NAME AS Nome  FROM INFORMATION_SCHEMA.TABLES As Tabela WHERE TABLE_TYPE = 'BASE TABLE'   AND TABLE_CATALOG = 'sgp_data' ORDER BY TABLE_NAME", "Tabela").Tables("Tabela")
        Assert.Contains("Usuario", lTabelas.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Nome"))))
    End Sub

    <Fact>
    Public Sub BackupDatabaseCopiaOBancoNoArquivoDoDisco()
        ' The backup screen's statement; the catalog's case does not matter, as on the server.
        IO.File.Delete(Ambiente.Pasta & "Copia_Backup_T.db")
        Ambiente.CriaBanco("Copia_Backup_T")
        Dim lDestino As String = Ambiente.Pasta & "C:\Bradeza.Net\Backup\copia_backup_t.bak"
        ' Single quotes in the destination are doubled so a quote in the folder path cannot end
        ' the SQL literal; the catalog is named in lower case though it was created as
        ' Copia_Backup_T.
        Assert.True(New CadastroDLL.CConexao().ExecutaComandoSQLSemRetorno("BACKUP DATABASE [copia_backup_t] TO DISK = '" & lDestino.Replace("'", "''") & "'", 1200))
        ' The .bak is opened through a Jet connection string and compared by its count of
        ' sqlite_master entries, so the copy must hold as many tables and indexes as its source.
        Using lOrigem As OleDb.OleDbConnection = Conexao("copia_backup_t"), lCopia As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & lDestino)
            lCopia.Open()
            Assert.Equal(Consulta(lOrigem, "SELECT COUNT(1) FROM sqlite_master").Rows(0)(0), Consulta(lCopia, "SELECT COUNT(1) FROM sqlite_master").Rows(0)(0))
        End Using
        ' A database that is not there: the statement fails.
        Assert.False(New CadastroDLL.CConexao().ExecutaComandoSQLSemRetorno("BACKUP DATABASE [nenhum_t] TO DISK = '" & lDestino & "'", 1200))
    End Sub

    <Fact>
    Public Sub EsquemaDaTabelaARecriaNoutroBanco()
        ' What the archive and the conversion read of a table (by position, as they do) ...
        Using lOrigem As OleDb.OleDbConnection = Conexao("sgp_data")
            ' The restriction array follows the Tables rowset's order, catalog, schema, name and
            ' type; only the type is restricted, to base tables.
            Dim lTabelas As DataTable = lOrigem.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            Assert.Equal("TABLE", lTabelas.Select("TABLE_NAME = 'Menu'")(0)("TABLE_TYPE"))
            Dim lColunas As DataTable = lOrigem.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, "Menu", Nothing})
            ' r(6) is ORDINAL_POSITION and DATA_TYPE holds OleDbType numbers, 2 for SmallInt and
            ' 129 for Char; so Tipo|2|129|2|False reads as the second column, a Char of length 2,
            ' not nullable, and Usuario has no length because it is numeric.
            Assert.Equal({"Usuario|1|2||False", "Tipo|2|129|2|False", "Menu|3|129|50|False", "Disco|4|129|50|True", "Interno|5|129|50|True"},
                         lColunas.Rows.Cast(Of DataRow)().Select(Function(r) r("COLUMN_NAME") & "|" & r(6) & "|" & r("DATA_TYPE") & "|" & r("CHARACTER_MAXIMUM_LENGTH") & "|" & r("IS_NULLABLE")).ToArray())
            ' The fifth restriction of the Indexes rowset is the table name; r(5) is INDEX_NAME,
            ' r(16) the key column's ORDINAL_POSITION and r(17) its COLUMN_NAME, one row per key
            ' column, so PK_Menu gives three rows.
            Dim lIndices As DataTable = lOrigem.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Indexes, New Object() {Nothing, Nothing, Nothing, Nothing, "Menu"})
            Assert.Equal({"PK_Menu|1|Usuario|True", "PK_Menu|2|Tipo|True", "PK_Menu|3|Menu|True"},
                         lIndices.Rows.Cast(Of DataRow)().Select(Function(r) r(5) & "|" & r(16) & "|" & r(17) & "|" & r("UNIQUE")).ToArray())
        End Using
        ' ... and the batch they build from it runs on the new database, its index included.
        IO.File.Delete(Ambiente.Pasta & "sgp_esquema_t.db")
        ' The catalog's file was deleted just before, yet the connection opens and the batch
        ' creates the table and its index in it.
        Using lDestino As OleDb.OleDbConnection = Conexao("sgp_esquema_t")
            Call New OleDb.OleDbCommand("CREATE TABLE dbo.Menu (" & vbCrLf & "   [Usuario] SMALLINT NOT NULL," & vbCrLf & "   [Tipo] VARCHAR(2) NOT NULL," & vbCrLf & "   [Menu] VARCHAR(50) NOT NULL," & vbCrLf &
                                   "   [Disco] VARCHAR(50) NULL," & vbCrLf & "   [Interno] VARCHAR(50) NULL" & vbCrLf & "   )" & vbCrLf & ";" & vbCrLf &
                                   "CREATE UNIQUE CLUSTERED INDEX PK_Menu ON Menu" & vbCrLf & "      (" & vbCrLf & "      [Usuario]," & vbCrLf & "      [Tipo]," & vbCrLf & "      [Menu]" & vbCrLf & "      )" & vbCrLf & ";" & vbCrLf, lDestino).ExecuteNonQuery()
            Dim lInsere As String = "INSERT INTO Menu ( [Usuario], [Tipo], [Menu], [Disco], [Interno] ) VALUES ( 1, 'CA', 'Bancos', 'cadastro_banco', 'cadastro_banco' )"
            Assert.Equal(1, New OleDb.OleDbCommand(lInsere, lDestino).ExecuteNonQuery())
            ' The second identical insert fails on the unique index the batch created, which shows
            ' the index part of the batch ran and not only the table.
            Assert.Throws(Of OleDb.OleDbException)(Function() New OleDb.OleDbCommand(lInsere, lDestino).ExecuteNonQuery())
            Assert.Equal(5, lDestino.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, "Menu", Nothing}).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub BackupCopiaOsBancosParaAPastaDoIniEGuardaADoDiaAnterior()
        Dim lCopias As String = Ambiente.Pasta & "C:\Bradeza.Net\Backup\"
        ' A TEF log written 90 days ago, which the backup screen is expected to delete along with
        ' its copies.
        Dim lLogAntigo As String = Ambiente.Pasta & "TEF_NET_01_01_2001.LOG"
        IO.File.WriteAllText(lLogAntigo, "")
        IO.File.SetLastWriteTime(lLogAntigo, Today.AddDays(-90))
        ' Opened, activated and waited on: the backup runs from activation and the screen closes
        ' itself when done.
        EsperaFechar(Ativa(Abre(Of BackupBancoDados)()))
        Assert.Contains("Cópia Concluída!: Cópia de segurança efetuada com sucesso!", Telas.Mensagens)
        For Each lBanco As String In {"sgp_data", "CheqPosto_data", "sgp_nuvem"}
            Assert.True(IO.File.Exists(lCopias & lBanco & ".bak"), lBanco)
        Next
        ' The copy of sgp_data has exactly the database file's length.
        Assert.Equal(New IO.FileInfo(Ambiente.Pasta & "sgp_data.db").Length, New IO.FileInfo(lCopias & "sgp_data.bak").Length)
        Assert.False(IO.File.Exists(lLogAntigo))
        ' A copy of an earlier day is kept under its date and today's made; one of today stays.
        Dim lAnterior As Date = Today.AddDays(-3)
        For Each lBanco As String In {"sgp_data", "CheqPosto_data", "sgp_nuvem"}
            ' Backdating the copies by 3 days makes them an earlier day's: the next run keeps
            ' sgp_data's under a name carrying that day in dd_MM_yyyy form and writes a new copy
            ' today.
            IO.File.SetLastWriteTime(lCopias & lBanco & ".bak", lAnterior)
        Next
        EsperaFechar(Ativa(Abre(Of BackupBancoDados)()))
        Assert.True(IO.File.Exists(lCopias & "sgp_data_" & lAnterior.ToString("dd_MM_yyyy") & ".bak"))
        Assert.Equal(Today, IO.File.GetLastWriteTime(lCopias & "sgp_data.bak").Date)
        ' A third run on a day that already has its copies gives no success notice.
        EsperaFechar(Ativa(Abre(Of BackupBancoDados)()))
        Assert.DoesNotContain("Cópia Concluída!: Cópia de segurança efetuada com sucesso!", Telas.Mensagens)
    End Sub

    <Fact>
    Public Sub BackupGuardaAsCopiasDatadasQuandoNaoAsCopiaParaAUnidadeDeArmazenamento()
        Dim lCopias As String = Ambiente.Pasta & "C:\Bradeza.Net\Backup\"
        Dim lDatadas As String() = {lCopias & "sgp_data_t.bak", lCopias & "CheqPosto_data_t.bak", lCopias & "sgp_nuvem_t.bak"}
        Dim lHoje As String() = {lCopias & "sgp_data.bak", lCopias & "CheqPosto_data.bak", lCopias & "sgp_nuvem.bak"}
        ' No copy of today yet; dated ones of 3 days ago; a storage drive with no backup folder.
        Array.ForEach(lHoje, Sub(a) IO.File.Delete(a))
        For Each lDatada As String In lDatadas
            IO.File.WriteAllText(lDatada, "")
            IO.File.SetLastWriteTime(lDatada, Today.AddDays(-3))
        Next
        ' Q: names a storage drive with no backup folder in the run folder, so nothing can be
        ' copied there and the dated copies must stay.
        WriteINI("BACKUP", "Unidade de Armazenamento das Copias", "Q:", gNomeArquivoINI)
        Try
            EsperaFechar(Ativa(Abre(Of BackupBancoDados)()))
            Assert.Contains("Cópia Concluída!: Cópia de segurança efetuada com sucesso!", Telas.Mensagens)
            ' Not copied there, so kept here.
            Assert.All(lDatadas, Sub(a) Assert.True(IO.File.Exists(a), a))
        Finally
            ' The setting is cleared in Finally so a failed assertion cannot leave later backup
            ' tests copying to Q:.
            WriteINI("BACKUP", "Unidade de Armazenamento das Copias", "", gNomeArquivoINI)
            ' As found: no copy of today (the backup tests make theirs).
            Array.ForEach(lHoje.Concat(lDatadas).ToArray(), Sub(a) IO.File.Delete(a))
        End Try
    End Sub

    <Fact>
    Public Sub CopiasELogsAntigosSaoOsPassadosDoPrazo()
        ' The screen is built but never shown; its routines are called directly through Chama.
        Dim lTela As New BackupBancoDados
        Dim lPasta As String = Ambiente.Pasta & "copias/"
        IO.Directory.CreateDirectory(lPasta)
        ' Writes an empty file dated pDias days before today and returns its path.
        Dim lArquivo = Function(pNome As String, pDias As Integer) As String
                           IO.File.WriteAllText(lPasta & pNome, "")
                           IO.File.SetLastWriteTime(lPasta & pNome, Today.AddDays(-pDias))
                           Return lPasta & pNome
                       End Function
        ' While there are no more copies than "Quantidade de Copias", none goes, however old.
        Dim lUm As String = lArquivo("sgp_data_a.bak", 1), lVinte As String = lArquivo("sgp_data_b.bak", 20), lHoje As String = lArquivo("sgp_data.bak", 0)
        ' Three copies, of 1, 20 and 0 days ago, against a limit of 3: not more than the limit, so
        ' even the 20-day one survives.
        Chama(lTela, "DeletaBackupAntigoSgp", lPasta, CShort(3))
        Assert.True(IO.File.Exists(lVinte))
        ' Past that, those written before the last that many days go.
        Chama(lTela, "DeletaBackupAntigoSgp", lPasta, CShort(1))
        Assert.True(IO.File.Exists(lUm) AndAlso IO.File.Exists(lHoje))
        Assert.False(IO.File.Exists(lVinte))
        ' With 0 (after a copy to another drive) only today's stay.
        Chama(lTela, "DeletaBackupAntigoSgp", lPasta, CShort(0))
        Assert.False(IO.File.Exists(lUm))
        Assert.True(IO.File.Exists(lHoje))
        ' Logs go on the day their age reaches the days given.
        Dim lDez As String = lArquivo("../TTF_a.LOG", 10), lNove As String = lArquivo("../TTF_b.LOG", 9)
        ' With 10 days the 10-day-old log is deleted and the 9-day-old one kept: an age equal to
        ' the limit is enough.
        Chama(lTela, "VerificaDeletaLogAntigo", "", "TTF*.LOG", CShort(10))
        Assert.False(IO.File.Exists(lDez))
        Assert.True(IO.File.Exists(lNove))
    End Sub

    <Fact>
    Public Sub ArquivamentoCopiaOMovimentoDoPeriodoParaOBancoDeArquivo()
        ' A table is offered when it holds more than 50,000 rows: the audit, with 50,001 of this test.
        Executa("WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 50001) " &
                "INSERT INTO Auditoria ([Codigo do Usuario], Data, Hora, Sequencia, [Nome Interno do Programa], Operacao, Computador, Observacao) " &
                "SELECT 1, CASE i WHEN 49999 THEN '2001-02-01 00:00:00' WHEN 50000 THEN '2001-02-02 00:00:00' WHEN 50001 THEN '2001-02-03 00:00:00' ELSE '2000-06-01 00:00:00' END, " &
                "'1900-01-01 10:30:00', i, 'zz_arquivo', 1, 'teste', 'linha ' || i FROM n")
        IO.File.Delete(Ambiente.Pasta & "sgp_data_arquivo.db")
        Try
            Dim lTela As Form = Abre(Of ArquivaBancoDados)()
            Dim lGrade As DataGrid = CType(Controle(lTela, "dtgTabela"), DataGrid)
            ' Column 1 holds the table name: the audit is the first row offered, and Usuario is
            ' not offered at all.
            Assert.Equal(0, Linha(lGrade, 1, "Auditoria"))
            Assert.Equal(-1, Linha(lGrade, 1, "Usuario"))
            Digita(lTela, "txtDataInicial", "01/02/2001")
            Digita(lTela, "txtDataFinal", "02/02/2001")
            Clica(lTela, "btnMarcaTudo")
            Clica(lTela, "btnOk")
            Assert.Contains("Conversão Concluída!: Término da conversão das tabelas selecionadas.", Telas.Mensagens)
            lTela.Close()
            ' Both days of the period, and nothing else, are in the archive database's copy of the table.
            Using lArquivo As OleDb.OleDbConnection = Conexao("sgp_data_arquivo")
                Dim lLinhas As DataTable = Consulta(lArquivo, "SELECT Sequencia, Data, Hora, Observacao FROM Auditoria ORDER BY Sequencia")
                Assert.Equal({"49999 01/02/2001 linha 49999", "50000 02/02/2001 linha 50000"},
                             lLinhas.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & CDate(r(1)).ToString("dd/MM/yyyy") & " " & r(3)).ToArray())
            End Using
        Finally
            ' The test's rows are removed in Finally, since the next archive test and others would
            ' otherwise see 50,001 extra audit rows.
            Executa("DELETE FROM Auditoria WHERE [Nome Interno do Programa] = 'zz_arquivo'")
        End Try
    End Sub

    <Fact>
    Public Sub ArquivamentoNaoCopiaATabelaMantidaComOComandoDaAnterior()
        ' Two tables offered: the audit, new in the archive, and the payables, kept there (not recreated).
        Executa("WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 50001) " &
                "INSERT INTO Auditoria ([Codigo do Usuario], Data, Hora, Sequencia, [Nome Interno do Programa], Operacao, Computador, Observacao) " &
                "SELECT 1, CASE i WHEN 1 THEN '2001-02-01 00:00:00' ELSE '2000-06-01 00:00:00' END, '1900-01-01 10:30:00', i, 'zz_arquivo', 1, 'teste', 'linha ' || i FROM n")
        ' The payables get 50,001 rows of company 962, enough to be offered too; only registration
        ' 1 falls on the period.
        Executa("WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 50001) " &
                "INSERT INTO Baixa_Pagar (Empresa, Registro, Data_Emissao) SELECT 962, i, CASE i WHEN 1 THEN '2001-02-01 00:00:00' ELSE '2000-06-01 00:00:00' END FROM n")
        IO.File.Delete(Ambiente.Pasta & "sgp_data_arquivo.db")
        ' Creating Baixa_Pagar in the archive beforehand makes it a table the archive already
        ' keeps.
        Executa("CREATE TABLE Baixa_Pagar (Empresa SMALLINT NOT NULL, Registro INT NOT NULL, Data_Emissao DATETIME)", "sgp_data_arquivo")
        Try
            Dim lTela As Form = Abre(Of ArquivaBancoDados)()
            Digita(lTela, "txtDataInicial", "01/02/2001")
            Digita(lTela, "txtDataFinal", "01/02/2001")
            Clica(lTela, "btnMarcaTudo")
            ' No answers the screen's questions; with it, the kept payables table receives nothing
            ' while the audit, new in the archive, still gets its row.
            Telas.Resposta = DialogResult.No
            Clica(lTela, "btnOk")
            lTela.Close()
            ' The audit's row only in its own table; nothing of the payables in the archive.
            Using lArquivo As OleDb.OleDbConnection = Conexao("sgp_data_arquivo")
                Assert.Equal({"1 linha 1"}, Consulta(lArquivo, "SELECT Sequencia, Observacao FROM Auditoria").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1)).ToArray())
                Assert.Equal(0, Consulta(lArquivo, "SELECT * FROM Baixa_Pagar").Rows.Count)
            End Using
        Finally
            Executa("DELETE FROM Auditoria WHERE [Nome Interno do Programa] = 'zz_arquivo'")
            Executa("DELETE FROM Baixa_Pagar WHERE Empresa = 962")
        End Try
    End Sub

    <Fact>
    Public Sub ConversaoCriaOBancoDeDestinoComAsTabelasMarcadas()
        Executa("DELETE FROM Menu WHERE Usuario = 961")
        ' Menu rows of user 961 alone, so the condition Usuario = 961 typed below selects exactly
        ' these two.
        Executa("INSERT INTO Menu VALUES (961, 'CA', 'Bancos', 'cadastro_banco', 'cadastro_banco'), (961, 'MO', 'Caixa', 'MovimentoCaixaPista', 'MovimentoCaixaPista')")
        IO.File.Delete(Ambiente.Pasta & "sgp_data_novo.db")
        Dim lTela As Form = Abre(Of ConverteBancoDados)()
        ' The screen starts with localhost, sgp_data and sgp_data_novo as origin server, origin
        ' database and destination.
        Assert.Equal("localhost|sgp_data|sgp_data_novo", Controle(lTela, "txtServidorOrigem").Text & "|" & Controle(lTela, "txtBancoOrigem").Text & "|" & Controle(lTela, "txtBancoDestino").Text)
        Clica(lTela, "btnConectar")
        Dim lGrade As DataGrid = CType(Controle(lTela, "dtgTabela"), DataGrid)
        Clica(lTela, "btnDescmarcaTudo")
        ' Column 0 is the mark and column 1 the table name; only Menu is marked after everything
        ' is unmarked.
        lGrade.Item(Linha(lGrade, 1, "Menu"), 0) = True
        Digita(lTela, "txtCondicao", "Usuario = 961")
        Clica(lTela, "btnOk")
        Assert.Contains("Conversão Concluída!: Término da conversão das tabelas selecionadas.", Telas.Mensagens)
        lTela.Close()
        Using lNovo As OleDb.OleDbConnection = Conexao("sgp_data_novo")
            Assert.Equal({"961 CA Bancos cadastro_banco", "961 MO Caixa MovimentoCaixaPista"},
                         Consulta(lNovo, "SELECT * FROM Menu ORDER BY Tipo").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1) & " " & r(2) & " " & r(3)).ToArray())
            ' Only the marked table is created, and its index gives three schema rows, one per key
            ' column of PK_Menu.
            Assert.Equal(1, Consulta(lNovo, "SELECT name FROM sqlite_master WHERE type = 'table'").Rows.Count)
            Assert.Equal(3, lNovo.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Indexes, New Object() {Nothing, Nothing, Nothing, Nothing, "Menu"}).Rows.Count)
        End Using
        Executa("DELETE FROM Menu WHERE Usuario = 961")
    End Sub

    <Fact>
    Public Sub ExportacaoGravaOsDadosDaCondicaoEAImportacaoOsRele()
        Executa("DELETE FROM Usuario WHERE Codigo IN (967, 968)")
        ' Two users, of which only 967 meets the condition built below.
        Executa("INSERT INTO Usuario VALUES (967, 'USUARIO EXPORTADO', 'x1', 'A', 4, '1900-01-01 08:00:00', '1900-01-01 18:00:00', '2026-03-02 00:00:00'), " &
                "(968, 'USUARIO FICA', 'x2', 'A', 4, '1900-01-01 08:00:00', '1900-01-01 18:00:00', '2026-03-02 00:00:00')")
        Dim lTela As Form = Abre(Of ExportaImportaDados)()
        Dim lTabela As ComboBox = CType(Controle(lTela, "cboTabela"), ComboBox)
        lTabela.SelectedIndex = lTabela.FindStringExact("Usuario")
        ' Focus passes from the table list to the field list and the message queue is pumped
        ' before the field is looked up, as a user moving between the two would.
        lTabela.Focus()
        Controle(lTela, "cboCampo").Focus()
        Application.DoEvents()
        Dim lCampo As ComboBox = CType(Controle(lTela, "cboCampo"), ComboBox)
        lCampo.SelectedIndex = lCampo.FindStringExact("Codigo")
        CType(Controle(lTela, "cboOperador"), ComboBox).SelectedIndex = 1
        Digita(lTela, "txtCondicao", "967")
        ' Unit 0 puts the files in the C:\Bradeza.Net folder of the run folder, where they are
        ' read below.
        CType(Controle(lTela, "cboUnidade"), ComboBox).SelectedIndex = 0
        Clica(lTela, "btnOk")
        Clica(lTela, "btnExporta")
        Assert.Contains("Operação Concluída!: Exportação de dados concluída com sucesso!", Telas.Mensagens)
        ' The file holds the rows of the condition, with its schema beside it.
        Dim lArquivo As String = IO.File.ReadAllText(Ambiente.Pasta & "C:\Bradeza.Net\Usuario.XML")
        Assert.Contains("<Codigo>967</Codigo><Nome>USUARIO EXPORTADO</Nome>", lArquivo)
        Assert.DoesNotContain("USUARIO FICA", lArquivo)
        Assert.True(IO.File.Exists(Ambiente.Pasta & "C:\Bradeza.Net\Usuario.XSD"))
        ' Imported back after the row was removed.
        Executa("DELETE FROM Usuario WHERE Codigo = 967")
        Clica(lTela, "btnImporta")
        Assert.Contains("Operação Concluída!: Importação de dados concluída com sucesso!", Telas.Mensagens)
        lTela.Close()
        ' Dates are formatted and everything else turned to text so the row compares as one
        ' string; the password comes back as x1, as exported.
        Assert.Equal("967 USUARIO EXPORTADO x1 A 4 02/03/2026", String.Join(" ", Ambiente.Consulta("SELECT Codigo, Nome, Senha, Situacao, [Tipo de Acesso], [Data da Alteracao da Senha] FROM Usuario WHERE Codigo = 967").Rows(0).ItemArray.Select(Function(v) If(TypeOf v Is Date, CDate(v).ToString("dd/MM/yyyy"), CStr(v)))))
        ' Imported again on a new screen, without OK first: only the condition's rows give way.
        Dim lImportaSemOk = Sub(pCampo As String, pValor As String)
                                 lTela = Abre(Of ExportaImportaDados)()
                                 lTabela = CType(Controle(lTela, "cboTabela"), ComboBox)
                                 lTabela.SelectedIndex = lTabela.FindStringExact("Usuario")
                                 lTabela.Focus()
                                 Controle(lTela, "cboCampo").Focus()
                                 Application.DoEvents()
                                 lCampo = CType(Controle(lTela, "cboCampo"), ComboBox)
                                 lCampo.SelectedIndex = lCampo.FindStringExact(pCampo)
                                 CType(Controle(lTela, "cboOperador"), ComboBox).SelectedIndex = 1
                                 Digita(lTela, "txtCondicao", pValor)
                                 CType(Controle(lTela, "cboUnidade"), ComboBox).SelectedIndex = 0
                                 Clica(lTela, "btnImporta")
                                 lTela.Close()
                             End Sub
        lImportaSemOk("Codigo", "967")
        ' Both users remain after the import with Codigo = 967: only 967's row was replaced, and
        ' 968 was left alone.
        Assert.Equal(2L, CLng(Ambiente.Consulta("SELECT COUNT(*) FROM Usuario WHERE Codigo IN (967, 968)").Rows(0)(0)))
        ' A date the condition cannot read leaves no filter, so nothing of the table is counted or deleted.
        Telas.Resposta = DialogResult.No
        lImportaSemOk("Data da Alteracao da Senha", "31/31/2026")
        ' The check is on the question's title alone: none of the recorded messages may start with
        ' it.
        Assert.DoesNotContain(Telas.Mensagens, Function(m) m.StartsWith("Exclusão de Registros!"))
        Executa("DELETE FROM Usuario WHERE Codigo IN (967, 968)")
    End Sub

    <Fact>
    Public Sub ExportacaoDoCadastroGravaAsTabelasEAImportacaoAsRele()
        NumBancoNovo(Sub()
                         Executa("INSERT INTO Grupo VALUES (5, 'GRUPO T', '1102', '5102', '000', '060', '01', '01', 7.6, '01', '01', 1.65)")
                         Dim lTela As Form = Abre(Of ExportaImportaCadastro)()
                         ' The first two characters of the unit shown, a drive letter and colon,
                         ' name the folder of the run folder where the files go.
                         Dim lUnidade As String = Mid(Controle(lTela, "cboUnidade").Text, 1, 2)
                         Clica(lTela, "btnOk")
                         Assert.Contains("Operação Concluída!: Exportação de dados concluída com sucesso!", Telas.Mensagens)
                         Assert.True(IO.File.Exists(Ambiente.Pasta & lUnidade & "\Produto.XML"))
                         Assert.Contains("GRUPO T", IO.File.ReadAllText(Ambiente.Pasta & lUnidade & "\Grupo.XML"))
                         ' Every group is deleted, so only the import can restore the row.
                         Executa("DELETE FROM Grupo")
                         CType(Controle(lTela, "rbtImporta"), RadioButton).Checked = True
                         Clica(lTela, "btnOk")
                         lTela.Close()
                         ' 7,6 and 1,65 come back with comma separators because the joined values
                         ' take the current culture's formatting.
                         Assert.Equal("5 GRUPO T 5102 7,6 1,65", String.Join(" ", Ambiente.Consulta("SELECT Codigo, Nome, [CFOP de Saida], [Aliquota COFINS], [Aliquota PIS] FROM Grupo").Rows(0).ItemArray))
                     End Sub)
    End Sub

    <Fact>
    Public Sub ImportacaoDaPistaLeOBancoDaIlhaEGravaNoDoEscritorio()
        ' Yesterday, in the text form the SQL literals below use.
        Dim lOntem As String = Today.AddDays(-1).ToString("yyyy-MM-dd") & " 00:00:00"
        Executa("DELETE FROM Mapa_Resumo WHERE Empresa = 91", "sgp_pista")
        ' The island holds two ECF rows of company 91 and one of company 92; the office's rows of
        ' 91 are cleared just after, so only the import can add them.
        Executa("INSERT INTO Mapa_Resumo VALUES (91, '" & lOntem & "', 1), (91, '" & lOntem & "', 2), (92, '" & lOntem & "', 1)", "sgp_pista")
        Executa("DELETE FROM Mapa_Resumo WHERE Empresa = 91")
        Executa("DELETE FROM ConexaoBdPista WHERE Empresa = 91")
        Executa("DELETE FROM Empresas WHERE Codigo = 91")
        Executa("INSERT INTO Empresas (Codigo, Nome) VALUES (91, 'POSTO DA ILHA')")
        ' The island's database is the catalog its row names, on this machine.
        Executa("INSERT INTO ConexaoBdPista VALUES (91, 'SQLSERVER', '127.0.0.1', 'sgp_pista', '1433', 'sa', '', '')")
        ' A sale of shift 1 on the island; the office already has shift 2's, taken from its stock.
        For Each lBanco As String In {"sgp_pista", "sgp_data"}
            Executa("DELETE FROM Movimento_Lubrificante WHERE Empresa = 91", lBanco)
        Next
        Executa("INSERT INTO Movimento_Lubrificante (Empresa, Data, Periodo, [Numero da Ilha], [Tipo do Movimento], [Codigo do Tipo do SubEstoque], [Codigo do Produto2], [Codigo do Funcionario], Quantidade) VALUES (91, '" & lOntem & "', 1, 1, 1, 1, 9302, 1, 4)", "sgp_pista")
        Executa("INSERT INTO Movimento_Lubrificante (Empresa, Data, Periodo, [Numero da Ilha], [Tipo do Movimento], [Codigo do Tipo do SubEstoque], [Codigo do Produto2], [Codigo do Funcionario], Quantidade) VALUES (91, '" & lOntem & "', 2, 1, 1, 1, 9302, 1, 3)")
        Executa("DELETE FROM Estoque WHERE Empresa = 91")
        Executa("DELETE FROM SubEstoque WHERE Empresa = 91")
        ' Stock of product 9302 is 10 with shift 2's sale of 3 already counted; importing the
        ' island's shift 1 sale of 4 must leave 10 − 4 = 6, which is asserted below.
        Executa("INSERT INTO Estoque VALUES (91, 9302, 10, 0)")
        Executa("INSERT INTO SubEstoque VALUES (91, 9302, 1, 10)")
        Dim lTela As Form = Abre(Of ImportaDadosPista)()
        Dim lEmpresas As DataGrid = CType(Controle(lTela, "dtgEmpresas"), DataGrid)
        lEmpresas.Item(Linha(lEmpresas, 1, "POSTO DA ILHA"), 0) = True
        Clica(lTela, "btnBuscaDadosPista")
        Dim lDados As DataGrid = CType(Controle(lTela, "dtgDados"), DataGrid)
        ' Column 4 is the table name and column 7 its row count: 2 Mapa_Resumo rows of company 91,
        ' company 92's not counted.
        Assert.Equal(2, CInt(lDados.Item(Linha(lDados, 4, "Mapa_Resumo"), 7)))
        ' Each table read is written as an XML file named by table and company in
        ' Conectar.Diretorio.
        Assert.True(IO.File.Exists("C:" & Conectar.Diretorio & "Mapa_Resumo_91.XML"))
        ' The office keeps the rows it has.
        Telas.Resposta = DialogResult.No
        Clica(lTela, "btnGravaDadosServidor")
        Assert.Contains("Processamento concluído!: Processamento foi concluído em sua plenitude!", Telas.Mensagens)
        lTela.Close()
        Assert.Equal(6D, CDec(Ambiente.Consulta("SELECT Quantidade FROM Estoque WHERE Empresa = 91 AND [Codigo do Produto2] = 9302").Rows(0)(0)))
        ' Only the marked company's two rows arrive; company 92's island row stays out.
        Assert.Equal({"91 1", "91 2"}, Ambiente.Consulta("SELECT Empresa, [Codigo da ECF] FROM Mapa_Resumo WHERE Empresa IN (91, 92) AND Data = '" & lOntem & "' ORDER BY Empresa, [Codigo da ECF]").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1)).ToArray())
    End Sub

    <Fact>
    Public Sub AtualizacaoDoCadastroTrazAsTabelasDoServidorCentral()
        NumBancoNovo(Sub()
                         ' The central server named by the setting is this machine's: its sgp_data.
                         Executa("INSERT INTO ConfiguracaoDiversa (Empresa, Nome, [Campo Utilizado], Texto) VALUES (1, 'IP do Servidor Central', 'Texto', '127.0.0.1')")
                         Executa("INSERT INTO Grupo VALUES (5, 'GRUPO T', '1102', '5102', '000', '060', '01', '01', 7.6, '01', '01', 1.65)")
                         Executa("INSERT INTO Funcionario (Empresa, Codigo, Nome, [Data de Nascimento]) VALUES (" & gEmpresa & ", 975, 'FUNCIONARIO 975', '1985-04-10 00:00:00')")
                         Dim lTela As Form = Abre(Of AtualizaCadastro)()
                         ' The title ends with the server's address, read from the setting
                         ' inserted above.
                         Assert.EndsWith(" - 127.0.0.1", lTela.Text)
                         Clica(lTela, "btnOk")
                         Assert.Contains("Operação Concluída.: Atualização de cadastro concluída com sucesso.", Telas.Mensagens)
                         lTela.Close()
                         Assert.Equal("5 GRUPO T", String.Join(" ", Ambiente.Consulta("SELECT Codigo, Nome FROM Grupo").Rows(0).ItemArray))
                         ' A date before 2000 comes back as the date, not as a time.
                         Assert.Equal("10/04/1985", CDate(Ambiente.Consulta("SELECT [Data de Nascimento] FROM Funcionario WHERE Codigo = 975").Rows(0)(0)).ToString("dd/MM/yyyy"))
                         ' One audit row records the Grupo copy with its count of records.
                         Assert.Equal(1, Ambiente.Consulta("SELECT * FROM Auditoria WHERE Observacao = 'POSTO Incluido na tabela:Grupo 1 registros'").Rows.Count)
                     End Sub)
    End Sub

    <Fact>
    Public Sub ExtratoTefListaAsAutorizacoesDoCliente()
        Executa("DELETE FROM Cliente WHERE Codigo = 901", "TefBradeza")
        Executa("DELETE FROM UsuarioCartao WHERE [Codigo do Cliente] = 901", "TefBradeza")
        Executa("DELETE FROM MovimentoAutorizacao WHERE [Codigo do Cliente] IN (901, 9601)", "TefBradeza")
        ' Client 901 in the TefBradeza catalog, with one cardholder; its two authorizations
        ' follow.
        Executa("INSERT INTO Cliente VALUES (901, 'CLIENTE TEF LTDA', 'CLIENTE TEF', '11222333000181', 'RUA A', 'CENTRO', 'CIDADE', 'SP', '01000-000', '1133334444', " &
                "'FULANO', 'BELTRANO', '2020-01-01 00:00:00', '', 0, 0, 'tef@localhost', 1)", "TefBradeza")
        Executa("INSERT INTO UsuarioCartao VALUES (901, 1, 'PORTADOR UM')", "TefBradeza")
        ' Of these two only the one of 120.5 is expected in the detailed view below; TotalAdm 3,01
        ' is 2.5% of 120.5, 3.0125, rounded to two places.
        Executa("INSERT INTO MovimentoAutorizacao VALUES (901, 1, 1, '" & Today.ToString("yyyy-MM-dd") & " 00:00:00', '6000123', 120.5, 2.5, 'CRT-APROVADO', '11', '1'), " &
                "(901, 1, 315100, '" & Today.ToString("yyyy-MM-dd") & " 00:00:00', '6000123', 80, 2.5, 'CRT-APROVADO', '12', '1')", "TefBradeza")
        Dim lTela As Form = Abre(Of TefEmissaoExtratoCliente)()
        Assert.Contains("CLIENTE TEF LTDA", CType(Controle(lTela, "cboCliente"), ComboBox).Items.Cast(Of Object)().Select(Function(i) i.ToString()))
        CType(Controle(lTela, "rbtDetalhado"), RadioButton).Checked = True
        ' The preview's pages, drawn as a print run draws them (no printer is installed).
        Dim lPaginas As Integer
        ' The hook receives the PrintPreviewDialog and drives its document by reflection:
        ' OnBeginPrint once, then OnPrintPage until HasMorePages is False, capped at 50 pages so a
        ' document that never ends cannot hang the test; Cancel closes the preview with no user.
        Telas.Dialogo = Function(pJanela As Form) As DialogResult
                            Dim lDocumento As Printing.PrintDocument = CType(pJanela, PrintPreviewDialog).Document
                            Dim lEvento As Action(Of String, EventArgs) = Sub(pNome, pArgumento) GetType(Printing.PrintDocument).GetMethod(pNome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lDocumento, New Object() {pArgumento})
                            lEvento("OnBeginPrint", New Printing.PrintEventArgs())
                            Dim lPagina As Printing.PrintPageEventArgs
                            Do
                                ' The bitmap is A4 in hundredths of an inch, 827 by 1169, and
                                ' one-inch margins leave 627 by 969 as the margin bounds.
                                lPagina = New Printing.PrintPageEventArgs(Graphics.FromImage(New Bitmap(827, 1169)), New Rectangle(100, 100, 627, 969), New Rectangle(0, 0, 827, 1169), Nothing)
                                lEvento("OnPrintPage", lPagina)
                                lPaginas += 1
                            Loop While lPagina.HasMorePages AndAlso lPaginas < 50
                            Return DialogResult.Cancel
                        End Function
        Clica(lTela, "btnImprimir")
        Assert.Equal(1, lPaginas)
        ' dataView is a private field of the screen, read by reflection after printing to see the
        ' rows the report used.
        Dim lDados As DataView = CType(lTela.GetType().GetField("dataView", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(lTela), DataView)
        Assert.Equal("CLIENTE TEF PORTADOR UM 6000123 120,5 3,01", String.Join(" ", lDados(0)("NomeCliente"), lDados(0)("NomeUsuarioCartao"), lDados(0)("Numero do Cartao"), lDados(0)("Total"), lDados(0)("TotalAdm")))
        Assert.Equal(1, lDados.Count)
        ' With the client chosen, another client's authorizations stay out of the summary.
        Executa("INSERT INTO MovimentoAutorizacao VALUES (9601, 1, 1, '" & Today.ToString("yyyy-MM-dd") & " 00:00:00', '6000960', 10, 2.5, 'CRT-APROVADO', '13', '1')", "TefBradeza")
        Dim lCliente As ComboBox = CType(Controle(lTela, "cboCliente"), ComboBox)
        lCliente.SelectedIndex = lCliente.FindStringExact("CLIENTE TEF LTDA")
        CType(Controle(lTela, "rbtResumido"), RadioButton).Checked = True
        Clica(lTela, "btnImprimir")
        lDados = CType(lTela.GetType().GetField("dataView", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(lTela), DataView)
        Assert.Equal({"901"}, lDados.Cast(Of DataRowView)().Select(Function(r) CStr(r("Codigo do Cliente"))).ToArray())
        lTela.Close()
    End Sub

    <Fact>
    Public Sub UsuarioNovoGanhaOMenuDoUsuarioModelo()
        Executa("DELETE FROM Usuario WHERE Codigo = 964")
        Executa("DELETE FROM Menu WHERE Usuario IN (964, 965)")
        ' User 965's menu is the model the new user copies.
        Executa("INSERT INTO Menu VALUES (965, 'CA', 'Bancos', 'cadastro_banco', 'cadastro_banco'), (965, 'RE', 'Grupos', 'EmissaoGrupo', 'EmissaoGrupo')")
        Dim lTela As Form = Abre(Of cadastro_usuario)()
        Clica(lTela, "btnNovo")
        Digita(lTela, "txtCodigo", "964")
        Digita(lTela, "txtNome", "USUARIO NOVO")
        Digita(lTela, "mskHoraEntrada", "08:00")
        Digita(lTela, "mskHoraSaida", "18:30")
        CType(Controle(lTela, "cboNivelAcesso"), ComboBox).SelectedIndex = 4
        Digita(lTela, "txtSenha", "1234")
        ' "Create the menu from another user?" Yes, and the model user's code is typed in.
        Telas.Dialogo = Function(pJanela As Form) As DialogResult
                            pJanela.Controls.OfType(Of TextBox)().First().Text = "965"
                            Return DialogResult.OK
                        End Function
        Clica(lTela, "btnOk")
        ' After saving, the screen still shows the typed password, while the stored Senha differs
        ' from it, as checked below.
        Assert.Equal("1234", Controle(lTela, "txtSenha").Text)
        lTela.Close()
        Dim lUsuario As DataRow = Ambiente.Consulta("SELECT * FROM Usuario WHERE Codigo = 964").Rows(0)
        Assert.Equal("USUARIO NOVO A 4 08:00 18:30", String.Join(" ", lUsuario("Nome"), lUsuario("Situacao"), lUsuario("Tipo de Acesso"), CDate(lUsuario("Hora de Entrada")).ToString("HH:mm"), CDate(lUsuario("Hora de Saida")).ToString("HH:mm")))
        Assert.NotEqual("1234", lUsuario("Senha"))
        Assert.Equal({"CA Bancos", "RE Grupos"}, Ambiente.Consulta("SELECT Tipo, Menu FROM Menu WHERE Usuario = 964 ORDER BY Tipo").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1)).ToArray())
    End Sub

    <Fact>
    Public Sub ProgramaNovoGravaOQueSeDigita()
        Executa("DELETE FROM Programa WHERE [Nome no Disco] = 'zz_manut_novo'")
        Dim lTela As Form = Abre(Of cadastro_programa)()
        ' No answers the question the screen asks along the way.
        Telas.Resposta = DialogResult.No
        Clica(lTela, "cmd_novo")
        Digita(lTela, "txt_menu", "Programa Novo")
        Digita(lTela, "txt_interno", "zz_manut_novo")
        Digita(lTela, "txt_disco", "zz_manut_novo")
        Digita(lTela, "txt_observacao", "teste")
        ' Type index 0 is stored as CA, as the final assertion shows.
        CType(Controle(lTela, "cbo_tipo"), ComboBox).SelectedIndex = 0
        Digita(lTela, "txt_configuravel", "S")
        Clica(lTela, "cmd_ok")
        lTela.Close()
        Dim lPrograma As DataRow = Ambiente.Consulta("SELECT * FROM Programa WHERE [Nome no Disco] = 'zz_manut_novo'").Rows(0)
        Assert.Equal("Programa Novo zz_manut_novo CA S teste", String.Join(" ", lPrograma("Nome para Menu"), lPrograma("Nome Interno"), lPrograma("Tipo"), lPrograma("Configuravel"), lPrograma("Observacao")))
        Executa("DELETE FROM Programa WHERE [Nome no Disco] = 'zz_manut_novo'")
    End Sub

    <Fact>
    Public Sub ConsultaDeProgramasDevolveOEscolhidoAoCadastro()
        Executa("DELETE FROM Programa WHERE [Nome no Disco] = 'zz_manut_achado'")
        Executa("INSERT INTO Programa VALUES (30995, 'Achado na Consulta', 'zz_manut_achado', 'zz_manut_achado', '', 'RE', 'N')")
        Dim lTela As Form = Abre(Of cadastro_programa)()
        ' The search window: a condition, its result, and Enter on the row takes it to the screen.
        Dim lErro As Exception = Nothing
        ' Exceptions in the hook are kept in lErro and asserted after the screen closes, so a
        ' failure inside the search window is reported by the test; Enter reaches the result grid
        ' as character 13.
        Telas.Dialogo = Function(pJanela As Form) As DialogResult
                            Try
                                CType(pJanela.Controls.Find("cbo_campo", True)(0), ComboBox).SelectedItem = "[Nome para Menu]"
                                CType(pJanela.Controls.Find("cbo_operador", True)(0), ComboBox).SelectedItem = "Semelhante"
                                pJanela.Controls.Find("txt_condicao", True)(0).Text = "Achado na"
                                CType(pJanela.Controls.Find("cmd_ok", True)(0), Button).PerformClick()
                                Tecla(pJanela.Controls.Find("dgDados", True)(0), ChrW(13))
                            Catch ex As Exception
                                lErro = ex
                            End Try
                            Return DialogResult.Cancel
                        End Function
        Clica(lTela, "cmd_pesquisa")
        ' Read before Close, while the screen's controls still exist.
        Dim lDisco As String = Controle(lTela, "txt_disco").Text
        lTela.Close()
        Assert.Null(lErro)
        Assert.Equal("zz_manut_achado", lDisco)
        Executa("DELETE FROM Programa WHERE [Nome no Disco] = 'zz_manut_achado'")
    End Sub

    <Fact>
    Public Sub MenuRecebeOProgramaEscolhido()
        Executa("DELETE FROM Usuario WHERE Codigo = 966")
        Executa("DELETE FROM Menu WHERE Usuario = 966")
        Executa("DELETE FROM Programa WHERE [Nome no Disco] = 'zz_manut_menu'")
        Executa("INSERT INTO Usuario (Codigo, Nome, Situacao, [Tipo de Acesso]) VALUES (966, 'USUARIO DO MENU', 'A', 4)")
        Executa("INSERT INTO Programa VALUES (30996, 'Programa do Menu', 'zz_manut_menu', 'zz_manut_menu', '', 'MO', 'N')")
        ' Opened for user 966, whose menu starts empty.
        Dim lTela As Form = Abre(Of cadastro_menu)(pUsuario:=966)
        Dim lProgramas As TreeView = CType(Controle(lTela, "TreeViewPrograma"), TreeView)
        ' The fourth top-level node of the programs tree holds the program just inserted; Enter on
        ' it adds it to the same node of the menu tree and to the Menu table.
        lProgramas.SelectedNode = lProgramas.Nodes(3).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Programa do Menu")
        Tecla(lProgramas, ChrW(13))
        Assert.Contains("Programa do Menu", CType(Controle(lTela, "TreeViewMenu"), TreeView).Nodes(3).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        lTela.Close()
        Assert.Equal("MO Programa do Menu zz_manut_menu zz_manut_menu", String.Join(" ", Ambiente.Consulta("SELECT Tipo, Menu, Disco, Interno FROM Menu WHERE Usuario = 966").Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub ConfiguracaoDaEmpresaGravaOQueSeAltera()
        Executa("DELETE FROM Configuracao WHERE Empresa = 93")
        ' A company with no configuration gets one on opening the screen.
        Dim lTela As Form = Abre(Of cadastro_configuracao)(pEmpresa:=93)
        ' The deleted configuration makes the screen start from its defaults, 3 periods among
        ' them.
        Assert.Equal("3", Controle(lTela, "txt_quantidade_periodo").Text)
        Digita(lTela, "txt_quantidade_periodo", "4")
        Digita(lTela, "txt_mensagem_cobranca", "PAGAVEL EM QUALQUER BANCO")
        ' Typed as 2,50 and stored as the decimal 2.5, shown as 2,5 in the joined text.
        Digita(lTela, "msk_custo_duplicata", "2,50")
        Digita(lTela, "txtNomeclaturaCaixa", "TURNO")
        Clica(lTela, "cmd_ok")
        lTela.Close()
        Dim lConfiguracao As DataRow = Ambiente.Consulta("SELECT * FROM Configuracao WHERE Empresa = 93").Rows(0)
        Assert.Equal("4 PAGAVEL EM QUALQUER BANCO 2,5", String.Join(" ", lConfiguracao("Quantidade de Periodos"), lConfiguracao("Mensagem de Cobranca"), CDec(lConfiguracao("Custo da Duplicata"))))
    End Sub

    <Fact>
    Public Sub ImportacaoDoCadastroReleOCampoNuloEAHoraDaData()
        NumBancoNovo(Sub()
                         ' A NULL address and a time of day on the date, the two things the export
                         ' and import round trip must keep.
                         Executa("INSERT INTO Fornecedor (Empresa, Codigo, Nome, Endereco, [Data da Alteracao], Inativo) VALUES (1, 77, 'FORNECEDOR T', NULL, '2026-03-02 14:35:10', 0)")
                         Dim lTela As Form = Abre(Of ExportaImportaCadastro)()
                         CType(Controle(lTela, "rbtExporta"), RadioButton).Checked = True
                         Clica(lTela, "btnOk")
                         CType(Controle(lTela, "rbtImporta"), RadioButton).Checked = True
                         Clica(lTela, "btnOk")
                         lTela.Close()
                         Dim lFornecedor As DataRow = Ambiente.Consulta("SELECT Nome, Endereco, [Data da Alteracao] FROM Fornecedor WHERE Codigo = 77").Rows(0)
                         Assert.True(IsDBNull(lFornecedor("Endereco")))
                         Assert.Equal("FORNECEDOR T 02/03/2026 14:35:10", lFornecedor("Nome") & " " & CDate(lFornecedor("Data da Alteracao")).ToString("dd/MM/yyyy HH:mm:ss"))
                     End Sub)
    End Sub

    <Fact>
    Public Sub ConversaoListaATabelaDeNomeComEspacoEConectaDeNovo()
        NumBancoNovo(Sub()
                         ' A table named with a space, listed, counted and converted like any
                         ' other below.
                         Executa("CREATE TABLE [Tabela T] (Codigo INT, Nome VARCHAR(10))")
                         Executa("INSERT INTO [Tabela T] VALUES (1, 'A'), (2, 'B')")
                         IO.File.Delete(Ambiente.Pasta & "novo/sgp_data_novo.db")
                         Dim lTela As Form = Abre(Of ConverteBancoDados)()
                         ' Connecting twice in a row: the second gives no error and the same
                         ' totals message as the first.
                         Clica(lTela, "btnConectar")
                         Dim lTotais As String = Telas.Mensagens.Last()
                         Clica(lTela, "btnConectar")
                         Assert.DoesNotContain(Telas.Mensagens, Function(m) m.StartsWith("Erro"))
                         Assert.Equal(lTotais, Telas.Mensagens.Last())
                         Dim lGrade As DataGrid = CType(Controle(lTela, "dtgTabela"), DataGrid)
                         Dim lLinha As Integer = Linha(lGrade, 1, "Tabela T")
                         ' Column 2 holds the row count: 2 for Tabela T.
                         Assert.Equal(2, CInt(lGrade.Item(lLinha, 2)))
                         Clica(lTela, "btnDescmarcaTudo")
                         lGrade.Item(lLinha, 0) = True
                         Clica(lTela, "btnOk")
                         lTela.Close()
                         Using lNovo As OleDb.OleDbConnection = Conexao("sgp_data_novo")
                             Assert.Equal("1 A 2 B", String.Join(" ", Consulta(lNovo, "SELECT * FROM [Tabela T] ORDER BY Codigo").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1))))
                         End Using
                     End Sub)
    End Sub

    <Fact>
    Public Sub BackupSemAsCopiasDoCheqPostoEDaNuvemDoDiaAnteriorFazOsBancos()
        Dim lCopias As String = Ambiente.Pasta & "C:\Bradeza.Net\Backup\"
        Dim lHoje As String() = {lCopias & "sgp_data.bak", lCopias & "CheqPosto_data.bak", lCopias & "sgp_nuvem.bak"}
        ' The name the earlier copy should take, dated 3 days back in dd_MM_yyyy form.
        Dim lDatada As String = lCopias & "sgp_data_" & Today.AddDays(-3).ToString("dd_MM_yyyy") & ".bak"
        ' The backup of 3 days ago made only the sgp copy.
        Array.ForEach(lHoje, Sub(a) IO.File.Delete(a))
        ' Only sgp_data.bak exists, dated 3 days back; the other two copies are missing.
        IO.File.WriteAllText(lHoje(0), "")
        IO.File.SetLastWriteTime(lHoje(0), Today.AddDays(-3))
        Try
            EsperaFechar(Ativa(Abre(Of BackupBancoDados)()))
            Assert.Contains("Cópia Concluída!: Cópia de segurança efetuada com sucesso!", Telas.Mensagens)
            Assert.True(IO.File.Exists(lDatada))
            ' All three copies end up written today, the two that were missing included.
            Assert.All(lHoje, Sub(a) Assert.Equal(Today, IO.File.GetLastWriteTime(a).Date))
        Finally
            Array.ForEach(lHoje.Concat({lDatada}).ToArray(), Sub(a) IO.File.Delete(a))
        End Try
    End Sub

    <Fact>
    Public Sub BackupApagaAsCopiasAntigasDaUnidadeDeArmazenamento()
        Dim lCopias As String = Ambiente.Pasta & "C:\Bradeza.Net\Backup\"
        Dim lHoje As String() = {lCopias & "sgp_data.bak", lCopias & "CheqPosto_data.bak", lCopias & "sgp_nuvem.bak"}
        ' On the storage drive, copies of yesterday and of 20 days ago; one day's kept.
        Dim lOntem As String() = {"sgp_data", "CheqPosto_data", "sgp_nuvem"}.Select(Function(b) Ambiente.Pasta & "Q:\Bradeza.Net\Backup\" & b & "_a.bak").ToArray()
        Dim lVinte As String() = lOntem.Select(Function(a) a.Replace("_a.bak", "_b.bak")).ToArray()
        Array.ForEach(lHoje, Sub(a) IO.File.Delete(a))
        For Each lCopia As String In lOntem.Concat(lVinte)
            IO.File.WriteAllText(lCopia, "")
            IO.File.SetLastWriteTime(lCopia, Today.AddDays(If(lCopia.EndsWith("_a.bak"), -1, -20)))
        Next
        WriteINI("BACKUP", "Unidade de Armazenamento das Copias", "Q:", gNomeArquivoINI)
        ' With 1 as the quantity, yesterday's copies on the drive stay and the 20-day ones go, the
        ' same cutoff the routine keeps in the folder of its own copies.
        WriteINI("BACKUP", "Quantidade de Copias", "1", gNomeArquivoINI)
        Try
            EsperaFechar(Ativa(Abre(Of BackupBancoDados)()))
            Assert.All(lOntem, Sub(a) Assert.True(IO.File.Exists(a), a))
            Assert.All(lVinte, Sub(a) Assert.False(IO.File.Exists(a), a))
        Finally
            WriteINI("BACKUP", "Unidade de Armazenamento das Copias", "", gNomeArquivoINI)
            ' Restored to 10 with an empty drive in Finally so later backup tests run with their
            ' usual settings.
            WriteINI("BACKUP", "Quantidade de Copias", "10", gNomeArquivoINI)
            Array.ForEach(lHoje.Concat(lOntem).Concat(lVinte).ToArray(), Sub(a) IO.File.Delete(a))
        End Try
    End Sub

End Class
