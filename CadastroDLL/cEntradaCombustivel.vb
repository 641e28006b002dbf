Namespace CadastroDLL

    ''' <summary>A line of a supplier's fuel invoice (table Entrada_Combustivel, or
    ''' Entrada_Combustivel_LMC for the LMC book): litres, price per litre and the tank filled.</summary>
    Public Class cEntradaCombustivel
        Inherits cTabela

        Property Empresa As Short
        Property Data As Date
        <Coluna("Tipo de Combustivel")> Property TipoCombustivel As String
        <Coluna("Numero da Nota")> Property NumeroNota As String
        Property Item As Short
        Property Ordem As Short
        <Coluna("Codigo do Fornecedor")> Property CodigoFornecedor As Integer
        <Coluna("Codigo do Produto")> Property CodigoProduto As Integer
        <Coluna("Numero do Tanque")> Property NumeroTanque As Short
        Property Quantidade As Decimal
        <Coluna("Valor do Litro")> Property ValorLitro As Decimal
        <Coluna("Valor da Entrada")> Property ValorEntrada As Decimal

        Sub New()
            MyBase.New("Entrada_Combustivel", "Empresa", "Data", "Tipo de Combustivel", "Numero da Nota", "Item")
        End Sub

        ''' <summary>The latest entry of the fuel up to pData.</summary>
        Function LocalizarUltimoCombustivel(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pTipoCombustivel As String) As Boolean
            Return Localizar("Empresa = ? AND Data <= ? AND [Tipo de Combustivel] = ?", "Data DESC, [Numero da Nota] DESC, Item DESC", pEmpresa, pData, pTipoCombustivel)
        End Function

        ''' <summary>Litres of the fuel received from pDataInicial to pDataFinal.</summary>
        Function TotalQuantidade(ByVal pEmpresa As Short, ByVal pTipoCombustivel As String, ByVal pDataInicial As Date, ByVal pDataFinal As Date) As Decimal
            Return Total("SELECT SUM(Quantidade) FROM " & NomeTabela & " WHERE Empresa = ? AND [Tipo de Combustivel] = ? AND Data >= ? AND Data <= ?", pEmpresa, pTipoCombustivel, pDataInicial, pDataFinal)
        End Function

        ''' <summary>How many invoices of the supplier the company has entered.</summary>
        Function ExisteNfFornecedor(ByVal pEmpresa As Short, ByVal pCodigoFornecedor As Integer) As Integer
            Return Total("SELECT COUNT(DISTINCT [Numero da Nota]) FROM " & NomeTabela & " WHERE Empresa = ? AND [Codigo do Fornecedor] = ?", pEmpresa, pCodigoFornecedor)
        End Function

        ''' <summary>Database update: numbers the line within its invoice.</summary>
        Function zzConversaoDefineOrdem(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pTipoCombustivel As String, ByVal pNumeroNota As String, ByVal pItem As Short, ByVal pOrdem As Short) As Boolean
            Return Executa("zzConversaoDefineOrdem", "UPDATE " & NomeTabela & " SET Ordem = ? WHERE " & CondicaoChave(), pOrdem, pEmpresa, pData, pTipoCombustivel, pNumeroNota, pItem)
        End Function

        ''' <summary>Database update: links the line to the product its fuel is sold as.</summary>
        Function zzConversaoDefineCodigoProduto(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pTipoCombustivel As String, ByVal pNumeroNota As String, ByVal pItem As Short, ByVal pCodigoProduto As Integer) As Boolean
            Return Executa("zzConversaoDefineCodigoProduto", "UPDATE " & NomeTabela & " SET [Codigo do Produto] = ? WHERE " & CondicaoChave(), pCodigoProduto, pEmpresa, pData, pTipoCombustivel, pNumeroNota, pItem)
        End Function

    End Class

End Namespace
