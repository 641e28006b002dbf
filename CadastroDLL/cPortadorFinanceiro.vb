Namespace CadastroDLL

    ''' <summary>
    ''' A holder of money (table PortadorFinanceiro): a till or a bank account, with the account of
    ''' the chart of accounts its movements post to. Empresa 0 makes it a holder of every company;
    ''' a financial institution also has its bank, branch, account and assignor code.
    ''' </summary>
    Public Class cPortadorFinanceiro
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String
        Property Empresa As Short
        <Coluna("Numero da Conta Contabil")> Property NumeroContaContabil As String
        <Coluna("Instituicao Financeira")> Property InstituicaoFinanceira As Boolean
        <Coluna("Codigo do Banco")> Property CodigoBanco As Short
        <Coluna("Numero da Conta Bancaria")> Property NumeroContaBancaria As String
        <Coluna("Codigo da Agencia")> Property CodigoAgencia As String
        <Coluna("Nome da Agencia")> Property NomeAgencia As String
        <Coluna("Codigo do Cedente")> Property CodigoCedente As String

        Sub New()
            MyBase.New("PortadorFinanceiro", "Codigo")
        End Sub

        ''' <summary>The highest code plus one; 1 when there is none.</summary>
        Function NovoCodigo() As Short
            Return Total("SELECT MAX(Codigo) FROM PortadorFinanceiro") + 1
        End Function

    End Class

End Namespace
