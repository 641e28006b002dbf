Namespace CadastroDLL

    ''' <summary>The kinds of receipt (table TipoRecebimento): card, fuel note, ...</summary>
    Public Class cTipoRecebimento
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("TipoRecebimento", "Codigo")
        End Sub

    End Class

End Namespace
