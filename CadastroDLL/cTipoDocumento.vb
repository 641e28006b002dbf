Namespace CadastroDLL

    ''' <summary>A kind of document (table Tipo_Documentos).</summary>
    Public Class cTipoDocumento
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            ' Codigo is the only key, so LocalizarCodigo, Alterar and Excluir each take one value.
            MyBase.New("Tipo_Documentos", "Codigo")
        End Sub

    End Class

End Namespace
