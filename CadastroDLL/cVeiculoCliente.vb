Namespace CadastroDLL

    ''' <summary>A customer's vehicle (table VeiculoCliente), numbered within its customer.</summary>
    Public Class cVeiculoCliente
        Inherits cTabela

        <Coluna("Codigo do Cliente")> Property CodigoCliente As Integer
        <Coluna("Codigo do Veiculo")> Property CodigoVeiculo As Short
        Property Nome As String
        Property Cor As String
        Property Ano As Short
        <Coluna("Placa Letra")> Property PlacaLetra As String
        <Coluna("Placa Numero")> Property PlacaNumero As Short

        Sub New()
            ' The key is customer then vehicle, and LocalizarCodigo, Alterar and Excluir take both
            ' values in that order.
            MyBase.New("VeiculoCliente", "Codigo do Cliente", "Codigo do Veiculo")
        End Sub

        ''' <summary>
        ''' Called with an Integer customer code; the query has no ORDER BY, so two same-named
        ''' vehicles give either row.
        ''' </summary>
        Overloads Function LocalizarNome(ByVal pCodigoCliente As Integer, ByVal pNome As String) As Boolean
            Return Localizar("[Codigo do Cliente] = ? AND Nome = ?", "", pCodigoCliente, pNome)
        End Function

        ''' <summary>The code after the customer's highest one; 1 for its first vehicle.</summary>
        Function LocalizarProximoCodigo(ByVal pCodigoCliente As Integer) As Short
            Dim lUltimo As New cVeiculoCliente
            ' A separate instance leaves the caller's loaded row untouched. For a customer with
            ' vehicles 1 and 3, the highest is 3, so this returns 4.
            If lUltimo.Localizar("[Codigo do Cliente] = ?", "[Codigo do Veiculo] DESC", pCodigoCliente) Then Return lUltimo.CodigoVeiculo + 1
            Return 1
        End Function

    End Class

End Namespace
