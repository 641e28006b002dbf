Namespace CadastroDLL

    ''' <summary>
    ''' An employee's open cash shortage, surplus or voucher (table Movimento_Falta_Caixa; Tipo de
    ''' Movimento F, S or V) of a shift, with the cash entry it came from. Once settled it moves to
    ''' BaixaFaltaCaixa (cBaixaFaltaCaixa), which keeps the same row plus the settlement date.
    ''' </summary>
    Public Class cMovimentoFaltaCaixa
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Codigo do Funcionario")> Property CodigoFuncionario As Short
        Property Data As Date
        Property Periodo As Short
        <Coluna("Tipo de Movimento")> Property TipoMovimento As String
        Property Ordem As Short
        Property Valor As Decimal
        Property Observacao As String
        <Coluna("Numero do Movimento do Caixa")> Property NumeroMovimentoCaixa As Integer
        <Coluna("Vale de Pista")> Property ValePista As Integer
        <Coluna("Numero do Registro da Baixa")> Property NumeroRegistroBaixa As Integer
        <Coluna("Numero da Ilha")> Property NumeroIlha As Short

        Sub New()
            Me.New("Movimento_Falta_Caixa")
        End Sub

        Protected Sub New(ByVal pTabela As String)
            MyBase.New(pTabela, "Empresa", "Codigo do Funcionario", "Data", "Periodo", "Tipo de Movimento", "Ordem")
        End Sub

        ''' <summary>The employee's oldest open record.</summary>
        Function LocalizarPrimeiroFuncionario(ByVal pEmpresa As Short, ByVal pCodigoFuncionario As Short) As Boolean
            Return Localizar("Empresa = ? AND [Codigo do Funcionario] = ?", "Data, Periodo, [Tipo de Movimento], Ordem", pEmpresa, pCodigoFuncionario)
        End Function

    End Class

End Namespace
