Namespace CadastroDLL

    ''' <summary>
    ''' Sales of products other than fuel (table Movimento_Lubrificante): one row per company, date,
    ''' period, island, movement type, sub-stock, product and employee, with the quantity, the
    ''' unit cost and sale price and the total sold.
    ''' </summary>
    Public Class cMovimentoLubrificante
        Inherits cTabela

        Property Empresa As Short
        Property Data As Date
        Property Periodo As Short
        <Coluna("Numero da Ilha")> Property NumeroIlha As Short
        <Coluna("Tipo do Movimento")> Property TipoMovimento As Short
        <Coluna("Codigo do Tipo do SubEstoque")> Property CodigoTipoSubEstoque As Short
        <Coluna("Codigo do Produto2")> Property CodigoProduto2 As Integer
        <Coluna("Codigo do Funcionario")> Property CodigoFuncionario As Short
        <Coluna("Ordem da Digitacao")> Property OrdemDigitacao As Short
        Property Quantidade As Decimal
        <Coluna("Valor Custo")> Property ValorCusto As Decimal
        <Coluna("Valor Venda")> Property ValorVenda As Decimal
        <Coluna("Valor Total")> Property ValorTotal As Decimal

        Sub New()
            MyBase.New("Movimento_Lubrificante", "Empresa", "Data", "Periodo", "Numero da Ilha", "Tipo do Movimento", "Codigo do Tipo do SubEstoque", "Codigo do Produto2", "Codigo do Funcionario")
        End Sub

        ''' <summary>The sale of the product by the employee at that company, date, period, island
        ''' and sub-stock, of whichever movement type.</summary>
        Function LocalizarRegistro(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pNumeroIlha As Short, ByVal pCodigoTipoSubEstoque As Short, ByVal pCodigoProduto As Integer, ByVal pCodigoFuncionario As Short) As Boolean
            Return Localizar("Empresa = ? AND Data = ? AND Periodo = ? AND [Numero da Ilha] = ? AND [Codigo do Tipo do SubEstoque] = ? AND [Codigo do Produto2] = ? AND [Codigo do Funcionario] = ?", "",
                             pEmpresa, pData, pPeriodo, pNumeroIlha, pCodigoTipoSubEstoque, pCodigoProduto, pCodigoFuncionario)
        End Function

        ''' <summary>The typing order the next sale of that company, date, period, island,
        ''' movement type and sub-stock takes: one past the highest.</summary>
        Function ProximaOrdem(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pNumeroIlha As Short, ByVal pTipoMovimento As Short, ByVal pCodigoTipoSubEstoque As Short) As Short
            Return CShort(Total("SELECT MAX([Ordem da Digitacao]) FROM Movimento_Lubrificante WHERE Empresa = ? AND Data = ? AND Periodo = ? AND [Numero da Ilha] = ? AND [Tipo do Movimento] = ? AND [Codigo do Tipo do SubEstoque] = ?",
                                pEmpresa, pData, pPeriodo, pNumeroIlha, pTipoMovimento, pCodigoTipoSubEstoque)) + 1S
        End Function

        Function ExisteProduto(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer) As Boolean
            Return New cMovimentoLubrificante().Localizar("Empresa = ? AND [Codigo do Produto2] = ?", "", pEmpresa, pCodigoProduto)
        End Function

        ''' <summary>The quantity of the product sold from pDataInicial to pDataFinal in periods
        ''' pPeriodoInicial to pPeriodoFinal.</summary>
        Function TotalQtdProduto(ByVal pEmpresa As Short, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pCodigoProduto As Integer, ByVal pPeriodoInicial As Short, ByVal pPeriodoFinal As Short) As Decimal
            Return Total("SELECT SUM(Quantidade) FROM Movimento_Lubrificante WHERE Empresa = ? AND Data >= ? AND Data <= ? AND [Codigo do Produto2] = ? AND Periodo >= ? AND Periodo <= ?",
                         pEmpresa, pDataInicial, pDataFinal, pCodigoProduto, pPeriodoInicial, pPeriodoFinal)
        End Function

        ''' <summary>pExpressao summed over the sales of the products of group pCodigoGrupo (of
        ''' every group when it is 0) from pDataInicial to pDataFinal in periods pPeriodoInicial to
        ''' pPeriodoFinal.</summary>
        Private Function TotalGrupo(ByVal pExpressao As String, ByVal pEmpresa As Short, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pCodigoGrupo As Short, ByVal pPeriodoInicial As Short, ByVal pPeriodoFinal As Short) As Decimal
            Return Total("SELECT SUM(" & pExpressao & ") FROM Movimento_Lubrificante INNER JOIN Produto ON Produto.Codigo = Movimento_Lubrificante.[Codigo do Produto2]" &
                         " WHERE Empresa = ? AND Data >= ? AND Data <= ? AND Periodo >= ? AND Periodo <= ? AND (Produto.[Codigo do Grupo] = ? OR ? = 0)",
                         pEmpresa, pDataInicial, pDataFinal, pPeriodoInicial, pPeriodoFinal, pCodigoGrupo, pCodigoGrupo)
        End Function

        Function TotalGrupoQtd(ByVal pEmpresa As Short, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pCodigoGrupo As Short, ByVal pPeriodoInicial As Short, ByVal pPeriodoFinal As Short) As Decimal
            Return TotalGrupo("Quantidade", pEmpresa, pDataInicial, pDataFinal, pCodigoGrupo, pPeriodoInicial, pPeriodoFinal)
        End Function

        ''' <summary>The cost of what was sold: quantity times unit cost.</summary>
        Function TotalGrupoCusto(ByVal pEmpresa As Short, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pCodigoGrupo As Short, ByVal pPeriodoInicial As Short, ByVal pPeriodoFinal As Short) As Decimal
            Return TotalGrupo("Quantidade * [Valor Custo]", pEmpresa, pDataInicial, pDataFinal, pCodigoGrupo, pPeriodoInicial, pPeriodoFinal)
        End Function

        Function TotalGrupoValor(ByVal pEmpresa As Short, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pCodigoGrupo As Short, ByVal pPeriodoInicial As Short, ByVal pPeriodoFinal As Short) As Decimal
            Return TotalGrupo("[Valor Total]", pEmpresa, pDataInicial, pDataFinal, pCodigoGrupo, pPeriodoInicial, pPeriodoFinal)
        End Function

    End Class

End Namespace
