Namespace CadastroDLL

    ''' <summary>A situation a returned cheque can be in (table Situacao_Cheque_Devolvido).</summary>
    Public Class cSituacaoChequeDevolvido
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("Situacao_Cheque_Devolvido", "Codigo")
        End Sub

    End Class

End Namespace
