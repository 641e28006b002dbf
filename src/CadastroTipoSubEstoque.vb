''' <summary>
''' Overrides InicializaVariaveis to point BaseCadastro at sub-stock types through a cTipoSubEstoque
''' object, with a matching caption, both entity names and lLetra.
''' </summary>
Public Class CadastroTipoSubEstoque
    Inherits BaseCadastro

    Overrides Sub InicializaVariaveis()
        Text = "Cadastro do Tipo do Sub-Estoque"
        TabelaCadastro = New CadastroDLL.cTipoSubEstoque
        lNomeEntidade = "TipoSubEstoque"
        lNomeEntidadeUsuario = "Tipo do Sub-Estoque"
        lLetra = "o"
    End Sub

End Class
