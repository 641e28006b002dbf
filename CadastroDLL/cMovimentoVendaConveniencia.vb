Namespace CadastroDLL

    ''' <summary>An item sold by the convenience shop (table Movimento_Venda_Conveniencia), keyed
    ''' by company, coupon number, date, period, movement type and order; the program reads and
    ''' rewrites only the group of the item's product.</summary>
    Public Class cMovimentoVendaConveniencia
        Inherits cTabela

        <Coluna("Codigo do Grupo")> Property CodigoGrupo As Short

        Sub New()
            MyBase.New("Movimento_Venda_Conveniencia", "Empresa", "Numero do Cupom", "Data", "Periodo", "Tipo do Movimento", "Ordem")
        End Sub

        Function ExisteProduto(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer) As Boolean
            Return New cMovimentoVendaConveniencia().Localizar("Empresa = ? AND [Codigo do Produto] = ?", "", pEmpresa, pCodigoProduto)
        End Function

    End Class

End Namespace
