Namespace CadastroDLL

    ''' <summary>An employee's fuelling card (table CartaoAbastecimento): its number, period and
    ''' the position where the pump automation's card reader (IdentFid) holds it.</summary>
    Public Class cCartaoAbastecimento
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Numero do Cartao")> Property NumeroCartao As String
        <Coluna("Codigo do Funcionario")> Property CodigoFuncionario As Short
        Property Periodo As Short
        <Coluna("Posicao do Registro")> Property PosicaoRegistro As String

        Sub New()
            MyBase.New("CartaoAbastecimento", "Empresa", "Numero do Cartao")
        End Sub

        Function LocalizarNumeroCartao(ByVal pEmpresa As Short, ByVal pNumeroCartao As String) As Boolean
            Return LocalizarCodigo(pEmpresa, pNumeroCartao)
        End Function

        ''' <summary>After the reader dropped all its cards: no card of the company has a position.</summary>
        Function ExcluirTodosIdentFid(ByVal pEmpresa As Short) As Boolean
            Return Executa("ExcluirTodosIdentFid", "UPDATE CartaoAbastecimento SET [Posicao do Registro] = '' WHERE Empresa = ?", pEmpresa)
        End Function

    End Class

End Namespace
