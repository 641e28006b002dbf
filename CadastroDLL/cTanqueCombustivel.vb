Namespace CadastroDLL

    ''' <summary>A fuel tank of a company (table Tanque_Combustivel): its fuel and capacity.</summary>
    Public Class cTanqueCombustivel
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Numero do Tanque")> Property NumeroTanque As Short
        <Coluna("Tipo de Combustivel")> Property TipoCombustivel As String
        <Coluna("Capacidade de Armazenamento")> Property CapacidadeArmazenamento As Decimal

        Sub New()
            MyBase.New("Tanque_Combustivel", "Empresa", "Numero do Tanque")
        End Sub

        ''' <summary>The lowest-numbered tank of the fuel.</summary>
        Function LocalizarPrimeiroTanqueComb(ByVal pEmpresa As Short, ByVal pTipoCombustivel As String) As Boolean
            Return Localizar("Empresa = ? AND [Tipo de Combustivel] = ?", "[Numero do Tanque]", pEmpresa, pTipoCombustivel)
        End Function

    End Class

End Namespace
