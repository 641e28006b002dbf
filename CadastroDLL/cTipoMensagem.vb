Namespace CadastroDLL

    ''' <summary>A kind of message (table TipoMensagem), listed by MovimentoEnviaMensagemEmail.</summary>
    Public Class cTipoMensagem
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("TipoMensagem", "Codigo")
        End Sub

    End Class

End Namespace
