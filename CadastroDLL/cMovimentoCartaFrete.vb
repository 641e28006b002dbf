Namespace CadastroDLL

    ''' <summary>
    ''' A freight letter taken at the pump (table MovimentoCartaFrete), numbered per company, in a
    ''' shift (date, period, movement type): the customer, owner and vehicle, the letter's value,
    ''' the fuel taken and the change paid in cash or cheque, and the cash entries it was posted as.
    ''' </summary>
    Public Class cMovimentoCartaFrete
        Inherits cTabela

        Property Empresa As Short
        Property Data As Date
        Property Periodo As Short
        <Coluna("Tipo do Movimento")> Property TipoMovimento As Short
        Property Numero As Integer
        <Coluna("Codigo do Cliente")> Property CodigoCliente As Integer
        Property Nome As String
        Property Veiculo As String
        <Coluna("Valor da Carta")> Property ValorCarta As Decimal
        <Coluna("Valor do Abastecimento")> Property ValorAbastecimento As Decimal
        <Coluna("Troco em Dinheiro da Pista")> Property TrocoDinheiroPista As Decimal
        <Coluna("Troco em Dinheiro do Escritorio")> Property TrocoDinheiroEscritorio As Decimal
        <Coluna("Troco em Cheque")> Property TrocoCheque As Decimal
        <Coluna("Numero da Conta do Cheque")> Property NumeroContaCheque As String
        <Coluna("Numero do Movimento do Caixa Inicial")> Property NumeroMovimentoCaixaInicial As Integer
        <Coluna("Numero do Movimento do Caixa Final")> Property NumeroMovimentoCaixaFinal As Integer

        Sub New()
            MyBase.New("MovimentoCartaFrete", "Empresa", "Data", "Periodo", "Tipo do Movimento", "Numero")
        End Sub

    End Class

End Namespace
