Namespace CadastroDLL

    ''' <summary>The copy of a customer that the NF-e screen keeps for the central server (table
    ''' ClienteNFe, the columns of Cliente).</summary>
    Public Class cClienteNFe
        Inherits cCliente

        Sub New()
            MyBase.New("ClienteNFe")
        End Sub

    End Class

End Namespace
