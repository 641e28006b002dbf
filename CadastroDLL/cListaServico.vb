Namespace CadastroDLL

    ''' <summary>A service of the list of services (table ListaServico), the Codigo do Servico of a product.</summary>
    Public Class cListaServico
        Inherits cTabela

        Sub New()
            MyBase.New("ListaServico", "Codigo")
        End Sub

    End Class

End Namespace
