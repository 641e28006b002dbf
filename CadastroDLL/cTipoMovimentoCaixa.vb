Namespace CadastroDLL

    ''' <summary>The kinds of cash movement (table TipoMovimentoCaixa) a shift is opened for: pump island, office, ...</summary>
    Public Class cTipoMovimentoCaixa
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("TipoMovimentoCaixa", "Codigo")
        End Sub

    End Class

End Namespace
