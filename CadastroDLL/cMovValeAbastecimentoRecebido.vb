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

        ''' <summary>The voucher of the number issued on pData.</summary>
        Function LocalizarNumeroData(ByVal pEmpresa As Short, ByVal pNumero As Integer, ByVal pData As Date) As Boolean
            Return Localizar("Empresa = ? AND Numero = ? AND Data = ?", "", pEmpresa, pNumero, pData)
        End Function

    End Class

End Namespace
