Namespace CadastroDLL

    ''' <summary>A message sent from the program to a user of the communication database (table
    ''' MovimentoMensagem): sender and recipient as that database knows them, how it goes
    ''' (Enviar Como), its kind, and when it was sent, read and synchronised with the server.</summary>
    Public Class cMovimentoMensagem
        Inherits cTabela

        <Coluna("Grupo de Empresa")> Property GrupoEmpresa As Short
        <Coluna("Empresa Geral")> Property EmpresaGeral As Short
        <Coluna("Empresa Local")> Property EmpresaLocal As Short
        <Coluna("Codigo da Sequencia Geral")> Property CodigoSequenciaGeral As Integer
        <Coluna("Codigo da Sequencia Local")> Property CodigoSequenciaLocal As Integer
        <Coluna("Codigo do Remetente")> Property CodigoRemetente As Integer
        <Coluna("Nome do Remetente")> Property NomeRemetente As String
        <Coluna("Empresa Geral do Destinatario")> Property EmpresaGeralDestinatario As Short
        <Coluna("Codigo do Destinatario")> Property CodigoDestinatario As Integer
        <Coluna("Nome do Destinatario")> Property NomeDestinatario As String
        <Coluna("Enviar Como")> Property EnviarComo As Short
        <Coluna("Email do Remetente")> Property EmailRemetente As String
        <Coluna("Email do Destinatario")> Property EmailDestinatario As String
        Property Assunto As String
        Property Mensagem As String
        <Coluna("Tipo de Mensagem")> Property TipoMensagem As Short
        <Coluna("Criado Em")> Property CriadoEm As Date
        <Coluna("IP do Computador")> Property IPComputador As String
        <Coluna("IP da Internet")> Property IPInternet As String
        <Coluna("Enviado Em")> Property EnviadoEm As Date
        <Coluna("Mensagem Lida")> Property MensagemLida As Boolean
        <Coluna("Sincronizada com Servidor Em")> Property SincronizadacomServidorEm As Date
        Property Status As String

        ''' <summary>No key of its own: the sequence codes are numbered by the server when it
        ''' synchronises (the program writes 1).</summary>
        Sub New()
            MyBase.New("MovimentoMensagem")
        End Sub

    End Class

End Namespace
