Namespace CadastroDLL

    ''' <summary>The dates and periods a company may enter movements in (table
    ''' LiberacaoDigitacao), one row a company and type of entry.</summary>
    Public Class cLiberacaoDigitacao
        Inherits cTabela

        Property Empresa As Short
        Property Tipo As Short
        <Coluna("Data Inicial")> Property DataInicial As Date
        <Coluna("Data Final")> Property DataFinal As Date
        <Coluna("Periodo Inicial")> Property PeriodoInicial As Short
        <Coluna("Periodo Final")> Property PeriodoFinal As Short

        Sub New()
            MyBase.New("LiberacaoDigitacao", "Empresa", "Tipo")
        End Sub

    End Class

End Namespace
