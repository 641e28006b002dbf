''' <summary>The data layer: CConexao and the SQL Server SQL the program sends, the audit trail,
''' the version steps.</summary>
Public Class DadosTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so the environment is prepared
    ''' again before each one.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
    End Sub

    <Fact>
    Public Sub AuditoriaGravaQuemOQueEQuando()
        ' A user code no other row here uses lets the query below find the audit row this call
        ' writes, since it reads Rows(0) of that filter.
        gUsuario = 7007
        ' Taken one second early so that a stamp written within the same second still falls inside
        ' the range checked on Hora.
        Dim lAntes As Date = Now.AddSeconds(-1)
        Assert.True(GravaAuditoria(1, "cadastro_banco", 10, "Codigo:3"))
        Dim lLinha As DataRow = Ambiente.Consulta("SELECT * FROM Auditoria WHERE [Codigo do Usuario] = 7007").Rows(0)
        Assert.Equal("cadastro_banco", lLinha("Nome Interno do Programa"))
        Assert.Equal(10, CInt(lLinha("Operacao")))
        Assert.Equal("Codigo:3", lLinha("Observacao"))
        Assert.Equal(Today, lLinha("Data"))
        Assert.InRange(CDate(lLinha("Hora")).TimeOfDay, lAntes.TimeOfDay, Now.TimeOfDay)
        ' Mid keeps at most the first 14 characters of the host name, and the stored Computador
        ' value must begin with them.
        Assert.StartsWith(Mid(Net.Dns.GetHostName, 1, 14), CStr(lLinha("Computador")))
    End Sub

    <Fact>
    Public Sub ConsultaComTopEDataDoSqlServer()
        Dim lConexao As New CadastroDLL.CConexao
        ' Dates go in as dd/MM/yyyy strings. This first row falls before the lower bound of the
        ' query below, so of operations 51 to 53 only 53 and 52 come back, ordered by Data.
        lConexao.ExecutaComandoSQLSemRetorno("INSERT INTO Auditoria (Data, Operacao) VALUES ('01/12/2026', 51)", 30)
        lConexao.ExecutaComandoSQLSemRetorno("INSERT INTO Auditoria (Data, Operacao) VALUES ('20/12/2026', 52)", 30)
        Call New CadastroDLL.cAuditoria With {.Data = #12/10/2026#, .Operacao = 53}.Incluir()
        Dim lDados As DataTable = lConexao.MontaDS("SELECT TOP 2 Data, Operacao FROM Auditoria WHERE Operacao > 50 AND Data >= '10/12/2026' ORDER BY Data", "Auditoria").Tables("Auditoria")
        Assert.Equal(2, lDados.Rows.Count)
        Assert.Equal(#12/10/2026#, lDados.Rows(0)("Data"))
        Assert.Equal(#12/20/2026#, lDados.Rows(1)("Data"))
        ' The #...# date literal inside the SQL text must match the row of operation 52, and
        ' CONVERT joined with + must give "52 - 2026".
        Assert.Equal("52 - 2026", lConexao.MontaDsComApenas1Retorno("SELECT TOP 1 CONVERT(VARCHAR, Operacao) + ' - ' + CONVERT(VARCHAR, 2026) FROM Auditoria WHERE Data = #12/20/2026#", 30))
    End Sub

    <Fact>
    Public Sub VersaoPendenteAplicadaNaoVoltaAAparecer()
        Dim lPasso As New CadastroDLL.cVersaoBancoDados With {.Versao = "2026_12_15", .Ordem = 1, .Descricao = "Cria tabela",
                                                               .StringComando = "CREATE TABLE TesteVersao (Codigo INT)"}
        Assert.True(lPasso.Incluir())
        Dim lVersao As New CadastroDLL.cVersaoBancoDados
        ' With a step pending, AtualizaVersaoBD(False) is expected to return False; the calls
        ' after it apply that step by hand.
        Assert.False(lVersao.AtualizaVersaoBD(False))
        Assert.True(lVersao.ExisteAtualizacao())
        Assert.True(lVersao.LocalizarPrimeiroAtualizar())
        Assert.Equal("Cria tabela", lVersao.Descricao)
        Assert.True(lVersao.ExecutaComandoSQL(lVersao.StringComando))
        lVersao.Atualizado = True
        ' Saving Atualizado under the step's key (version and order) is what keeps
        ' ExisteAtualizacao from reporting it again.
        Assert.True(lVersao.Alterar(lVersao.Versao, lVersao.Ordem))
        Assert.False(lVersao.ExisteAtualizacao())
        ' The count can only run if CREATE TABLE was executed; it is zero because nothing was
        ' inserted.
        Assert.Equal(0, Ambiente.Consulta("SELECT COUNT(1) FROM TesteVersao").Rows(0)(0))
    End Sub

End Class
