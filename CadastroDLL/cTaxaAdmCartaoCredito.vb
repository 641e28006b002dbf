Namespace CadastroDLL

    ''' <summary>The administration rate a company pays on a credit card (table
    ''' TaxaAdmCartaoCredito), keyed by company and card code.</summary>
    Public Class cTaxaAdmCartaoCredito
        Inherits cTabela

        Property Empresa As Short
        Property Codigo As Short
        <Coluna("Taxa de Custo")> Property TaxaCusto As Decimal

        Sub New()
            MyBase.New("TaxaAdmCartaoCredito", "Empresa", "Codigo")
        End Sub

    End Class

End Namespace
