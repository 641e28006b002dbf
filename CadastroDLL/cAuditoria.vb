Namespace CadastroDLL

    ''' <summary>One entry of the audit trail (table Auditoria): who did what, where and when.</summary>
    Public Class cAuditoria
        Inherits cTabela

        <Coluna("Codigo do Usuario")> Property CodigoUsuario As Integer
        Property Data As Date
        Property Hora As Date
        Property Sequencia As Integer
        <Coluna("Nome Interno do Programa")> Property NomeInternoPrograma As String
        Property Operacao As Integer
        Property Computador As String
        Property Observacao As String

        Sub New()
            MyBase.New("Auditoria", "Codigo do Usuario", "Data", "Hora", "Sequencia", "Nome Interno do Programa", "Operacao")
        End Sub

    End Class

End Namespace
