Namespace CadastroDLL

    ''' <summary>An employee's dependant (table Dependente), numbered within its employee.</summary>
    Public Class cDependente
        Inherits cTabela

        ''' <summary>
        ''' Together with CodigoFuncionario and CodigoDependente this forms the key, so dependant
        ''' codes repeat across employees and companies.
        ''' </summary>
        Property Empresa As Short
        <Coluna("Codigo do Funcionario")> Property CodigoFuncionario As Short
        <Coluna("Codigo do Dependente")> Property CodigoDependente As Short
        Property Nome As String
        <Coluna("Grau de Dependencia")> Property GrauDependencia As Short
        <Coluna("Data de Nascimento")> Property DataNascimento As Date
        Property Invalido As Boolean

        Sub New()
            MyBase.New("Dependente", "Empresa", "Codigo do Funcionario", "Codigo do Dependente")
        End Sub

        ''' <summary>The employee's dependant of the highest code.</summary>
        Function LocalizarUltimoDependente(ByVal pEmpresa As Short, ByVal pCodigoFuncionario As Short) As Boolean
            ' Sorting by code descending makes the first row read the highest code; it is False
            ' when the employee has none, and after a hit CodigoDependente + 1 gives the next free
            ' code, e.g. 3 gives 4.
            Return Localizar("Empresa = ? AND [Codigo do Funcionario] = ?", "[Codigo do Dependente] DESC", pEmpresa, pCodigoFuncionario)
        End Function

        Overloads Function LocalizarNome(ByVal pEmpresa As Short, ByVal pCodigoFuncionario As Short, ByVal pNome As String) As Boolean
            ' The name must be equal, not merely similar; with no order given, which duplicate is
            ' read is not fixed.
            Return Localizar("Empresa = ? AND [Codigo do Funcionario] = ? AND Nome = ?", "", pEmpresa, pCodigoFuncionario, pNome)
        End Function

    End Class

End Namespace
