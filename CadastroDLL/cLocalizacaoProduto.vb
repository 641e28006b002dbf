Namespace CadastroDLL

    ''' <summary>A place where products are kept in the shop (table LocalizacaoProduto).</summary>
    Public Class cLocalizacaoProduto
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("LocalizacaoProduto", "Codigo")
        End Sub

    End Class

End Namespace
