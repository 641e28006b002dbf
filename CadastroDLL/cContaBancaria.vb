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

    End Class

End Namespace
