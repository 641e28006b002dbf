Namespace CadastroDLL

    ''' <summary>A type of product (table ProdutoTipo), the Tipo do Produto of a product.</summary>
    Public Class cProdutoTipo
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("ProdutoTipo", "Codigo")
        End Sub

    End Class

End Namespace
