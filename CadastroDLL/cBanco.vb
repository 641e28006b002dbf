Namespace CadastroDLL

    ''' <summary>A bank (table Bancos) by its code.</summary>
    Public Class cBanco
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("Bancos", "Codigo")
        End Sub

    End Class

End Namespace
