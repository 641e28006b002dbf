Namespace CadastroDLL

    ''' <summary>The daily summary map of an ECF (table Mapa_Resumo); the program only exports its
    ''' rows.</summary>
    Public Class cMovimentoMapaResumo
        Inherits cTabela

        Sub New()
            MyBase.New("Mapa_Resumo", "Empresa", "Data", "Codigo da ECF")
        End Sub

    End Class

End Namespace
