''' <summary>
''' Fills the inherited BaseCadastro settings for the standard history: window caption, a
''' cHistoricoPadrao table object, entity names and lLetra.
''' </summary>
Public Class CadastroHistoricoPadrao
    Inherits BaseCadastro

    Public Overrides Sub InicializaVariaveis()
        Me.Text = "Cadastro do Histórico Padrão"
        TabelaCadastro = New CadastroDLL.cHistoricoPadrao
        lNomeEntidade = "HistoricoPadrao"
        lNomeEntidadeUsuario = "Histórico Padrão"
        lLetra = "o"
    End Sub

End Class
