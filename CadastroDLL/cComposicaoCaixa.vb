Namespace CadastroDLL

    ''' <summary>A part a cash float is made of (table Composicao_Caixa): notes, coins, ..., listed
    ''' in Ordem; Configuracao tells how it is counted, and only the active ones are printed.</summary>
    Public Class cComposicaoCaixa
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String
        Property Ordem As Short
        Property Configuracao As String
        Property Ativo As Boolean

        Sub New()
            MyBase.New("Composicao_Caixa", "Codigo")
        End Sub

    End Class

End Namespace
