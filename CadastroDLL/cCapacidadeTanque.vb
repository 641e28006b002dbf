Namespace CadastroDLL

    ''' <summary>A tank capacity a tank may be given (table Capacidade_Tanque).</summary>
    Public Class cCapacidadeTanque
        Inherits cTabela

        <Coluna("Capacidade de Armazenamento")> Property CapacidadeArmazenamento As Decimal

        Sub New()
            MyBase.New("Capacidade_Tanque", "Capacidade de Armazenamento")
        End Sub

    End Class

End Namespace
