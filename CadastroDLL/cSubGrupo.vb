Namespace CadastroDLL

    ''' <summary>A sub-group of products (table Sub_Grupo).</summary>
    Public Class cSubGrupo
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("Sub_Grupo", "Codigo")
        End Sub

    End Class

End Namespace
