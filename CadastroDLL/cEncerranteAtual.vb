Namespace CadastroDLL

    ''' <summary>The last totalizer reading the pump automation took of a nozzle (table
    ''' EncerranteAtual), in litres and in money.</summary>
    Public Class cEncerranteAtual
        Inherits cTabela

        Property Empresa As Short
        Property Bico As Short
        Property Encerrante As Decimal
        <Coluna("Valor do Encerrante")> Property ValorEncerrante As Decimal

        Sub New()
            MyBase.New("EncerranteAtual", "Empresa", "Bico")
        End Sub

        Function AlterarEncerrante(ByVal pEmpresa As Short, ByVal pBico As Short, ByVal pEncerrante As Decimal, ByVal pValorEncerrante As Decimal) As Boolean
            Return Executa("AlterarEncerrante", "UPDATE " & NomeTabela & " SET Encerrante = ?, [Valor do Encerrante] = ? WHERE " & CondicaoChave(), pEncerrante, pValorEncerrante, pEmpresa, pBico)
        End Function

    End Class

End Namespace
