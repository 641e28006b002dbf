Namespace CadastroDLL

    ''' <summary>
    ''' One entry of a pump-island cash shift (table MovimentoCaixaPista): value, debit and credit
    ''' accounts, shift (date, period, island, movement type), the standard entry it came from and
    ''' the screen that owns it (DadosInterno, "TAG|@|data|@|"). Numbered per company and date.
    ''' </summary>
    Public Class cMovimentoCaixaPista
        Inherits cTabela

        Property Empresa As Short
        Property Data As Date
        <Coluna("Numero do Movimento")> Property NumeroMovimento As Integer
        Property Valor As Decimal
        <Coluna("Numero do Documento")> Property NumeroDocumento As String
        <Coluna("Codigo do Historico")> Property CodigoHistorico As Short
        Property Complemento As String
        <Coluna("Numero da Conta Debito")> Property NumeroContaDebito As String
        <Coluna("Numero da Conta Credito")> Property NumeroContaCredito As String
        <Coluna("Tipo do Movimento")> Property TipoMovimento As Short
        <Coluna("Codigo do Usuario")> Property CodigoUsuario As Short
        Property Periodo As Short
        <Coluna("Numero da Ilha")> Property NumeroIlha As Short
        <Coluna("Dados Interno")> Property DadosInterno As String
        <Coluna("Codigo do Lancamento Padrao")> Property CodigoLancamentoPadrao As Short
        <Coluna("Data da Digitacao")> Property DataDigitacao As Date
        <Coluna("Hora da Digitacao")> Property HoraDigitacao As Date
        <Coluna("Data da Alteracao")> Property DataAlteracao As Date
        <Coluna("Hora da Alteracao")> Property HoraAlteracao As Date

        Sub New()
            MyBase.New("MovimentoCaixaPista", "Empresa", "Data", "Numero do Movimento")
        End Sub

        ''' <summary>Adds the entry under the next number of its company and date (the number the
        ''' caller set is a placeholder) and leaves that number in NumeroMovimento.</summary>
        Shadows Function Incluir() As Boolean
            Dim lUltimo As New cMovimentoCaixaPista
            NumeroMovimento = If(lUltimo.LocalizarUltimo(Empresa, Data), lUltimo.NumeroMovimento, 0) + 1
            Return MyBase.Incluir()
        End Function

        ''' <summary>The company's first entry of the date.</summary>
        Overloads Function LocalizarPrimeiro(ByVal pEmpresa As Short, ByVal pData As Date) As Boolean
            Return Localizar("Empresa = ? AND Data = ?", "[Numero do Movimento]", pEmpresa, pData)
        End Function

        ''' <summary>The company's last entry of the date.</summary>
        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short, ByVal pData As Date) As Boolean
            Return Localizar("Empresa = ? AND Data = ?", "[Numero do Movimento] DESC", pEmpresa, pData)
        End Function

        Private Const CondicaoCaixa As String = "Empresa = ? AND Data = ? AND Periodo = ? AND [Numero da Ilha] = ?"

        ''' <summary>The shift's entry of the complement on the account (pTipoConta "C" credit, "D"
        ''' debit) and document.</summary>
        Function LocalizarRegistroEspecial(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pComplemento As String, ByVal pConta As String, ByVal pTipoConta As String, ByVal pNumeroDocumento As String) As Boolean
            Return Localizar(CondicaoCaixa & " AND Complemento = ? AND " & ColunaConta(pTipoConta) & " = ? AND [Numero do Documento] = ?", "[Numero do Movimento]",
                             pEmpresa, pData, pPeriodo, pIlha, pComplemento, pConta, pNumeroDocumento)
        End Function

        ''' <summary>The shift's entry of the complement on the account, whatever its document.</summary>
        Function LocalizarRegistroEspecial2(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pComplemento As String, ByVal pConta As String, ByVal pTipoConta As String) As Boolean
            Return Localizar(CondicaoCaixa & " AND Complemento = ? AND " & ColunaConta(pTipoConta) & " = ?", "[Numero do Movimento]",
                             pEmpresa, pData, pPeriodo, pIlha, pComplemento, pConta)
        End Function

        ''' <summary>The shift's entry of the complement made from the standard entry.</summary>
        Function LocalizarRegistroEspecial3(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pComplemento As String, ByVal pCodigoLancamentoPadrao As Short) As Boolean
            Return Localizar(CondicaoCaixa & " AND Complemento = ? AND [Codigo do Lancamento Padrao] = ?", "[Numero do Movimento]",
                             pEmpresa, pData, pPeriodo, pIlha, pComplemento, pCodigoLancamentoPadrao)
        End Function

        Private Shared Function ColunaConta(ByVal pTipoConta As String) As String
            Return If(pTipoConta = "D", "[Numero da Conta Debito]", "[Numero da Conta Credito]")
        End Function

        ''' <summary>Deletes all the shift's entries of the standard entry.</summary>
        Function ExcluirRegistros(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pTipoMovimento As Short, ByVal pCodigoLancamentoPadrao As Short) As Boolean
            Return Executa("ExcluirRegistros", "DELETE FROM MovimentoCaixaPista WHERE " & CondicaoCaixa & " AND [Tipo do Movimento] = ? AND [Codigo do Lancamento Padrao] = ?",
                           pEmpresa, pData, pPeriodo, pIlha, pTipoMovimento, pCodigoLancamentoPadrao)
        End Function

        ''' <summary>The sum of the shift's entries made from the standard entries pInicial to
        ''' pFinal.</summary>
        Function TotalLancamentoPadrao(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pTipoMovimento As Short, ByVal pInicial As Short, ByVal pFinal As Short) As Decimal
            Return Total("SELECT SUM(Valor) FROM MovimentoCaixaPista WHERE " & CondicaoCaixa & " AND [Tipo do Movimento] = ? AND [Codigo do Lancamento Padrao] BETWEEN ? AND ?",
                         pEmpresa, pData, pPeriodo, pIlha, pTipoMovimento, pInicial, pFinal)
        End Function

    End Class

End Namespace
