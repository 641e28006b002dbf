Namespace CadastroDLL

    ''' <summary>
    ''' A product moved from one sub-stock to another (table TransferenciaInternaEstoque). The
    ''' lines of one transfer share company, date, period, island, entry sub-stock and employee;
    ''' Transferido tells whether the quantities have been moved in SubEstoque.
    ''' </summary>
    Public Class cTransferenciaInternaEstoque
        Inherits cTabela

        Private Const Transferencia As String = "Data, Periodo, [Numero da Ilha], [Codigo do SubEstoque de Entrada], [Codigo do Funcionario]"

        Property Empresa As Short
        Property Data As Date
        Property Periodo As Short
        <Coluna("Numero da Ilha")> Property NumeroIlha As Short
        <Coluna("Codigo do SubEstoque de Entrada")> Property CodigoSubEstoqueEntrada As Short
        <Coluna("Codigo do Produto")> Property CodigoProduto As Integer
        <Coluna("Codigo do Funcionario")> Property CodigoFuncionario As Short
        <Coluna("Codigo do SubEstoque de Saida")> Property CodigoSubEstoqueSaida As Short
        Property Quantidade As Decimal
        Property Transferido As Boolean

        Sub New()
            MyBase.New("TransferenciaInternaEstoque", "Empresa", "Data", "Periodo", "Numero da Ilha", "Codigo do SubEstoque de Entrada", "Codigo do Produto", "Codigo do Funcionario")
        End Sub

        ''' <summary>The company's latest transfer.</summary>
        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short) As Boolean
            Return Localizar("Empresa = ?", "Data DESC, Periodo DESC, [Numero da Ilha] DESC, [Codigo do SubEstoque de Entrada] DESC, [Codigo do Funcionario] DESC, [Codigo do Produto] DESC", pEmpresa)
        End Function

        ''' <summary>The transfer before the current one in the company, by date and period (the
        ''' other lines of the current transfer are passed over).</summary>
        Function LocalizarAnteriorPerData() As Boolean
            Return Localizar("Empresa = ? AND (" & Transferencia & ") < (?, ?, ?, ?, ?)", Transferencia.Replace(",", " DESC,") & " DESC",
                             Empresa, Data, Periodo, NumeroIlha, CodigoSubEstoqueEntrada, CodigoFuncionario)
        End Function

        Function LocalizarProximoPerData() As Boolean
            Return Localizar("Empresa = ? AND (" & Transferencia & ") > (?, ?, ?, ?, ?)", Transferencia,
                             Empresa, Data, Periodo, NumeroIlha, CodigoSubEstoqueEntrada, CodigoFuncionario)
        End Function

        ''' <summary>Deletes every line of a transfer.</summary>
        Function ExcluirDataPer(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pNumeroIlha As Short, ByVal pCodigoSubEstoqueEntrada As Short, ByVal pCodigoFuncionario As Short) As Boolean
            Return Executa("ExcluirDataPer", "DELETE FROM TransferenciaInternaEstoque WHERE Empresa = ? AND (" & Transferencia & ") = (?, ?, ?, ?, ?)",
                           pEmpresa, pData, pPeriodo, pNumeroIlha, pCodigoSubEstoqueEntrada, pCodigoFuncionario)
        End Function

        Function ExisteProduto(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer) As Boolean
            Return New cTransferenciaInternaEstoque().Localizar("Empresa = ? AND [Codigo do Produto] = ?", "", pEmpresa, pCodigoProduto)
        End Function

    End Class

End Namespace
