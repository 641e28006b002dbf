Namespace CadastroDLL

    ''' <summary>
    ''' An item sold on a fiscal coupon (table Movimento_Cupom_Fiscal): one row per company, ECF,
    ''' coupon number, date and item order, with the coupon's own data (printer date, hour, customer,
    ''' payment) repeated on each of its items.
    ''' </summary>
    Public Class cMovimentoCupomFiscal
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Codigo da ECF")> Property CodigoEcf As Short
        <Coluna("Numero do Cupom")> Property NumeroCupom As Integer
        Property Data As Date
        Property Ordem As Short
        <Coluna("Data do Cupom")> Property DataCupom As Date
        Property Hora As Date
        Property Periodo As Short
        <Coluna("Tipo do Movimento")> Property TipoMovimento As Short
        <Coluna("Codigo do Cliente")> Property CodigoCliente As Integer
        <Coluna("Codigo do Conveniado")> Property CodigoConveniado As Integer
        <Coluna("Codigo do Produto")> Property CodigoProduto As Integer
        <Coluna("Valor Unitario")> Property ValorUnitario As Decimal
        Property Quantidade As Decimal
        <Coluna("Valor Total")> Property ValorTotal As Decimal
        <Coluna("Forma de Pagamento")> Property FormaPagamento As Short
        <Coluna("Valor Recebido")> Property ValorRecebido As Decimal
        <Coluna("Numero do Cheque")> Property NumeroCheque As String
        Property Telefone As String
        <Coluna("Cupom Cancelado")> Property CupomCancelado As Boolean
        <Coluna("Item Cancelado")> Property ItemCancelado As Boolean
        Property Operador As Short
        <Coluna("Codigo da Aliquota")> Property CodigoAliquota As Short
        <Coluna("Valor do Desconto")> Property ValorDesconto As Decimal
        Property Nome As String
        Property CPFCNPJ As String
        <Coluna("Tipo de Combustivel")> Property TipoCombustivel As String
        <Coluna("Codigo do Grupo")> Property CodigoGrupo As Short
        <Coluna("Tipo do SubEstoque")> Property TipoSubEstoque As Short
        <Coluna("Valor do Desconto Embutido")> Property ValorDescontoEmbutido As Decimal

        Sub New()
            MyBase.New("Movimento_Cupom_Fiscal", "Empresa", "Codigo da ECF", "Numero do Cupom", "Data", "Ordem")
        End Sub

        ''' <summary>Writes the payment form and the amount received on every item of the coupon
        ''' (the coupon is known once its last item is printed).</summary>
        Function AlterarFormaPagamento(ByVal pEmpresa As Short, ByVal pCodigoEcf As Short, ByVal pNumeroCupom As Integer, ByVal pData As Date) As Boolean
            Return Executa("AlterarFormaPagamento", "UPDATE Movimento_Cupom_Fiscal SET [Forma de Pagamento] = ?, [Valor Recebido] = ? WHERE Empresa = ? AND [Codigo da ECF] = ? AND [Numero do Cupom] = ? AND Data = ?",
                           FormaPagamento, ValorRecebido, pEmpresa, pCodigoEcf, pNumeroCupom, pData)
        End Function

        Function ExisteProduto(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer) As Boolean
            Return New cMovimentoCupomFiscal().Localizar("Empresa = ? AND [Codigo do Produto] = ?", "", pEmpresa, pCodigoProduto)
        End Function

        ''' <summary>The quantity of the product the ECFs sold from pDataInicial to pDataFinal, on
        ''' coupons and items not cancelled.</summary>
        Function TotalQtdCodigoData(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer, ByVal pDataInicial As Date, ByVal pDataFinal As Date) As Decimal
            Return Total("SELECT SUM(Quantidade) FROM Movimento_Cupom_Fiscal WHERE Empresa = ? AND [Codigo do Produto] = ? AND Data >= ? AND Data <= ? AND [Cupom Cancelado] = 0 AND [Item Cancelado] = 0",
                         pEmpresa, pCodigoProduto, pDataInicial, pDataFinal)
        End Function

    End Class

End Namespace
