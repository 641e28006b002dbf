Namespace CadastroDLL

    ''' <summary>A note kept on a registration item (table MovimentoObservacao): per company, the
    ''' kind of item (1 product, 2 client, 3 supplier, 4 employee) and the item's code.</summary>
    Public Class cMovimentoObservacao
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Tipo de Observacao")> Property TipoObservacao As Short
        <Coluna("Codigo do Produto")> Property CodigoProduto As Integer
        Property Observacao As String

        Sub New()
            MyBase.New("MovimentoObservacao", "Empresa", "Tipo de Observacao", "Codigo do Produto")
        End Sub

        ''' <summary>The last note of the company's kind pTipoObservacao, by item code.</summary>
        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short, ByVal pTipoObservacao As Short) As Boolean
            Return Localizar("Empresa = ? AND [Tipo de Observacao] = ?", "[Codigo do Produto] DESC", pEmpresa, pTipoObservacao)
        End Function

    End Class

End Namespace
