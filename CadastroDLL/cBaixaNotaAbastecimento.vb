Namespace CadastroDLL

    ''' <summary>A line of a paid fuelling note (table Baixa_Nota_Abastecimento): the open line as it
    ''' was, with the payment date, value paid, the financial movement that paid it and the
    ''' write-off date; reversing the payment moves it back to Movimento_Nota_Abastecimento.</summary>
    Public Class cBaixaNotaAbastecimento
        Inherits cMovimentoNotaAbastecimento

        <Coluna("Data do Pagamento")> Property DataPagamento As Date
        <Coluna("Valor Pago")> Property ValorPago As Decimal
        <Coluna("Numero do Movimento do Caixa Baixa")> Property NumeroMovimentoCaixaBaixa As Integer
        <Coluna("Data da Baixa")> Property DataBaixa As Date
        <Coluna("Numero da Duplicata")> Property NumeroDuplicata As Integer

        Sub New()
            MyBase.New("Baixa_Nota_Abastecimento")
        End Sub

    End Class

End Namespace
