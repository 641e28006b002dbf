Namespace CadastroDLL

    ''' <summary>
    ''' One product line of an entry note (table Entrada_Produto): the note's company, date,
    ''' document, type (1 normal, 2 stock correction, 3 inventory count, 4 transfer), supplier and
    ''' sub-stock, and the line's quantity, typed unit cost (Custo Unitario Bruto) and the cost
    ''' after the note's extras are spread (Preco de Custo, Total do Custo).
    ''' </summary>
    Public Class cEntradaProduto
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Data da Entrada")> Property DataEntrada As Date
        <Coluna("Numero do Documento")> Property NumeroDocumento As String
        <Coluna("Codigo do Produto")> Property CodigoProduto As Integer
        Property Ordem As Short
        <Coluna("Tipo da Entrada")> Property TipoEntrada As String
        <Coluna("Codigo do Fornecedor")> Property CodigoFornecedor As Short
        Property SubEstoque As Short
        <Coluna("Custo Unitario Bruto")> Property CustoUnitarioBruto As Decimal
        <Coluna("Preco de Custo")> Property PrecoCusto As Decimal
        Property Quantidade As Decimal
        <Coluna("Total do Custo")> Property TotalCusto As Decimal
        <Coluna("Data da Digitacao")> Property DataDigitacao As Date
        <Coluna("Codigo do Usuario")> Property CodigoUsuario As Short
        Property Observacao As String

        Sub New()
            MyBase.New("Entrada_Produto", "Empresa", "Data da Entrada", "Codigo do Produto", "Numero do Documento")
        End Sub

        ''' <summary>Deletes every line of the note.</summary>
        Function ExcluirDataDocumento(ByVal pEmpresa As Short, ByVal pDataEntrada As Date, ByVal pNumeroDocumento As String) As Boolean
            Return Executa("ExcluirDataDocumento", "DELETE FROM Entrada_Produto WHERE Empresa = ? AND [Data da Entrada] = ? AND [Numero do Documento] = ?", pEmpresa, pDataEntrada, pNumeroDocumento)
        End Function

        Function ExisteProduto(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer) As Boolean
            Return New cEntradaProduto().Localizar("Empresa = ? AND [Codigo do Produto] = ?", "", pEmpresa, pCodigoProduto)
        End Function

        ''' <summary>The quantity of the product that came in from pDataInicial to pDataFinal: in
        ''' notes of type pTipoEntrada, or of every type but the inventory count (3) when it is "";
        ''' into sub-stock pSubEstoque, or into any when it is 0.</summary>
        Function TotalQtdData(ByVal pEmpresa As Short, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pCodigoProduto As Integer, ByVal pTipoEntrada As String, ByVal pSubEstoque As Short) As Decimal
            Return Total("SELECT SUM(Quantidade) FROM Entrada_Produto WHERE Empresa = ? AND [Data da Entrada] >= ? AND [Data da Entrada] <= ? AND [Codigo do Produto] = ?" &
                         " AND ([Tipo da Entrada] = ? OR (? = '' AND [Tipo da Entrada] <> '3')) AND (SubEstoque = ? OR ? = 0)",
                         pEmpresa, pDataInicial, pDataFinal, pCodigoProduto, pTipoEntrada, pTipoEntrada, pSubEstoque, pSubEstoque)
        End Function

        ''' <summary>The quantity of the product counted by the inventory (type 3) of pData.</summary>
        Function TotalQtdInventario(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pCodigoProduto As Integer) As Decimal
            Return Total("SELECT SUM(Quantidade) FROM Entrada_Produto WHERE Empresa = ? AND [Data da Entrada] = ? AND [Codigo do Produto] = ? AND [Tipo da Entrada] = '3'",
                         pEmpresa, pData, pCodigoProduto)
        End Function

    End Class

End Namespace
