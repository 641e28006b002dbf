Namespace CadastroDLL

    ''' <summary>A product kept at a place of the shop (table MovimentoLocalizacaoProduto); the
    ''' products of one place in a company are saved and deleted together.</summary>
    Public Class cMovimentoLocalizacaoProduto
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Codigo da Localizacao")> Property CodigoLocalizacao As Short
        <Coluna("Codigo do Produto")> Property CodigoProduto As Integer

        Sub New()
            MyBase.New("MovimentoLocalizacaoProduto", "Empresa", "Codigo da Localizacao", "Codigo do Produto")
        End Sub

        Function ExcluirLocalizacao(ByVal pEmpresa As Short, ByVal pCodigoLocalizacao As Short) As Boolean
            Return Executa("ExcluirLocalizacao", "DELETE FROM MovimentoLocalizacaoProduto WHERE Empresa = ? AND [Codigo da Localizacao] = ?", pEmpresa, pCodigoLocalizacao)
        End Function

    End Class

End Namespace
