Namespace CadastroDLL

    ''' <summary>A degree of dependence (son, spouse, ...) of an employee's dependant (table
    ''' Grau_Dependencia).</summary>
    Public Class cGrauDependencia
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("Grau_Dependencia", "Codigo")
        End Sub

    End Class

End Namespace
