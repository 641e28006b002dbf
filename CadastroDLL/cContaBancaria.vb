Namespace CadastroDLL

    ''' <summary>A bank account of a company (table Conta_Bancaria): its number as text, the bank
    ''' and the branch.</summary>
    Public Class cContaBancaria
        Inherits cTabela

        Property Empresa As Short
        Property Codigo As String
        Property Nome As String
        Property Banco As Short
        Property Agencia As String

        Sub New()
            MyBase.New("Conta_Bancaria", "Empresa", "Codigo")
        End Sub

        ''' <summary>The company's account of the highest number.</summary>
        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short) As Boolean
            Return Localizar("Empresa = ?", "Codigo DESC", pEmpresa)
        End Function

        Overloads Function LocalizarNome(ByVal pEmpresa As Short, ByVal pNome As String) As Boolean
            Return Localizar("Empresa = ? AND Nome = ?", "Codigo", pEmpresa, pNome)
        End Function

    End Class

End Namespace
