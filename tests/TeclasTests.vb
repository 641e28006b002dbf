''' <summary>The screens' function keys: F3 confirms (Ok), Esc and F2 leave (Sair), through each
''' form's own KeyDown handler, and a hidden or disabled button does not answer. Keys are delivered
''' as the message loop delivers them to the focused control, so KeyPreview and the form's
''' CancelButton take part as on screen.</summary>
Public Class TeclasTests

    Public Sub New()
        Ambiente.Prepara()
    End Sub

    <Fact>
    Public Sub CadastroF3GravaAlteracaoEF2SoSaiForaDaEdicao()
        ' cadastro_programa opens on the last program by disk name: zzz_ comes after the other tests' zz_.
        Call New CadastroDLL.cPrograma With {.Codigo = 30990, .NomenoDisco = "zzz_teclas", .NomeparaMenu = "Teclas", .NomeInterno = "zzz_teclas",
                                            .Tipo = "CA", .Configuravel = "S", .Observacao = ""}.Incluir()
        Dim lTela As Form = Telas.Abre(Of cadastro_programa)()
        CType(Telas.Controle(lTela, "cmd_alterar"), Button).PerformClick()
        Telas.Controle(lTela, "txt_menu").Text = "Teclas F3"
        ' While editing, Sair is disabled.
        Tecla(lTela, Keys.F2)
        Assert.False(lTela.IsDisposed)
        Tecla(lTela, Keys.F3)
        Dim lPrograma As New CadastroDLL.cPrograma
        Assert.True(lPrograma.LocalizarNomeDisco("zzz_teclas"))
        Assert.Equal("Teclas F3", lPrograma.NomeparaMenu)
        Tecla(lTela, Keys.F2)
        Assert.True(lTela.IsDisposed)
        lPrograma.Excluir("zzz_teclas")
    End Sub

    <Fact>
    Public Sub ConsultaF3PesquisaEF2Sai()
        Call New CadastroDLL.cPrograma With {.Codigo = 30991, .NomenoDisco = "zz_consulta", .NomeparaMenu = "Consulta por Teclas", .NomeInterno = "zz_consulta",
                                            .Tipo = "CO", .Configuravel = "N", .Observacao = ""}.Incluir()
        Dim lTela As Form = Telas.Abre(Of consulta_programa)()
        ' The field as the list names it, as the screen's default does.
        CType(Telas.Controle(lTela, "cbo_campo"), ComboBox).SelectedItem = "[Nome para Menu]"
        CType(Telas.Controle(lTela, "cbo_operador"), ComboBox).SelectedItem = "Semelhante"
        Telas.Controle(lTela, "txt_condicao").Text = "por Teclas"
        Tecla(lTela, Keys.F3)
        Dim lGrade As DataGrid = CType(Telas.Controle(lTela, "dgDados"), DataGrid)
        Assert.Equal(1, lTela.BindingContext(lGrade.DataSource, lGrade.DataMember).Count)
        Assert.Equal("zz_consulta", CStr(lGrade.Item(0, 3)))
        Tecla(lTela, Keys.F2)
        Assert.True(lTela.IsDisposed)
        Call New CadastroDLL.cPrograma().Excluir("zz_consulta")
    End Sub

    <Fact>
    Public Sub MovimentoSemCancelButtonSaiComEsc()
        ' MovimentoLivroLMC has no CancelButton, so Esc reaches the form's handler (KeyPreview).
        Dim lTela As Form = Telas.Abre(Of MovimentoLivroLMC)()
        Tecla(lTela, Keys.Escape)
        Assert.True(lTela.IsDisposed)
    End Sub

End Class
