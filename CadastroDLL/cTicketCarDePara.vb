Namespace CadastroDLL

    ''' <summary>Which TicketCar product (TicketCarProduto) a product of ours is (table
    ''' TicketCarDePara).</summary>
    Public Class cTicketCarDePara
        Inherits cTabela

        <Coluna("Codigo AC")> Property CodigoAC As Integer
        <Coluna("Codigo TCS")> Property CodigoTCS As Integer

        Sub New()
            MyBase.New("TicketCarDePara", "Codigo AC")
        End Sub

    End Class

End Namespace
