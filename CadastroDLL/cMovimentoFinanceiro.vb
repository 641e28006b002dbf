Namespace CadastroDLL

    ''' <summary>
    ''' A financial movement (table MovimentoFinanceiro), numbered within its company and date: a
    ''' value posted from a debit to a credit account by a holder, with the kind of entry that
    ''' made it. DadosInterno names the program that recorded it and its own key, fields ended by
    ''' "|@|" ("REC.CARTAO|@|3|@|"); the first field is the kind the Especial lookups go by.
    ''' </summary>
    Public Class cMovimentoFinanceiro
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
        <Coluna("Codigo do Portador")> Property CodigoPortador As Short
        <Coluna("Codigo do Usuario")> Property CodigoUsuario As Short
        Property Periodo As Short
        <Coluna("Dados Interno")> Property DadosInterno As String
        <Coluna("Codigo do Lancamento Financeiro")> Property CodigoLancamentoFinanceiro As Short
        <Coluna("Data da Digitacao")> Property DataDigitacao As Date
        <Coluna("Hora da Digitacao")> Property HoraDigitacao As Date
        <Coluna("Data da Alteracao")> Property DataAlteracao As Date
        <Coluna("Hora da Alteracao")> Property HoraAlteracao As Date

        Sub New()
            MyBase.New("MovimentoFinanceiro", "Empresa", "Data", "Numero do Movimento")
        End Sub

        ''' <summary>Adds the movement as the next number of its company and date, which
        ''' NumeroMovimento then holds.</summary>
        Shadows Function Incluir() As Boolean
            NumeroMovimento = Total("SELECT MAX([Numero do Movimento]) FROM MovimentoFinanceiro WHERE Empresa = ? AND Data = ?", Empresa, Data) + 1
            Return MyBase.Incluir()
        End Function

        ''' <summary>By the key as the callers give it; the date may come as the text of a field.</summary>
        Shadows Function Excluir(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pNumeroMovimento As Integer) As Boolean
            Return MyBase.Excluir(pEmpresa, pData, pNumeroMovimento)
        End Function

        ''' <summary>The first movement of the company's date.</summary>
        Overloads Function LocalizarPrimeiro(ByVal pEmpresa As Short, ByVal pData As Date) As Boolean
            Return Localizar("Empresa = ? AND Data = ?", "[Numero do Movimento]", pEmpresa, pData)
        End Function

        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short, ByVal pData As Date) As Boolean
            Return Localizar("Empresa = ? AND Data = ?", "[Numero do Movimento] DESC", pEmpresa, pData)
        End Function

        ''' <summary>The company's latest movement of the kind pTipo.</summary>
        Function LocalizarUltimoEspecial(ByVal pEmpresa As Short, ByVal pTipo As String) As Boolean
            Return Localizar("Empresa = ? AND [Dados Interno] LIKE ?", "Data DESC, [Numero do Movimento] DESC", pEmpresa, pTipo & "|@|%")
        End Function

        ''' <summary>The first movement of the kind pTipo, in key order.</summary>
        Function LocalizarPrimeiroEspecial(ByVal pTipo As String) As Boolean
            Return Localizar("[Dados Interno] LIKE ?", "Empresa, Data, [Numero do Movimento]", pTipo & "|@|%")
        End Function

        ''' <summary>The movement of the kind pTipo after the current one, in key order.</summary>
        Function LocalizarProximoEspecial(ByVal pTipo As String) As Boolean
            Return LocalizarEspecial(pTipo, ">", "Empresa, Data, [Numero do Movimento]")
        End Function

        Function LocalizarAnteriorEspecial(ByVal pTipo As String) As Boolean
            Return LocalizarEspecial(pTipo, "<", "Empresa DESC, Data DESC, [Numero do Movimento] DESC")
        End Function

        Private Function LocalizarEspecial(ByVal pTipo As String, ByVal pComparacao As String, ByVal pOrdem As String) As Boolean
            Return Localizar("[Dados Interno] LIKE ? AND (Empresa, Data, [Numero do Movimento]) " & pComparacao & " (?, ?, ?)", pOrdem, pTipo & "|@|%", Empresa, Data, NumeroMovimento)
        End Function

        ''' <summary>The holder's balance in the company: what its movements brought into the
        ''' holder's account of the chart of accounts (debited to it) less what they took out
        ''' (credited to it); a movement between two other accounts comes in and goes out.</summary>
        Function RecalculaSaldo(ByVal pEmpresa As Short, ByVal pPortador As Short) As Decimal
            Return Total("SELECT SUM(CASE WHEN m.[Numero da Conta Debito] = p.[Numero da Conta Contabil] THEN m.Valor" &
                         " WHEN m.[Numero da Conta Credito] = p.[Numero da Conta Contabil] THEN -m.Valor ELSE 0 END)" &
                         " FROM MovimentoFinanceiro m, PortadorFinanceiro p" &
                         " WHERE m.Empresa = ? AND m.[Codigo do Portador] = ? AND p.Codigo = m.[Codigo do Portador]", pEmpresa, pPortador)
        End Function

    End Class

End Namespace
