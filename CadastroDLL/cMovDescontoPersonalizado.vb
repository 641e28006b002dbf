Namespace CadastroDLL

    ''' <summary>A client's own price for a product (table Movimento_Desconto_Personalizado): a
    ''' fixed price, or a percentage or an amount off (Desconto) or on (not Desconto) the price.</summary>
    Public Class cMovDescontoPersonalizado
        Inherits cTabela

        <Coluna("Percentual a Descontar")> Property PercentualaDescontar As Decimal
        <Coluna("Valor a Descontar")> Property ValoraDescontar As Decimal
        Property Desconto As Boolean
        <Coluna("Preco Fixo")> Property PrecoFixo As Decimal

        Sub New()
            MyBase.New("Movimento_Desconto_Personalizado", "Codigo do Cliente", "Codigo do Produto")
        End Sub

        ''' <summary>Whether some client has a price of his own for the product.</summary>
        Function ExisteProduto(ByVal pCodigoProduto As Integer) As Boolean
            Return New cMovDescontoPersonalizado().Localizar("[Codigo do Produto] = ?", "", pCodigoProduto)
        End Function

    End Class

End Namespace
