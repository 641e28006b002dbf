Namespace CadastroDLL

    ''' <summary>An electronic invoice cancelled (table MovimentoNFeSaidaCancelada); the program
    ''' only exports its rows.</summary>
    Public Class cMovimentoNFeSaidaCancelada
        Inherits cTabela

        Sub New()
            MyBase.New("MovimentoNFeSaidaCancelada", "Empresa", "Serie", "Numero")
        End Sub

    End Class

End Namespace
