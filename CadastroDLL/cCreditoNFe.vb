Namespace CadastroDLL

    ''' <summary>The copy of a customer's credit that the NF-e screen keeps for the central server
    ''' (table CreditoNFe, the columns of Credito).</summary>
    Public Class cCreditoNFe
        Inherits cCredito

        Sub New()
            NomeTabela = "CreditoNFe"
        End Sub

    End Class

End Namespace
