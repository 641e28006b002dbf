Namespace CadastroDLL

    ''' <summary>A history of a company (table Historico) with its nature, C (credit) or D (debit).</summary>
    Public Class cHistorico
        Inherits cTabela

        Property Empresa As Short
        Property Codigo As Short
        Property Natureza As String
        Property Nome As String

        Sub New()
            MyBase.New("Historico", "Empresa", "Codigo")
        End Sub

    End Class

End Namespace
