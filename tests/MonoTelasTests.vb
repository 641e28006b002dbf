''' <summary>What Mono's Windows Forms does apart from Windows', met where the screens meet it: an empty
''' grid entered, a message opened while the preview draws, a list that takes a letter, a list
''' given a value of its own type. Company 1919.</summary>
Public Class MonoTelasTests

    Private Const Empresa As Short = 1919

    Public Sub New()
        Ambiente.Prepara()
    End Sub

    Private Shared Sub Foca(ByVal pTela As Form, ByVal pNome As String)
        Telas.Controle(pTela, pNome).Focus()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub CaixaSemLancamentosRecebeOPrimeiro()
        Ambiente.Executa("INSERT INTO Funcionario (Empresa, Codigo, Nome, Situacao) VALUES (1919, 1919, 'FRENTISTA 1919', 'A')")
        Ambiente.Executa("INSERT INTO AberturaCaixa (Empresa, [Data da Abertura], Periodo, [Tipo do Movimento], [Numero da Ilha], [Codigo do Funcionario], [Tipo de Caixa]) VALUES (1919, '2031-01-19 00:00:00', 1, 2, 1, 1919, 'NF')")
        Call New CadastroDLL.cPrograma With {.Codigo = 1919, .NomenoDisco = "zz_mono_1919", .NomeparaMenu = "Diversos 1919", .NomeInterno = "MovimentoCaixaPistaDiverso", .Tipo = "MO", .Configuravel = "N", .Observacao = ""}.Incluir()
        Call New CadastroDLL.cLancamentoPadrao With {.Empresa = Empresa, .Codigo = 1919, .Nome = "DIVERSO 1919", .CodigoPrograma = 1919}.Incluir()
        Call New CadastroDLL.cIntegracaoCaixa With {.Empresa = Empresa, .NomeIntegracao = "DIVERSO 1919", .ContaDebito = "111010001", .ContaCredito = "311011919", .HistoricoPadrao = 5}.Incluir()
        ' The start prepares the screens' grids for Mono; the till opens on the cash the menu names.
        MenuPersonalizado.PreparaGrades()
        sgp_variaveis_globais.gStringChamada = "19/01/2031|@|1|@|2|@|1|@|NF|@|"
        Dim lTela As Form = Telas.Inicia(Of MovimentoCaixaPista)(Empresa)
        ' The standard entry chosen in its list, its value typed in the entry screen.
        Telas.Dialogo = Function(pJanela As Form) As DialogResult
                            If pJanela.Name = "InformaLancamentoPadrao" Then
                                GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Telas.Controle(pJanela, "dgDados"), New Object() {EventArgs.Empty})
                            Else
                                Telas.Digita(pJanela, "txtValor", "19,19")
                                Telas.Clica(pJanela, "btnOk")
                            End If
                            Return DialogResult.Cancel
                        End Function
        ' Novo clicked from the employee's box, whose leaving focuses the empty grid.
        Foca(lTela, "cboFuncionario")
        Telas.Controle(lTela, "btnNovo").Select()
        Telas.Clica(lTela, "btnNovo")
        lTela.Close()
        Dim lCaixa As New CadastroDLL.cMovimentoCaixaPista
        Assert.True(lCaixa.LocalizarPrimeiro(Empresa, #1/19/2031#), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("19,19 1919", lCaixa.Valor.ToString("0.00") & " " & lCaixa.CodigoLancamentoPadrao)
    End Sub

End Class
