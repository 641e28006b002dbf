' Sets up the product location record screen by overriding the inherited initialisation to supply
' its title, table object and entity names.
Imports CadastroDLL
Imports ComunicaDLL

Public Class CadastroLocalizacaoProduto
    Inherits sgp_cadastro.BaseCadastro

    Public Overrides Sub InicializaVariaveis()

        Me.Text = "Cadastro de Localização de Produto"
        ' Each call assigns a new table object, replacing whatever TabelaCadastro held before.
        TabelaCadastro = New CadastroDLL.cLocalizacaoProduto

        lNomeEntidade = "LocalizacaoProduto"
        lNomeEntidadeUsuario = "Localização de Produto"

        lLetra = "a"


    End Sub

End Class
