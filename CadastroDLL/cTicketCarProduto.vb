Namespace CadastroDLL

    ''' <summary>A product of the TicketCar fuel card (table TicketCarProduto), to which a product is mapped.</summary>
    Public Class cTicketCarProduto
        Inherits cTabela

        Sub New()
            MyBase.New("TicketCarProduto", "Codigo")
        End Sub

    End Class

End Namespace
