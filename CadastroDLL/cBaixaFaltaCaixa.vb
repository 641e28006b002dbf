Namespace CadastroDLL

    ''' <summary>A settled cash shortage, surplus or voucher (table BaixaFaltaCaixa): the row of
    ''' Movimento_Falta_Caixa with the date it was settled.</summary>
    Public Class cBaixaFaltaCaixa
        Inherits cMovimentoFaltaCaixa

        <Coluna("Data da Baixa")> Property DataBaixa As Date

        Sub New()
            MyBase.New("BaixaFaltaCaixa")
        End Sub

        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short) As Boolean
            Return Localizar("Empresa = ?", "[Codigo do Funcionario] DESC, Data DESC, Periodo DESC, [Tipo de Movimento] DESC, Ordem DESC", pEmpresa)
        End Function

    End Class

End Namespace
