Namespace CadastroDLL

    ''' <summary>An electronic invoice number voided before use (table
    ''' MovimentoNFeSaidaInutilizada); the program only exports its rows.</summary>
    Public Class cMovimentoNFeSaidaInutilizada
        Inherits cTabela

        Sub New()
            MyBase.New("MovimentoNFeSaidaInutilizada", "Empresa", "Serie", "Numero")
        End Sub

    End Class

End Namespace
