''' <summary>What a station's jobs need beside the program from the start: the pump automation
''' (stubs/automacao.sh, with the brand the run's settings name) approving a price change; the
''' installation's Setup row; the backup pruning its old copies and keeping the settings.</summary>
Public Class AutomacaoTests

    ''' <summary>
    ''' Company code of every test in this class. The SQL in the first test repeats it as the
    ''' literal 823, so the two must change together.
    ''' </summary>
    Private Const Empresa As Short = 823

    Public Sub New()
        ' A new instance is built for each test. Prepara returns at once after its first run, so
        ' all tests share one prepared run folder and one open connection.
        Ambiente.Prepara()
    End Sub

    Private Shared Sub Executa(ByVal pSQL As String)
        ' Goes through the program's own connection with a timeout of 30. The statement is the
        ' assertion's message, so a setup step that fails names its own SQL.
        Assert.True(New CadastroDLL.CConexao().ExecutaComandoSQLSemRetorno(pSQL, 30), pSQL)
    End Sub

    <Fact>
    Public Sub PrecoMudaPelaAutomacaoQueARodadaTraz()
        ' Removes any settings row this company already has, so the insert below cannot collide
        ' with one left in the shared database.
        Executa("DELETE FROM Configuracao WHERE Empresa = 823")
        Executa("INSERT INTO Configuracao (Empresa, [Quantidade de Bico]) VALUES (823, 1)")
        Executa("INSERT INTO LiberacaoDigitacao (Empresa, Tipo, [Data Inicial], [Data Final], [Periodo Inicial], [Periodo Final]) VALUES (823, 2, '03/08/2026', '03/08/2026', 1, 1)")
        Executa("INSERT INTO Combustivel (Empresa, Codigo, Nome) VALUES (823, 'E8', 'ETANOL AUTOMACAO')")
        ' Stock row for product 8231, the product the pump below names. The VALUES list is
        ' positional and follows the table's column order.
        Executa("INSERT INTO Estoque VALUES (823, 8231, 0, 4)")
        Executa("INSERT INTO Bomba (Empresa, Codigo, [Tipo de Combustivel], [Preco de Custo], [Preco de Venda], [Tipo de Preco], [Codigo do Produto]) VALUES (823, 1, 'E8', 3, 4, 'V', 8231)")
        ' The brand as the run ships it (another test leaves its own in the settings).
        WriteINI("CUPOM FISCAL", "Marca da Automacao", ReadINI("CUPOM FISCAL", "Marca da Automacao", IO.Path.Combine(Ambiente.Raiz(), "db", "Sgp.ini")), gNomeArquivoINI)
        ' The automation script runs beside the screen with the run folder as its argument, and
        ' its output is redirected. It must already be running when the screen sends its requests.
        ' The Finally kills it whether the test passes or fails.
        Dim lAutomacao As Process = Process.Start(New ProcessStartInfo("bash", """" & IO.Path.Combine(Ambiente.Raiz(), "stubs", "automacao.sh") & """ """ & Ambiente.Pasta & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            Dim lTela As Form = Telas.Inicia(Of MovAlteraPrecoAutomacao)(Empresa)
            Dim lCombustivel As ComboBox = CType(Telas.Controle(lTela, "cboCombustivel"), ComboBox)
            lCombustivel.Focus()
            ' FindStringExact gives -1 when no item matches, which clears the selection and makes
            ' the price assertion below fail.
            lCombustivel.SelectedIndex = lCombustivel.FindStringExact("ETANOL AUTOMACAO - A VISTA")
            Telas.Controle(lTela, "txtPrecoNovo").Focus()
            Telas.Digita(lTela, "txtPrecoNovo", "4,19")
            Telas.Controle(lTela, "cmd_ok").Focus()
            ' Pumps pending messages so the handlers fired by the focus changes run before the
            ' boxes are read.
            Application.DoEvents()
            ' The current price is the pump's 4, shown with four decimals and the pt-BR comma.
            Assert.Equal("4,0000 4,1900", Telas.Controle(lTela, "txtPrecoAtual").Text & " " & Telas.Controle(lTela, "txtPrecoNovo").Text)
            Telas.Clica(lTela, "cmd_ok")
            Assert.True(Telas.Mensagens.Contains("Preço de Combustível Alterado!: Alteração de Preço de Combustível Concluído em sua plenitude."), String.Join(vbLf, Telas.Mensagens))
            lTela.Close()
        Finally
            lAutomacao.Kill()
        End Try
        Dim lBomba As New CadastroDLL.cBomba
        Assert.True(lBomba.LocalizarCodigo(Empresa, 1S))
        Assert.Equal(4.19D, lBomba.PrecoVenda)
        ' Each request approved by the automation, as read back and confirmed by the screen.
        Dim lPedidos As DataRow() = Ambiente.Consulta("SELECT [Tipo de Operacao], Texto, Mensagem, [Hora da Confirmacao AC] FROM SolicitacaoFuncaoAutomacao WHERE [Codigo da Empresa] = 823 ORDER BY NSU").Select()
        ' The requests are read in NSU order: the meter reading first, then the change for pump 1.
        ' The price is 4,19 scaled by 1000, which gives 4190.
        Assert.Equal({"AUTOMACAO LEITURA ENCERRANTE", "AUTOMACAO ALTERA PRECO 1|@|4190|@|"}, {CStr(lPedidos(0)(0)), lPedidos(1)(0) & " " & lPedidos(1)(1)})
        Assert.All(lPedidos, Sub(r) Assert.Equal("Solicitação aprovada.", r(2)))
        Assert.All(lPedidos, Sub(r) Assert.Equal(Today, CDate(r(3)).Date))
    End Sub

    <Fact>
    Public Sub ConfiguracaoGravaOFormularioNoSetupDaInstalacao()
        ' Uses the same company code as the automation test, so this test runs on settings of a
        ' known company.
        Dim lTela As Form = Telas.Inicia(Of cadastro_configuracao)(Empresa)
        CType(Telas.Controle(lTela, "cbo_formulario"), ComboBox).SelectedIndex = 0
        Telas.Digita(lTela, "msk_custo_duplicata", "1,50")
        Telas.Digita(lTela, "txtNomeclaturaCaixa", "TURNO")
        Telas.Clica(lTela, "cmd_ok")
        lTela.Close()
        ' No message box was raised, so the save passed the screen's checks.
        Assert.Empty(Telas.Mensagens)
        ' The first entry of the form combo is stored as type 1.
        Assert.Equal(1, CInt(Ambiente.Consulta("SELECT [Tipo de Formulario] FROM Setup WHERE Codigo = 1").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub BackupApagaAsCopiasAlemDaQuantidadeEGuardaAsConfiguracoes()
        Dim lCopias As String = Ambiente.Pasta & "C:\Bradeza.Net\Backup\"
        Dim lBancos As String() = {"sgp_data", "CheqPosto_data", "sgp_nuvem"}
        ' No copy of today yet; eleven of earlier days (every other day), one more than the 10 kept.
        Array.ForEach(lBancos, Sub(b) IO.File.Delete(lCopias & b & ".bak"))
        ' Eleven empty copies for days 2, 4 and so on up to 22. Each is dated that many days back.
        For lDia As Integer = 2 To 22 Step 2
            IO.File.WriteAllText(lCopias & "sgp_data_" & lDia & ".bak", "")
            IO.File.SetLastWriteTime(lCopias & "sgp_data_" & lDia & ".bak", Today.AddDays(-lDia))
        Next
        Try
            Dim lTela As Form = Telas.Inicia(Of BackupBancoDados)(Empresa)
            ' Raises Activated through the protected OnActivated, as showing the form would. The
            ' backup starts there, and the loop waits up to 60 seconds for the form to dispose
            ' itself.
            GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lTela, New Object() {EventArgs.Empty})
            Dim lLimite As Date = Now.AddSeconds(60)
            Do Until lTela.IsDisposed OrElse Now > lLimite
                Application.DoEvents()
            Loop
            Assert.Contains("Cópia Concluída!: Cópia de segurança efetuada com sucesso!", Telas.Mensagens)
            ' Only the copies 10 days old or less survive (days 2 to 10). Those of days 12 to 22
            ' are deleted.
            Assert.Equal({2, 4, 6, 8, 10}, Enumerable.Range(1, 22).Where(Function(d) IO.File.Exists(lCopias & "sgp_data_" & d & ".bak")))
            ' The settings file is copied unchanged into the backup folder under the name sgp.ini.
            Assert.Equal(IO.File.ReadAllText(Ambiente.Pasta & "c:\Bradeza.Net\Sgp.ini"), IO.File.ReadAllText(lCopias & "sgp.ini"))
        Finally
            ' As found: no copy of today (the backup tests make theirs).
            Array.ForEach(lBancos, Sub(b) IO.File.Delete(lCopias & b & ".bak"))
            ' Removes the dated copies this test made, so later runs find the folder as before.
            For lDia As Integer = 2 To 22 Step 2
                IO.File.Delete(lCopias & "sgp_data_" & lDia & ".bak")
            Next
        End Try
    End Sub

End Class
