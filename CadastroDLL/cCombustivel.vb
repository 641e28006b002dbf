Namespace CadastroDLL

    ''' <summary>A fuel of a company (table Combustivel), coded A, AA, D, DA, G, GA: its stock,
    ''' storage capacity, average price and its order in the LMC book.</summary>
    Public Class cCombustivel
        Inherits cTabela

        Property Empresa As Short
        Property Codigo As String
        Property Nome As String
        <Coluna("Quantidade em Estoque")> Property QuantidadeEmEstoque As Decimal
        <Coluna("Capacidade de Armazenamento")> Property CapacidadeArmazenamento As Decimal
        <Coluna("Preco Medio")> Property PrecoMedio As Decimal
        Property Ordem As Short

        Sub New()
            MyBase.New("Combustivel", "Empresa", "Codigo")
        End Sub

    End Class

End Namespace
