Namespace CadastroDLL

    ''' <summary>
    ''' A settlement of card sales or fuel notes (table MovimentoRecebimento), numbered per company,
    ''' date, period and receipt type: the period it covers (by issue or due date, TipoData E or V),
    ''' gross, fees, interest, discount and net received, and the financial entry it was posted as.
    ''' </summary>
    Public Class cMovimentoRecebimento
        Inherits cTabela

        Property Empresa As Short
        Property Data As Date
        Property Periodo As Short
        <Coluna("Tipo de Recebimento")> Property TipoRecebimento As Short
        <Coluna("Numero do Movimento")> Property NumeroMovimento As Short
        <Coluna("Tipo de Data")> Property TipoData As String
        <Coluna("Data Inicial")> Property DataInicial As Date
        <Coluna("Data Final")> Property DataFinal As Date
        <Coluna("Numero do Documento")> Property NumeroDocumento As String
        <Coluna("Valor Recebido")> Property ValorRecebido As Decimal
        Property Observacao As String
        <Coluna("Numero do Movimento Financeiro")> Property NumeroMovimentoFinanceiro As Integer
        <Coluna("Codigo do Cartao")> Property CodigoCartao As Short
        Property Quantidade As Integer
        <Coluna("Valor Bruto")> Property ValorBruto As Decimal
        <Coluna("Valor ADM")> Property ValorADM As Decimal
        <Coluna("Valor Antecipacao")> Property ValorAntecipacao As Decimal
        <Coluna("Codigo do Cliente")> Property CodigoCliente As Integer
        Property Juros As Decimal
        Property Desconto As Decimal

        Sub New()
            MyBase.New("MovimentoRecebimento", "Empresa", "Data", "Periodo", "Tipo de Recebimento", "Numero do Movimento")
        End Sub

        ''' <summary>Adds the settlement under the next number of its company, date, period and
        ''' type (the number the caller set is a placeholder).</summary>
        Shadows Function Incluir() As Boolean
            Dim lUltimo As New cMovimentoRecebimento
            NumeroMovimento = If(lUltimo.Localizar("Empresa = ? AND Data = ? AND Periodo = ? AND [Tipo de Recebimento] = ?", "[Numero do Movimento] DESC",
                                                   Empresa, Data, Periodo, TipoRecebimento), lUltimo.NumeroMovimento, 0) + 1
            Return MyBase.Incluir()
        End Function

        ''' <summary>Excluir by key; the callers may pass the date as text.</summary>
        Shadows Function Excluir(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pTipoRecebimento As Short, ByVal pNumeroMovimento As Short) As Boolean
            Return MyBase.Excluir(pEmpresa, pData, pPeriodo, pTipoRecebimento, pNumeroMovimento)
        End Function

        ''' <summary>The settlement posted as the financial entry pNumeroMovimentoFinanceiro.</summary>
        Function LocalizarRegistroEspecial(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pTipoRecebimento As Short, ByVal pNumeroMovimentoFinanceiro As Integer) As Boolean
            Return Localizar("Empresa = ? AND Data = ? AND Periodo = ? AND [Tipo de Recebimento] = ? AND [Numero do Movimento Financeiro] = ?", "[Numero do Movimento]",
                             pEmpresa, pData, pPeriodo, pTipoRecebimento, pNumeroMovimentoFinanceiro)
        End Function

    End Class

End Namespace
