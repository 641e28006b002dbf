Namespace ComunicaDLL

    ''' <summary>A user of the communication database (table UsuarioComunicacao), by global code:
    ''' the global and local company, the group of companies and the user's local code.</summary>
    Public Class cUsuarioComunicacao
        Inherits cTabelaComunicacao

        <Coluna("Codigo Global")> Property CodigoGlobal As Integer
        Property Nome As String
        <Coluna("Codigo Local")> Property CodigoLocal As Short
        <Coluna("Empresa Global")> Property EmpresaGlobal As Short
        <Coluna("Empresa Local")> Property EmpresaLocal As Short
        <Coluna("Grupo de Empresa")> Property GrupoEmpresa As Short

        Sub New()
            MyBase.New("UsuarioComunicacao", "Codigo Global")
        End Sub

    End Class

End Namespace
