Namespace CadastroDLL

    ''' <summary>A due-date rule (table Vencimento): three periods of the month, each from an
    ''' initial to a final day, due a number of days after its final day.</summary>
    Public Class cVencimento
        Inherits cTabela

        Property Codigo As Short
        <Coluna("Dia 1 Inicial")> Property Dia1Inicial As Short
        <Coluna("Dia 1 Final")> Property Dia1Final As Short
        <Coluna("Dia 1 Vencimento")> Property Dia1Vencimento As Short
        <Coluna("Dia 2 Inicial")> Property Dia2Inicial As Short
        <Coluna("Dia 2 Final")> Property Dia2Final As Short
        <Coluna("Dia 2 Vencimento")> Property Dia2Vencimento As Short
        <Coluna("Dia 3 Inicial")> Property Dia3Inicial As Short
        <Coluna("Dia 3 Final")> Property Dia3Final As Short
        <Coluna("Dia 3 Vencimento")> Property Dia3Vencimento As Short

        Sub New()
            MyBase.New("Vencimento", "Codigo")
        End Sub

    End Class

End Namespace
