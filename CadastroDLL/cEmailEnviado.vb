Namespace CadastroDLL

    ''' <summary>An e-mail queued for sending (table EmailEnviado), numbered within its company:
    ''' the start sends it once it is complete (Email Concluido), or 5 minutes after Criado Em, and
    ''' marks it Email Enviado.</summary>
    Public Class cEmailEnviado
        Inherits cTabela

        Property Empresa As Short
        Property Numero As Integer
        <Coluna("Email do Remetente")> Property EmailRemetente As String
        <Coluna("Email do Destinatario")> Property EmailDestinatario As String
        Property Assunto As String
        Property Mensagem As String
        <Coluna("Criado Em")> Property CriadoEm As Date
        <Coluna("Enviado Em")> Property EnviadoEm As Date
        <Coluna("Email Concluido")> Property EmailConcluido As Boolean
        <Coluna("Email Enviado")> Property EmailEnviado As Boolean

        Sub New()
            MyBase.New("EmailEnviado", "Empresa", "Numero")
        End Sub

        ''' <summary>Reads the first e-mail not yet sent, in key order; False when there is none.</summary>
        Function ExisteEmailEnviar() As Boolean
            Return Localizar("[Email Enviado] = 0", "Empresa, Numero")
        End Function

    End Class

End Namespace
