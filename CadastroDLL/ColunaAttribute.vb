Namespace CadastroDLL

    ''' <summary>The column of a data class's property when its name differs from the
    ''' property's (see cTabela); "" marks a property that is no column.</summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class ColunaAttribute
        Inherits Attribute

        Public ReadOnly Nome As String

        Public Sub New(ByVal pNome As String)
            Nome = pNome
        End Sub

    End Class

End Namespace
