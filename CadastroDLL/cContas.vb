Namespace CadastroDLL

    ''' <summary>An expense account (table Contas) that suppliers and till expenses are booked to.</summary>
    Public Class cContas
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("Contas", "Codigo")
        End Sub

    End Class

End Namespace
