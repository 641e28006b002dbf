Namespace CadastroDLL

    ''' <summary>A bill still to be paid (table Movimento_Conta_Pagar), by its register number:
    ''' supplier, account and issue date.</summary>
    Public Class cMovimentoContaPagar
        Inherits cTabela

        Property Empresa As Short
        Property Registro As Integer
        <Coluna("Codigo_Fornecedor")> Property CodigoFornecedor As Integer
        <Coluna("Data_Emissao")> Property DataEmissao As Date
        <Coluna("Codigo_Conta")> Property CodigoConta As Short

        Sub New()
            MyBase.New("Movimento_Conta_Pagar", "Empresa", "Registro")
        End Sub

        ''' <summary>The supplier's bill of the latest issue date.</summary>
        Function LocalizarUltimoFornecedor(ByVal pEmpresa As Short, ByVal pFornecedor As Integer) As Boolean
            Return Localizar("Empresa = ? AND Codigo_Fornecedor = ?", "Data_Emissao DESC, Registro DESC", pEmpresa, pFornecedor)
        End Function

    End Class

End Namespace
