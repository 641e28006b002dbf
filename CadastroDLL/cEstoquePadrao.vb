Namespace CadastroDLL

    ''' <summary>The quantity a company keeps of a product in each sub-stock (table
    ''' EstoquePadrao); the sub-stocks are refilled up to it.</summary>
    Public Class cEstoquePadrao
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Codigo do Produto")> Property CodigoProduto As Integer
        <Coluna("Codigo do Tipo do SubEstoque")> Property CodigoTipoSubEstoque As Short
        Property Quantidade As Decimal
        Property Observacao As String

        Sub New()
            MyBase.New("EstoquePadrao", "Empresa", "Codigo do Produto", "Codigo do Tipo do SubEstoque")
        End Sub

        ''' <summary>Deletes every sub-stock row of the product in the company.</summary>
        Function ExcluirProduto(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer) As Boolean
            Return Executa("ExcluirProduto", "DELETE FROM EstoquePadrao WHERE Empresa = ? AND [Codigo do Produto] = ?", pEmpresa, pCodigoProduto)
        End Function

    End Class

End Namespace
