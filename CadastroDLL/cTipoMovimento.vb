Namespace CadastroDLL

    ''' <summary>The movement types (table Tipo_Movimento) the voucher and advance-credit screens list.</summary>
    Public Class cTipoMovimento
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("Tipo_Movimento", "Codigo")
        End Sub

    End Class

End Namespace
