Namespace CadastroDLL

    ''' <summary>An adjustment of the fuel sales an ECF recorded (table AcertoVendaECF): per
    ''' company, date and fuel, the operation (+ or -), price, quantity, total and a note.</summary>
    Public Class cAcertoVendaECF
        Inherits cTabela

        Property Empresa As Short
        Property Data As Date
        <Coluna("Tipo de Combustivel")> Property TipoCombustivel As String
        Property Operacao As String
        <Coluna("Preco de Venda")> Property PrecoVenda As Decimal
        Property Quantidade As Decimal
        <Coluna("Valor Total")> Property ValorTotal As Decimal
        Property Observacao As String

        Sub New()
            MyBase.New("AcertoVendaECF", "Empresa", "Data", "Tipo de Combustivel")
        End Sub

    End Class

End Namespace
