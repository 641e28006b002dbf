<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The run folder every test works in, prepared once by the start command (start.sh -p): its
''' settings, links and databases; then the folder as the working folder and as the OLE DB
''' stand-in's data folder, pt-BR culture, the connection open.
''' </summary>
Public Module Ambiente

    Public ReadOnly Pasta As String = IO.Path.Combine(IO.Path.GetTempPath(), "sgp-testes-" & Process.GetCurrentProcess().Id) & "/"
    Private mPronto As Boolean

    ''' <summary>The repository's folder (the one holding db/).</summary>
    Public Function Raiz() As String
        Dim lPasta As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.Directory.Exists(IO.Path.Combine(lPasta, "db"))
            lPasta = IO.Path.GetDirectoryName(lPasta.TrimEnd("/"c))
        Loop
        Return lPasta
    End Function

    Public Sub Prepara()
        If mPronto Then Return
        mPronto = True
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        ' rm, which removes the link C: and not what it points at.
        Process.Start("rm", "-rf """ & Pasta & """").WaitForExit()
        Process.Start(New ProcessStartInfo("bash", """" & IO.Path.Combine(Raiz(), "start.sh") & """ -p """ & Pasta & """") With {.UseShellExecute = False}).WaitForExit()
        Environment.SetEnvironmentVariable("SGP_DADOS", Pasta)
        IO.Directory.SetCurrentDirectory(Pasta)
        Call New CadastroDLL.CConexao().AbreConexao()
    End Sub

    ''' <summary>A new database file from db/*.sql, through the sqlite3 program as the start
    ''' command does: sgp_comunica from comunica.sql, any other from the rest.</summary>
    Public Sub CriaBanco(ByVal pNome As String)
        Dim lInicio As New ProcessStartInfo("sqlite3", """" & Pasta & pNome & ".db""") With {.UseShellExecute = False, .RedirectStandardInput = True}
        Using lProcesso As Process = Process.Start(lInicio)
            For Each lArquivo As String In IO.Directory.GetFiles(IO.Path.Combine(Raiz(), "db"), "*.sql").OrderBy(Function(a) a)
                If (IO.Path.GetFileName(lArquivo) = "comunica.sql") <> (pNome = "sgp_comunica") Then Continue For
                lProcesso.StandardInput.WriteLine(IO.File.ReadAllText(lArquivo))
            Next
            lProcesso.StandardInput.Close()
            lProcesso.WaitForExit()
        End Using
    End Sub

    ''' <summary>Runs SQL on the test database directly, to set up or read back rows.</summary>
    Public Function Consulta(ByVal pSQL As String) As DataTable
        Dim lDados As New DataSet
        Call New OleDb.OleDbDataAdapter(pSQL, New OleDb.OleDbConnection("PROVIDER=SQLOLEDB.1;INITIAL CATALOG=sgp_data")).Fill(lDados)
        Return lDados.Tables(0)
    End Function

    ''' <summary>Runs a statement on the test database (pBanco: another database of the data folder).</summary>
    Public Sub Executa(ByVal pSQL As String, Optional ByVal pBanco As String = "sgp_data")
        Using lConexao As New OleDb.OleDbConnection("PROVIDER=SQLOLEDB.1;INITIAL CATALOG=" & pBanco)
            lConexao.Open()
            Call New OleDb.OleDbCommand(pSQL, lConexao).ExecuteNonQuery()
        End Using
    End Sub

End Module
