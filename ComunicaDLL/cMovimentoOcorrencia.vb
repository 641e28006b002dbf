Namespace ComunicaDLL

    ''' <summary>An occurrence on a communication (table MovimentoOcorrencia), e.g. code 100: the
    ''' recipient has seen it listed; by whom (user, company, group) and from where.</summary>
    Public Class cMovimentoOcorrencia
        Inherits cTabelaComunicacao

        <Coluna("Codigo da Ocorrencia")> Property CodigoOcorrencia As Short
        <Coluna("Codigo da Comunicacao")> Property CodigoComunicacao As Integer
        <Coluna("Criada Em")> Property Criadaem As Date
        Property Texto As String
        <Coluna("Codigo do Usuario Global")> Property CodigoUsuarioGlobal As Integer
        <Coluna("Codigo do Usuario Local")> Property CodigoUsuarioLocal As Short
        <Coluna("Codigo da Empresa Global")> Property CodigoEmpresaGlobal As Short
        <Coluna("Codigo da Empresa Local")> Property CodigoEmpresaLocal As Short
        <Coluna("Grupo de Empresa")> Property GrupoEmpresa As Short
        <Coluna("IP do Computador")> Property IpComputador As String
        <Coluna("IP da Internet")> Property IpInternet As String
        <Coluna("Pendencia de Retorno")> Property PendenciaRetorno As Boolean

        Sub New()
            MyBase.New("MovimentoOcorrencia", "Codigo da Ocorrencia", "Codigo da Comunicacao")
        End Sub

        ''' <summary>Whether the communication already has an occurrence of this code.</summary>
        Function ExisteCodigo(ByVal pCodigoOcorrencia As Short, ByVal pCodigoComunicacao As Integer) As Boolean
            Return New cMovimentoOcorrencia().LocalizarCodigo(pCodigoOcorrencia, pCodigoComunicacao)
        End Function

    End Class

End Namespace
