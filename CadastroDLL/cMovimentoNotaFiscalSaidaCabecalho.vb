Namespace CadastroDLL

    ''' <summary>The header of an invoice issued (table MovimentoNotaFiscalSaidaCabecalho), keyed by
    ''' company, series and number, with its date and customer.</summary>
    Public Class cMovimentoNotaFiscalSaidaCabecalho
        Inherits cTabela

        Sub New()
            MyBase.New("MovimentoNotaFiscalSaidaCabecalho", "Empresa", "Serie", "Numero")
        End Sub

        ''' <summary>How many invoices the company issued to the customer.</summary>
        Function ExisteNfCliente(ByVal pEmpresa As Short, ByVal pCodigoCliente As Integer) As Integer
            Return CInt(Total("SELECT COUNT(1) FROM MovimentoNotaFiscalSaidaCabecalho WHERE Empresa = ? AND [Codigo do Cliente] = ?", pEmpresa, pCodigoCliente))
        End Function

    End Class

End Namespace
