Namespace CadastroDLL

    ''' <summary>A product's stock in a company (table Estoque): the quantity on hand and the
    ''' company's sale price (0 leaves the product's own price in force).</summary>
    Public Class cEstoque
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Codigo do Produto2")> Property CodigoProduto As Integer
        Property Quantidade As Decimal
        <Coluna("Preco de Venda")> Property PrecoVenda As Decimal

        Sub New()
            MyBase.New("Estoque", "Empresa", "Codigo do Produto2")
        End Sub

        ''' <summary>The missing stock row of a product in company pEmpresa: quantity 0, priced
        ''' at the product's sale price.</summary>
        Function IncluiEstoqueEmpresa(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer) As Boolean
            Dim lProduto As New cProduto
            lProduto.LocalizarCodigo(pCodigoProduto)
            Empresa = pEmpresa
            CodigoProduto = pCodigoProduto
            Quantidade = 0
            PrecoVenda = lProduto.PrecoVenda
            Return Incluir()
        End Function

        ''' <summary>Adds pQuantidade to the stock (pAdiciona) or takes it out.</summary>
        Function AlterarQuantidade(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer, ByVal pQuantidade As Decimal, ByVal pAdiciona As Boolean) As Boolean
            Return Executa("AlterarQuantidade", "UPDATE Estoque SET Quantidade = Quantidade + ? WHERE " & CondicaoChave(), If(pAdiciona, pQuantidade, -pQuantidade), pEmpresa, pCodigoProduto)
        End Function

        Function Adicionar(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer, ByVal pQuantidade As Decimal) As Boolean
            Return AlterarQuantidade(pEmpresa, pCodigoProduto, pQuantidade, True)
        End Function

        Function Subtrair(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer, ByVal pQuantidade As Decimal) As Boolean
            Return AlterarQuantidade(pEmpresa, pCodigoProduto, pQuantidade, False)
        End Function

    End Class

End Namespace
