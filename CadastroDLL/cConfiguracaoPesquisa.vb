Namespace CadastroDLL

    ''' <summary>The last search each consulta screen made (field, operator, condition), kept per
    ''' program so that the screen opens with it again.</summary>
    Public Class cConfiguracaoPesquisa
        Inherits cTabela

        Property Programa As String
        Property Campo As String
        Property Operador As String
        Property Condicao As String

        Sub New()
            MyBase.New("ConfiguracaoPesquisa", "Programa")
        End Sub

        Function LocalizarPrograma(ByVal pPrograma As String) As Boolean
            Return LocalizarCodigo(pPrograma)
        End Function

        ''' <summary>Stores the search under pPrograma: replaces the one kept, or adds it.</summary>
        Function Atualiza(ByVal pPrograma As String) As Boolean
            If New cConfiguracaoPesquisa().LocalizarPrograma(pPrograma) Then Return Alterar(pPrograma)
            Return Incluir()
        End Function

    End Class

End Namespace
