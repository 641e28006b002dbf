Namespace CadastroDLL

    ''' <summary>A type of sub-stock (table TipoSubEstoque): the places a company's stock is split into.</summary>
    Public Class cTipoSubEstoque
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("TipoSubEstoque", "Codigo")
        End Sub

    End Class

End Namespace
