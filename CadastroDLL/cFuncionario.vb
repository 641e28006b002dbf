Namespace CadastroDLL

    ''' <summary>An employee of a company (table Funcionario): situation A (active) or I
    ''' (inactive), position, and the password and system user it works the pumps with.</summary>
    Public Class cFuncionario
        Inherits cTabela

        Property Empresa As Short
        Property Codigo As Short
        Property Nome As String
        Property Cargo As String
        Property Situacao As String
        Property Senha As String
        <Coluna("Codigo do Usuario")> Property CodigoUsuario As Short

        Sub New()
            MyBase.New("Funcionario", "Empresa", "Codigo")
        End Sub

    End Class

End Namespace
