Namespace CadastroDLL

    ''' <summary>A fiscal printer (ECF) of a company (table ECF), known by its serial
    ''' number; the program reads its code.</summary>
    Public Class cEcf
        Inherits cTabela

        Property Codigo As Short

        Sub New()
            MyBase.New("ECF", "Empresa", "Codigo")
        End Sub

        Function LocalizarNumeroSerie(ByVal pEmpresa As Short, ByVal pNumeroSerie As String) As Boolean
            Return Localizar("Empresa = ? AND [Numero de Serie] = ?", "", pEmpresa, pNumeroSerie)
        End Function

    End Class

End Namespace
