Namespace CadastroDLL

    ''' <summary>A post-dated cheque received and not yet settled (table Movimento_Cheque), keyed by
    ''' company, issue date, account and cheque number; the custody date marks it as handed to the
    ''' bank for custody.</summary>
    Public Class cMovimentoCheque
        Inherits cTabela

        <Coluna("Data da Custodia")> Property DataCustodia As Date

        Sub New()
            MyBase.New("Movimento_Cheque", "Empresa", "Data de Emissao", "Numero da Conta", "Numero do Cheque")
        End Sub

        Function LocalizarRegistro(ByVal pEmpresa As Short, ByVal pDataEmissao As Date, ByVal pNumeroConta As String, ByVal pNumeroCheque As String) As Boolean
            Return LocalizarCodigo(pEmpresa, pDataEmissao, pNumeroConta, pNumeroCheque)
        End Function

        ''' <summary>Writes the custody date alone; the zero date takes the cheque out of custody
        ''' (no date).</summary>
        Function AlterarCustodia(ByVal pEmpresa As Short, ByVal pDataEmissao As Date, ByVal pNumeroConta As String, ByVal pNumeroCheque As String) As Boolean
            Return Executa("AlterarCustodia", "UPDATE Movimento_Cheque SET [Data da Custodia] = ? WHERE " & CondicaoChave(),
                           DataCustodia, pEmpresa, pDataEmissao, pNumeroConta, pNumeroCheque)
        End Function

    End Class

End Namespace
