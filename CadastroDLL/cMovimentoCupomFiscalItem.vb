Namespace CadastroDLL

    ''' <summary>An item of a fiscal coupon as the ECF printed it (table
    ''' Movimento_Cupom_Fiscal_Item), with its discount, surcharge and whether the discount is
    ''' embedded in the price; keyed by company, ECF, date, coupon number and item order.</summary>
    Public Class cMovimentoCupomFiscalItem
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Codigo da ECF")> Property CodigoEcf As Short
        Property Data As Date
        <Coluna("Numero do Cupom")> Property NumeroCupom As Integer
        Property Ordem As Short
        <Coluna("Codigo do Produto")> Property CodigoProduto As Integer
        <Coluna("Valor Unitario")> Property ValorUnitario As Decimal
        Property Quantidade As Decimal
        <Coluna("Valor Total")> Property ValorTotal As Decimal
        <Coluna("Item Cancelado")> Property ItemCancelado As Boolean
        <Coluna("Valor do Desconto")> Property ValorDesconto As Decimal
        <Coluna("Valor do Acrescimo")> Property ValorAcrescimo As Decimal
        <Coluna("Desconto Embutido")> Property DescontoEmbutido As Boolean
        Property Periodo As Short
        <Coluna("Tipo de Combustivel")> Property TipoCombustivel As String
        <Coluna("Codigo da Aliquota")> Property CodigoAliquota As Short
        <Coluna("Codigo do Grupo")> Property CodigoGrupo As Short

        Sub New()
            MyBase.New("Movimento_Cupom_Fiscal_Item", "Empresa", "Codigo da ECF", "Data", "Numero do Cupom", "Ordem")
        End Sub

    End Class

End Namespace
