''' <summary>
''' Overrides InicializaVariaveis so BaseCadastro handles cash movement types, supplying the
''' caption, a cTipoMovimentoCaixa table object, both entity names and lLetra.
''' </summary>
Public Class CadastroTipoMovimentoCaixa
    Inherits BaseCadastro

    Overrides Sub InicializaVariaveis()
        Text = "Cadastro do Tipo de Movimento do Caixa"
        TabelaCadastro = New CadastroDLL.cTipoMovimentoCaixa
        lNomeEntidade = "TipoMovimentoCaixa"
        lNomeEntidadeUsuario = "Tipo de Movimento do Caixa"
        lLetra = "o"
    End Sub

End Class
