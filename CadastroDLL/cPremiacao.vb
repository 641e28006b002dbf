Namespace CadastroDLL

    ''' <summary>A company's sales bonus table of a month (table Tabela_Premiacao, [Mes Ano] the
    ''' month's first day): a base value and three bands of base and commission percentages.</summary>
    Public Class cPremiacao
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Mes Ano")> Property MesAno As Date
        <Coluna("Valor Base")> Property ValorBase As Decimal
        <Coluna("Percentual Base 1")> Property PercentualBase1 As Decimal
        <Coluna("Percentual Comissao 1")> Property PercentualComissao1 As Decimal
        <Coluna("Percentual Base 2")> Property PercentualBase2 As Decimal
        <Coluna("Percentual Comissao 2")> Property PercentualComissao2 As Decimal
        <Coluna("Percentual Base 3")> Property PercentualBase3 As Decimal
        <Coluna("Percentual Comissao 3")> Property PercentualComissao3 As Decimal

        Sub New()
            MyBase.New("Tabela_Premiacao", "Empresa", "Mes Ano")
        End Sub

    End Class

End Namespace
