Namespace CadastroDLL

    ''' <summary>The part of a product's stock in a company kept in one sub-stock (table
    ''' SubEstoque, the sub-stock types of TipoSubEstoque).</summary>
    Public Class cSubEstoque
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Codigo do Produto")> Property CodigoProduto As Integer
        <Coluna("Codigo do Tipo do SubEstoque")> Property CodigoTipoSubEstoque As Short
        Property Quantidade As Decimal

        Sub New()
            MyBase.New("SubEstoque", "Empresa", "Codigo do Produto", "Codigo do Tipo do SubEstoque")
        End Sub

        ''' <summary>Adds pQuantidade to the sub-stock (pAdiciona) or takes it out.</summary>
        Function AlterarQuantidade(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer, ByVal pCodigoTipoSubEstoque As Short, ByVal pQuantidade As Decimal, ByVal pAdiciona As Boolean) As Boolean
            Return Executa("AlterarQuantidade", "UPDATE SubEstoque SET Quantidade = Quantidade + ? WHERE " & CondicaoChave(), If(pAdiciona, pQuantidade, -pQuantidade), pEmpresa, pCodigoProduto, pCodigoTipoSubEstoque)
        End Function

    End Class

End Namespace
