Namespace CadastroDLL

    ''' <summary>A user of the system (table Usuario): situation A (active) or I (inactive), access
    ''' level, working hours and the encrypted password.</summary>
    Public Class cUsuario
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String
        Property Senha As String
        Property Situacao As String
        <Coluna("Tipo de Acesso")> Property TipoAcesso As Short
        <Coluna("Hora de Entrada")> Property HoraEntrada As Date
        <Coluna("Hora de Saida")> Property HoraSaida As Date
        <Coluna("Data da Alteracao da Senha")> Property DataAlteracaoSenha As Date

        Sub New()
            MyBase.New("Usuario", "Codigo")
        End Sub

    End Class

End Namespace
