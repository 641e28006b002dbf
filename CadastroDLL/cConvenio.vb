Namespace CadastroDLL

    ''' <summary>An agreement under which customers' people buy (table Convenio).</summary>
    Public Class cConvenio
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("Convenio", "Codigo")
        End Sub

    End Class

End Namespace
