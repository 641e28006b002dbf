Namespace CadastroDLL

    ''' <summary>A place where bills are collected (table Local_Cobrancas).</summary>
    Public Class cLocalCobranca
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("Local_Cobrancas", "Codigo")
        End Sub

    End Class

End Namespace
