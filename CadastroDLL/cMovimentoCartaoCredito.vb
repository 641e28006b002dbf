Namespace CadastroDLL

    ''' <summary>
    ''' A credit-card sale not yet settled (table Movimento_Cartao_Credito). Settling (baixa) moves
    ''' the sale to Baixa_Cartao_Credito with the settlement date, the fees charged and the financial
    ''' movement that paid it; reversing (estorno) moves it back.
    ''' </summary>
    Public Class cMovimentoCartaoCredito
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Data de Emissao")> Property DataEmissao As Date
        Property Periodo As String
        <Coluna("Numero do Lancamento")> Property NumeroLancamento As Integer
        <Coluna("Data do Vencimento")> Property DataVencimento As Date

        ''' <summary>The columns a sale has in both tables but the rate, which the settlement may
        ''' change.</summary>
        Private Const Colunas As String = "Empresa, [Data de Emissao], Periodo, [Tipo do Movimento], [Numero do Lancamento], [Codigo do Cartao], " &
            "[Data do Vencimento], Valor, [Numero do Cartao], Nome, [Numero do Movimento do Caixa], [Numero da Ilha], Autorizacao, NSU"
        Private Const Baixa As String = "Baixa_Cartao_Credito"

        Sub New()
            MyBase.New("Movimento_Cartao_Credito", "Empresa", "Data de Emissao", "Periodo", "Numero do Lancamento")
        End Sub

        ''' <summary>The first issue date (pPorDataEmissao) or due date of the open sales of the card
        ''' (every card when pCodigoCartao is 0), as dd/MM/yyyy; today when there is none.</summary>
        Function LocalizarPrimeiraData(ByVal pEmpresa As Short, ByVal pCodigoCartao As Short, ByVal pPorDataEmissao As Boolean) As String
            With CType(MemberwiseClone(), cMovimentoCartaoCredito)
                If .Localizar("Empresa = ? AND ([Codigo do Cartao] = ? OR ? = 0)", If(pPorDataEmissao, "[Data de Emissao]", "[Data do Vencimento]"), pEmpresa, pCodigoCartao, pCodigoCartao) Then
                    Return Format(If(pPorDataEmissao, .DataEmissao, .DataVencimento), "dd/MM/yyyy")
                End If
            End With
            Return Format(Today, "dd/MM/yyyy")
        End Function

        ''' <summary>Settles the sale: writes it to Baixa_Cartao_Credito with the settlement date,
        ''' administration rate and amount, anticipation rate and amount and the financial movement
        ''' number, then deletes it here.</summary>
        Function BaixaRegistroCartao(ByVal pEmpresa As Short, ByVal pDataEmissao As Date, ByVal pPeriodo As String, ByVal pNumeroLancamento As Integer,
                                     ByVal pDataBaixa As Date, ByVal pTaxaAdministrativa As Decimal, ByVal pValorAdministrativo As Decimal,
                                     ByVal pTaxaAntecipacao As Decimal, ByVal pValorAntecipacao As Decimal, ByVal pNumeroMovimento As Integer) As Boolean
            Return Executa("BaixaRegistroCartao", "INSERT INTO " & Baixa & " ( " & Colunas & ", [Taxa Administrativa], [Data da Baixa], [Valor Administrativo], " &
                           "[Taxa da Antecipacao], [Valor da Antecipacao], [Numero do Movimento do Caixa Baixa] ) SELECT " & Colunas & ", ?, ?, ?, ?, ?, ?" &
                           " FROM Movimento_Cartao_Credito WHERE " & CondicaoChave(),
                           pTaxaAdministrativa, pDataBaixa, pValorAdministrativo, pTaxaAntecipacao, pValorAntecipacao, pNumeroMovimento,
                           pEmpresa, pDataEmissao, pPeriodo, pNumeroLancamento) AndAlso
                   Excluir(pEmpresa, pDataEmissao, pPeriodo, pNumeroLancamento)
        End Function

        ''' <summary>Reverses a settlement: the sale goes back here with its rate and leaves
        ''' Baixa_Cartao_Credito.</summary>
        Function EstornaRegistroCartao(ByVal pEmpresa As Short, ByVal pDataEmissao As Date, ByVal pPeriodo As String, ByVal pNumeroLancamento As Integer) As Boolean
            Return Executa("EstornaRegistroCartao", "INSERT INTO Movimento_Cartao_Credito ( " & Colunas & ", [Taxa Administrativa] ) SELECT " & Colunas &
                           ", [Taxa Administrativa] FROM " & Baixa & " WHERE " & CondicaoChave(), pEmpresa, pDataEmissao, pPeriodo, pNumeroLancamento) AndAlso
                   Executa("EstornaRegistroCartao", "DELETE FROM " & Baixa & " WHERE " & CondicaoChave(), pEmpresa, pDataEmissao, pPeriodo, pNumeroLancamento)
        End Function

    End Class

End Namespace
