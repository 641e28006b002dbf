Namespace CadastroDLL

    ''' <summary>An e-mail fetched from the POP3 box (table EmailRecebido), by the server's
    ''' identifier; its attachment stands in ArquivoTemporario under the same identifier until
    ''' RecebeDadosEmail processes it.</summary>
    Public Class cEmailRecebido
        Inherits cTabela

        Property Identificador As String
        Property Remetente As String
        <Coluna("Email do Remetente")> Property EmailRemetente As String
        Property Destinatario As String
        <Coluna("Email do Destinatario")> Property EmailDestinatario As String
        Property Assunto As String
        Property Mensagem As String
        <Coluna("IP do Remetente")> Property IPRemetente As String
        <Coluna("Postado Em")> Property PostadoEm As Date
        <Coluna("Recebido Em")> Property RecebidoEm As Date
        <Coluna("Email Lido")> Property EmailLido As Boolean
        <Coluna("Email Processado")> Property EmailProcessado As Boolean

        Sub New()
            MyBase.New("EmailRecebido", "Identificador")
        End Sub

    End Class

End Namespace
