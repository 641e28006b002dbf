Namespace CadastroDLL

    ''' <summary>Fuel drawn from a nozzle to gauge the pump and poured back into the tank (table
    ''' Movimento_Afericao, or Movimento_Afericao_LMC for the LMC book): litres that the nozzle's
    ''' readings count as sold but that were not.</summary>
    Public Class cMovimentoAfericao
        Inherits cTabela

        Property Empresa As Short
        Property Data As Date
        Property Periodo As Short
        <Coluna("Codigo da Bomba")> Property CodigoBomba As Short
        <Coluna("Tipo de Combustivel")> Property TipoCombustivel As String
        Property Quantidade As Decimal
        <Coluna("Preco de Custo")> Property PrecoCusto As Decimal
        <Coluna("Preco de Venda")> Property PrecoVenda As Decimal

        Sub New()
            MyBase.New("Movimento_Afericao", "Empresa", "Data", "Periodo", "Codigo da Bomba")
        End Sub

        ''' <summary>pExpressao summed over the gaugings of the fuel ("" for every fuel) from
        ''' pDataInicial to pDataFinal within the periods.</summary>
        Private Function TotalData(ByVal pExpressao As String, ByVal pEmpresa As Short, ByVal pTipoCombustivel As String, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pPeriodoInicial As Short, ByVal pPeriodoFinal As Short) As Decimal
            Return Total("SELECT SUM(" & pExpressao & ") FROM " & NomeTabela & " WHERE Empresa = ? AND ([Tipo de Combustivel] = ? OR ? = '') AND Data >= ? AND Data <= ? AND Periodo >= ? AND Periodo <= ?",
                         pEmpresa, pTipoCombustivel, pTipoCombustivel, pDataInicial, pDataFinal, pPeriodoInicial, pPeriodoFinal)
        End Function

        Function TotalQtdData(ByVal pEmpresa As Short, ByVal pTipoCombustivel As String, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pPeriodoInicial As Short, ByVal pPeriodoFinal As Short) As Decimal
            Return TotalData("Quantidade", pEmpresa, pTipoCombustivel, pDataInicial, pDataFinal, pPeriodoInicial, pPeriodoFinal)
        End Function

        Function TotalCustoData(ByVal pEmpresa As Short, ByVal pTipoCombustivel As String, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pPeriodoInicial As Short, ByVal pPeriodoFinal As Short) As Decimal
            Return TotalData("Quantidade * [Preco de Custo]", pEmpresa, pTipoCombustivel, pDataInicial, pDataFinal, pPeriodoInicial, pPeriodoFinal)
        End Function

        Function TotalVendaData(ByVal pEmpresa As Short, ByVal pTipoCombustivel As String, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pPeriodoInicial As Short, ByVal pPeriodoFinal As Short) As Decimal
            Return TotalData("Quantidade * [Preco de Venda]", pEmpresa, pTipoCombustivel, pDataInicial, pDataFinal, pPeriodoInicial, pPeriodoFinal)
        End Function

    End Class

End Namespace
