Namespace CadastroDLL

    ''' <summary>The code the pump automation gives a nozzle of the program (table BicoAutomacao).</summary>
    Public Class cBicoAutomacao
        Inherits cTabela

        Property Codigo As Short
        <Coluna("Codigo da Automacao")> Property CodigoAutomacao As String

        Sub New()
            MyBase.New("BicoAutomacao", "Codigo")
        End Sub

    End Class

End Namespace
