Namespace CadastroDLL

    ''' <summary>An item of an invoice issued (table MovimentoNotaFiscalSaidaItem); the program
    ''' only exports its rows.</summary>
    Public Class cMovimentoNotaFiscalSaidaItem
        Inherits cTabela

        Sub New()
            MyBase.New("MovimentoNotaFiscalSaidaItem", "Empresa", "Serie", "Numero", "Item")
        End Sub

    End Class

End Namespace
