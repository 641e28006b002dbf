Namespace CadastroDLL

    ''' <summary>A cheque received and settled (table Baixa_Cheque), keyed as in Movimento_Cheque; a
    ''' returned cheque is typed in from it.</summary>
    Public Class cMovimentoBaixaCheque
        Inherits cTabela

        ''' <summary>
        ''' Data de Emissao, Numero da Conta and Numero do Cheque, with Empresa, form the key given
        ''' to the base constructor.
        ''' </summary>
        <Coluna("Data de Emissao")> Property DataEmissao As Date
        <Coluna("Numero da Conta")> Property NumeroConta As String
        <Coluna("Numero do Cheque")> Property NumeroCheque As String
        <Coluna("Banco Agencia")> Property BancoAgencia As String
        Property Periodo As String
        <Coluna("Tipo do Movimento")> Property TipoMovimento As String
        Property Valor As Decimal
        <Coluna("Data do Vencimento")> Property DataVencimento As Date
        Property Emitente As String
        <Coluna("CPF CNPJ")> Property CpfCnpj As String

        Sub New()
            MyBase.New("Baixa_Cheque", "Empresa", "Data de Emissao", "Numero da Conta", "Numero do Cheque")
        End Sub

        ''' <summary>
        ''' Passes the four values in the constructor's key order: company, issue date, account
        ''' number and cheque number. Reordering the key columns there means reordering them here.
        ''' </summary>
        Function LocalizarRegistro(ByVal pEmpresa As Short, ByVal pDataEmissao As Date, ByVal pNumeroConta As String, ByVal pNumeroCheque As String) As Boolean
            Return LocalizarCodigo(pEmpresa, pDataEmissao, pNumeroConta, pNumeroCheque)
        End Function

    End Class

End Namespace
