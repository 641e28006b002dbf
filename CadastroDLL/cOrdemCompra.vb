Namespace CadastroDLL

    ''' <summary>
    ''' A purchase order (table OrdemCompra), numbered within the company: supplier and product
    ''' (by code or by name), quantity and values, freight, the note, up to six due dates and how it
    ''' is paid (cheque, cash, trade bill, days late, interest and fees).
    ''' </summary>
    Public Class cOrdemCompra
        Inherits cTabela

        Property Empresa As Short
        Property Numero As Integer
        Property Data As Date
        <Coluna("Codigo do Fornecedor")> Property CodigoFornecedor As Integer
        <Coluna("Nome do Fornecedor")> Property NomeFornecedor As String
        <Coluna("Codigo do Produto")> Property CodigoProduto As Integer
        <Coluna("Nome do Produto")> Property NomeProduto As String
        Property Unidade As String
        Property Embalagem As String
        Property Quantidade As Decimal
        <Coluna("Valor Unitario")> Property ValorUnitario As Decimal
        <Coluna("Valor da Compra")> Property ValorCompra As Decimal
        <Coluna("Valor do Frete Unitario")> Property ValorFreteUnitario As Decimal
        <Coluna("Valor do Frete Total")> Property ValorFreteTotal As Decimal
        <Coluna("Numero da Nota")> Property NumeroNota As String
        <Coluna("Data do Vencimento 1")> Property DataVencimento1 As Date
        <Coluna("Data do Vencimento 2")> Property DataVencimento2 As Date
        <Coluna("Data do Vencimento 3")> Property DataVencimento3 As Date
        <Coluna("Data do Vencimento 4")> Property DataVencimento4 As Date
        <Coluna("Data do Vencimento 5")> Property DataVencimento5 As Date
        <Coluna("Data do Vencimento 6")> Property DataVencimento6 As Date
        Property Comprador As String
        Property Observacao As String
        <Coluna("Valor do Cheque")> Property ValorCheque As Decimal
        <Coluna("Numero do Cheque")> Property NumeroCheque As String
        <Coluna("Banco do Cheque")> Property BancoCheque As Short
        <Coluna("Agencia do Cheque")> Property AgenciaCheque As String
        <Coluna("Conta do Cheque")> Property ContaCheque As String
        <Coluna("Valor em Dinheiro")> Property ValoremDinheiro As Decimal
        <Coluna("Valor da Duplicata")> Property ValorDuplicata As Decimal
        <Coluna("Numero da Duplicata")> Property NumeroDuplicata As String
        <Coluna("Dias de Atrazo")> Property DiasAtrazo As Short
        Property Juros As Decimal
        Property Taxas As Decimal
        <Coluna("Observacao da Liberacao do Pagamento")> Property ObservacaoLiberacaoPagamento As String

        Sub New()
            MyBase.New("OrdemCompra", "Empresa", "Numero")
        End Sub

        ''' <summary>The number a new order takes: one past the highest of any company.</summary>
        Function ProximoNumero() As Integer
            Return CInt(Total("SELECT MAX(Numero) FROM OrdemCompra")) + 1
        End Function

    End Class

End Namespace
