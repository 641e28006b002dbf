Namespace CadastroDLL

    ''' <summary>The situation of an electronic invoice issued (table MovimentoNFe), keyed by
    ''' company, series and number; the program rewrites its date from the invoice's header.</summary>
    Public Class cMovimentoNFe
        Inherits cTabela

        Property Empresa As Short
        Property Serie As String
        Property Numero As Integer
        Property Data As Date

        Sub New()
            MyBase.New("MovimentoNFe", "Empresa", "Serie", "Numero")
        End Sub

    End Class

End Namespace
