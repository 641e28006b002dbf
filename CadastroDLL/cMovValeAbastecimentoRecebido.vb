Namespace CadastroDLL

    ''' <summary>A fuel voucher received back (table Movimento_Vale_Abastecimento_Recebido): the
    ''' voucher as issued, with the shift that received it (date, period, movement type, island and
    ''' till movement). Keyed by company, number and date of receipt.</summary>
    Public Class cMovValeAbastecimentoRecebido
        Inherits cMovValeAbastecimentoEmitido

        <Coluna("Data do Recebimento")> Property DataRecebimento As Date
        <Coluna("Periodo do Recebimento")> Property PeriodoRecebimento As Short
        <Coluna("Tipo de Movimento do Recebimento")> Property TipoMovimentoRecebimento As Short
        <Coluna("Numero da Ilha do Recebimento")> Property NumeroIlhaRecebimento As Short
        <Coluna("Numero do Movimento do Caixa Recebido")> Property NumeroMovimentoCaixaRecebido As Integer

        Sub New()
            MyBase.New("Movimento_Vale_Abastecimento_Recebido", "Data do Recebimento")
        End Sub

        Protected Overrides ReadOnly Property DataChave() As Date
            Get
                Return DataRecebimento
            End Get
        End Property

        ''' <summary>The columns of the voucher as issued.</summary>
        Private Const Emitido As String = "Empresa, Numero, Data, Periodo, [Tipo de Movimento], Valor, [Codigo do Funcionario], [Numero do Movimento do Caixa], [Numero da Ilha], " &
            "[Tipo do Documento de Origem], [Numero do Documento de Origem], [Valor do Documento de Origem], [Nome do Emitente da Origem], [Nome do Motorista da Origem], " &
            "[Nominal a], [Veiculo da Origem], [Placa da Origem]"

        ''' <summary>Receives the voucher: writes it here and takes it off Movimento_Vale_Abastecimento_Emitido.</summary>
        Shadows Function Incluir() As Boolean
            Incluir = MyBase.Incluir()
            If Incluir Then Executa("Incluir", "DELETE FROM Movimento_Vale_Abastecimento_Emitido WHERE Empresa = ? AND Numero = ? AND Data = ?", Empresa, Numero, Data)
        End Function

        ''' <summary>Reverses a receipt: the voucher goes back to Movimento_Vale_Abastecimento_Emitido and leaves here.</summary>
        Shadows Function Excluir(ByVal pEmpresa As Short, ByVal pNumero As Integer, ByVal pDataRecebimento As Date) As Boolean
            Executa("Excluir", "INSERT INTO Movimento_Vale_Abastecimento_Emitido ( " & Emitido & " ) SELECT " & Emitido & " FROM " & NomeTabela & " WHERE " & CondicaoChave(), pEmpresa, pNumero, pDataRecebimento)
            Return MyBase.Excluir(pEmpresa, pNumero, pDataRecebimento)
        End Function

        ''' <summary>The voucher of the number issued on pData.</summary>
        Function LocalizarNumeroData(ByVal pEmpresa As Short, ByVal pNumero As Integer, ByVal pData As Date) As Boolean
            Return Localizar("Empresa = ? AND Numero = ? AND Data = ?", "", pEmpresa, pNumero, pData)
        End Function

    End Class

End Namespace
