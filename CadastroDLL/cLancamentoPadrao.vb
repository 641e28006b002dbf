Namespace CadastroDLL

    ''' <summary>
    ''' A kind of cash-register entry of a company (table LancamentoPadrao): the debit and credit
    ''' accounts it posts to, the program that records it, and whether the entry asks for a
    ''' document number and a complement and shows the accounts' names.
    ''' </summary>
    Public Class cLancamentoPadrao
        Inherits cTabela

        Property Empresa As Short
        Property Codigo As Short
        Property Nome As String
        <Coluna("Conta de Debito")> Property ContaDebito As String
        <Coluna("Conta de Credito")> Property ContaCredito As String
        <Coluna("Codigo do Programa")> Property CodigoPrograma As Short
        <Coluna("Informa Numero do Documento")> Property InformaNumeroDocumento As Boolean
        <Coluna("Informa Complemento")> Property InformaComplemento As Boolean
        <Coluna("Nome do Plano de Debito")> Property NomePlanoDebito As Boolean
        <Coluna("Nome do Plano de Credito")> Property NomePlanoCredito As Boolean

        Sub New()
            MyBase.New("LancamentoPadrao", "Empresa", "Codigo")
        End Sub

    End Class

End Namespace
