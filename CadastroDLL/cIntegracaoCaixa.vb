Namespace CadastroDLL

    ''' <summary>How a kind of cash entry is posted (table Integracao_Caixa): per company and name
    ''' ("DESPESA CAIXA", "CARTA FRETE", ...), the debit and credit accounts and the standard
    ''' history.</summary>
    Public Class cIntegracaoCaixa
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Nome da Integracao")> Property NomeIntegracao As String
        <Coluna("Conta de Debito")> Property ContaDebito As String
        <Coluna("Conta de Credito")> Property ContaCredito As String
        <Coluna("Historico Padrao")> Property HistoricoPadrao As Short

        Sub New()
            MyBase.New("Integracao_Caixa", "Empresa", "Nome da Integracao")
        End Sub

        Overloads Function LocalizarNome(ByVal pEmpresa As Short, ByVal pNomeIntegracao As String) As Boolean
            Return LocalizarCodigo(pEmpresa, pNomeIntegracao)
        End Function

        ''' <summary>Copies every integration of company pOrigem to company pDestino.</summary>
        Function IncluiDeOutraEmpresa(ByVal pOrigem As Short, ByVal pDestino As Short) As Boolean
            Return Executa("IncluiDeOutraEmpresa", "INSERT INTO Integracao_Caixa (Empresa, [Nome da Integracao], [Conta de Debito], [Conta de Credito], [Historico Padrao])" &
                           " SELECT ?, [Nome da Integracao], [Conta de Debito], [Conta de Credito], [Historico Padrao] FROM Integracao_Caixa WHERE Empresa = ?", pDestino, pOrigem)
        End Function

    End Class

End Namespace
