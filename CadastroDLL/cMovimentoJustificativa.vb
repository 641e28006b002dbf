Namespace CadastroDLL

    ''' <summary>Why a movement was keyed by hand (table MovimentoJustificativa): who, where,
    ''' which employee answers for it, and the movement itself in Dados Interno
    ''' ("empresa|@|bico|@|data|@|hora|@|" for a fuelling).</summary>
    Public Class cMovimentoJustificativa
        Inherits cTabela

        Property Numero As Integer
        Property Data As Date
        Property Hora As Date
        Property Operacao As String
        <Coluna("Codigo do Usuario")> Property CodigoUsuario As Short
        <Coluna("Nome Interno do Programa")> Property NomeInternoPrograma As String
        Property Computador As String
        Property Justificativa As String
        <Coluna("Codigo do Funcionario")> Property CodigoFuncionario As Short
        <Coluna("Dados Interno")> Property DadosInterno As String

        Sub New()
            MyBase.New("MovimentoJustificativa", "Numero")
        End Sub

        ''' <summary>Numero is the table's counter: a new justification takes the next one.</summary>
        Shadows Function Incluir() As Boolean
            Numero = Total("SELECT MAX(Numero) FROM MovimentoJustificativa") + 1
            Return MyBase.Incluir()
        End Function

        ''' <summary>The justification of the fuelling of pData, pHora whose Dados Interno is pDadosInterno.</summary>
        Function LocalizarRegistroAbastecimento(ByVal pData As Date, ByVal pHora As Date, ByVal pDadosInterno As String) As Boolean
            Return Localizar("Data = ? AND Hora = ? AND [Dados Interno] = ?", "", pData, pHora, pDadosInterno)
        End Function

    End Class

End Namespace
