Namespace CadastroDLL

    ''' <summary>
    ''' A paid bill (table Baixa_Pagar), by the register number it shares with the till expense or
    ''' payable it came from: supplier, account, issue, due and payment dates and values, the
    ''' place it was collected, the kind of payment (Tipo de Baixa, 2 for a till expense) and the
    ''' cash movements that recorded it.
    ''' </summary>
    Public Class cBaixaPagar
        Inherits cTabela

        Property Empresa As Short
        Property Registro As Integer
        <Coluna("Codigo_Fornecedor")> Property CodigoFornecedor As Integer
        <Coluna("Nome_Fornecedor")> Property NomeFornecedor As String
        <Coluna("Data_Emissao")> Property DataEmissao As Date
        <Coluna("Data_Vencimento")> Property DataVencimento As Date
        Property Valor As Decimal
        <Coluna("Numero_Documento")> Property NumeroDocumento As String
        <Coluna("Local_Cobranca")> Property LocalCobranca As Short
        <Coluna("Codigo_Conta")> Property CodigoConta As Short
        Property Complemento As String
        <Coluna("Data_Digitacao")> Property DataDigitacao As Date
        <Coluna("Data_Pagamento")> Property DataPagamento As Date
        <Coluna("Valor_Pagamento")> Property ValorPagamento As Decimal
        <Coluna("Numero do Movimento do Caixa")> Property NumeroMovimentoCaixa As Integer
        <Coluna("Numero do Movimento do Caixa Baixa")> Property NumeroMovimentoCaixaBaixa As Integer
        <Coluna("Tipo de Baixa")> Property TipoBaixa As Short

        Sub New()
            MyBase.New("Baixa_Pagar", "Empresa", "Registro")
        End Sub

        ''' <summary>The supplier's paid bill of the latest issue date.</summary>
        Function LocalizarUltimoFornecedor(ByVal pEmpresa As Short, ByVal pFornecedor As Integer) As Boolean
            Return Localizar("Empresa = ? AND Codigo_Fornecedor = ?", "Data_Emissao DESC, Registro DESC", pEmpresa, pFornecedor)
        End Function

    End Class

End Namespace
