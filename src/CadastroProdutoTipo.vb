''' <summary>
''' Overrides InicializaVariaveis so BaseCadastro works on product types, supplying the caption, a
''' cProdutoTipo table object, both entity names and lLetra.
''' </summary>
Public Class CadastroProdutoTipo
    Inherits BaseCadastro

    Overrides Sub InicializaVariaveis()
        Text = "Cadastro de Tipo de Produto"
        TabelaCadastro = New CadastroDLL.cProdutoTipo
        lNomeEntidade = "ProdutoTipo"
        lNomeEntidadeUsuario = "Tipo de Produto"
        lLetra = "o"
    End Sub


End Class
