''' <summary>
''' Fills the inherited BaseCadastro settings for client groups: window caption, a cGrupoCliente
''' table object, entity names and lLetra.
''' </summary>
Public Class CadastroGrupoCliente
    Inherits BaseCadastro

    Public Overrides Sub InicializaVariaveis()
        Me.Text = "Cadastro de Grupo de Cliente"
        TabelaCadastro = New CadastroDLL.cGrupoCliente
        lNomeEntidade = "GrupoCliente"
        lNomeEntidadeUsuario = "Grupo de Cliente"
        lLetra = "o"
    End Sub

End Class
