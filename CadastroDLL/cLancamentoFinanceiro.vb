Namespace CadastroDLL

    ''' <summary>
    ''' A kind of financial entry (table LancamentoFinanceiro): the debit and credit accounts of
    ''' the chart of accounts it posts to, the program that records it, its standard history, and
    ''' whether the entry asks for a document number and a complement and shows the accounts' names.
    ''' </summary>
    Public Class cLancamentoFinanceiro
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String
        <Coluna("Conta de Debito")> Property ContaDebito As String
        <Coluna("Conta de Credito")> Property ContaCredito As String
        <Coluna("Codigo do Programa")> Property CodigoPrograma As Short
        <Coluna("Informa Numero do Documento")> Property InformaNumeroDocumento As Boolean
        <Coluna("Informa Complemento")> Property InformaComplemento As Boolean
        <Coluna("Nome do Plano de Debito")> Property NomePlanoDebito As Boolean
        <Coluna("Nome do Plano de Credito")> Property NomePlanoCredito As Boolean
        <Coluna("Historico Padrao")> Property HistoricoPadrao As Short

        Sub New()
            MyBase.New("LancamentoFinanceiro", "Codigo")
        End Sub

        ''' <summary>The highest code plus one; 1 when there is none.</summary>
        Function ProximoCodigo() As Short
            Return Total("SELECT MAX(Codigo) FROM LancamentoFinanceiro") + 1
        End Function

    End Class

End Namespace
