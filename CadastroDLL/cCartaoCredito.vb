Namespace CadastroDLL

    ''' <summary>A credit card the station accepts (table Cartao_Credito): its cost rate and the days
    ''' the card company takes to pay. The rate each company pays stands in TaxaAdmCartaoCredito.</summary>
    Public Class cCartaoCredito
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String
        <Coluna("Taxa de Custo")> Property TaxaCusto As Decimal
        <Coluna("Dias de Prazo")> Property DiasPrazo As Short

        Sub New()
            MyBase.New("Cartao_Credito", "Codigo")
        End Sub

    End Class

End Namespace
