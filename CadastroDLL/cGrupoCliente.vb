Namespace CadastroDLL

    ''' <summary>A group of customers (table GrupoCliente).</summary>
    Public Class cGrupoCliente
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("GrupoCliente", "Codigo")
        End Sub

    End Class

End Namespace
