Namespace ComunicaDLL

    ''' <summary>A company as the communication database knows it (table Empresa), by its global
    ''' code (CadastroDLL.cEmpresa's Empresa Global), with the group of companies it belongs to.</summary>
    Public Class cEmpresa
        Inherits cTabelaComunicacao

        Property Codigo As Short
        <Coluna("Grupo de Empresa")> Property EmpresaGrupo As Short

        Sub New()
            MyBase.New("Empresa", "Codigo")
        End Sub

    End Class

End Namespace
