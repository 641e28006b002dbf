Namespace CadastroDLL

    ''' <summary>A request to the pump automation program (table SolicitacaoFuncaoAutomacao), by
    ''' NSU: the operation and its text, and the times the host took it into analysis, approved or
    ''' cancelled it and the requester confirmed or cancelled it; a time still at 00:00:00 has not
    ''' happened.</summary>
    Public Class cSolicitacaoFuncaoAutomacao
        Inherits cTabela

        ''' <summary>
        ''' NSU is the one key column named to New, so LocalizarCodigo and Excluir take it alone;
        ''' Incluir sets it itself.
        ''' </summary>
        Property NSU As Integer
        <Coluna("Numero de Controle da Solicitacao")> Property NumeroControleSolicitacao As Integer
        <Coluna("Data da Solicitacao")> Property DataSolicitacao As Date
        <Coluna("Hora da Solicitacao")> Property HoraSolicitacao As Date
        <Coluna("Tipo de Operacao")> Property TipoOperacao As String
        <Coluna("Codigo da Empresa")> Property CodigoEmpresa As Short
        <Coluna("IP do Computador AC")> Property IPComputadorAC As String
        <Coluna("IP da Internet AC")> Property IPInternetAC As String
        <Coluna("Seguranca do Estabelecimento")> Property SegurancaEstabelecimento As String
        <Coluna("Codigo do Usuario")> Property CodigoUsuario As Integer
        <Coluna("Versao AC")> Property VersaoAC As String
        <Coluna("Versao Host")> Property VersaoHost As String
        Property Texto As String
        ''' <summary>
        ''' The five status times are Date.MinValue until the event happens. Comando writes that
        ''' value as Null, and a Null read back through Localizar and CTypeDynamic becomes
        ''' Date.MinValue again. The VerificaSe checks depend on that round trip.
        ''' </summary>
        <Coluna("Hora da Analise")> Property HoraAnalise As Date
        <Coluna("Hora da Aprovacao")> Property HoraAprovacao As Date
        <Coluna("Hora do Cancelamento Host")> Property HoraCancelamentoHost As Date
        <Coluna("Hora da Confirmacao AC")> Property HoraConfirmacaoAC As Date
        <Coluna("Hora do Cancelamento AC")> Property HoraCancelamentoAC As Date
        Property Mensagem As String

        Sub New()
            MyBase.New("SolicitacaoFuncaoAutomacao", "NSU")
        End Sub

        ''' <summary>Adds the request under the next NSU, left in NSU for the caller.</summary>
        Shadows Function Incluir() As Boolean
            ' Takes the highest NSU plus one. On an empty table MAX gives Null and Total returns
            ' 0, so the first request gets NSU 1. Because this method shadows rather than
            ' overrides, a call through a cTabela reference skips this numbering.
            NSU = Total("SELECT MAX(NSU) FROM " & NomeTabela) + 1
            Return MyBase.Incluir()
        End Function

        Function LocalizarNSU(ByVal pNSU As Integer) As Boolean
            ' On success, every property is overwritten with the stored row; on failure, the
            ' properties keep whatever they held before.
            Return LocalizarCodigo(pNSU)
        End Function

        Function BuscaMensagem(ByVal pNSU As Integer) As String
            ' Returns an empty string, not Nothing, when no request has that NSU.
            BuscaMensagem = ""
            If LocalizarNSU(pNSU) Then BuscaMensagem = Mensagem
        End Function

        Function VerificaSeEstaEmAnalise(ByVal pNSU As Integer) As Boolean
            ' AndAlso matters here: a failed lookup leaves the previous row's HoraAnalise in
            ' place, so the time is only tested after a successful load.
            Return LocalizarNSU(pNSU) AndAlso HoraAnalise <> Date.MinValue
        End Function

        Function VerificaSeEstaAprovado(ByVal pNSU As Integer) As Boolean
            Return LocalizarNSU(pNSU) AndAlso HoraAprovacao <> Date.MinValue
        End Function

        Function VerificaSeEstaCanceladoHost(ByVal pNSU As Integer) As Boolean
            Return LocalizarNSU(pNSU) AndAlso HoraCancelamentoHost <> Date.MinValue
        End Function

        Function DefineHoraConfirmacaoAC(ByVal pNSU As Integer, ByVal pHora As Date) As Boolean
            ' Updates the single column without loading the row; False, with a log entry, when no
            ' row has that NSU. Passing Date.MinValue writes Null, which clears the time.
            Return Executa("DefineHoraConfirmacaoAC", "UPDATE " & NomeTabela & " SET [Hora da Confirmacao AC] = ? WHERE NSU = ?", pHora, pNSU)
        End Function

        Function DefineHoraCancelamentoAC(ByVal pNSU As Integer, ByVal pHora As Date) As Boolean
            Return Executa("DefineHoraCancelamentoAC", "UPDATE " & NomeTabela & " SET [Hora do Cancelamento AC] = ? WHERE NSU = ?", pHora, pNSU)
        End Function

    End Class

End Namespace
