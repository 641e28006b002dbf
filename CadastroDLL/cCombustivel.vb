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

        ''' <summary>The company's fuel of the highest code.</summary>
        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short) As Boolean
            Return Localizar("Empresa = ?", "Codigo DESC", pEmpresa)
        End Function

        Overloads Function LocalizarNome(ByVal pEmpresa As Short, ByVal pNome As String) As Boolean
            Return Localizar("Empresa = ? AND Nome = ?", "Codigo", pEmpresa, pNome)
        End Function

    End Class

End Namespace
