Namespace CadastroDLL

    ''' <summary>The composition of a receipt (table ComposicaoRecebimento). MovimentoBaixaNotaAbast
    ''' holds one but calls none of its members, so it has none yet.</summary>
    Public Class cComposicaoRecebimento
        Inherits cTabela

        Sub New()
            MyBase.New("ComposicaoRecebimento")
        End Sub

    End Class

End Namespace
