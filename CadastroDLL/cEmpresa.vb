Namespace CadastroDLL

    ''' <summary>A company of the group (table Empresas): name, address and tax numbers, and its
    ''' code in the communication database.</summary>
    Public Class cEmpresa
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String
        Property Endereco As String
        Property Bairro As String
        Property Cidade As String
        Property Estado As String
        Property Telefone As String
        Property CGC As String
        <Coluna("Inscricao Estadual")> Property InscricaoEstadual As String
        <Coluna("Empresa Global")> Property EmpresaGlobal As Short

        Sub New()
            MyBase.New("Empresas", "Codigo")
        End Sub

    End Class

End Namespace
