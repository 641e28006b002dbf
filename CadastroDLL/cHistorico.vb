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

        ''' <summary>The company's history of the highest code.</summary>
        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short) As Boolean
            Return Localizar("Empresa = ?", "Codigo DESC", pEmpresa)
        End Function

        Overloads Function LocalizarNome(ByVal pEmpresa As Short, ByVal pNome As String) As Boolean
            Return Localizar("Empresa = ? AND Nome = ?", "Codigo", pEmpresa, pNome)
        End Function

    End Class

End Namespace
