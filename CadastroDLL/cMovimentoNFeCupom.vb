Namespace CadastroDLL

    ''' <summary>A fiscal coupon an electronic invoice was issued for (table MovimentoNFeCupom);
    ''' the program only exports its rows.</summary>
    Public Class cMovimentoNFeCupom
        Inherits cTabela

        Sub New()
            MyBase.New("MovimentoNFeCupom", "Empresa", "Serie", "Numero", "Codigo da ECF", "Numero do Cupom")
        End Sub

    End Class

End Namespace
