Namespace CadastroDLL

    ''' <summary>
    ''' A movement of a bank holder's account (table MovimentoBancario), numbered within its
    ''' company, holder and date: a credit (C) or debit (D) with its document and history, the
    ''' holder it came from, and the number of the financial movement that posted it.
    ''' </summary>
    Public Class cMovimentoBancario
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Codigo do Portador")> Property CodigoPortador As Short
        Property Data As Date
        <Coluna("Numero do Movimento")> Property NumeroMovimento As Integer
        Property Valor As Decimal
        <Coluna("Debito ou Credito")> Property DebitoouCredito As String
        <Coluna("Numero do Documento")> Property NumeroDocumento As String
        <Coluna("Codigo do Historico")> Property CodigoHistorico As Short
        Property Complemento As String
        <Coluna("Codigo do Portador de Origem")> Property CodigoPortadorOrigem As Short
        <Coluna("Numero do Movimento Financeiro")> Property NumeroMovimentoFinanceiro As Integer

        Sub New()
            MyBase.New("MovimentoBancario", "Empresa", "Codigo do Portador", "Data", "Numero do Movimento")
        End Sub

        ''' <summary>Adds the movement as the next number of its company, holder and date, which
        ''' NumeroMovimento then holds.</summary>
        Shadows Function Incluir() As Boolean
            NumeroMovimento = Total("SELECT MAX([Numero do Movimento]) FROM MovimentoBancario WHERE Empresa = ? AND [Codigo do Portador] = ? AND Data = ?", Empresa, CodigoPortador, Data) + 1
            Return MyBase.Incluir()
        End Function

        Function LocalizarRegistro(ByVal pEmpresa As Short, ByVal pPortador As Short, ByVal pData As Date, ByVal pNumeroMovimento As Integer) As Boolean
            Return LocalizarCodigo(pEmpresa, pPortador, pData, pNumeroMovimento)
        End Function

        ''' <summary>By the key as the callers give it; the date may come as the text of a field.</summary>
        Shadows Function Excluir(ByVal pEmpresa As Short, ByVal pPortador As Short, ByVal pData As Date, ByVal pNumeroMovimento As Integer) As Boolean
            Return MyBase.Excluir(pEmpresa, pPortador, pData, pNumeroMovimento)
        End Function

        ''' <summary>The holder's first movement, by date and number.</summary>
        Overloads Function LocalizarPrimeiro(ByVal pEmpresa As Short, ByVal pPortador As Short) As Boolean
            Return Localizar("Empresa = ? AND [Codigo do Portador] = ?", "Data, [Numero do Movimento]", pEmpresa, pPortador)
        End Function

        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short, ByVal pPortador As Short) As Boolean
            Return Localizar("Empresa = ? AND [Codigo do Portador] = ?", "Data DESC, [Numero do Movimento] DESC", pEmpresa, pPortador)
        End Function

        ''' <summary>The company's latest movement of any holder.</summary>
        Function LocalizarUltimoGeral(ByVal pEmpresa As Short) As Boolean
            Return Localizar("Empresa = ?", "Data DESC, [Numero do Movimento] DESC", pEmpresa)
        End Function

        ''' <summary>The holder's balance in the company: its credits less its debits.</summary>
        Function RecalculaSaldo(ByVal pEmpresa As Short, ByVal pPortador As Short) As Decimal
            Return Total("SELECT SUM(CASE WHEN [Debito ou Credito] = ? THEN Valor ELSE -Valor END) FROM MovimentoBancario WHERE Empresa = ? AND [Codigo do Portador] = ?", "C", pEmpresa, pPortador)
        End Function

    End Class

End Namespace
