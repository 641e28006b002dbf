Namespace CadastroDLL

    ''' <summary>
    ''' An expense paid from a cash shift (table Movimento_Despesa_Caixa), numbered by Registro per
    ''' company: supplier, expense account, value and document, and the cash (or financial) entry
    ''' it was posted as.
    ''' </summary>
    Public Class cMovimentoDespesaCaixa
        Inherits cTabela

        Property Empresa As Short
        Property Registro As Integer
        <Coluna("Data da Digitacao")> Property DataDigitacao As Date
        <Coluna("Data do Movimento")> Property DataMovimento As Date
        Property Periodo As Short
        <Coluna("Numero da Ilha")> Property NumeroIlha As Short
        <Coluna("Tipo do Movimento")> Property TipoMovimento As Short
        <Coluna("Codigo do Fornecedor")> Property CodigoFornecedor As Integer
        Property Valor As Decimal
        <Coluna("Numero do Documento")> Property NumeroDocumento As String
        <Coluna("Codigo da Conta")> Property CodigoConta As Short
        Property Complemento As String
        <Coluna("Numero da Conta Contabil")> Property NumeroContaContabil As String
        <Coluna("Numero do Movimento do Caixa Credito")> Property NumeroMovimentoCaixaCredito As Integer
        <Coluna("Numero do Movimento do Caixa Debito")> Property NumeroMovimentoCaixaDebito As Integer

        Sub New()
            MyBase.New("Movimento_Despesa_Caixa", "Empresa", "Registro")
        End Sub

        ''' <summary>The supplier's latest expense, by movement date.</summary>
        Function LocalizarUltimoFornecedor(ByVal pEmpresa As Short, ByVal pCodigoFornecedor As Integer) As Boolean
            Return Localizar("Empresa = ? AND [Codigo do Fornecedor] = ?", "[Data do Movimento] DESC, Registro DESC", pEmpresa, pCodigoFornecedor)
        End Function

        ''' <summary>The register after the company's last.</summary>
        Function ProximoRegistro(ByVal pEmpresa As Short) As Integer
            Dim lUltimo As New cMovimentoDespesaCaixa
            Return If(lUltimo.LocalizarUltimo(pEmpresa), lUltimo.Registro, 0) + 1
        End Function

        ''' <summary>The expenses of the date, period and movement type.</summary>
        Function TotalPeriodo(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pTipoMovimento As Short) As Decimal
            Return Total("SELECT SUM(Valor) FROM Movimento_Despesa_Caixa WHERE Empresa = ? AND [Data do Movimento] = ? AND Periodo = ? AND [Tipo do Movimento] = ?",
                         pEmpresa, pData, pPeriodo, pTipoMovimento)
        End Function

    End Class

End Namespace
