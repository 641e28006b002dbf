Namespace CadastroDLL

    ''' <summary>A way of sending a message (table TipoEnviarMensagem), listed by
    ''' MovimentoEnviaMensagemEmail.</summary>
    Public Class cTipoEnviarMensagem
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("TipoEnviarMensagem", "Codigo")
        End Sub

    End Class

End Namespace
